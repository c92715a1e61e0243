' Documents of a person, rights reports, reports from the header button and the
' reminders in the details panel.
Public Class BerichtDokumentTests
    Inherits TestHost

    ''' <summary>
    ''' Gives the grid index of the person row, for ZelleKlick on one of its cells. It throws if the
    ''' person is not listed under the current filter.
    ''' </summary>
    Private Function Zeile(pnr As String) As Integer
        Return Main.dgPers.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("colpnr").Value) = pnr).Index
    End Function

    ''' <summary>
    ''' Creates a small real file in the test folder to serve as the source for FDoc.AddDocument,
    ''' and returns its full path.
    ''' </summary>
    Private Function Datei(name As String) As String
        Dim f = IO.Path.Combine(Folder, name)
        IO.File.WriteAllText(f, "Inhalt")
        Return f
    End Function

    ''' <summary>Wählt die erste Person der Liste wie der Benutzer und zeigt ihre Erinnerungen.</summary>
    Private Function DetailsMitErinnerungen() As ucDetails
        ' Sets the current cell as well as the selection, so the grid's current row and its
        ' selected row both point at the first person. The panel is then looked up among all
        ' controls of Main.
        Main.dgPers.ClearSelection()
        Main.dgPers.CurrentCell = Main.dgPers.Rows(0).Cells("colident")
        Main.dgPers.Rows(0).Selected = True
        Dim d = Alle(Main).OfType(Of ucDetails).First
        d.tabMain.SelectedTab = d.tabErinnerung
        Return d
    End Function

    <Fact>
    Public Sub Dokumente_einer_Person_und_Anzahl_in_der_Liste()
        Person("0000001", "Huber", "Eva", 10)
        ' The document root must be set before Starte. A person's documents land in a subfolder
        ' named after the pnr.
        Setze("RKVView.Personaldatenverwaltung.MitarbeiterDokPfad", IO.Path.Combine(Folder, "Dok"))
        Starte()
        ' The list column shows the count as text, starting from zero.
        Assert.Equal("Dokumente (0)", Zeilen()(0)("anzahlDokumente"))
        Dim neu = Datei("Vertrag.pdf")
        Dim gelistet = 0
        ' Registered before the cell click that opens FDoc. AddDocument copies the file under the
        ' document root, and the grid then lists it.
        BeiDialog(Of TORTERIO.BLL.DRARALIO.FDoc)(Sub(f)
                                                      f.AddDocument(neu)
                                                      gelistet = f.Grid.Rows.Count
                                                      f.Close()
                                                  End Sub)
        ZelleKlick(Main.dgPers, "colDokumente", Zeile("0000001"))
        Assert.Equal(1, gelistet)
        ' After the dialog closes, the list shows the new count without a manual reload.
        Assert.Equal("Dokumente (1)", Zeilen()(0)("anzahlDokumente"))
        Assert.True(IO.File.Exists(IO.Path.Combine(Folder, "Dok", "0000001", "Vertrag.pdf")))
        Assert.Equal("", Fehlerprotokoll())
    End Sub

    <Fact>
    Public Sub Rechteberichte_mit_der_Benutzer_ID_der_PNR()
        Person("0000001", "Huber", "Eva", 10)
        Person("0000002", "Firma", "", 10005)
        ' The user row maps pnr 0000001 to user Id 42. The rights reports are run with this Id,
        ' not with the pnr.
        Ds.ExcecuteNonQuery("insert into ixUser (Id, PNR, Name) values (42, '0000001', 'huber')")
        Starte()
        ' Zeile later looks up 0000002 in this grid, so its row must be listed under this filter
        ' value.
        Main.cmbPerstypen.SelectedValue = -1
        ZelleKlick(Main.dgPers, "colRechtZuUser", Zeile("0000001"))
        ZelleKlick(Main.dgPers, "colAbtReicht", Zeile("0000001"))
        Dim b = Berichte()
        Assert.Equal({"Rechte_zu_User", "Abteilungsrechte"}, b.Select(Function(x) x.SelectedReport).ToArray)
        Assert.All(b, Sub(x) Assert.Equal(42, x.SQLParameters("@pers")))
        ' Firmen bekommen keinen Rechtebericht.
        ZelleKlick(Main.dgPers, "colRechtZuUser", Zeile("0000002"))
        ' Still two report windows, since the click on the firm's row opened none.
        Assert.Equal(2, Berichte().Count)
        Assert.Equal("", Fehlerprotokoll())
    End Sub

    <Fact>
    Public Sub Berichtsknopf_oeffnet_Fenster_die_sich_gemeinsam_ordnen_und_schliessen()
        Person("0000001", "Huber", "Eva", 10)
        Starte()
        Dim knopf = Alle(Main).OfType(Of TORTERIO.PlugInLib.ucHeader).First.cmdReport
        Klick(knopf)
        Klick(knopf)
        Dim b = Berichte()
        Assert.Equal(2, b.Count)
        ' Maps each button text of a report window to its button. ToDictionary would throw if two
        ' buttons shared a text.
        Dim knoepfe = Function(f As TORTERIO.BLL.DRARALIO.FReports) Alle(f).OfType(Of Button).ToDictionary(Function(x) x.Text)
        ' Arranging side by side from one window moves both, to lefts 0 and half the working area
        ' width (integer division), in either order.
        knoepfe(b(0))("Nebeneinander").PerformClick()
        Dim breite = Screen.FromHandle(b(0).Handle).WorkingArea.Width \ 2
        Assert.Equal({0, breite}, b.Select(Function(x) x.Left).OrderBy(Function(x) x).ToArray)
        ' Minimiert zeigt sich ein Fenster erst mit einem Fenstermanager (unter Xvfb gibt es keinen).
        knoepfe(b(1))("Minimieren").PerformClick()
        knoepfe(b(1))("Wiederherstellen").PerformClick()
        ' Restoring from one window brings every window back to Normal, so the check runs over
        ' both.
        Assert.All(b, Sub(x) Assert.Equal(FormWindowState.Normal, x.WindowState))

        ' Ein geschlossenes Fenster zählt nicht mehr mit; das Schließen des Containers schließt die übrigen.
        b(1).Close()
        knoepfe(b(0))("Nebeneinander").PerformClick()
        ' With only one open window left, side by side gives it the full working area width.
        Assert.Equal(Screen.FromHandle(b(0).Handle).WorkingArea.Width, b(0).Width)
        Klick(knopf)
        ' The list b still holds the closed window, but Berichte() counts only open ones: b(0) and
        ' the new one.
        Assert.Equal(2, Berichte().Count)
        Container.Close()
        ' Closing the container closes every report window it opened.
        Assert.Empty(Berichte())
    End Sub

    <Fact>
    Public Sub Bericht_Personen_sind_wo_zugewiesen()
        Person("0000001", "Huber", "Eva", 10)
        Person("0000002", "Muster", "Max", 10)
        Person("5000001", "Empfang", "", 11000)
        ' Links 0000001 to the entry of 5000001 with a name remark. The report then shows Empfang
        ' as description and the remark as second description.
        Ds.ExcecuteNonQuery("insert into T_FMS_PERSON_VIRTUELLE (uid, REFPNR, zuwpnr, Namensbemerkung) values ('u1', '5000001', '0000001', 'Vertretung')")
        Starte()
        Klick(Alle(Main).OfType(Of TORTERIO.PlugInLib.ucHeader).First.cmdReport)
        Dim b = Berichte().Single
        b.SelectedReport = "Personen sind wo zugewiesen"
        b.RunReport()
        Dim zeilen = b.Data.Rows.Cast(Of DataRow).Select(Function(r) r("pnr") & "|" & r("ident") & "|" & r("Modulname") & "|" & r("beschreibung") & "|" & r("beschreibung2")).ToArray
        ' Person 5000001 gets no row of its own. A person with no assignment appears as "Keinem
        ' Modul zugewiesen" with empty descriptions.
        Assert.Equal({"0000001|Huber Eva|Virtuelle Person|Empfang|Vertretung", "0000002|Muster Max|Keinem Modul zugewiesen||"}, zeilen)
    End Sub

    <Fact>
    Public Sub Bericht_Ersthelfer_fuellt_je_Liegenschaft_auf()
        Dim ordner = IO.Path.Combine(Folder, "Berichte")
        IO.Directory.CreateDirectory(IO.Path.Combine(ordner, "PERS"))
        ' The report comes from an SQL file in ReportsPath\PERS named after the report. It joins
        ' persons to their property by KBEZ in pnr order.
        IO.File.WriteAllText(IO.Path.Combine(ordner, "PERS", "Ersthelfer_Stockwerksbeauftragter.sql"),
                          "select l.Wirtschaftskoerper, p.fnam as Name, p.pnr, l.LIEGID from T_FMS_PERSON p join T_LIEGENSCHAFT l on l.KBEZ = p.dort order by p.pnr")
        Ds.ExcecuteNonQuery("insert into T_LIEGENSCHAFT (LIEGID, KBEZ, Wirtschaftskoerper) values ('100001', 'A', 'Haus A'), ('100002', 'B', 'Haus B')")
        Person("0000001", "Huber", "Eva", 10, "dort=A")
        Person("0000002", "Muster", "Max", 10, "dort=A")
        Person("0000003", "Neu", "Nora", 10, "dort=B")
        ' Six more persons in A give eight in Haus A against one in Haus B.
        For i = 4 To 9
            Person("000000" & i, "Weitere", "", 10, "dort=A")
        Next
        Setze("ReportsPath", ordner)
        Starte()
        Klick(Alle(Main).OfType(Of TORTERIO.PlugInLib.ucHeader).First.cmdReport)
        Dim b = Berichte().Single
        ' Selecting the entry alone fills Data here, with no RunReport call as in the previous
        ' test.
        b.Auswahl.SelectedItem = "Ersthelfer_Stockwerksbeauftragter"
        Dim je = b.Data.Rows.Cast(Of DataRow).GroupBy(Function(r) CStr(r("Wirtschaftskoerper"))).ToDictionary(Function(g) g.Key, Function(g) g.Count)
        ' Each property is filled up to 67 rows whether it has 8 persons or 1. The added rows have
        ' a NULL Name.
        Assert.Equal(67, je("Haus A"))
        Assert.Equal(67, je("Haus B"))
        ' The nine real rows keep the pnr order of the query: Huber, Muster, Neu, then Weitere six
        ' times.
        Assert.Equal({"Huber", "Muster", "Neu"}.Concat(Enumerable.Repeat("Weitere", 6)), b.Data.Rows.Cast(Of DataRow).Where(Function(r) Not IsDBNull(r("Name"))).Select(Function(r) CStr(r("Name"))).ToArray)
    End Sub

    ''' <summary>
    ''' Fills the three input fields and clicks add. Validation happens on that click, so invalid
    ''' input never reaches the grid.
    ''' </summary>
    Private Sub NeueErinnerung(d As ucDetails, beschreibung As String, art As String, datum As Date)
        d.tbErinnerungBeschreibung.Text = beschreibung
        d.cbArtErinnerung.Text = art
        d.dtpErinnerung.Value = datum
        Klick(d.cmdAddErinnerung)
    End Sub

    ''' <summary>Tippt einen Text in eine Zelle der ersten Zeile und schließt mit Enter ab.</summary>
    Private Shared Sub Bearbeite(g As DataGridView, spalte As String, text As String)
        ' The grid needs focus and a current cell before BeginEdit(True). EditingControl exists
        ' only while editing, and EndEdit commits the typed text into the cell.
        g.Focus()
        g.CurrentCell = g.Rows(0).Cells(spalte)
        g.BeginEdit(True)
        g.EditingControl.Text = text
        g.EndEdit()
    End Sub

    ''' <summary>Klickt "Speichern" der Erinnerungen; der Fokus geht dabei aus dem Grid.</summary>
    Private Shared Sub Speichern(d As ucDetails)
        d.cmdSaveErinnerung.Focus()
        Klick(d.cmdSaveErinnerung)
    End Sub

    Private Function Ereignisse() As String
        ' Gives one string per event as key|description|email1|email2, ordered by key and joined
        ' by ";". ifnull turns a missing address into an empty part, so a single recipient ends in
        ' "|".
        Return String.Join(";", Ds.RunQuery("select SCHLUESSEL || '|' || BESCHREIBUNG || '|' || ifnull(EMAIL1,'') || '|' || ifnull(EMAIL2,'') from T_FM_EVENT order by SCHLUESSEL").Rows.Cast(Of DataRow).Select(Function(r) r(0)))
    End Function

    <Fact>
    Public Sub Erinnerung_anlegen_aendern_mit_Dokument_und_loeschen()
        Person("0000001", "Huber", "Eva", 10)
        ' The address comes from the employee view by pnr and becomes EMAIL1 of the event.
        Ds.ExcecuteNonQuery("insert into T_telvz_vwMitarbeiterErw (id, Email) values ('0000001', 'eva@x.at')")
        Setze("RKVView.Personaldatenverwaltung.MitarbeiterDokPfad", IO.Path.Combine(Folder, "Dok"))
        Starte()
        Dim d = DetailsMitErinnerungen()
        NeueErinnerung(d, "Vertrag verlängern", "Vertrag", New Date(2099, 3, 1))
        Dim g = d.dgErinnerungen
        Assert.Equal(1, g.RowCount)
        Assert.Equal("01.03.2099", g.Rows(0).Cells("colErinnerung").Value)
        ' Adding a reminder creates event 1, its description prefixed with "Erinnerung ", and no
        ' second address.
        Assert.Equal("1|Erinnerung Vertrag verlängern|eva@x.at|", Ereignisse())

        ' In der Liste ändern und speichern: Ereignis neu, Eintrag in der Historie.
        Bearbeite(g, "colBeschreibung", "Vertrag prüfen")
        ' The cell edit alone enables saving.
        Assert.True(d.cmdSaveErinnerung.Enabled)
        Speichern(d)
        Assert.Equal("Vertrag prüfen", Ds.GetValue("select Beschreibung from T_FMS_PERSON_ERINNERUNG"))
        Assert.Equal("1|Erinnerung Vertrag prüfen|eva@x.at|", Ereignisse())
        ' The edit replaces the event text and writes one history row in the area Erinnerung.
        Assert.Equal(1, Ds.RunQuery("select * from T_FM_HISTORY where BEREICH='Erinnerung'").Rows.Count)

        ' Dokument der Erinnerung; beim Löschen gehen Dokument und Ereignis mit.
        Dim neu = Datei("Brief.pdf")
        BeiDialog(Of TORTERIO.BLL.DRARALIO.FDoc)(Sub(f)
                                                      f.AddDocument(neu)
                                                      f.Close()
                                                  End Sub)
        ' Reminder documents go into an Erinnerung subfolder below the person's document folder.
        ZelleKlick(g, "colDokumente", 0)
        Dim kopie = IO.Path.Combine(Folder, "Dok", "0000001", "Erinnerung", "Brief.pdf")
        Assert.True(IO.File.Exists(kopie))
        ' Answers the delete confirmation with Yes, set up before the click that asks it.
        Antworte("Yes")
        ZelleKlick(g, "colDelete", 0)
        Assert.Equal(0, g.RowCount)
        Assert.False(IO.File.Exists(kopie))
        ' Deleting removes the row, the copied file, all document records and the event.
        Assert.Equal(0, Ds.RunQuery("select * from T_DOC_EXT").Rows.Count)
        Assert.Equal("", Ereignisse())
        Assert.Contains("Erinnerung wurde entfernt", Meldungen)
        Assert.Equal("", Fehlerprotokoll())
    End Sub

    <Fact>
    Public Sub Zusaetzliche_Personen_einer_Erinnerung_bekommen_sie_per_Email()
        Person("0000001", "Huber", "Eva", 10)
        Person("0000002", "Muster", "Max", 10)
        Person("0000003", "Neu", "Nora", 10)
        Ds.ExcecuteNonQuery("insert into T_telvz_vwMitarbeiterErw (id, Email) values ('0000001', 'eva@x.at'), ('0000002', 'max@x.at'), ('0000003', 'nora@x.at')")
        Starte()
        Dim d = DetailsMitErinnerungen()
        NeueErinnerung(d, "Vertrag prüfen", "Vertrag", New Date(2099, 3, 1))
        BeiDialog(Of TORTERIO.BLL.Persons.PersonSelector)(Sub(f)
                                                                For Each r As DataGridViewRow In f.Grid.Rows
                                                                    ' Selects every other person, leaving out the
                                                                    ' reminder's own person 0000001.
                                                                    r.Selected = CStr(r.Cells("pnr").Value) <> "0000001"
                                                                Next
                                                                f.AcceptButton.PerformClick()
                                                            End Sub)
        ZelleKlick(d.dgErinnerungen, "colZPNR", 0)
        ' The picked persons' addresses appear joined by ";" as soon as the picker closes, before
        ' saving.
        Assert.Equal("max@x.at;nora@x.at", d.dgErinnerungen.Rows(0).Cells("colZusaetzlicheEmail").Value)
        Speichern(d)
        ' Stored as pnrs, each followed by ";", so the list ends with a separator.
        Assert.Equal("0000002;0000003;", Ds.GetValue("select zusaetzlichePNR from T_FMS_PERSON_ERINNERUNG"))
        ' The extra addresses become EMAIL2 of the event, while the person's own address stays
        ' EMAIL1.
        Assert.Equal("1|Erinnerung Vertrag prüfen|eva@x.at|max@x.at;nora@x.at", Ereignisse())

        ' Beim nächsten Laden stehen die E-Mails wieder in der Liste, die Auswahl zeigt die Personen gewählt.
        Container.Close()
        Starte()
        d = DetailsMitErinnerungen()
        Assert.Equal("max@x.at;nora@x.at", d.dgErinnerungen.Rows(0).Cells("colZusaetzlicheEmail").Value)
        Dim gewaehlt As Integer
        BeiDialog(Of TORTERIO.BLL.Persons.PersonSelector)(Sub(f)
                                                                ' The picker opens with the two stored persons
                                                                ' preselected.
                                                                gewaehlt = f.Grid.SelectedRows.Count
                                                                f.Close()
                                                            End Sub)
        ZelleKlick(d.dgErinnerungen, "colZPNR", 0)
        Assert.Equal(2, gewaehlt)
        Speichern(d)
        ' Adding a reminder writes no history row (see
        ' Erinnerung_braucht_Beschreibung_Art_und_Datum), so this single row comes from the first
        ' save. Saving again unchanged after the reload adds none.
        Assert.Equal(1, Ds.RunQuery("select * from T_FM_HISTORY where BEREICH='Erinnerung'").Rows.Count)
        Assert.Equal("", Fehlerprotokoll())
    End Sub

    <Fact>
    Public Sub Erinnerungen_nach_Art_Zukunft_und_Inaktiv_filtern()
        Person("0000001", "Huber", "Eva", 10)
        ' Inserts a reminder for 0000001 with the kind also used as description. inaktiv is 0 or
        ' 1.
        Dim ein = Sub(art As String, datum As String, inaktiv As Integer) Ds.ExcecuteNonQuery("insert into T_FMS_PERSON_ERINNERUNG (pnr, Erinnerungsdatum, art, Beschreibung, inaktiv) values ('0000001', @d, @a, @a, @i)",
                                                                                            Ds.GetNewParameter("@d", Date.Parse(datum)), Ds.GetNewParameter("@a", art), Ds.GetNewParameter("@i", inaktiv))
        ein("Vertrag", "01.01.2000", 0)
        ein("Vertrag", "01.01.2099", 0)
        ein("Schulung", "01.06.2099", 0)
        ein("Schulung", "01.07.2099", 1)
        Starte()
        Dim d = DetailsMitErinnerungen()
        Dim liste = Function() String.Join(",", d.dgErinnerungen.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("colArt").Value & " " & r.Cells("colErinnerung").Value))
        ' By default inactive entries are hidden but past ones are shown, in date order.
        Assert.Equal("Vertrag 01.01.2000,Vertrag 01.01.2099,Schulung 01.06.2099", liste())
        d.cbFilterArt.Text = "Vertrag"
        Assert.Equal("Vertrag 01.01.2000,Vertrag 01.01.2099", liste())
        d.chkFilterNurZukuenftige.Checked = True
        Assert.Equal("Vertrag 01.01.2099", liste())
        ' Index 0 drops the kind filter again, as the returning Schulung rows show. The
        ' future-only filter stays on, so the 2000 entry stays hidden.
        d.cbFilterArt.SelectedIndex = 0
        d.chkInaktiv.Checked = True
        Assert.Equal("Vertrag 01.01.2099,Schulung 01.06.2099,Schulung 01.07.2099", liste())
    End Sub

    <Fact>
    Public Sub Erinnerung_braucht_Beschreibung_Art_und_Datum()
        Person("0000001", "Huber", "Eva", 10)
        Starte()
        Dim d = DetailsMitErinnerungen()
        NeueErinnerung(d, "", "Vertrag", New Date(2099, 3, 1))
        NeueErinnerung(d, "Vertrag prüfen", "", New Date(2099, 3, 1))
        ' A missing description and a missing kind are both refused with the same message, and
        ' nothing is added.
        Assert.Equal(2, Meldungen.Where(Function(m) m = "Beschreibung und Art muss ausgfüllt werden!").Count)
        Assert.Equal(0, d.dgErinnerungen.RowCount)

        NeueErinnerung(d, "Vertrag prüfen", "Vertrag", New Date(2099, 3, 1))
        ' Emptying the date cell of an added reminder blocks saving: the date message appears and
        ' no history row is written.
        Bearbeite(d.dgErinnerungen, "colErinnerung", "")
        Speichern(d)
        Assert.Contains("Bitte tragen Sie ein Erinnerungsdatum ein.", Meldungen)
        Assert.Equal(0, Ds.RunQuery("select * from T_FM_HISTORY where BEREICH='Erinnerung'").Rows.Count)
    End Sub

    <Fact>
    Public Sub Erinnerungsbericht_der_Person()
        Person("0000001", "Huber", "Eva", 10)
        Starte()
        Klick(DetailsMitErinnerungen().cmdPrintErinnerung)
        Dim b = Berichte().Single
        Assert.Equal("Erinnerungen", b.SelectedReport)
        ' The reminder report is filtered by the person's pnr.
        Assert.Equal("0000001", b.SQLParameters("@pnr"))
    End Sub

End Class
