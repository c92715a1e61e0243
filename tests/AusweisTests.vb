' ID cards: the card tab with FEditAusweis and FAusweisRueck, the card import and the
' card in the details panel.
Public Class AusweisTests
    Inherits TestHost

    ''' <summary>
    ''' Returns the first card row with this number straight from the database, so asserts see what
    ''' was stored rather than what the grid shows. Rows(0) throws when no such card exists.
    ''' </summary>
    Private Function Karte(nr As String) As DataRow
        Return Ds.RunQuery("select * from T_FMS_PERS_AUSWEIS where ausweisnr = @nr", Ds.GetNewParameter("@nr", nr)).Rows(0)
    End Function

    ''' <summary>
    ''' Lists every history entry as number:kind:date, joined by commas in autoid order. For a card
    ''' issued today and returned yesterday this gives
    ''' "A-100:Ausgabe:&lt;today&gt;,A-100:Rückgabe:&lt;yesterday&gt;".
    ''' </summary>
    Private Function Historie() As String
        Return String.Join(",", Ds.RunQuery("select a.ausweisnr || ':' || h.art || ':' || h.datum from T_FMS_PERS_AUSWEIS_HISTORY h join T_FMS_PERS_AUSWEIS a on a.autoid = h.ausweisautoid order by h.autoid").Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString))
    End Function

    ''' <summary>
    ''' Finds the card list row by the ausweisnr of its bound DataRowView. First throws if the card
    ''' is not listed, so the list must show the current data.
    ''' </summary>
    Private Function Listenzeile(nr As String) As DataGridViewRow
        Return Main.dgAusweis.Rows.Cast(Of DataGridViewRow).First(Function(r) CType(r.DataBoundItem, DataRowView)("ausweisnr").ToString = nr)
    End Function

    ''' <summary>Wählt die Person in der Liste, wie ein Klick auf ihre Zeile.</summary>
    Private Sub Waehle(pnr As String)
        ' Clearing first keeps a previously chosen person from staying selected alongside the new
        ' one.
        Main.dgPers.ClearSelection()
        Main.dgPers.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("colpnr").Value = pnr).Selected = True
    End Sub

    ''' <summary>
    ''' Computed once when the class is first used, in the dd.MM.yyyy form in which the card table
    ''' and the list hand back dates in these asserts.
    ''' </summary>
    Private Shared ReadOnly Heute As String = Today.ToString("dd.MM.yyyy")

    <Fact>
    Public Sub Ausweisliste_anlegen_ausgeben_bearbeiten_und_zuruecknehmen()
        Person("0000001", "Huber", "Eva", 10)
        Starte()
        Main.tabListen.SelectedTab = Main.tabAusweis
        Dim name = "", status = ""
        ' The callback is registered before the menu click that opens the editor. The values it
        ' captures in name and status are only read after that click returns.
        BeiDialog(Of FEditAusweis)(
            Sub(f)
                f.tbAusweisnr.Text = "A-100"
                f.tbAnmerkung.Text = "Haupteingang"
                ' The person picker opens from cmdIpaSelect inside the editor, so it too has to be
                ' registered before that button is clicked.
                BeiDialog(Of TORTERIO.BLL.Persons.PersonSelector)(
                    Sub(s)
                        s.Grid.Rows(0).Selected = True
                        s.AcceptButton.PerformClick()
                    End Sub)
                f.cmdIpaSelect.PerformClick()
                name = f.tbName.Text
                ' An unchecked planned return date must end up as NULL in vorRueckDat, which is
                ' checked further down.
                f.dtpVorrRueckgabedt.Checked = False
                f.cmdSave.PerformClick()
                ' Save comes before issue. Issuing an unsaved card only yields "Ausweis muss
                ' zuerst gespeichert werden.", as
                ' Ausgabe_erst_nach_dem_Speichern_Rueckgabe_im_Dialog_mit_Schein shows.
                f.chkBestaetigung.Checked = True
                f.cmdAusgabe.PerformClick()
                status = f.tbStatus.Text
                f.cmdCancel.PerformClick()
            End Sub)
        Main.cmnAddAusweis.PerformClick()
        Assert.Equal("Huber Eva", name)
        Assert.Equal("Ausgegeben", status)
        ' The confirmation question is recorded among the messages too, in the order it was asked.
        Assert.Equal({"Speichern erfolgreich.", "Wollen Sie den Ausweis ausgeben?", "Ausgabe erfolgreich"}, Meldungen.ToArray)
        Dim zeile = CType(Listenzeile("A-100").DataBoundItem, DataRowView)
        Assert.True(CBool(zeile("zuwpnr")))
        Assert.Equal("Huber Eva", zeile("ident"))
        Assert.Equal(Heute, zeile("ausdat"))
        Assert.True(IsDBNull(Karte("A-100")("vorRueckDat")))
        ' Issuing opens exactly one report window, the Ausgabeschein, keyed by the card's autoid.
        ' It is closed so later Berichte() calls start from none.
        Dim bericht = Berichte().Single
        Assert.Equal("Ausgabe Personalausweis", bericht.SelectedReport)
        Assert.Equal(Karte("A-100")("autoid").ToString, bericht.SQLParameters("@AusweisAutoid"))
        Assert.Equal("Ausgabeschein", bericht.ReportParameters.First(Function(p) p.Name = "AusgabeRueckgabe").Value)
        bericht.Close()

        ' Bearbeiten aus dem Menü: die Karte wird mit Inhaber geladen.
        Listenzeile("A-100").Selected = True
        BeiDialog(Of FEditAusweis)(
            Sub(f)
                ' Captures name, issue mode and whether issuing is still possible. An issued card
                ' loads with its holder, mode 1 and the issue button disabled, giving "Huber
                ' Eva|1|False".
                name = f.tbName.Text & "|" & f.cmbAusgabe.SelectedValue & "|" & f.cmdAusgabe.Enabled
                f.tbAnmerkung.Text = "Nebeneingang"
                f.cmdSave.PerformClick()
                f.cmdCancel.PerformClick()
            End Sub)
        Main.cmnEditAusweis.PerformClick()
        Assert.Equal("Huber Eva|1|False", name)
        Assert.Equal("Nebeneingang", Karte("A-100")("anmerkung"))

        ' Rückgabe aus der Liste.
        Meldungen.Clear()
        BeiDialog(Of FAusweisRueck)(
            Sub(f)
                f.dtpRueckgabe.Value = Today.AddDays(-1)
                f.cmdSave.PerformClick()
            End Sub)
        ' Clicking the return cell opens FAusweisRueck. Its chosen date, yesterday, becomes
        ' rueckdat and the date of the second history entry, and the list row no longer counts as
        ' assigned (zuwpnr False).
        ZelleKlick(Main.dgAusweis, "colRueckgabe", Listenzeile("A-100").Index)
        Assert.Equal({"Wollen Sie den Ausweis zurückgeben?", "Rückgabedatum gespeichert"}, Meldungen.ToArray)
        zeile = CType(Listenzeile("A-100").DataBoundItem, DataRowView)
        Assert.False(CBool(zeile("zuwpnr")))
        Assert.Equal(Today.AddDays(-1).ToString("dd.MM.yyyy"), zeile("rueckdat"))
        Assert.Equal("A-100:Ausgabe:" & Heute & ",A-100:Rückgabe:" & Today.AddDays(-1).ToString("dd.MM.yyyy"), Historie())
        Assert.Equal("", Fehlerprotokoll())
    End Sub

    <Fact>
    Public Sub Datenimport_legt_Ausweise_mit_Historie_an()
        Person("0000001", "Huber", "Eva", 10)
        ' Five staging rows: I-1 matches the existing person by name, I-2 has no match, I-3 has no
        ' name, one has no number at all, and I-4 has a NULL first name and no issue date.
        Ds.ExcecuteNonQuery("insert into XX_TempFuerPAImport (nr, vorname, nachname, anm, dst, gebdate, ausstellungsdat) values " &
                            "('I-1', 'Eva', 'Huber', 'gefunden', '', '', '01.03.2024'), ('I-2', 'Max', 'Neu', 'fremd', 'IT', '02.02.1990', '05.03.2024'), " &
                            "('I-3', '', '', 'ohne Name', '', '', '06.03.2024'), ('', '', '', 'leer', '', '', ''), ('I-4', NULL, 'Muster', 'ohne Vorname', '', '', NULL)")
        Starte()
        Assert.True(Main.cmnuDatenimport.Available)
        ' Der Menüpunkt ist im Designer und in ApplyRights ausgeschaltet (Enabled = False).
        Main.cmnuDatenimport.Enabled = True
        Main.cmnuDatenimport.PerformClick()
        Assert.Equal({"Datenimport starten", "durch"}, Meldungen.ToArray)
        ' Only the row without a number is skipped, so four of the five rows become cards.
        Assert.Equal(4, CInt(Ds.GetValue("select count(*) from T_FMS_PERS_AUSWEIS")))
        ' The NULL first name still leaves the separator, so ident is the last name followed by a
        ' space.
        Assert.Equal("Muster ", Karte("I-4")("ident"))
        Dim gefunden = Karte("I-1")
        Assert.Equal("0000001", gefunden("pnr"))
        Assert.Equal("01.03.2024", gefunden("ausdat"))
        Dim fremd = Karte("I-2")
        Assert.True(IsDBNull(fremd("pnr")))
        ' A card with no matching person keeps the imported holder data in its own fields: ident
        ' as "last first", department, birth date and issue date.
        Assert.Equal({"Neu Max", "IT", "02.02.1990", "05.03.2024"}, {fremd("ident"), fremd("dienststelle"), fremd("gebdat"), fremd("ausdat")})
        Dim ohneName = Karte("I-3")
        ' The nameless row keeps neither remark nor issue date, although the staging table gave an
        ' issue date.
        Assert.True(IsDBNull(ohneName("anmerkung")) AndAlso IsDBNull(ohneName("ausdat")))
        ' History entries exist only for the two cards that ended up with an issue date, in import
        ' order.
        Assert.Equal("I-1:Ausgabe:01.03.2024,I-2:Ausgabe:05.03.2024", Historie())
        Assert.Equal("", Fehlerprotokoll())
    End Sub

    <Fact>
    Public Sub Ausweis_in_den_Details_ausgeben_drucken_und_zuruecknehmen()
        Person("0000001", "Huber", "Eva", 10)
        Person("0000002", "Muster", "Max", 10)
        Ds.ExcecuteNonQuery("insert into T_FMS_PERS_AUSWEIS (ausweisnr, anmerkung) values ('D-1', 'Tor 3')")
        Dim autoid = CInt(Karte("D-1")("autoid"))
        Starte()
        Waehle("0000001")
        Dim d = Details()
        ' Choosing a card by autoid loads its stored remark into the panel.
        d.cmbAusweisnr.SelectedValue = autoid
        Assert.Equal("Tor 3", d.tbAnmerkung.Text)
        d.dtpVorRueckgabedatum.Checked = False
        ' An unsaved change of the first name. It only reaches the database when another person is
        ' chosen below.
        d.TextBox1.Text = "Evelyn"
        Klick(d.cmdAusgabe)
        Assert.Equal("", Fehlerprotokoll())
        Assert.Equal({"Wollen Sie die den Ausweis ausgeben?", "Ausgabe erfolgreich"}, Meldungen.ToArray)
        Assert.Equal({"0000001", Heute}, {Karte("D-1")("pnr"), Karte("D-1")("ausdat")})
        Assert.True(IsDBNull(Karte("D-1")("vorRueckDat")))
        ' After issuing, the card choice and the issue button stay locked until the card is
        ' returned.
        Assert.False(d.cmbAusweisnr.Enabled)
        Assert.False(d.cmdAusgabe.Enabled)
        Dim schein = Berichte().Single
        ' Reports from the details panel use group PERSDIREKT, while the card dialog uses PERS
        ' (see Ausgabe_erst_nach_dem_Speichern_Rueckgabe_im_Dialog_mit_Schein).
        Assert.Equal({"PERSDIREKT", "Ausgabeschein"}, {schein.Group, schein.ReportParameters(0).Value})
        Assert.Equal(autoid, CInt(schein.SQLParameters("@AusweisAutoid")))
        schein.Close()

        Klick(d.cmdPrintAusweis)
        Dim brief = Berichte().Single
        Assert.Equal("Begleitbrief", brief.SelectedReport)
        ' The letter still uses the stored name Huber Eva, not the unsaved first name typed above.
        Assert.Equal("Person=Sehr geehrte(r) Huber Eva,Dienstausweisnr=D-1", String.Join(",", brief.ReportParameters.Select(Function(p) p.Name & "=" & p.Value)))
        brief.Close()

        Meldungen.Clear()
        Klick(d.cmdRueckgabe)
        Assert.Equal({"Wollen Sie den Ausweis zurückgeben?", "Rückgabe erfolgreich"}, Meldungen.ToArray)
        ' Returning from the panel clears the holder, stamps today as return date and opens the
        ' Rückgabeschein.
        Assert.True(IsDBNull(Karte("D-1")("pnr")))
        Assert.Equal(Heute, Karte("D-1")("rueckdat"))
        Assert.Equal("Rückgabeschein", Berichte().Single.ReportParameters(0).Value)
        Berichte().Single.Close()
        Assert.True(d.cmbAusweisnr.Enabled)
        ' After a return the card choice falls back to -1, compared here as Long.
        Assert.Equal(-1L, CLng(d.cmbAusweisnr.SelectedValue))
        Waehle("0000002")
        ' Switching persons with the name change pending prompts about unsaved data, and the
        ' change is then found saved as "Huber Evelyn".
        Assert.Contains(Meldungen, Function(m) m.Contains("noch nicht gespeichert"))
        Assert.Equal("Huber Evelyn", Wert("select ident from T_FMS_PERSON where pnr='0000001'"))
        ' The list is reloaded so the person row shows that no card is linked any more.
        Klick(Main.picReload)
        Assert.True(IsDBNull(Zeilen().First(Function(r) r("pnr") = "0000001")("ausweisautoid")))
        Assert.Equal("D-1:Ausgabe:" & Heute & ",D-1:Rückgabe:" & Heute, Historie())
        Assert.Equal("", Fehlerprotokoll())
    End Sub

    <Fact>
    Public Sub Inhaber_frei_eingeben_und_wieder_aus_der_Personaldatenbank()
        Person("0000001", "Huber", "Eva", 10)
        ' The card starts out linked to person 0000001.
        Ds.ExcecuteNonQuery("insert into T_FMS_PERS_AUSWEIS (ausweisnr, pnr) values ('F-1', '0000001')")
        Starte()
        Main.tabListen.SelectedTab = Main.tabAusweis
        BeiDialog(Of FEditAusweis)(
            Sub(f)
                ' Mode 2 lets the holder be typed in freely instead of picked from the personnel
                ' database.
                f.cmbAusgabe.SelectedValue = 2
                f.tbName.Text = "Gast Gerda"
                f.tbDienststelle.Text = "Empfang"
                f.dtpGebdatum.Checked = True
                f.dtpGebdatum.Value = New Date(1980, 3, 15)
                f.dtpVorrRueckgabedt.Checked = False
                f.cmdSave.PerformClick()
                f.cmdCancel.PerformClick()
            End Sub)
        ' Opening through the edit cell of the list row leads to the same editor as the menu
        ' entry.
        ZelleKlick(Main.dgAusweis, "colEdit", Listenzeile("F-1").Index)
        Dim karteF = Karte("F-1")
        ' Free entry unlinks the card from the person. With the box unchecked, no planned return
        ' date is stored.
        Assert.True(IsDBNull(karteF("pnr")) AndAlso IsDBNull(karteF("vorRueckDat")))
        Assert.Equal({"Gast Gerda", "Empfang", "15.03.1980"}, {karteF("ident"), karteF("dienststelle"), karteF("gebdat")})
        Dim zeile = CType(Listenzeile("F-1").DataBoundItem, DataRowView)
        Assert.Equal({"False", "Gast Gerda"}, {zeile("zuwpnr").ToString, zeile("ident").ToString})

        ' Eine frei ausgegebene Karte öffnet mit freien Feldern; zurück zur Personaldatenbank.
        Dim zustand = ""
        BeiDialog(Of FEditAusweis)(
            Sub(f)
                ' Reopening shows the stored mode 2, an editable name, a disabled person picker
                ' and the stored birth date: "2|True|False|15.03.1980".
                zustand = f.cmbAusgabe.SelectedValue & "|" & f.tbName.Enabled & "|" & f.cmdIpaSelect.Enabled & "|" & f.dtpGebdatum.Value.ToString("dd.MM.yyyy")
                ' Switching back to mode 1 is what lets cmdIpaSelect pick a person again.
                f.cmbAusgabe.SelectedValue = 1
                BeiDialog(Of TORTERIO.BLL.Persons.PersonSelector)(
                    Sub(s)
                        s.Grid.Rows(0).Selected = True
                        s.AcceptButton.PerformClick()
                    End Sub)
                f.cmdIpaSelect.PerformClick()
                f.cmdSave.PerformClick()
                f.cmdCancel.PerformClick()
            End Sub)
        Listenzeile("F-1").Selected = True
        Main.cmnEditAusweis.PerformClick()
        Assert.Equal("2|True|False|15.03.1980", zustand)
        ' Going back to a person clears the free department and birth date. ToString turns their
        ' emptied values into "".
        Assert.Equal({"0000001", "", ""}, {Karte("F-1")("pnr"), Karte("F-1")("dienststelle").ToString, Karte("F-1")("gebdat").ToString})
        Assert.Equal("Huber Eva", CType(Listenzeile("F-1").DataBoundItem, DataRowView)("ident"))
        Assert.Equal("", Fehlerprotokoll())
    End Sub

    <Fact>
    Public Sub Ausgabe_erst_nach_dem_Speichern_Rueckgabe_im_Dialog_mit_Schein()
        Starte()
        Main.tabListen.SelectedTab = Main.tabAusweis
        Dim status = ""
        BeiDialog(Of FEditAusweis)(
            Sub(f)
                f.tbAusweisnr.Text = "N-1"
                ' Issuing before the first save is refused with a message after the question.
                f.cmdAusgabe.PerformClick()
                f.cmdSave.PerformClick()
                ' With the confirmation box cleared the card is still issued, but no Ausgabeschein
                ' remains open. The only report window afterwards is the Rückgabeschein.
                f.chkBestaetigung.Checked = False
                f.cmdAusgabe.PerformClick()
                ' status collects status text and button states after issue and after return,
                ' giving "Ausgegeben|True|Frei|True".
                status = f.tbStatus.Text & "|" & f.cmdRueckgabe.Enabled
                f.chkBestaetigung.Checked = True
                f.cmdRueckgabe.PerformClick()
                status &= "|" & f.tbStatus.Text & "|" & f.cmdAusgabe.Enabled
                f.cmdCancel.PerformClick()
            End Sub)
        Main.cmnAddAusweis.PerformClick()
        Assert.Equal({"Wollen Sie den Ausweis ausgeben?", "Ausweis muss zuerst gespeichert werden.", "Speichern erfolgreich.",
                      "Wollen Sie den Ausweis ausgeben?", "Ausgabe erfolgreich", "Wollen Sie den Ausweis zurückgeben?", "Rückgabe erfolgreich"}, Meldungen.ToArray)
        Assert.Equal("Ausgegeben|True|Frei|True", status)
        ' Returning through the dialog clears the issue date and sets the return date to today.
        Assert.True(IsDBNull(Karte("N-1")("ausdat")))
        Assert.Equal(Heute, Karte("N-1")("rueckdat"))
        Dim schein = Berichte().Single
        Assert.Equal({"PERS", "Rückgabeschein"}, {schein.Group, schein.ReportParameters(0).Value})
        schein.Close()
        Assert.Equal("N-1:Ausgabe:" & Heute & ",N-1:Rückgabe:" & Heute, Historie())
    End Sub

    <Fact>
    Public Sub Speichern_der_Details_ohne_Ausweis_schreibt_keinen_und_mit_Ausweis_die_Anmerkung()
        Person("0000001", "Huber", "Eva", 10)
        Person("0000002", "Muster", "Max", 10)
        Ds.ExcecuteNonQuery("insert into T_FMS_PERS_AUSWEIS (ausweisnr, pnr, ausdat) values ('S-1', '0000002', '01.01.2024')")
        Starte()
        ' The panel is fetched before any person is chosen, and the same instance follows the
        ' selection below.
        Dim d = Details()
        Waehle("0000001")
        ' A person without a card shows "Keine Ausgabe". Saving then must not create an empty card
        ' row.
        Assert.Equal("Keine Ausgabe", d.cmbAusweisnr.Text)
        Klick(d.cmdSaveAusweis)
        Assert.Equal(1, CInt(Ds.GetValue("select count(*) from T_FMS_PERS_AUSWEIS")))
        Assert.True(IsDBNull(Zeilen().First(Function(r) r("pnr") = "0000001")("ausweisautoid")))

        Waehle("0000002")
        Assert.Equal("S-1", d.cmbAusweisnr.Text)
        d.tbAnmerkung.Text = "neu"
        Klick(d.cmdSaveAusweis)
        Assert.Equal(1, CInt(Ds.GetValue("select count(*) from T_FMS_PERS_AUSWEIS")))
        ' Saving with a card writes only the remark. Holder and issue date stay as inserted.
        Assert.Equal({"neu", "0000002", "01.01.2024"}, {Karte("S-1")("anmerkung"), Karte("S-1")("pnr"), Karte("S-1")("ausdat")})
        ' The panel's success message has no trailing period, unlike the dialog's "Speichern
        ' erfolgreich.".
        Assert.Equal(2, Meldungen.Where(Function(m) m = "Speichern erfolgreich").Count)
        Assert.Equal("", Fehlerprotokoll())
    End Sub

End Class
