' Details panel: show and save a person, employee types, photo, extra data
' with the pneumatic-post list and reloading the combos.
Public Class DetailsTests
    Inherits TestHost

    ''' <summary>Wählt die Zeile der PNR in der Liste wie ein Klick des Benutzers.</summary>
    Private Sub Waehle(pnr As String)
        ' First throws if no row has this PNR. Setting CurrentCell moves the grid's current row,
        ' and that row change is what the details panel reacts to. Selected only adds the
        ' highlight a click would give.
        Dim row = Main.dgPers.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("colpnr").Value = pnr)
        Main.dgPers.CurrentCell = row.Cells("colident")
        row.Selected = True
    End Sub

    ''' <summary>Bedient den nächsten Datei- oder Ordnerdialog (unter Mono ein Formular des Dialogs) wie der Benutzer.</summary>
    Private Sub BeiStandarddialog(aktion As Action(Of CommonDialog))
        ' The dialog's form type is a non-public nested type of CommonDialog, so it is found by
        ' name through reflection rather than named in code.
        Dim formTyp = GetType(CommonDialog).GetNestedType("DialogForm", Reflection.BindingFlags.NonPublic)
        ' The handler receives the form and hands on the CommonDialog stored in its private owner
        ' field, so callers work with the dialog object itself.
        Dim bedienen As Action(Of Form) = Sub(f) aktion(CType(formTyp.GetField("owner", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), CommonDialog))
        ' BeiDialog is generic and non-public on TestHost, and its type argument is only known at
        ' run time, so it is closed with MakeGenericMethod and invoked. Like BeiDialog, this must
        ' run before the click that opens the dialog.
        GetType(TestHost).GetMethod("BeiDialog", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).MakeGenericMethod(formTyp).Invoke(Me, {bedienen})
    End Sub

    ''' <summary>
    ''' GetField with NonPublic does not return private fields declared on a base class, so callers
    ''' pass the declaring type, for example FileDialog, and not the runtime type of the dialog.
    ''' </summary>
    Private Shared Function Feld(Of T)(o As Object, typ As Type, name As String) As T
        Return CType(typ.GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(o), T)
    End Function

    ''' <summary>
    ''' Checks that selecting a row fills the text boxes, combos and date pickers from the person
    ''' row, the contact row and the mandant table. Switching to a person without an entry date then
    ''' leaves the entry picker unchecked, so no value is carried over from the previous person.
    ''' </summary>
    <Fact>
    Public Sub Details_zeigen_die_gewaehlte_Person()
        Ds.ExcecuteNonQuery("insert into T_FM_MANDANT (MANDANT_ID, Mandant_Name) values (1, 'Land')")
        Ds.ExcecuteNonQuery("insert into T_telvz_vwMitarbeiterErw (id, Email) values ('0000002', 'max@example.org')")
        Person("0000001", "Huber", "Eva", 10)
        Person("0000002", "Muster", "Max", 10, "AKGRK=Dr.", "AKGRL=Doktor", "GESCHL=M", "EINDAT=01.02.2020", "AUSDAT= ", "gebdat=03.04.1980", "DSTNR=D1", "MANDANT_ID=1", "PNRExtern=X-9")
        Starte()
        Waehle("0000002")
        Dim d = Details
        Assert.Equal("Muster", d.TextBox2.Text)
        Assert.Equal("Max", d.TextBox1.Text)
        Assert.Equal("max@example.org", d.TextBox5.Text)
        Assert.Equal("X-9", d.tbExtPNR.Text)
        Assert.Equal("Land", d.tbMandant.Text)
        Assert.Equal("M", d.cmbGeschlecht.Text)
        Assert.Equal("D1", d.cmbDSTNR.Text)
        Assert.Equal("Dr.", d.cmbAkadK.Text)
        Assert.Equal("Doktor", d.cmbAkadL.Text)
        Assert.Equal(New Date(2020, 2, 1), d.dtpEin.Value.Date)
        Assert.True(d.dtpEin.Checked)
        Assert.False(d.dtpAus.Checked)
        Assert.Equal(New Date(1980, 4, 3), d.dtpGeb.Value.Date)
        Assert.Equal("Externe PNR", d.lbExtPNR.Text)
        Assert.Equal("Abwesend von", d.lbAbwesendVon.Text)
        ' For type 10 the type combo stays hidden and the virtual page is removed from the tab
        ' control.
        Assert.False(d.cmbPerstyp.Visible)
        Assert.False(d.tabMain.TabPages.Contains(d.tabVirtuelle))
        Waehle("0000001")
        Assert.False(d.dtpEin.Checked)
        Assert.Equal("", Fehlerprotokoll())
    End Sub

    ''' <summary>
    ''' Covers how the set of tab pages depends on the person type, and the save question when the
    ''' row changes with unsaved edits.
    ''' </summary>
    <Fact>
    Public Sub Reiter_je_Personentyp_und_Frage_bei_ungespeicherten_Aenderungen()
        Person("0000001", "Huber", "Eva", 10)
        Person("1000001", "Firma", "", 10005)
        Person("5000001", "Empfang", "", 11000)
        Person("0000002", "Muster", "Max", 10)
        Starte()
        Dim d = Details
        ' The list is filtered to type 11000 before selecting that person. A person of this type
        ' must leave tabVirtuelle as the only page.
        Main.cmbPerstypen.SelectedValue = 11000
        Waehle("5000001")
        Assert.Equal({"tabVirtuelle"}, d.tabMain.TabPages.Cast(Of TabPage).Select(Function(t) t.Name).ToArray)
        Assert.True(d.tabVirtuelle.Visible)

        Main.cmbPerstypen.SelectedValue = -1
        Waehle("1000001")
        ' A person of type 10005 disables the tab control and shows the type combo.
        Assert.False(d.tabMain.Enabled)
        Assert.True(d.cmbPerstyp.Visible)
        Waehle("0000001")
        Assert.True(d.tabMain.Enabled)
        Assert.Same(d.tpOverview, d.tabMain.SelectedTab)
        Assert.True(d.tpOverview.Visible)
        Assert.False(d.tabMain.TabPages.Contains(d.tabVirtuelle))
        d.TextBox1.Text = "Evelyn"
        Waehle("0000002")
        Assert.Contains(Meldungen, Function(m) m.Contains("noch nicht gespeichert"))
        Assert.Equal("Huber Evelyn", Wert("select ident from T_FMS_PERSON where pnr='0000001'"))
        Assert.Equal("Max", d.TextBox1.Text)
        d.TextBox1.Text = "Maximilian"
        ' A queued No discards the edit. Selecting away and back therefore shows the stored first
        ' name again.
        Antworte("No")
        Waehle("0000001")
        Waehle("0000002")
        Assert.Equal("Max", d.TextBox1.Text)
        d.TextBox1.Text = "Maxi"
        ' An edit is still saved on a row change while another page (tabZusatz) is open.
        d.tabMain.SelectedTab = d.tabZusatz
        Waehle("0000001")
        Assert.Equal("Muster Maxi", Wert("select ident from T_FMS_PERSON where pnr='0000002'"))
        ' After a normal person, a virtual person must again reduce the pages to tabVirtuelle
        ' alone.
        Waehle("5000001")
        Assert.Equal({"tabVirtuelle"}, d.tabMain.TabPages.Cast(Of TabPage).Select(Function(t) t.Name).ToArray)
        Assert.Equal("", Fehlerprotokoll())
    End Sub

    <Fact>
    Public Sub Speichern_schreibt_Person_Kontakt_und_Zusatzdaten()
        Person("0000001", "Huber", "Eva", 10, "EINDAT=01.02.2020", "AUSDAT=01.01.2030", "gebdat=03.04.1980")
        Person("0000002", "Ohne", "Datum", 10)
        Starte()
        ' Selecting another row first makes the selection of 0000001 a real change of the current
        ' row.
        Waehle("0000002")
        Waehle("0000001")
        Dim d = Details
        d.TextBox2.Text = "Huber-Meier"
        d.cmbAkadK.SelectedIndex = d.cmbAkadK.FindStringExact("Dr.")
        d.cmbAkadK2.SelectedIndex = d.cmbAkadK2.FindStringExact("Mag.")
        ' Unchecking the exit picker is expected to store an empty ausdat.
        d.dtpAus.Checked = False
        d.dtpEin.Value = New Date(2021, 3, 4)
        d.TextBox5.Text = "eva@example.org"
        d.tbExtPNR.Text = "E-1"
        ' Setting Text from code leaves TextBox.Modified false, so it is set by hand to look like
        ' typing.
        d.tbExtPNR.Modified = True
        Klick(d.cmdSave1)
        Assert.Contains("Speichern erfolgreich", Meldungen)
        ' Only the short title was chosen, yet akgrl is expected as the matching long form. The
        ' ident is built as short title, surname, first name, then the second title. The unchecked
        ' exit date is stored empty, and the new entry date is stored as dd.MM.yyyy.
        Assert.Equal("Dr. Huber-Meier Eva Mag.|Huber-Meier|Dr.|Doktor|Mag.|04.03.2021||03.04.1980|E-1", Wert("select ident || '|' || fnam || '|' || akgrk || '|' || akgrl || '|' || akgr2k || '|' || eindat || '|' || ausdat || '|' || gebdat || '|' || PNRExtern from T_FMS_PERSON where pnr='0000001'"))
        Assert.Equal("eva@example.org", Wert("select Email from T_telvz_vwMitarbeiterErw where id='0000001'"))
        ' Saving must leave exactly one extended row for the person.
        Assert.Equal(1L, Wert("select count(*) from T_FMS_PERSON_EXTENDED where pnr='0000001'"))
        ' The list row must show the rebuilt ident without a reload.
        Assert.Equal("Dr. Huber-Meier Eva Mag.", Main.dgPers.Rows(0).Cells("colident").Value)
        Assert.Equal("", Fehlerprotokoll())
    End Sub

    <Fact>
    Public Sub Speichern_prueft_externe_PNR_und_DVERNR_und_baut_den_Ident()
        Person("0000001", "Huber", "Eva", 10, "PNRExtern=E-1")
        Person("0000002", "Muster", "Max", 10, "AKGRK=Dr.", "AKGRL=Doktor", "gebdat=03.04.1980")
        Ds.ExcecuteNonQuery("insert into T_telvz_vwMitarbeiterErw (id, Email) values ('0000002', 'alt@example.org')")
        Ds.ExcecuteNonQuery("insert into T_FMS_PERSON (pnr, dvernr, fnam, vnam, ident, perstype, PNRExtern) values ('0000003', 3, 'Alt', 'Anna', 'Alt Anna', 10, '')")
        Starte()
        Dim d = Details
        Waehle("0000002")
        d.tbExtPNR.Text = "E-1"
        d.tbExtPNR.Modified = True
        Assert.Equal("Dr.", d.cmbAkadK.Text)
        d.cmbAkadK.SelectedIndex = d.cmbAkadK.FindStringExact("Bitte wählen")
        d.dtpGeb.Checked = False
        d.TextBox5.Text = "neu@example.org"
        Klick(d.cmdSave)
        ' An external PNR already held by another person blocks the save, and the stored ident is
        ' unchanged.
        Assert.Contains("Externe Personalnummer wird bereits verwendet", Meldungen.Last)
        Assert.Equal("Muster Max", Wert("select ident from T_FMS_PERSON where pnr='0000002'"))

        d.tbExtPNR.Text = "E-2"
        d.tbExtPNR.Modified = True
        Klick(d.cmdSave)
        Assert.Equal("Speichern erfolgreich", Meldungen.Last)
        Assert.Equal("Muster Max||E-2", Wert("select ident || '|' || gebdat || '|' || PNRExtern from T_FMS_PERSON where pnr='0000002'"))
        ' group_concat would show two addresses if a second contact row had been added. A single
        ' address proves the existing row was updated.
        Assert.Equal("neu@example.org", Wert("select group_concat(Email) from T_telvz_vwMitarbeiterErw where id='0000002'"))
        ' Person 0000003 also has an empty PNRExtern, so an empty value must not count as a
        ' duplicate.
        d.tbExtPNR.Text = ""
        d.tbExtPNR.Modified = True
        Klick(d.cmdSave)
        Assert.Equal("Speichern erfolgreich", Meldungen.Last)

        Waehle("0000003")
        d.TextBox1.Text = "Anne"
        Klick(d.cmdSave)
        Assert.Equal("DVNERNR ist ungültig", Meldungen.Last)
        Assert.Equal("Anna", Wert("select vnam from T_FMS_PERSON where pnr='0000003'"))
        ' After the failed save the edit is still pending. The row change therefore asks again,
        ' and the queued No discards it.
        Antworte("No")
        Waehle("0000002")
        Assert.Contains("noch nicht gespeichert", Meldungen.Last)
        Assert.Equal("", Fehlerprotokoll())
    End Sub

    <Fact>
    Public Sub Mitarbeitertypen_anlegen_umbenennen_und_loeschen()
        Ds.ExcecuteNonQuery("insert into T_FMS_PERSON_TYP (id, bezeichnung) values (20, 'Leiharbeiter')")
        Person("0000001", "Huber", "Eva", 20)
        Starte()
        Main.cmbPerstypen.SelectedValue = 20
        Waehle("0000001")
        Assert.True(Details.cmdMitarbeitertypEdit.Visible)
        BeiDialog(Of FMitarbeitertypenEdit)(Sub(f)
                                                f.cmdAdd.PerformClick()
                                                f.tbMitarbeitertypEdit.Text = "Praktikant"
                                                f.cmdAdd.PerformClick()
                                                ' Rows are looked up by type id because deletions
                                                ' and sorting change row indexes.
                                                Dim zeile = Function(id As Integer) f.dgMitarbeitertypen.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells("colTypID").Value) = id)
                                                zeile(30).Cells("colBezeichnung").Value = "Praktikum"
                                                ' EndCurrentEdit pushes the edited cell into the
                                                ' bound data before Save reads it.
                                                f.BindingContext(f.dgMitarbeitertypen.DataSource).EndCurrentEdit()
                                                f.cmdSave.PerformClick()
                                                ' OnCellContentClick is protected, so a click on the
                                                ' delete column is simulated through reflection.
                                                Dim loeschen = GetType(DataGridView).GetMethod("OnCellContentClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                                ' Type 20 is still used by a person. The expected
                                                ' messages show a confirmation followed by a
                                                ' refusal.
                                                loeschen.Invoke(f.dgMitarbeitertypen, {New DataGridViewCellEventArgs(f.dgMitarbeitertypen.Columns("colDelete").Index, zeile(20).Index)})
                                                Assert.Equal("Praktikum", Wert("select bezeichnung from T_FMS_PERSON_TYP where id=30"))
                                                loeschen.Invoke(f.dgMitarbeitertypen, {New DataGridViewCellEventArgs(f.dgMitarbeitertypen.Columns("colDelete").Index, zeile(30).Index)})
                                                f.cmdClose.PerformClick()
                                            End Sub)
        Klick(Details.cmdMitarbeitertypEdit)
        ' Only the first two words of each message are compared, in the order they appeared.
        Assert.Equal({"Mitarbeitertyp muss", "Mitarbeitertypen anlegen", "Speichern erfolgreich", "Wollen Sie", "Mitarbeitertyp kann", "Wollen Sie", "Löschen erfolgreich"},
                     Meldungen.Select(Function(m) String.Join(" ", m.Split(" "c).Take(2))).ToArray)
        ' Type 20 survives and the new type 30 is gone after its confirmed deletion.
        Assert.Equal("10,20,10005,10010,11000,11500", Wert("select group_concat(id) from (select id from T_FMS_PERSON_TYP order by id)"))
        Assert.Equal("", Fehlerprotokoll())
    End Sub

    <Fact>
    Public Sub Zusatzdaten_Stunden_und_Rohrpost()
        Person("0000001", "Huber", "Eva", 10, "BEXAUSM=50")
        Ds.ExcecuteNonQuery("insert into T_FMS_PERSON (pnr, dvernr, fnam, vnam, ident, perstype) values ('0000002', 2, 'Muster', 'Max', 'Muster Max', 10)")
        ' Two extended rows share the PNR. The panel is expected to show the one whose dvernr
        ' matches the person's dvernr 2.
        Ds.ExcecuteNonQuery("insert into T_FMS_PERSON_EXTENDED (pnr, dvernr, bemerkung, Rohrpost) values ('0000002', 1, 'andere Stelle', 'R-2'), ('0000002', 2, 'alt', 'R-1')")
        Starte()
        Waehle("0000001")
        Dim d = Details
        ' The hours label follows 0.4 times BEXAUSM: 50 shows 20, and 62.5 shows 25,0 once the
        ' value is changed on the page.
        Assert.Equal("20", d.lbl_StundenWert.Text)
        d.tabMain.SelectedTab = d.tabZusatz
        d.nud_Beschaeftigungsdauer.Value = 62.5D
        Assert.Equal("25,0", d.lbl_StundenWert.Text)
        d.tbBemerkung.Text = "Notiz"
        d.tbVorgesetzter.Text = "Chefin"
        d.tbBeschaeftigungsart.Text = "Teilzeit"
        d.tbMentor.Text = "Mentor"
        d.rohrpostaddr.Text = "R-7"
        d.cbKeineBelegungNotwendig.Checked = True
        Assert.True(d.cmdSaveZusatz.Enabled)
        Klick(d.cmdSaveZusatz)
        ' The checked box is stored as 1.
        Assert.Equal("Notiz|Chefin|Teilzeit|Mentor|R-7|1", Wert("select bemerkung || '|' || vorgesetzter || '|' || Beschaeftigungsart || '|' || Mentor || '|' || Rohrpost || '|' || keineBelegungNotwendig from T_FMS_PERSON_EXTENDED where pnr='0000001'"))
        ' The duration field is written back to BEXAUSM in the person table.
        Assert.Equal(62.5, Wert("select BEXAUSM from T_FMS_PERSON where pnr='0000001'"))

        Waehle("0000002")
        Assert.Equal("alt", d.tbBemerkung.Text)
        Assert.Equal("R-1", d.rohrpostaddr.Text)
        Dim adressen As String = Nothing
        BeiDialog(Of TORTERIO.BLL.FRohrpost)(Sub(f)
                                                 ' Column 0 of the dialog grid is read. The expected
                                                 ' list holds the addresses of all extended rows,
                                                 ' including R-7 saved above, as R-1,R-2,R-7.
                                                 adressen = String.Join(",", f.Grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(0).Value))
                                                 f.Close()
                                             End Sub)
        Klick(d.picRohrpost)
        Assert.Equal("R-1,R-2,R-7", adressen)
        Assert.Equal("", Fehlerprotokoll())
    End Sub

    <Fact>
    Public Sub Neuladen_fuellt_die_Auswahllisten_neu()
        Person("0000001", "Huber", "Eva", 10)
        Starte()
        Dim d = Details
        ' The person is added after start. Its DSTNR must be absent until the reload fills the
        ' combo again.
        Person("0000002", "Neu", "Nora", 10, "DSTNR=D9")
        Assert.Equal(-1, d.cmbDSTNR.FindStringExact("D9"))
        Klick(d.picReload)
        Assert.True(d.cmbDSTNR.FindStringExact("D9") > 0)
        Assert.Equal("", Fehlerprotokoll())
    End Sub

    <Fact>
    Public Sub Foto_laden_speichern_und_loeschen()
        Person("0000001", "Huber", "Eva", 10)
        ' A 4 x 3 PNG is written, and its size is checked again on the preview.
        Dim bild = IO.Path.Combine(Folder, "foto.png")
        Using bmp As New Bitmap(4, 3)
            bmp.SetPixel(1, 1, Color.Red)
            bmp.Save(bild, Imaging.ImageFormat.Png)
        End Using
        Starte()
        Waehle("0000001")
        Dim d = Details
        d.tabMain.SelectedTab = d.tpImage
        ' The file dialog is answered before cmdNewImage opens it. The name is typed into its
        ' private combo and the private open button is pressed.
        BeiStandarddialog(Sub(dlg)
                              Feld(Of ComboBox)(dlg, GetType(FileDialog), "fileNameComboBox").Text = bild
                              Feld(Of Button)(dlg, GetType(FileDialog), "openSaveButton").PerformClick()
                          End Sub)
        Klick(d.cmdNewImage)
        Assert.Contains("Speichern erfolgreich", Meldungen)
        Assert.NotNull(Wert("select image from T_FMS_PERSON_EXTENDED where pnr='0000001'"))
        ' The preview must have the file's 4 x 3 size.
        Assert.Equal(New Size(4, 3), d.imgPreview.Image.Size)

        Dim ordner = IO.Directory.CreateDirectory(IO.Path.Combine(Folder, "export")).FullName
        ' The folder dialog is answered by setting SelectedPath and pressing its private OK
        ' button.
        BeiStandarddialog(Sub(dlg)
                              CType(dlg, FolderBrowserDialog).SelectedPath = ordner
                              Feld(Of Button)(dlg, GetType(FolderBrowserDialog), "okButton").PerformClick()
                          End Sub)
        ' OnLinkClicked is protected, so the link click is raised through reflection. The export
        ' is expected as the ident plus .gif in the chosen folder.
        Dim link = GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        link.Invoke(d.lnkImageSave, {New LinkLabelLinkClickedEventArgs(d.lnkImageSave.Links(0))})
        Assert.True(IO.File.Exists(IO.Path.Combine(ordner, "Huber Eva.gif")))

        Klick(d.cmdDeleteImage)
        ' Deleting the photo leaves the image column as DBNull, not the extended row removed.
        Assert.IsType(Of DBNull)(Wert("select image from T_FMS_PERSON_EXTENDED where pnr='0000001'"))
        Assert.Equal("", Fehlerprotokoll())
    End Sub

End Class
