' Start, list filters, row colours and sort columns, extra columns and saved view
' and rights, through PersMain in a container form as the host example starts it.
Public Class MainListTests
    Inherits TestHost

    Private Function Pnrs() As String
        Return String.Join(",", Zeilen().Select(Function(r) r("pnr").ToString).OrderBy(Function(x) x))
    End Function

    <Fact>
    Public Sub Start_zeigt_die_Personen_der_Datenbank()
        ' Two persons of type 10. After start, the test expects both in the list, 10 selected in
        ' the type combo and the badge grid bound. The log file must stay empty; Fehlerprotokoll
        ' returns "" when no log file exists at all.
        Person("0000001", "Huber", "Eva", 10)
        Person("0000002", "Muster", "Max", 10)
        Starte()
        Assert.Equal("0000001,0000002", Pnrs())
        Assert.Equal(10, Main.cmbPerstypen.SelectedValue)
        Assert.NotNull(Main.dgAusweis.DataSource)
        Assert.Equal("", Fehlerprotokoll())
    End Sub

    <Fact>
    Public Sub Abteilung_Typ_Text_Mandant_und_Neuladen_filtern_die_Liste()
        ' The extra "COLUMN=value" arguments give each person a department and a client. The third
        ' person has another type, so he stays hidden while type 10 is selected.
        Person("0000001", "Huber", "Eva", 10, "DSTNRK=IT", "MANDANT_ID=1")
        Person("0000002", "Muster", "Max", 10, "DSTNRK=HR", "MANDANT_ID=2")
        Person("5000001", "Empfang", "", 11000)
        ' With the user's client set to 1, only the person with MANDANT_ID=1 is listed. Starte
        ' builds a new container and PersMain each time, so the cleared setting is read afresh and
        ' both type-10 persons return.
        Setze("Benutzer.MandantId", "1")
        Starte()
        Assert.Equal("0000001", Pnrs())

        Setze("Benutzer.MandantId", "")
        Starte()
        Assert.Equal("0000001,0000002", Pnrs())
        ' The department combo must lie inside the flow panel's client area before the test
        ' selects from it.
        Assert.True(Main.FlowLayoutPanel1.ClientRectangle.Contains(Main.cmbAbteilung.Bounds))
        ' "HR" narrows the list to 0000002. Index 0 then resets the department filter, so
        ' switching the type to 11000 shows only the person of that type.
        Main.cmbAbteilung.SelectedIndex = Main.cmbAbteilung.FindStringExact("HR")
        Assert.Equal("0000002", Pnrs())
        Main.cmbAbteilung.SelectedIndex = 0
        Main.cmbPerstypen.SelectedValue = 11000
        Assert.Equal("5000001", Pnrs())

        Main.cmbPerstypen.SelectedValue = 10
        ' The text filter matches regardless of case: "muster" finds the surname "Muster".
        ' Clearing it restores the list for the reload step.
        Main.filterBoxListen.SetFiltertext = "muster"
        Assert.Equal("0000002", Pnrs())
        Main.filterBoxListen.SetFiltertext = ""

        ' A person inserted after start appears only once the reload picture is clicked. Klick
        ' raises Click through the protected OnClick.
        Person("0000003", "Neu", "Nora", 10)
        Klick(Main.picReload)
        Assert.Equal("0000001,0000002,0000003", Pnrs())
    End Sub

    <Theory>
    <InlineData("Eintrittsdatum", "EINDAT")>
    <InlineData("Austrittsdatum", "AUSDAT")>
    <InlineData("Pensionsantritt", "PENSDT")>
    <InlineData("Abwesend von", "ABWVON")>
    <InlineData("Abwesend bis", "ABWBIS")>
    Public Sub Datumsfilter_vergleicht_das_gewaehlte_Datumsfeld(auswahl As String, spalte As String)
        ' Runs once per date choice: one person dated 01.02.2030, one 01.02.2031, one with no
        ' date. With the exit box off, the filter on, ">" and 1 June 2030, only 0000002 remains,
        ' and the empty date is left out too. Turning the filter off brings all three back.
        Person("0000001", "Alt", "Anna", 10, spalte & "=01.02.2030")
        Person("0000002", "Jung", "Jan", 10, spalte & "=01.02.2031")
        Person("0000003", "Leer", "Lea", 10)
        Starte()
        Main.chkAusgetretene.Checked = False
        Main.chkFilter.Checked = True
        Main.cmbGTLT.SelectedIndex = Main.cmbGTLT.FindStringExact(">")
        Main.dtpFilterDatum.Value = New Date(2030, 6, 1)
        Main.cmbAuswahl.SelectedIndex = Main.cmbAuswahl.FindStringExact(auswahl)
        Assert.Equal("0000002", Pnrs())
        Main.chkFilter.Checked = False
        Assert.Equal("0000001,0000002,0000003", Pnrs())
    End Sub

    <Fact>
    Public Sub Ausgetretene_und_Pensionisten_werden_ausgeblendet()
        ' Exit or pension date in the past for two persons, a future exit date for the third, none
        ' for the fourth. The box is checked on start and hides only the two past-dated ones;
        ' unchecking it shows all four.
        Person("0000001", "Aus", "Anna", 10, "AUSDAT=01.01.2020")
        Person("0000002", "Pens", "Paul", 10, "PENSDT=01.01.2020")
        Person("0000003", "Bald", "Ben", 10, "AUSDAT=01.01.2099")
        Person("0000004", "Da", "Dora", 10)
        Starte()
        Assert.True(Main.chkAusgetretene.Checked)
        Assert.Equal("0000003,0000004", Pnrs())
        Main.chkAusgetretene.Checked = False
        Assert.Equal("0000001,0000002,0000003,0000004", Pnrs())
    End Sub

    <Fact>
    Public Sub Zeilenfarbe_nach_Status_und_Sortierung_nach_Datum()
        ' One person per state: past exit date, past pension date, absence start date, none. Each
        ' state is expected to get its own back colour from the current theme.
        Person("0000001", "Aus", "Anna", 10, "AUSDAT=01.01.2020", "EINDAT=01.01.2001")
        Person("0000002", "Pens", "Paul", 10, "PENSDT=01.01.2020", "EINDAT=31.12.1999")
        Person("0000003", "Weg", "Wim", 10, "ABWVON=01.01.2025", "EINDAT=15.06.2000")
        Person("0000004", "Da", "Dora", 10)
        Starte()
        Main.chkAusgetretene.Checked = False
        Dim theme = TORTERIO.TORTERIO_Theming.Theming.CurrentTheme
        ' Finds the grid row by pnr. Reading colident's FormattedValue raises formatting for that
        ' cell; only afterwards is the row's DefaultCellStyle.BackColor read and compared.
        Dim farbe = Function(pnr As String)
                        Dim row = Main.dgPers.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("colpnr").Value = pnr)
                        Dim unused = row.Cells("colident").FormattedValue
                        Return row.DefaultCellStyle.BackColor
                    End Function
        Assert.Equal(theme.PersAusgetretenColor, farbe("0000001"))
        Assert.Equal(theme.PersPensionColor, farbe("0000002"))
        Assert.Equal(theme.PersAbwesendColor, farbe("0000003"))
        Assert.Equal(theme.PersNormalColor, farbe("0000004"))

        ' Clicks the colEINDAT header through the protected OnColumnHeaderMouseClick; row -1 is
        ' the header. Expected order: 0000004 with no date first, then 31.12.1999, 15.06.2000 and
        ' 01.01.2001, ascending.
        Dim klick = GetType(DataGridView).GetMethod("OnColumnHeaderMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        klick.Invoke(Main.dgPers, {New DataGridViewCellMouseEventArgs(Main.dgPers.Columns("colEINDAT").Index, -1, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))})
        Assert.Equal({"0000004", "0000002", "0000003", "0000001"}, Zeilen().Select(Function(r) r("pnr").ToString).ToArray)
    End Sub

    <Fact>
    Public Sub Zusatzspalten_und_gespeicherte_Ansicht()
        ' Links person 0000001 (dvernr 1) to an extended row with Rohrpost "R-12". It is also
        ' linked through booking room 5, version 1 and room type 1 to the room with door number
        ' "T-17".
        Person("0000001", "Huber", "Eva", 10)
        Ds.ExcecuteNonQuery("insert into T_FMS_PERSON_EXTENDED (pnr, dvernr, Rohrpost) values ('0000001', 1, 'R-12')")
        Ds.ExcecuteNonQuery("insert into QRR_RAUM (RKV_ID, TUERSNR, NUTZUNG) values ('100001-001-01-001', 'T-17', 'Büro')")
        Ds.ExcecuteNonQuery("insert into T_FM_RAUMTYP (ID, NAME) values (1, 'Büro')")
        Ds.ExcecuteNonQuery("insert into T_FM_BELEGPERS_RAUM (RAUMNR, VERSION_ID, RKV_ID, RAUMTYP) values (5, 1, '100001-001-01-001', 1)")
        Ds.ExcecuteNonQuery("insert into T_FM_BELEGPERS (PNR, DVERNR, RAUMNR, VERSION_ID, APFREI) values ('0000001', 1, 5, 1, 0)")
        Starte()
        ' The additional-columns box shows the Rohrpost column with "R-12". The occupancy box adds
        ' the joined TUERSNR "T-17".
        Main.chkShowAdditionalColumns.Checked = True
        Assert.True(Main.dgPers.Columns("colPersExt_Rohrpost").Visible)
        Assert.Equal("R-12", Zeilen()(0)("Rohrpost"))
        Main.chkBelegDaten.Checked = True
        Assert.True(Main.dgPers.Columns("colBELEG_TUERSNR").Visible)
        Assert.Equal("T-17", Zeilen()(0)("TUERSNR"))

        ' The width 333 is saved with the view, then the container is closed and a new PersMain
        ' started. The new instance must restore the width, so the saved view outlives the form.
        Main.dgPers.Columns("colident").Width = 333
        Main.cmdSaveAnsicht.PerformClick()
        Container.Close()
        Starte()
        Assert.Equal(333, Main.dgPers.Columns("colident").Width)
        Assert.Equal("", Fehlerprotokoll())
    End Sub

    <Fact>
    Public Sub Rechte_steuern_Verwaltung_Ausweise_und_Liegenschaften()
        ' Column "dort" holds a site's short name, matching KBEZ of one of the three sites
        ' inserted below.
        Person("0000001", "Huber", "Eva", 10, "dort=Haus A")
        Person("0000002", "Muster", "Max", 10, "dort=Haus B")
        Person("0000003", "Neu", "Nora", 10, "dort=Haus C")
        Ds.ExcecuteNonQuery("insert into T_LIEGENSCHAFT (LIEGID, KBEZ) values ('100001', 'Haus A'), ('100002', 'Haus B'), ('100003', 'Haus C')")
        ' With no rights settings, the add menu is enabled and both the delete column and the
        ' badge tab exist.
        Starte()
        Assert.True(Main.cmsAdd.Enabled)
        Assert.NotNull(Main.dgPers.Columns("colDelete"))
        Assert.True(Main.tabListen.TabPages.ContainsKey("tabAusweis"))
        Container.Close()

        ' Setze records each key so Dispose clears it again. With these values the add menu is
        ' disabled, the delete column and badge tab are gone, and the rights and virtual-person
        ' entries are hidden. Only the Haus A person stays listed: Haus B has its own setting, and
        ' Haus C's "unlesbar" value does not let her through.
        Setze("Recht.Personaldatenverwaltung", "500;True;False")
        Setze("Recht.Personaldatenverwaltung.100002", "500;False;False")
        Setze("Recht.Personaldatenverwaltung.100003", "unlesbar")
        Setze("Recht.PersonaldatenverwaltungAusweis", "9999;False;False")
        Setze("Recht.PersonaldatenverwaltungVirtuellePerson", "500;True;False")
        Starte()
        Assert.False(Main.cmsAdd.Enabled)
        Assert.Null(Main.dgPers.Columns("colDelete"))
        Assert.False(Main.dgPers.Columns("colRechtZuUser").Visible)
        Assert.False(Main.tabListen.TabPages.ContainsKey("tabAusweis"))
        Assert.False(Main.cmnuVirtuellePersonAdd.Visible)
        Assert.Equal("0000001", Pnrs())
    End Sub

End Class
