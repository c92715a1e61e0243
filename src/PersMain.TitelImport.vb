' Maintains titles through the grid and buttons on PersMain, and runs two bulk imports. The title
' handlers add, update and delete rows through DBLayer and call LoadDatenTitel after a successful
' change. Grid edits only enable the save button, and saving then writes each modified row of
' m_dtTitel. The first import reads the staging table XX_TempFuerPAImport and creates badge rows,
' linking them to a person found by first and last name. The second import reads a fixed Excel
' workbook through COM automation and, inside one transaction, rebuilds cost allocations and
' directory rows while updating or creating persons through UpdatePerson.
Imports TORTERIO.XMLStructure
Imports System.IO
Imports Logging = TORTERIO.LogHandler
Imports TORTERIO.BLL

Partial Public Class PersMain
    Inherits TORTERIO.PlugInLib.AbstractPlugInUC




    ''' <summary>
    ''' Only a non-empty new title is sent, together with the selected values of the title, property
    ''' and title-type combos, the gender combo's text and the current user's ID. The list is
    ''' reloaded only when InsertNewTitel returns True, so a False result leaves the form unchanged
    ''' and shows no message.
    ''' </summary>
    Private Sub cmdAddTitel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddTitel.Click
        Try
            If tbNeuerTitel.Text <> String.Empty Then
                If DBLayer.InsertNewTitel(m_datasource, cmbTitel.SelectedValue, tbNeuerTitel.Text, cmbLiegenschaftTitel.SelectedValue, cmbTitelart.SelectedValue, cmbGeschlecht.Text, m_SecProvider.CurrentUser.ID) Then
                    MsgBox("Speichern erfolgreich", MsgBoxStyle.Information)
                    LoadDatenTitel()
                End If
            Else
                MsgBox("Titel neu muss ausgef" & ChrW(252) & "llt sein", MsgBoxStyle.Information)
            End If
        Catch ex As Exception
            ' Any exception from the data layer is shown through Logging.ShowError and does not
            ' leave the click handler.
            Logging.ShowError(GetType(PersMain), "Fehler beim Hinzuf" & ChrW(252) & "gen eines neuen Titel " & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Walks every row of m_dtTitel and sends only rows in the Modified state, so added or deleted
    ''' rows are not written here. The success message and the disabling of the save button follow
    ''' the loop, so an exception in any update skips both and the button stays enabled.
    ''' </summary>
    Private Sub cmdSaveTitel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveTitel.Click
        Try
            For Each dr As DataRow In m_dtTitel.Rows
                If dr.RowState = DataRowState.Modified Then
                    DBLayer.UpdateNewTitel(m_datasource, dr, m_SecProvider.CurrentUser.ID)
                End If

            Next
            MsgBox("Speichern erfolgreich", MsgBoxStyle.Information)
            cmdSaveTitel.Enabled = False
        Catch ex As Exception
            Logging.ShowError(GetType(PersMain), "Fehler beim Speichern " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Discards grid edits by reloading the titles, then disables saving because nothing is pending
    ''' any more.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        LoadDatenTitel()
        cmdSaveTitel.Enabled = False
    End Sub

    Private Sub dgTitelNeu_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgTitelNeu.CellContentClick
        Try
            ' Header clicks report a row or column index of -1 and are filtered out here.
            If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
                ' The grid's bound items must be DataRowView objects, or DirectCast throws and the
                ' catch below reports it. The row is read before the column check, so this applies
                ' to content clicks in any column.
                Dim drv As DataRowView = DirectCast(dgTitelNeu.Rows(e.RowIndex).DataBoundItem, DataRowView)

                If dgTitelNeu.Columns(e.ColumnIndex).Name = "colDelete" Then

                    If MsgBox("Wollen Sie die Zuweisung wirklich l" & ChrW(246) & "schen?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        ' The row's autoid identifies the assignment. The list is reloaded only
                        ' when the user confirmed and DeleteNewTitel reports success.
                        If DBLayer.DeleteNewTitel(m_datasource, drv("autoid")) Then
                            MsgBox("L" & ChrW(246) & "schen erfolgreich", MsgBoxStyle.Information)
                            LoadDatenTitel()
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            Logging.ShowError(GetType(PersMain), "Fehler" & ex.Message, ex)
        End Try

    End Sub

    Private Sub dgTitelNeu_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgTitelNeu.CellValueChanged
        ' Any cell edit enables saving, and the save and cancel handlers disable it again.
        cmdSaveTitel.Enabled = True

    End Sub

    Private Sub dgTitelNeu_CellFormatting(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgTitelNeu.CellFormatting
        Try
            ' Only colTitelArt is translated. The raw cell value is looked up in m_dtTitelart by
            ' its Spalte column, and the first match's titelbez is displayed in its place. For
            ' example, a cell holding X shows the titelbez of the row whose Spalte is X. With no
            ' match, the raw value is shown unchanged.
            If dgTitelNeu.Columns(e.ColumnIndex).Name = "colTitelArt" Then

                Dim dr() As DataRow = m_dtTitelart.Select("Spalte='" & e.Value & "'")
                If dr.Length > 0 Then
                    e.Value = dr(0).Item("titelbez").ToString
                End If

            End If
        Catch ex As Exception
            Logging.ShowError(GetType(PersMain), "Fehler " & ex.Message, ex)
        End Try
    End Sub

    Private Sub cmnuDatenimport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuDatenimport.Click
        Try

            ' Each staging row that has a first or last name is matched against t_fms_person. A
            ' row with neither name but with a badge number gets a bare badge, and a row with
            ' neither is skipped.
            If MsgBox("Datenimport starten", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then

                Dim strSQL As String = "select * from XX_TempFuerPAImport"
                Dim dt As DataTable = m_datasource.RunQuery(strSQL)
                For Each dr As DataRow In dt.Rows
                    If dr("vorname").ToString <> String.Empty OrElse dr("nachname").ToString <> String.Empty Then

                        ' rtrim lets padded stored names match the staging values, and single
                        ' quotes in the names are doubled for the SQL literals. The trailing
                        ' vbNewLine does not change the query.
                        Dim findSQL As String = "select * from t_fms_person where rtrim(vnam) ='" & dr("vorname").ToString.Replace("'", "''") & "' and rtrim(fnam) ='" & dr("nachname").ToString.Replace("'", "''") & "'" & vbNewLine
                        Dim dt_findperson As DataTable = m_datasource.RunQuery(findSQL)
                        ' No person matches the name, so the badge carries its own identity: ident
                        ' is surname, a space, then first name (nachname X and vorname Y give "X
                        ' Y"), plus birth date and office.
                        If dt_findperson.Rows.Count = 0 Then
                            Dim upMan As New InsertUpateManager(m_datasource, "t_fms_pers_ausweis")
                            upMan.AddDataParameter("ausweisnr", dr("nr").ToString)
                            upMan.AddDataParameter("anmerkung", dr("anm").ToString)
                            upMan.AddDataParameter("dienststelle", dr("dst").ToString)
                            upMan.AddDataParameter("ident", dr("nachname").ToString & " " & dr("vorname").ToString)
                            upMan.AddDataParameter("gebdat", dr("gebdate").ToString)
                            upMan.AddDataParameter("ausdat", dr("ausstellungsdat").ToString)
                            upMan.PerformInsert()
                            ' insert histoy 
                            If dr("ausstellungsdat").ToString <> String.Empty Then
                                ' The history entry is linked to the highest autoid in
                                ' t_fms_pers_ausweis, read right after the insert, which is taken
                                ' as the badge just written. A badge without an issue date gets no
                                ' history entry.
                                Dim idAusweis As Integer = FMCommon.GetMaxAutoIDFromTable(m_datasource, "t_fms_pers_ausweis", "autoid")
                                DBLayerAusweis.InsertHistoryEintrag(m_datasource, dr("ausstellungsdat").ToString, idAusweis, "Ausgabe", m_SecProvider.CurrentUser.ID)
                            End If

                        Else
                            ' A match was found, so the badge is linked by the pnr of the first
                            ' returned row, even if several persons share the name. Identity,
                            ' birth date and office are not copied in this branch.
                            Dim upMan As New InsertUpateManager(m_datasource, "t_fms_pers_ausweis")
                            upMan.AddDataParameter("ausweisnr", dr("nr").ToString)
                            upMan.AddDataParameter("anmerkung", dr("anm").ToString)
                            upMan.AddDataParameter("ausdat", dr("ausstellungsdat").ToString)
                            upMan.AddDataParameter("pnr", dt_findperson.Rows(0)("pnr"))
                            upMan.PerformInsert()
                            ' insert histoy 
                            If dr("ausstellungsdat").ToString <> String.Empty Then
                                Dim idAusweis As Integer = FMCommon.GetMaxAutoIDFromTable(m_datasource, "t_fms_pers_ausweis", "autoid")
                                DBLayerAusweis.InsertHistoryEintrag(m_datasource, dr("ausstellungsdat").ToString, idAusweis, "Ausgabe", m_SecProvider.CurrentUser.ID)

                            End If

                        End If
                    Else
                        If dr("nr").ToString <> String.Empty Then
                            Dim upMan As New InsertUpateManager(m_datasource, "t_fms_pers_ausweis")
                            upMan.AddDataParameter("ausweisnr", dr("nr").ToString)
                            upMan.PerformInsert()
                        End If

                    End If
                Next
                ' Shown only when every row was processed. An exception stops the loop at that
                ' row, and this method does not undo the inserts already made.
                MsgBox("durch")
            End If
        Catch ex As Exception
            Logging.ShowError(GetType(PersMain), "Fehler beim Datenimport " & ex.Message, ex)
        End Try
    End Sub

    Private Sub cmnSOLDERIOImport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnSOLDERIOImport.Click
        ' App is declared outside the Try so the Catch can quit Excel. transaktion tells the Catch
        ' whether a rollback is needed.
        Dim App As Object = Nothing
        Dim transaktion As Boolean = False

        Try


            If MsgBox("Datenimport starten", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then


                Dim strFILE_NAME As String = "C:\temp\PersdatenSOLDERIO.xlsx"

                If File.Exists(strFILE_NAME) = True Then

                    ' CreateObject needs Excel installed on the machine, and Visible = True shows
                    ' its window for the whole import.
                    App = CreateObject("Excel.Application")
                    App.Visible = True

                    App.Workbooks.Open(strFILE_NAME)

                    Dim book As Object
                    book = App.Workbooks(1)

                    Dim sheet As Object
                    sheet = App.Worksheets(1)

                    Dim CELL As Object
                    CELL = sheet.Range("A1")

                    Dim vals As Array = sheet.UsedRange.Value2

                    ' Value2 of a multi-cell range returns a 1-based two-dimensional array of raw
                    ' cell values with Nothing for empty cells, so arr(I, 4) is row I, column D.
                    Dim arr As Array = sheet.Range("A1:Z500").Value2

                    ' kost and bemerkung keep the latest group header's values across loop
                    ' iterations, which is why they live outside the loop.
                    Dim bemerkung As String = ""
                    Dim kost As String = ""

                    Dim strSQL_del As String
                    Dim strUptBemerkung As String = ""

                    ' Both tables are emptied completely before the loop, so only rows written by
                    ' this run remain in them. The import runs in one transaction, so an exception
                    ' later in the loop rolls it back and leaves them as they were.
                    m_datasource.ExcecuteNonQuery("begin transaction")
                    ' Set right after begin, so the Catch rolls back only a transaction that was
                    ' actually opened.
                    transaktion = True
                    strSQL_del = "delete from T_FM_BELEGKOSTEN_PERS"
                    m_datasource.ExcecuteNonQuery(strSQL_del)

                    strSQL_del = "Delete from T_telvz_vwMitarbeiterErw"
                    m_datasource.ExcecuteNonQuery(strSQL_del)

                    ' arr holds rows 1 to 500 of columns A to Z, 1-based. Row 1 is skipped, and
                    ' the loop stops at the first row whose column A is empty or after row 500.
                    For I As Integer = 2 To arr.GetUpperBound(0)

                        If arr(I, 1) Is Nothing OrElse arr(I, 1).ToString = String.Empty Then

                            Exit For
                        End If

                        ' A row with column A filled and column B empty is a group header, not a
                        ' person. Its second space-separated word becomes kost and the remaining
                        ' words become bemerkung. Both apply to every following person row until
                        ' the next header. For example, "A B C D" gives kost "B" and bemerkung "C
                        ' D " with a trailing space. A header with only one word gives an empty kost.
                        If arr(I, 2) Is Nothing AndAlso arr(I, 1).ToString <> String.Empty Then
                            bemerkung = ""
                            kost = ""
                            Dim tSplitArr = arr(I, 1).ToString.Split(" ")
                            For sI = 2 To tSplitArr.Length - 1
                                bemerkung = bemerkung & tSplitArr(sI) & " "
                            Next
                            If tSplitArr.Length > 1 Then kost = tSplitArr(1)

                            Continue For
                        End If

                        ' Column D is the personnel number, left-padded with zeros to seven
                        ' characters, so 1234 becomes 0001234; a longer value keeps only its last
                        ' seven characters. Columns D to G are read without a Nothing check, so an
                        ' empty cell there raises an exception and the whole import is rolled
                        ' back.
                        Dim tpnr As String = Strings.Right("0000000" & arr(I, 4).ToString, 7)
                        Dim tVorname As String = arr(I, 6).ToString
                        Dim tname As String = arr(I, 5).ToString
                        Dim tEintritt As String = arr(I, 7).ToString
                        Dim tEmail As String = ""
                        If arr(I, 9) IsNot Nothing Then
                            tEmail = arr(I, 9).ToString
                        End If
                        Dim tHandy As String = ""
                        ' Column 10 holds the mobile number.
                        If arr(I, 10) IsNot Nothing Then
                            tHandy = arr(I, 10).ToString
                        End If

                        Dim tKUTECode As String = ""
                        If arr(I, 11) IsNot Nothing Then
                            tKUTECode = arr(I, 11).ToString
                        End If

                        ' Every imported person uses employment number 1 in all tables written
                        ' below.
                        Dim tdvernr As Integer = 1

                        ' For an existing pnr, UpdatePerson first writes the entry date and the
                        ' header's bemerkung text. The directory row and the extended row are then
                        ' each inserted or updated, depending on whether a row with that key
                        ' exists.
                        If DBLayer.GetPnrVorhanden(m_datasource, tpnr) = True Then
                            UpdatePerson(tEintritt, bemerkung, tpnr, tdvernr)

                            Dim strSQL = "select * from T_telvz_vwMitarbeiterErw where id='" & tpnr.Replace("'", "''") & "' "
                            Dim dt As DataTable = m_datasource.RunQuery(strSQL)

                            Dim upMan As New InsertUpateManager(m_datasource, "T_telvz_vwMitarbeiterErw")
                            upMan.AddDataParameter("vorname", tVorname)
                            upMan.AddDataParameter("nachname", tname)
                            upMan.AddDataParameter("email", tEmail)
                            upMan.AddDataParameter("handy", tHandy)
                            upMan.AddDataParameter("AbteilungsID", 1)

                            ' T_telvz_vwMitarbeiterErw was emptied at the start, so a row exists
                            ' here only if an earlier workbook row in this run had the same pnr.
                            If dt.Rows.Count = 0 Then
                                upMan.AddDataParameter("id", tpnr)
                                upMan.PerformInsert()
                            Else

                                upMan.AddWhereParameter("id", tpnr)
                                upMan.PerformUpdate()
                            End If

                            'eintrag in t_fms_person_extended
                            strSQL = "select * from T_FMS_PERSON_EXTENDED where pnr='" & tpnr.Replace("'", "''") & "' and dvernr=" & tdvernr
                            Dim dt2 As DataTable = m_datasource.RunQuery(strSQL)

                            upMan = New InsertUpateManager(m_datasource, "T_FMS_PERSON_EXTENDED")
                            ' Column K's value is stored in the bemerkung column of the extended
                            ' row.
                            upMan.AddDataParameter("bemerkung", tKUTECode)
                            If dt2.Rows.Count = 0 Then
                                upMan.AddDataParameter("pnr", tpnr)
                                upMan.AddDataParameter("dvernr", tdvernr)
                                upMan.PerformInsert()
                            Else

                                upMan.AddWhereParameter("pnr", tpnr)
                                upMan.AddWhereParameter("dvernr", tdvernr)
                                upMan.PerformUpdate()
                            End If


                        Else
                            'ggf. einfügen

                            Dim upMan As InsertUpateManager
                            '  führt auch update von person durch
                            FMPerson.InsertPerson(m_datasource, tpnr, tVorname, tname, tdvernr, False, 10)
                            UpdatePerson(tEintritt, bemerkung, tpnr, tdvernr)


                            'fehlt eventuell+benötigt
                            upMan = New InsertUpateManager(m_datasource, "T_telvz_vwMitarbeiterErw")
                            upMan.AddDataParameter("id", tpnr)
                            upMan.AddDataParameter("vorname", tVorname)
                            upMan.AddDataParameter("nachname", tname)
                            upMan.AddDataParameter("email", tEmail)
                            upMan.AddDataParameter("handy", tHandy)
                            upMan.AddDataParameter("AbteilungsID", 1)
                            upMan.PerformInsert()

                            'eventuell anpassen wegen umstippeln falls vorgesetzter nicht eindeutig
                            'eintrag in t_fms_person_extended
                            Dim strSQL = "select * from T_FMS_PERSON_EXTENDED where pnr='" & tpnr.Replace("'", "''") & "' and dvernr=" & tdvernr
                            Dim dt2 As DataTable = m_datasource.RunQuery(strSQL)

                            upMan = New InsertUpateManager(m_datasource, "T_FMS_PERSON_EXTENDED")
                            upMan.AddDataParameter("bemerkung", tKUTECode)
                            If dt2.Rows.Count = 0 Then
                                upMan.AddDataParameter("pnr", tpnr)
                                upMan.AddDataParameter("dvernr", tdvernr)
                                upMan.PerformInsert()
                            Else

                                upMan.AddWhereParameter("pnr", tpnr)
                                upMan.AddWhereParameter("dvernr", tdvernr)
                                upMan.PerformUpdate()
                            End If

                        End If

                        ' A cost-allocation row is written for every person of the workbook, as the
                        ' table was emptied at the start.
                        Dim upManKosten As New InsertUpateManager(m_datasource, "T_FM_BELEGKOSTEN_PERS")
                        upManKosten.AddDataParameter("vers_id", 999) ' wird in verteilung_pers aktualisiert
                        upManKosten.AddDataParameter("pnr", tpnr)
                        upManKosten.AddDataParameter("dvernr", tdvernr)
                        upManKosten.AddDataParameter("kosten_id", kost)
                        ' The person's whole cost goes to the single cost center taken from the header.
                        upManKosten.AddDataParameter("prozent", 100)

                        ' The creation and change audit fields both get the current user and the
                        ' current time.
                        upManKosten.AddDataParameter("cruid", m_SecProvider.CurrentUser.ID)
                        upManKosten.AddDataParameter("crdat", Now)
                        upManKosten.AddDataParameter("chuid", m_SecProvider.CurrentUser.ID)
                        upManKosten.AddDataParameter("chdat", Now)
                        upManKosten.PerformInsert()

                    Next

                    ' nun noch stippeln bzgl. dienststelle und vorgesetzten

                    Dim strSQL1 As String = "select * from t_fms_person"
                    ' After the workbook loop, every person in t_fms_person copies its dstnrk into
                    ' both ipa_dstnrk and ipa_dstnrzk of the t_fm_belegpers rows with the same
                    ' pnr, and ipa_pnr is set from that row's own pnr column.
                    Dim dt23 As DataTable = m_datasource.RunQuery(strSQL1)
                    For Each dr As DataRow In dt23.Rows
                        Dim strSQL As String
                        strSQL = "update t_fm_belegpers set ipa_pnr=pnr, ipa_dstnrk='" & dr("dstnrk").ToString.Replace("'", "''") & "', ipa_dstnrzk='" & dr("dstnrk").ToString.Replace("'", "''") & "' where pnr='" & dr("pnr").ToString.Replace("'", "''") & "'"
                        m_datasource.ExcecuteNonQuery(strSQL)

                    Next
                    ' The commit comes before the flag is cleared, so a failing commit still
                    ' reaches the rollback in the Catch. Exceptions after this point skip the
                    ' rollback.
                    m_datasource.ExcecuteNonQuery("commit transaction")
                    transaktion = False


                    'mitarbeiter, die nicht mehr beschäftigt sind, austreten lassen
                    strUptBemerkung = strUptBemerkung & "update t_fms_person set audat='23.10.2012' where pnr not in (select pnr from t_fm_belegpers)" & vbNewLine


                    ' Excel is quit here on success and in the Catch on failure.
                    App.Quit() ' für exel


                    If strUptBemerkung <> String.Empty Then
                        TORTERIO.Utilites.Clipboard.SetText(strUptBemerkung)
                        MsgBox("Meldung wurde in die Zwischenablage kopiert" & vbNewLine & vbNewLine & strUptBemerkung, MsgBoxStyle.OkOnly)

                    End If
                    MsgBox("Import erfolgreich", MsgBoxStyle.Information)

                Else

                    MsgBox("Importfile ist nicht vorhanden ", MsgBoxStyle.Information)

                End If
            End If

        Catch ex As Exception
            ' Rolls back only between begin and commit. Excel is quit whenever it was started,
            ' even when the failure came before the transaction.
            If transaktion Then m_datasource.ExcecuteNonQuery("rollback transaction")
            If App IsNot Nothing Then
                App.Quit() ' für excel
            End If
            Logging.ShowError(GetType(PersMain), "Fehler beim Datenimport " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' kostenstelle soll eindeutig sein, aktualisieren
    ''' </summary>
    Private Sub UpdatePerson(ByVal tEintrittsdatum As String, ByVal tKostenstelle As String, ByVal tpnr As String, ByVal tdvernr As String)

        ' Updates the T_FMS_PERSON row keyed by pnr and dvernr and writes the same value into both
        ' dstnrk and dstnrzk. The import passes the header's bemerkung text here and the entry
        ' date as raw cell text. dvernr is a String parameter, so the import's Integer 1 arrives
        ' as "1".
        Dim upMan As InsertUpateManager = New InsertUpateManager(m_datasource, "T_FMS_PERSON")
        upMan.AddDataParameter("Eindat", tEintrittsdatum)
        upMan.AddDataParameter("dstnrk", tKostenstelle)
        upMan.AddDataParameter("dstnrzk", tKostenstelle)
        upMan.AddWhereParameter("pnr", tpnr)
        upMan.AddWhereParameter("dvernr", tdvernr)
        upMan.PerformUpdate()

    End Sub

End Class
