' Persons: add, delete, copy and drag, selection from another module,
' titles, through PersMain in a container form.
Public Class PersonTests
    Inherits TestHost

    ''' <summary>
    ''' Returns the grid index of the row with this pnr. First throws if no such row is shown, so
    ''' the person must pass the current filters.
    ''' </summary>
    Private Function ZeileVon(pnr As String) As Integer
        Return Main.dgPers.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("colpnr").Value = pnr).Index
    End Function

    <Fact>
    Public Sub Person_anlegen_waehlt_die_neue_Zeile()
        Person("0000001", "Huber", "Eva", 10)
        Starte()
        ' Registers a one-time action that TestHost's timer runs once an FPersAdd is visible. It
        ' must come before the add click that opens the dialog. The proposed PNR 0000002 follows
        ' the existing 0000001.
        BeiDialog(Of FPersAdd)(Sub(f)
                                   Assert.Equal("0000002", f.tbPNR.Text)
                                   f.tbVorname.Text = "Max"
                                   f.tbNachname.Text = "Muster"
                                   f.cmdAdd.PerformClick()
                               End Sub)
        Main.cmsAdd.PerformClick()
        ' The new person's row is selected, and the success message was answered by the timer.
        Assert.Equal("0000002", Main.dgPers.SelectedRows(0).Cells("colpnr").Value)
        Assert.Contains(Meldungen, Function(m) m.Contains("Person erfolgreich angelegt"))
    End Sub

    <Fact>
    Public Sub Anlegen_prueft_PNR_Typ_Stellen_Duplikat_und_DVERNR()
        Person("0000001", "Huber", "Eva", 10)
        Person("5000007", "Extern", "Ed", 10)
        ' Type 20 is added so the dialog's type combo can offer it.
        Ds.ExcecuteNonQuery("insert into T_FMS_PERSON_TYP (id, bezeichnung) values (20, 'Leiharbeiter')")
        Starte()
        BeiDialog(Of FPersAdd)(Sub(f)
                                   f.tbVorname.Text = "Max"
                                   f.tbNachname.Text = "Muster"
                                   ' External proposes 5000008, one past the highest existing
                                   ' 5000007. Type 20 with "Cancel" queued gives the first
                                   ' message, the type mismatch, and adds nobody.
                                   f.chkExtern.Checked = True
                                   Assert.Equal("5000008", f.tbPNR.Text)
                                   f.cbMitarbeitertypen.SelectedValue = 20
                                   Antworte("Cancel")
                                   f.cmdAdd.PerformClick()
                                   ' Switching back to internal proposes 0000002 again. The
                                   ' five-digit "12345" gives the "7 Stellen" message.
                                   f.chkExtern.Checked = False
                                   Assert.Equal("0000002", f.tbPNR.Text)
                                   f.cbMitarbeitertypen.SelectedValue = 10
                                   f.tbPNR.Text = "12345"
                                   f.cmdAdd.PerformClick()
                                   ' With 0000001 taken, the seven expected messages fit this
                                   ' trace: answering "No" stops at "PNR bereits". Each later
                                   ' click is answered "Yes" by default and reaches "DVERNR darf"
                                   ' for the default and for 3. With 2 the person is created.
                                   f.tbPNR.Text = "0000001"
                                   Antworte("No")
                                   f.cmdAdd.PerformClick()
                                   f.cmdAdd.PerformClick()
                                   f.tbDvernr.Value = 3
                                   f.cmdAdd.PerformClick()
                                   f.tbDvernr.Value = 2
                                   f.cmdAdd.PerformClick()
                               End Sub)
        Main.cmsAdd.PerformClick()
        Assert.Contains("Typ der Person stimmt nicht", Meldungen(0))
        Assert.Contains("7 Stellen", Meldungen(1))
        ' Only the first two words of each message are compared.
        Assert.Equal({"PNR bereits", "PNR bereits", "DVERNR darf", "PNR bereits", "DVERNR darf", "PNR bereits", "Person erfolgreich"},
                     Meldungen.Skip(2).Select(Function(m) String.Join(" ", m.Split(" "c).Take(2))).ToArray)
        ' Three rows: the two seeded persons plus 0000001 with dvernr 2 and ident "Muster Max".
        Assert.Equal(3L, Wert("select count(*) from T_FMS_PERSON"))
        Assert.Equal("Muster Max", Wert("select ident from T_FMS_PERSON where pnr='0000001' and dvernr=2"))
        Assert.Equal("", Fehlerprotokoll())
    End Sub

    <Fact>
    Public Sub Person_loeschen_nach_der_Frage()
        Person("0000001", "Huber", "Eva", 10)
        Person("0000002", "Muster", "Max", 10)
        Starte()
        ' "No" answers the first delete question, so both rows stay. The second click gets the
        ' default "Yes" and removes 0000001 from grid and table.
        Antworte("No")
        ZelleKlick(Main.dgPers, "colDelete", ZeileVon("0000001"))
        Assert.Equal(2, Zeilen().Count)
        ZelleKlick(Main.dgPers, "colDelete", ZeileVon("0000001"))
        Assert.Equal({"0000002"}, Zeilen().Select(Function(r) r("pnr").ToString).ToArray)
        Assert.Equal(1L, Wert("select count(*) from T_FMS_PERSON"))
        Assert.Contains("Löschen erfolgreich.", Meldungen)
    End Sub

    <Fact>
    Public Sub Loeschen_je_Personentyp()
        Person("1000001", "Firma", "", 10005)
        Person("1000002", "Kontakt", "", 10010)
        Person("5000001", "Empfang", "", 11000)
        Person("5000002", "Auto", "", 11500)
        Starte()
        ' -1 shows all types. The first two persons' types refuse deletion, and 5000002 gets a
        ' message about automatic creation of virtual persons; no row is removed.
        Main.cmbPerstypen.SelectedValue = -1
        For Each pnr In {"1000001", "1000002", "5000002"}
            ZelleKlick(Main.dgPers, "colDelete", ZeileVon(pnr))
        Next
        Assert.Equal(4L, Wert("select count(*) from T_FMS_PERSON"))
        Assert.Contains("können nicht im Personalmanagement gelöscht werden", Meldungen(0))
        Assert.Contains("können nicht im Personalmanagement gelöscht werden", Meldungen(1))
        Assert.Contains("Virtuelle Personen autom. Anlage", Meldungen(2))

        ' The exit box is turned off so the 11000 person stays visible. She is not deleted but
        ' gets today's exit date in dd.MM.yyyy. A second click reports that she has already
        ' exited, and the count stays 4.
        Main.chkAusgetretene.Checked = False
        ZelleKlick(Main.dgPers, "colDelete", ZeileVon("5000001"))
        Assert.Equal(Today.ToString("dd.MM.yyyy"), Wert("select ausdat from T_FMS_PERSON where pnr='5000001'"))
        Assert.Contains("erfolgreich auf ausgetreten gesetzt", Meldungen(4))
        ZelleKlick(Main.dgPers, "colDelete", ZeileVon("5000001"))
        Assert.Contains("bereits auf ausgetreten gesetzt", Meldungen(5))
        Assert.Equal(4L, Wert("select count(*) from T_FMS_PERSON"))
    End Sub

    <Fact>
    Public Sub Kopieren_und_Ziehen_im_Format_der_Einstellung()
        Person("0000001", "Huber", "Eva", 10)
        ' With this drag format, Ctrl+C on the grid yields "0000001;Huber". The key press is sent
        ' through the protected OnKeyDown. The same text is expected from the drag below.
        Setze("RKVView.Personaldatenverwaltung.DragFormat", "pnr + ';' + fnam")
        Starte()
        Dim taste = GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        taste.Invoke(Main.dgPers, {New KeyEventArgs(Keys.Control Or Keys.C)})
        Assert.Equal("0000001;Huber", Clipboard.GetText())

        ' Ein Fenster eines anderen Moduls nimmt die gezogene Zeile an; die Maus wird während des Ziehens darauf bewegt.
        Dim ziel As New Form With {.AllowDrop = True, .StartPosition = FormStartPosition.Manual, .Location = New Point(0, 850), .Size = New Size(300, 150)}
        ' These flags are shared between the target's handlers, the QueryContinueDrag handler and
        ' the polling loop.
        Dim angekommen = "", ueberZiel = False
        AddHandler ziel.DragEnter, Sub(o, e)
                                       e.Effect = DragDropEffects.Copy
                                       ueberZiel = True
                                   End Sub
        AddHandler ziel.DragDrop, Sub(o, e) angekommen = e.Data.GetData(DataFormats.UnicodeText)
        ' The drag drops once the cursor has entered the target, and cancels after 10 seconds so a
        ' failed drag cannot hang the test.
        Dim ende = Now.AddSeconds(10)
        AddHandler Main.dgPers.QueryContinueDrag, Sub(o, e) If ueberZiel Then e.Action = DragAction.Drop Else If Now > ende Then e.Action = DragAction.Cancel
        ziel.Show()
        ' Waits 300 ms, then moves the cursor through BeginInvoke on the UI thread, so the move
        ' runs while the drag started below processes messages.
        Dim bewegen As New Threading.Thread(Sub()
                                                Threading.Thread.Sleep(300)
                                                Main.BeginInvoke(Sub() Cursor.Position = ziel.PointToScreen(New Point(20, 20)))
                                            End Sub)
        bewegen.Start()
        ' A mouse-down 5 px inside the first row's ident cell, through the protected OnMouseDown,
        ' starts the drag.
        Dim zelle = Main.dgPers.GetCellDisplayRectangle(Main.dgPers.Columns("colident").Index, 0, False)
        Dim maus = GetType(Control).GetMethod("OnMouseDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        maus.Invoke(Main.dgPers, {New MouseEventArgs(MouseButtons.Left, 1, zelle.X + 5, zelle.Y + 5, 0)})
        ' Polls up to 50 times, 20 ms apart, processing events until the dropped text has arrived.
        For i = 1 To 50
            If angekommen <> "" Then Exit For
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Next
        ziel.Close()
        Assert.Equal("0000001;Huber", angekommen)
        Assert.Equal("", Fehlerprotokoll())
    End Sub

    <Fact>
    Public Sub Anderes_Modul_waehlt_eine_Person()
        ' The second person has another type and a past exit date, and the "huber" text filter
        ' excludes her. The session value starting with her pnr must still select her row, setting
        ' the type combo to -1 and turning the exit box off.
        Person("0000001", "Huber", "Eva", 10)
        Person("0000002", "Alt", "Anna", 20, "AUSDAT=01.01.2020")
        Starte()
        Main.filterBoxListen.SetFiltertext = "huber"
        TORTERIO.SessionService.SetValue("PersMain_SelectSpecificMember", "0000002;1;x")
        Assert.Equal("0000002", Main.dgPers.SelectedRows(0).Cells("colpnr").Value)
        Assert.Equal(-1, Main.cmbPerstypen.SelectedValue)
        Assert.False(Main.chkAusgetretene.Checked)
        Assert.Equal("", Fehlerprotokoll())
    End Sub

    <Fact>
    Public Sub Titel_zuordnen_bearbeiten_und_loeschen()
        ' Two sites, and site 100002 has its own rights setting; the site combo then offers only
        ' "Zentrale". The existing mapping for 100002 does not appear in dgTitelNeu.
        Person("0000001", "Huber", "Eva", 10, "AKGRK=Dr.")
        Ds.ExcecuteNonQuery("insert into T_LIEGENSCHAFT (LIEGID, KBEZ, Wirtschaftskoerper) values ('100001', 'Haus A', 'Zentrale'), ('100002', 'Haus B', 'Außenstelle')")
        Ds.ExcecuteNonQuery("insert into T_FMS_PERSON_TITEL_TO_LIEGID (oldvalue, newvalue, unterscheidung, liegid) values ('Ing.', 'DI', 'BTITK', '100002')")
        Setze("Recht.Personaldatenverwaltung", "200;True;True")
        Setze("Recht.Personaldatenverwaltung.100002", "500;False;False")
        Starte()
        Assert.Equal({"Zentrale"}, CType(Main.cmbLiegenschaftTitel.DataSource, DataTable).Rows.Cast(Of DataRow).Select(Function(r) r("Wirtschaftskoerper")).ToArray)
        Assert.Equal(0, Main.dgTitelNeu.Rows.Count)
        Main.tabListen.SelectedTab = Main.tabListen.TabPages("tabTitel")
        ' Adds a mapping for site 100001, stored as "Dr.|Dr. med.|AKGRK|100001|W". The grid shows
        ' the kind's display text and the site's Wirtschaftskoerper.
        Main.cmbTitelart.SelectedValue = "AKGRK"
        Main.cmbTitel.SelectedValue = "Dr."
        Main.tbNeuerTitel.Text = "Dr. med."
        Main.cmbGeschlecht.Text = "W"
        Main.cmdAddTitel.PerformClick()
        Assert.Equal("Dr.|Dr. med.|AKGRK|100001|W", Wert("select oldvalue || '|' || newvalue || '|' || unterscheidung || '|' || liegid || '|' || geschl from T_FMS_PERSON_TITEL_TO_LIEGID where liegid='100001'"))
        Dim zeile = Main.dgTitelNeu.Rows(0)
        Assert.Equal("akadm. Grad kurz", zeile.Cells("colTitelArt").FormattedValue)
        Assert.Equal("Zentrale", zeile.Cells("colWirtschaftskoerper").Value)

        ' Cancel reverts the edited cell to "Dr. med.". The edit is then repeated and committed
        ' with EndCurrentEdit, which enables save; saving writes "Doktor".
        zeile.Cells("colNewValue").Value = "Doktor"
        Main.cmdCancel.PerformClick()
        Assert.Equal("Dr. med.", Main.dgTitelNeu.Rows(0).Cells("colNewValue").Value)
        Main.dgTitelNeu.Rows(0).Cells("colNewValue").Value = "Doktor"
        Main.BindingContext(Main.dgTitelNeu.DataSource).EndCurrentEdit()
        Assert.True(Main.cmdSaveTitel.Enabled)
        Main.cmdSaveTitel.PerformClick()
        Assert.Equal("Doktor", Wert("select newvalue from T_FMS_PERSON_TITEL_TO_LIEGID where liegid='100001'"))

        ' The delete cell removes the new mapping from grid and table, leaving only the one for
        ' site 100002.
        ZelleKlick(Main.dgTitelNeu, "colDelete", 0)
        Assert.Equal(1L, Wert("select count(*) from T_FMS_PERSON_TITEL_TO_LIEGID"))
        Assert.Equal(0, Main.dgTitelNeu.Rows.Count)
        Assert.Equal("", Fehlerprotokoll())
    End Sub

End Class
