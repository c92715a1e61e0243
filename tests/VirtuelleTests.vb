' Virtual persons: add, rename and ident update, the assignments tab of a virtual person,
' a person's virtual assignments in the details and the report FBericht.
Imports TORTERIO.BLL
Imports TORTERIO.BLL.Persons

Public Class VirtuelleTests
    Inherits TestHost

    ''' <summary>
    ''' Read once when the class is first used; every date the tests insert and every expected date
    ''' string below is derived from this value, so seeded rows and assertions use the same day.
    ''' </summary>
    Private Shared ReadOnly Heute As Date = Date.Today

    ''' <summary>
    ''' Inserts an assignment row straight into the table with a fresh Guid as uid, bypassing the
    ''' UI. An omitted von or bis is passed as Nothing, which Zuweisungen later reads back as an
    ''' open end (empty text on that side of the dash). inaktiv defaults to False, so a plain call
    ''' creates an active assignment with no date limits.
    ''' </summary>
    Private Sub Zuweisung(refpnr As String, zuwpnr As String, Optional von As Date? = Nothing, Optional bis As Date? = Nothing, Optional inaktiv As Boolean = False)
        Ds.ExcecuteNonQuery("insert into T_FMS_PERSON_VIRTUELLE (uid, REFPNR, zuwpnr, von, bis, inaktiv) values (@u, @r, @z, @v, @b, @i)",
            Ds.GetNewParameter("@u", Guid.NewGuid.ToString), Ds.GetNewParameter("@r", refpnr), Ds.GetNewParameter("@z", zuwpnr),
            Ds.GetNewParameter("@v", If(von.HasValue, CObj(von.Value), Nothing)), Ds.GetNewParameter("@b", If(bis.HasValue, CObj(bis.Value), Nothing)), Ds.GetNewParameter("@i", inaktiv))
    End Sub

    Private Shadows Function Wert(sql As String) As String
        ' Convert.ToString turns a DBNull or Nothing result into an empty string, so a missing row
        ' or NULL column compares equal to "".
        Return Convert.ToString(Ds.GetValue(sql))
    End Function

    ''' <summary>Zuweisungen als "REFPNR>zuwpnr von-bis", sortiert.</summary>
    Private Function Zuweisungen() As String
        ' Rows are ordered by REFPNR, zuwpnr and von, so the joined text is deterministic.
        ' Example: an active row 5000001 to 0000004 with no von and bis yesterday becomes
        ' "5000001>0000004 -" followed by yesterday as dd.MM.yyyy. An inactive row gets " inaktiv"
        ' appended, and rows are separated by " | ".
        Return String.Join(" | ", Ds.RunQuery("select REFPNR, zuwpnr, von, bis, inaktiv from T_FMS_PERSON_VIRTUELLE order by REFPNR, zuwpnr, von").Rows.Cast(Of DataRow).Select(
            Function(r) r("REFPNR") & ">" & r("zuwpnr") & " " & If(IsDBNull(r("von")), "", CDate(r("von")).ToString("dd.MM.yyyy")) & "-" & If(IsDBNull(r("bis")), "", CDate(r("bis")).ToString("dd.MM.yyyy")) & If(CBool(r("inaktiv")), " inaktiv", "")))
    End Function

    ''' <summary>Wählt im Personenselektor genau diese PNRs und bestätigt.</summary>
    Private Shared Sub Waehle(s As PersonSelector, ParamArray pnrs() As String)
        ' Clearing first matters because the selector can open with rows already selected (see the
        ' preselection checked in the assignments test). Without it, those rows would stay
        ' selected alongside the requested ones.
        s.Grid.ClearSelection()
        For Each r As DataGridViewRow In s.Grid.Rows
            ' Each row is selected exactly when its pnr is in the list; requested PNRs missing
            ' from the grid are ignored silently.
            r.Selected = pnrs.Contains(CStr(r.Cells("pnr").Value))
        Next
        ' The form's AcceptButton must be a Button, otherwise this cast fails.
        CType(s.AcceptButton, Button).PerformClick()
    End Sub

    ''' <summary>Bearbeitet eine Zelle wie der Benutzer (Text oder Häkchen) und verlässt die Zeile.</summary>
    Private Shared Sub Bearbeite(dg As DataGridView, zeile As Integer, spalte As String, wert As Object)
        dg.CurrentCell = dg.Rows(zeile).Cells(spalte)
        ' BeginEdit must succeed, otherwise the column name appears in the failure message.
        Assert.True(dg.BeginEdit(False), spalte)
        ' Check box cells implement IDataGridViewEditingCell and take the value directly. Other
        ' cells are edited through the hosted editing control's text, as a typing user would.
        If TypeOf dg.CurrentCell Is IDataGridViewEditingCell Then
            CType(dg.CurrentCell, IDataGridViewEditingCell).EditingCellFormattedValue = wert
            CType(dg.CurrentCell, IDataGridViewEditingCell).EditingCellValueChanged = True
        Else
            dg.EditingControl.Text = CStr(wert)
        End If
        ' Marking the cell dirty makes EndEdit commit the new value instead of discarding it as
        ' unchanged.
        dg.NotifyCurrentCellDirty(True)
        Assert.True(dg.EndEdit())
        ' Moving to the same column in the next row makes the grid leave the edited row. Mod wraps
        ' the last row to row 0. With a single row, (0 + 1) Mod 1 = 0, so the current cell stays
        ' on that same row.
        dg.CurrentCell = dg.Rows((zeile + 1) Mod dg.Rows.Count).Cells(spalte)
    End Sub

    ''' <summary>Wählt die Person in der Liste (Typfilter wie nötig) und gibt die Details zurück.</summary>
    Private Overloads Function Details(pnr As String, typ As Integer) As ucDetails
        ' The type filter is set first so the person's row is in the list before it is searched
        ' for and selected.
        Main.cmbPerstypen.SelectedValue = typ
        FMCommon.SucheZeileUndMarkiere(Main.dgPers, pnr, "")
        ' DoEvents lets the selection-change handling run before the details control is looked up.
        Application.DoEvents()
        Return Alle(Main).OfType(Of ucDetails).First
    End Function

    <Fact>
    Public Sub Virtuelle_Person_anlegen_mit_Personen_und_umbenennen()
        Person("0000001", "Huber", "Eva", 10)
        Person("0000002", "Muster", "Max", 10)
        Starte()
        BeiDialog(Of FPersAddVirtuelle)(Sub(f)
                                            ' With no virtual person present yet, the dialog
                                            ' proposes 5000000 as the new number.
                                            Assert.Equal("5000000", f.lbPNR.Text)
                                            f.tbBezeichnung.Text = "Empfang"
                                            f.cmdAdd.PerformClick()
                                        End Sub)
        ' Dialog handlers are registered before the menu click that opens the dialogs: first the
        ' name dialog, then the person selector.
        BeiDialog(Of PersonSelector)(Sub(s) Waehle(s, "0000001", "0000002"))
        Main.cmnuVirtuellePersonAdd.PerformClick()
        ' The ident is the name followed by the assigned persons as "Name Vorname",
        ' comma-separated in parentheses. The new person is stored with perstype 11000.
        Assert.Equal("Empfang (Huber Eva, Muster Max)", Wert("select ident from T_FMS_PERSON where pnr='5000000'"))
        Assert.Equal("11000", Wert("select perstype from T_FMS_PERSON where pnr='5000000'"))

        Main.cmbPerstypen.SelectedValue = 11000
        Dim zeile = Main.dgPers.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("colpnr").Value) = "5000000")
        Dim rect = Main.dgPers.GetCellDisplayRectangle(Main.dgPers.Columns("colident").Index, zeile.Index, False)
        ' The protected OnMouseDown is invoked through reflection with a right click inside the
        ' ident cell of the new row. The following assert shows that this click leaves the edit
        ' menu entry available and enabled.
        GetType(Control).GetMethod("OnMouseDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Main.dgPers, {New MouseEventArgs(MouseButtons.Right, 1, rect.X + 5, rect.Y + 5, 0)})
        Assert.Equal("True True", Main.cmnuVirtuellePersonEdit.Available & " " & Main.cmnuVirtuellePersonEdit.Enabled)
        FMCommon.SucheZeileUndMarkiere(Main.dgPers, "5000000", "")
        BeiDialog(Of FPersAddVirtuelle)(Sub(f)
                                            Assert.Equal("Empfang", f.tbBezeichnung.Text)
                                            f.tbBezeichnung.Text = ""
                                            f.cmdSave.PerformClick()
                                            ' Saving with an empty name only shows the message,
                                            ' and the dialog stays open. That lets the same
                                            ' handler retry with a valid name.
                                            Assert.Contains(Meldungen, Function(m) m.Contains("Alle Textboxen müssen ausgefüllt werden"))
                                            f.tbBezeichnung.Text = "Portier"
                                            f.cmdSave.PerformClick()
                                        End Sub)
        Main.cmnuVirtuellePersonEdit.PerformClick()
        Assert.Equal("Portier", Wert("select fnam from T_FMS_PERSON where pnr='5000000'"))
        Assert.Contains(Zeilen(), Function(r) r("ident").ToString.Trim = "Portier")
        ' An empty error log means no error was recorded while the scenario ran.
        Assert.Equal("", Fehlerprotokoll())
    End Sub

    <Fact>
    Public Sub Ident_aller_virtuellen_nur_mit_heute_gueltigen_aktiven_Zuweisungen()
        Person("0000001", "Huber", "Eva", 10)
        Person("0000002", "Muster", "Max", 10)
        Person("0000003", "Alt", "Anna", 10)
        Person("0000004", "Bald", "Ben", 10)
        Person("0000005", "Ruhend", "Rita", 10)
        Person("5000001", "Empfang", "", 11000)
        Person("5000002", "Pforte", "", 11500)
        Person("5000003", "Fremd", "", 11000, "MANDANT_ID=2")
        ' Cases for 5000001: open both ends is included, today to today is included, ended
        ' yesterday is excluded, starting tomorrow is excluded, inactive is excluded. The ident
        ' asserted later lists only Huber Eva and Muster Max.
        Zuweisung("5000001", "0000001")
        Zuweisung("5000001", "0000002", Heute, Heute)
        Zuweisung("5000001", "0000003", Heute.AddYears(-1), Heute.AddDays(-1))
        Zuweisung("5000001", "0000004", Heute.AddDays(1))
        Zuweisung("5000001", "0000005", inaktiv:=True)
        ' The same person 0000003 counts for 5000002, because bis is tomorrow. 5000002 has type
        ' 11500 and is still updated.
        Zuweisung("5000002", "0000003", bis:=Heute.AddDays(1))
        Zuweisung("5000003", "0000001")
        ' The user's MandantId is 1, so 5000003 (MANDANT_ID=2) must stay untouched by the update.
        Setze("Benutzer.MandantId", "1")
        Starte()
        ' The first confirmation is answered No, so the first click leaves the seeded ident
        ' "Empfang " unchanged. The second click has no answer queued and is expected to update.
        Antworte("No")
        Main.cmnuIdentVirtuelleUpdate.PerformClick()
        Assert.Equal("Empfang ", Wert("select ident from T_FMS_PERSON where pnr='5000001'"))
        Main.cmnuIdentVirtuelleUpdate.PerformClick()
        Assert.Equal("Empfang (Huber Eva, Muster Max)", Wert("select ident from T_FMS_PERSON where pnr='5000001'"))
        Assert.Equal("Pforte (Alt Anna)", Wert("select ident from T_FMS_PERSON where pnr='5000002'"))
        Assert.Equal("Fremd ", Wert("select ident from T_FMS_PERSON where pnr='5000003'")) ' anderer Mandant: unverändert
        Assert.Contains(Meldungen, Function(m) m.Contains("Update der virtuellen Personen erfolgreich"))
    End Sub

    <Fact>
    Public Sub Zuweisungen_der_virtuellen_Person_bearbeiten()
        Person("0000001", "Huber", "Eva", 10)
        Person("0000002", "Muster", "Max", 10, "DSTNRZK=Empfangsdienst")
        Person("0000003", "Neu", "Nora", 10)
        Person("0000004", "Alt", "Anna", 10)
        Person("5000001", "Empfang", "", 11000)
        Zuweisung("5000001", "0000001")
        Zuweisung("5000001", "0000002", Heute.AddYears(-1))
        Zuweisung("5000001", "0000004", bis:=Heute.AddDays(-1))
        ' These three rows book 0000002 into a room: T_FM_BELEGPERS points to RAUMNR 5 /
        ' VERSION_ID 1, which maps to RKV_ID, which carries door number T-17.
        Ds.ExcecuteNonQuery("insert into QRR_RAUM (RKV_ID, TUERSNR) values ('100001-001-01-001', 'T-17')")
        Ds.ExcecuteNonQuery("insert into T_FM_BELEGPERS_RAUM (RAUMNR, VERSION_ID, RKV_ID) values (5, 1, '100001-001-01-001')")
        Ds.ExcecuteNonQuery("insert into T_FM_BELEGPERS (PNR, DVERNR, RAUMNR, VERSION_ID) values ('0000002', 1, 5, 1)")
        Starte()
        ' The booking-data option is switched on before the details are opened; the door-number
        ' column visible below depends on it.
        Main.chkBelegDaten.Checked = True
        Dim uc = Alle(Details("5000001", 11000)).OfType(Of ucZuwVirtuellePerson).First
        Assert.True(uc.dgPers.Columns("colBELEG_TUERSNR").Visible)
        Dim max = uc.dgPers.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("colpnr").Value = "0000002")
        Assert.Equal({"T-17", "Empfangsdienst"}, {max.Cells("colBELEG_TUERSNR").Value, max.Cells("colDSTNRZK").Value})
        BeiDialog(Of PersonSelector)(Sub(s)
                                         ' The selector opens with the currently valid assignments
                                         ' preselected: 0000001 and 0000002, but not 0000004,
                                         ' whose assignment ended yesterday.
                                         Assert.Equal({"0000001", "0000002"}, s.Grid.SelectedRows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("pnr").Value)).OrderBy(Function(x) x).ToArray)
                                         Waehle(s, "0000002", "0000003")
                                     End Sub)
        Klick(uc.cmdIpaSelect)
        ' After selecting 0000002 and 0000003, 0000001 is removed and 0000002 keeps its original
        ' von. 0000003 is added with open dates. The expired 0000004 stays untouched even though
        ' it was not selected.
        Assert.Equal("5000001>0000002 " & Heute.AddYears(-1).ToString("dd.MM.yyyy") & "- | 5000001>0000003 - | 5000001>0000004 -" & Heute.AddDays(-1).ToString("dd.MM.yyyy"), Zuweisungen())
        Assert.Equal("Empfang (Muster Max, Neu Nora)", Zeilen().First(Function(r) r("pnr") = "5000001")("ident"))

        Dim zeile = uc.dgPers.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("colpnr").Value = "0000002").Index
        Bearbeite(uc.dgPers, zeile, "colVon", Heute.ToString("dd.MM.yyyy"))
        Bearbeite(uc.dgPers, zeile, "colNamensbemerkung", "Chefin")
        ' Checking colCHK and saving marks this assignment inactive. Together with the name
        ' change, this leaves "Portier (Neu Nora)" as ident.
        Bearbeite(uc.dgPers, zeile, "colCHK", True)
        uc.tbPers.Text = "Portier"
        Klick(uc.cmdSave)
        Assert.Equal("5000001>0000002 " & Heute.ToString("dd.MM.yyyy") & "- inaktiv | 5000001>0000003 - | 5000001>0000004 -" & Heute.AddDays(-1).ToString("dd.MM.yyyy"), Zuweisungen())
        Assert.Equal("Chefin", Wert("select Namensbemerkung from T_FMS_PERSON_VIRTUELLE where zuwpnr='0000002'"))
        Assert.Equal("Portier (Neu Nora)", Wert("select ident from T_FMS_PERSON where pnr='5000001'"))
        ' The inactive row is hidden until chkShowInaktive is checked.
        Assert.Equal(2, uc.dgPers.Rows.Count)
        uc.chkShowInaktive.Checked = True
        Assert.Equal(3, uc.dgPers.Rows.Count)

        ZelleKlick(uc.dgPers, "colDelete", uc.dgPers.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("colpnr").Value = "0000003").Index)
        Assert.DoesNotContain("0000003", Zuweisungen())
        ' Deleting the last listed active person leaves the plain name with no parentheses.
        Assert.Equal("Portier", Wert("select ident from T_FMS_PERSON where pnr='5000001'"))
        BeiDialog(Of FBericht)(Sub(f)
                                   Assert.Equal("Portier", f.lbPers.Text)
                                   ' The report dialog shows the virtual person's name, and the
                                   ' handler closes it so the click below returns.
                                   f.Close()
                               End Sub)
        Klick(uc.cmdReport)
        Assert.Equal("", Fehlerprotokoll())
    End Sub

    <Fact>
    Public Sub Zuweisungen_einer_Person_in_den_Details()
        Person("0000001", "Huber", "Eva", 10)
        Person("0000002", "Muster", "Max", 10)
        Person("5000001", "Empfang", "", 11000)
        Person("5000002", "Pforte", "", 11000)
        Person("5000003", "Kassa", "", 11000)
        Zuweisung("5000001", "0000001")
        Zuweisung("5000002", "0000001", Heute.AddYears(-1), Heute.AddDays(-1))
        Starte()
        Dim d = Details("0000001", 10)
        ' By default, only the currently valid assignment (5000001) is listed;
        ' chkShowAlleVirtuelle adds the expired one to 5000002.
        Assert.Equal(1, d.dgPersVirtuelleZuweisung.Rows.Count)
        d.chkShowAlleVirtuelle.Checked = True
        Assert.Equal(2, d.dgPersVirtuelleZuweisung.Rows.Count)

        BeiDialog(Of FAuswahl)(Sub(f)
                                   f.Grid.CurrentCell = f.Grid.Rows(0).Cells(0)
                                   Alle(f).OfType(Of Button).First.PerformClick()
                               End Sub)
        ' Picking the first row of the selection dialog adds nothing. Both the grid rows and the
        ' table rows stay at 2.
        Klick(d.cmdPersZuVirtueller)
        Assert.Equal(2, d.dgPersVirtuelleZuweisung.Rows.Count)
        Assert.Equal(2L, Wert("select count(*) from T_FMS_PERSON_VIRTUELLE"))

        BeiDialog(Of FAuswahl)(Sub(f)
                                   f.Grid.CurrentCell = f.Grid.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("colPNR").Value) = "5000003").Cells(0)
                                   Alle(f).OfType(Of Button).First.PerformClick()
                               End Sub)
        Klick(d.cmdPersZuVirtueller)
        Assert.Equal(3, d.dgPersVirtuelleZuweisung.Rows.Count)
        Assert.Equal("Kassa (Huber Eva)", Wert("select ident from T_FMS_PERSON where pnr='5000003'"))

        d.cmnuAlle.PerformClick()
        Assert.All(d.dgPersVirtuelleZuweisung.Rows.Cast(Of DataGridViewRow), Sub(r) Assert.True(CBool(r.Cells("colCHK").Value)))
        d.cmnuKeine.PerformClick()
        Assert.All(d.dgPersVirtuelleZuweisung.Rows.Cast(Of DataGridViewRow), Sub(r) Assert.False(CBool(r.Cells("colCHK").Value)))
        ' Invert after "none" checks every row again.
        d.cmnuUmkehr.PerformClick()
        Assert.All(d.dgPersVirtuelleZuweisung.Rows.Cast(Of DataGridViewRow), Sub(r) Assert.True(CBool(r.Cells("colCHK").Value)))

        ' Deleting the row for Kassa removes the assignment, and Kassa's ident goes back to the
        ' bare name.
        ZelleKlick(d.dgPersVirtuelleZuweisung, "colDelete", d.dgPersVirtuelleZuweisung.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("colBezeichnung").Value.ToString.StartsWith("Kassa")).Index)
        Assert.Equal(2, d.dgPersVirtuelleZuweisung.Rows.Count)
        Assert.Equal("Kassa", Wert("select ident from T_FMS_PERSON where pnr='5000003'"))
        Assert.Equal("", Fehlerprotokoll())
    End Sub

    <Fact>
    Public Sub Zuweisung_an_andere_Person_ab_Datum_uebertragen()
        Person("0000001", "Huber", "Eva", 10)
        Person("0000002", "Muster", "Max", 10)
        Person("5000001", "Empfang", "", 11000)
        Zuweisung("5000001", "0000001", Heute.AddYears(-1))
        Starte()
        Dim d = Details("0000001", 10)
        Klick(d.cmdPersonZuweisen)
        ' Assigning without a chosen target person only shows a message.
        Assert.Contains(Meldungen, Function(m) m.Contains("noch keine Person ausgewählt"))
        BeiDialog(Of PersonSelector)(Sub(s) Waehle(s, "0000002"))
        Klick(d.cmdPersAuswahl)
        Assert.Equal("Muster Max", d.tbPersAuswahl.Text)
        Klick(d.cmdPersonZuweisen)
        ' With a target person but no checked virtual person, a different message appears.
        Assert.Contains(Meldungen, Function(m) m.Contains("keine virtuelle Person ausgewählt"))
        d.dtpVirtuelle.Value = Heute.AddDays(10)
        Bearbeite(d.dgPersVirtuelleZuweisung, 0, "colCHK", True)
        Klick(d.cmdPersonZuweisen)
        ' With the date set ten days ahead, the old assignment is closed the day before (today +
        ' 9). The new one for 0000002 starts today + 10 with an open end.
        Assert.Equal("5000001>0000001 " & Heute.AddYears(-1).ToString("dd.MM.yyyy") & "-" & Heute.AddDays(9).ToString("dd.MM.yyyy") & " | 5000001>0000002 " & Heute.AddDays(10).ToString("dd.MM.yyyy") & "-", Zuweisungen())
        Assert.Equal("", Fehlerprotokoll())
    End Sub

    <Fact>
    Public Sub Automatische_virtuelle_Person_mit_Dienstort_ist_gesperrt()
        ' 5000001 has a value in dort, and its whole assignment panel is disabled. 5000002 has
        ' none: the panel is enabled, but the name box stays disabled for this type.
        Person("5000001", "Pforte", "", 11500, "dort=Haus A")
        Person("5000002", "Schalter", "", 11500)
        Starte()
        Dim uc = Alle(Details("5000001", 11500)).OfType(Of ucZuwVirtuellePerson).First
        Assert.False(uc.TableLayoutPanel1.Enabled)
        uc = Alle(Details("5000002", 11500)).OfType(Of ucZuwVirtuellePerson).First
        Assert.True(uc.TableLayoutPanel1.Enabled)
        Assert.False(uc.tbPers.Enabled)
        Assert.Equal("", Fehlerprotokoll())
    End Sub

    <Fact>
    Public Sub Bericht_wo_die_Person_zugewiesen_ist()
        Person("0000001", "Huber", "Eva", 10)
        Person("5000001", "Empfang", "", 11000)
        Zuweisung("5000001", "0000001")
        ' The label combines hauptnummer and klappe as "01 234/56" and adds the handy number. In
        ' the room data, LIEGID '100001' equals the first segment of the RKV_ID.
        Ds.ExcecuteNonQuery("insert into ixtelefonbuch (pnr, hauptnummer, klappe, handy) values ('0000001', '01 234', '56', '0664 1')")
        Ds.ExcecuteNonQuery("insert into QRR_RAUM (RKV_ID, TUERSNR, NUTZUNG) values ('100001-001-01-001', 'T-17', 'Büro')")
        Ds.ExcecuteNonQuery("insert into T_LIEGENSCHAFT (LIEGID, KBEZ, Wirtschaftskoerper) values ('100001', 'Haus A', 'WK 1')")
        Ds.ExcecuteNonQuery("insert into T_FM_BELEGPERS_RAUM (RAUMNR, VERSION_ID, RKV_ID) values (5, 1, '100001-001-01-001')")
        Ds.ExcecuteNonQuery("insert into T_FM_BELEGPERS (PNR, DVERNR, RAUMNR, VERSION_ID) values ('0000001', 1, 5, 1)")
        Starte()
        Dim d = Details("0000001", 10)
        ' The handler stores the dialog so its label can still be checked after the dialog is
        ' closed.
        Dim bericht As FBericht = Nothing
        BeiDialog(Of FBericht)(Sub(f)
                                   bericht = f
                                   Klick(f.cmdPrint)
                                   f.Close()
                               End Sub)
        Klick(d.cmdReport)
        Assert.Equal("Huber Eva | Telnr.: 01 234/56 | Handy:0664 1", bericht.lbPers.Text)
        ' Printing opens exactly one reports form. Its data holds one row for the virtual
        ' assignment and one for the booking, which names room 5 and the Wirtschaftskoerper of the
        ' property.
        Dim report = Application.OpenForms.OfType(Of DRARALIO.FReports).Single
        Assert.Equal({"Virtuelle Person|Empfang", "Belegung|5"}, report.Data.Rows.Cast(Of DataRow).Select(Function(r) r("Modulname") & "|" & r("beschreibung")).ToArray)
        Assert.Equal("WK 1", report.Data.Rows(1)("Wirtschaftskoerper"))
        ' Closed here so the reports form does not remain among Application.OpenForms.
        report.Close()
        Assert.Equal("", Fehlerprotokoll())
    End Sub

End Class
