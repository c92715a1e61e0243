#Region "Imports"
Imports ISH
Imports ISH.PlugInLib
Imports ISH.XMLStructure
Imports ISH.PlugInLib.ISHExtensions
Imports ISH.UI
Imports ISH.Utilites.ClipboardExtensions
Imports System.IO

Imports System.Data.SqlClient
Imports ISH.RKVView.CommonUIControls
#End Region
Partial Public Class PersMain
    Inherits TORTERIO.PlugInLib.AbstractPlugInUC


#Region "Events"

    ''' <summary>
    ''' Clears T_FM_BELEGKOSTEN_PERS and refills it from a fixed workbook path, all inside one
    ''' database transaction. The workbook is read through late-bound COM, so oXLApp is typed Object
    ''' and its members are resolved at run time. Rows whose column B is empty act as group headers
    ''' that set the cost id. Each following row with column B filled is one person who gets that
    ''' cost id. Nothing happens unless the user answers Yes.
    ''' </summary>
    Private Sub SOLDERIOImport2ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SOLDERIOImport2ToolStripMenuItem.Click
        Dim oXLApp
        ' Is True only between "begin transaction" and "commit transaction", so the Catch block
        ' rolls back only work that is still open.
        Dim transaktion As Boolean = False
        Try

            If MsgBox("Datenimport starten", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = vbYes Then
                Dim myxls As String = "C:\Users\benutzer\Desktop\Firma\SOLDERIO\Personaldaten\PersdatenSOLDERIO.xlsx"
                If (File.Exists(myxls)) Then
                    oXLApp = CreateObject("Excel.Application")
                    oXLApp.Visible = True
                    oXLApp.Workbooks.Open(myxls)
                    Dim oBook = oXLApp.Workbooks(1)
                    Dim oSheet = oXLApp.Worksheets(1)
                    Dim r = oSheet.Range("A1")
                    Dim vntData As Array
                    vntData = oSheet.UsedRange.Value2()
                    ' Value2 of a range returns a 1-based two-dimensional array indexed (row,
                    ' column), so myArray(i, 1) is column A of sheet row i. Only the first 500
                    ' rows and 26 columns are read; data beyond A1:Z500 is ignored.
                    Dim myArray As Array = oSheet.Range("A1:Z500").Value2
                    Dim bemerkung As String = ""
                    Dim kost As String = ""
                    Dim sql As String = "delete from T_FM_BELEGKOSTEN_PERS"
                    ' The delete runs after the transaction is opened, so an exception anywhere in
                    ' the loop also restores the rows that were deleted.
                    m_datasource.ExcecuteNonQuery("begin transaction")
                    transaktion = True
                    m_datasource.ExcecuteNonQuery(sql)
                    ' Starts at 2 because sheet row 1 is a heading row and is never imported.
                    For i = 2 To myArray.GetUpperBound(0)
                        ' The first row with an empty column A ends the import, so rows after a
                        ' blank row are never read.
                        If myArray(i, 1) Is Nothing OrElse myArray(i, 1).ToString = String.Empty Then

                            Exit For
                        End If
                        ' A header row has text in column A and nothing in column B. That text is
                        ' split on single spaces. The word at index 1 becomes the tail of the cost
                        ' id, and the words from index 2 onward are joined into bemerkung. The
                        ' text needs at least two words; otherwise tSplitArr(1) throws and the
                        ' whole import rolls back.
                        If myArray(i, 2) Is Nothing AndAlso Not (myArray(i, 1).ToString = String.Empty) Then
                            bemerkung = ""
                            kost = ""
                            Dim tSplitArr As String() = myArray(i, 1).ToString.Split(" ")

                            ' Example: "X 4711 some text" splits to {"X","4711","some","text"}, so
                            ' bemerkung becomes "some text " with a trailing space.
                            For j = 2 To tSplitArr.Length - 1
                                bemerkung += tSplitArr(j) + " "
                            Next
                            ' The prefix of the cost id is taken from column A of the row below
                            ' the header. For the last array row there is no next row, so naechste
                            ' is Nothing and concatenates as an empty string.
                            Dim naechste As Object = If(i < myArray.GetUpperBound(0), myArray(i + 1, 1), Nothing)
                            ' Example with header word "4711": if the next row's column A is
                            ' "105", kost becomes "1014711"; if it is "200", kost becomes
                            ' "2004711".
                            If Convert.ToString(naechste) = "105" Then
                                kost = "101" + tSplitArr(1)
                            Else
                                kost = naechste & tSplitArr(1)
                            End If

                        Else
                            ' The personal number comes from column D, left-padded with zeros to
                            ' exactly seven characters: "123" becomes "0000123". Longer values
                            ' keep only their last seven characters. An empty column D makes
                            ' ToString throw, which rolls back the whole import.
                            Dim pnr = Strings.Right("0000000" + myArray(i, 4).ToString, 7)
                            Dim vnr As Integer = 1
                            ' A new manager is created for each person row. kost still holds the
                            ' value from the most recent header row, and it is empty if no header
                            ' has appeared yet. vers_id, dvernr and prozent are always the
                            ' constants 999, 1 and 100.
                            Dim insertMgr As BLL.InsertUpateManager =
                                    New BLL.InsertUpateManager(m_datasource, "T_FM_BELEGKOSTEN_PERS")
                            insertMgr.AddDataParameter("vers_id", 999)
                            insertMgr.AddDataParameter("pnr", pnr)
                            insertMgr.AddDataParameter("dvernr", vnr)
                            insertMgr.AddDataParameter("kosten_id", kost)
                            insertMgr.AddDataParameter("prozent", 100)
                            insertMgr.AddDataParameter("cruid", m_SecProvider.CurrentUser.ID)
                            ' Creation and change stamps both use the current user and the time of
                            ' this row's insert.
                            insertMgr.AddDataParameter("crdat", Now)
                            insertMgr.AddDataParameter("chuid", m_SecProvider.CurrentUser.ID)
                            insertMgr.AddDataParameter("chdat", Now)

                            insertMgr.PerformInsert()
                        End If
                    Next
                    ' The flag is cleared right after the commit. If Quit or the message box then
                    ' fails, the Catch block does not try to roll back work that is already
                    ' committed.
                    m_datasource.ExcecuteNonQuery("commit transaction")
                    transaktion = False
                    oXLApp.Quit()
                    MsgBox("Import erfolgreich", MsgBoxStyle.Information)
                Else
                    MsgBox("Importfile ist nicht vorhanden ", MsgBoxStyle.Information)
                End If
            End If

        Catch ex As Exception
            ' Rolls back before quitting the spreadsheet application, so the table is back in its
            ' pre-import state before the error is shown.
            If transaktion Then m_datasource.ExcecuteNonQuery("rollback transaction")
            If oXLApp IsNot Nothing Then oXLApp.Quit()

            LogHandler.ShowError(GetType(PersMain), "Fehler beim Datenimport " + ex.Message, ex)

        End Try
    End Sub

    Private Sub cmnAlleAuswaehlen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnAlleAuswaehlen.Click

    End Sub

    Private Sub cmnuKeineAuswaehlen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuKeineAuswaehlen.Click

    End Sub

    ''' <summary>
    ''' Reads a phone list workbook row by row and syncs it into t_fms_person and
    ''' T_telvz_vwMitarbeiterErw. There is no transaction here, so rows handled before an exception
    ''' stay written. A person is matched by surname and first name. An unknown person is created
    ''' first, and then their directory entry is inserted. For a known person the directory entry is
    ''' updated if one exists, or inserted if not.
    ''' </summary>
    Private Sub SOLVALIXPersdatenabgleichToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SOLVALIXPersdatenabgleichToolStripMenuItem.Click

        Dim oXLApp
        Try
            oXLApp = CreateObject("Excel.Application")
            oXLApp.Visible = True
            oXLApp.Workbooks.Open("C:\Temp\Telefonliste_201607.xls")
            Dim oBook = oXLApp.Workbooks(1)
            Dim oSheet = oXLApp.Worksheets(1)
            Dim r = oSheet.Range("A1")
            Dim vntData As Array
            vntData = oSheet.UsedRange.Value2()
            ' UsedRange.Value2 is 1-based, so UBound - LBound + 1 is the number of used rows.
            ' Starting at 2 skips the heading row.
            For i = 2 To UBound(vntData) - LBound(vntData) + 1
                Dim fname As String = vntData(i, 1)
                Dim vname As String = vntData(i, 2)
                Dim abteilung As String = vntData(i, 3)
                Dim oberkategorie As String = vntData(i, 4)
                Dim lastName As String = vntData(i, 5)
                Dim firstname As String = vntData(i, 6)
                ' Single quotes are doubled because fullname and internetadresse are spliced into
                ' SQL string literals below.
                Dim fullname As String = Replace(lastName + " " + firstname, "'", "''")
                Dim gebaeude As String = vntData(i, 7)
                Dim raumnummer As String = vntData(i, 8)
                Dim ort As String = vntData(i, 9)
                Dim telefonVorwahl As String = vntData(i, 10)
                Dim telefon As String = vntData(i, 11)
                Dim internetadresse As String = Replace(vntData(i, 12), "'", "''")
                Dim sql = ""
                ' The lookup matches the name in column 1 against fNam and column 2 against VNam.
                sql = "select * from t_fms_person where fNam='" + Replace(fname, "'", "''") + "' and VNam='" + Replace(vname, "'", "''") + "'"
                Dim dt As DataTable = m_datasource.RunQuery(sql)
                ' Empty cells arrive as Nothing, and Nothing compares equal to String.Empty in VB.
                ' A row with both name cells empty therefore ends the loop. The lookup above has
                ' already run for that row.
                If fname = String.Empty And vname = String.Empty Then
                    Exit For
                End If
                If dt.Rows.Count = 0 Then
                    ' Creates a person with the next free personal number, then stamps the four
                    ' organisation fields with one fixed value.
                    Dim pnr = BLL.FMPerson.GetNextPNR(m_datasource, "0")
                    BLL.FMPerson.InsertPerson(m_datasource, pnr, vname, fname, 1, False, 10)
                    sql = "update t_fms_person set dstnrk='SOLVALIX',orgbez='SOLVALIX',dstnrzk='SOLVALIX',orgbezz='SOLVALIX' where pnr='" + pnr + "'"
                    m_datasource.ExcecuteNonQuery(sql)
                    Dim sqlin = ""
                    ' Column 4 decides which directory column gets the name. An empty cell or
                    ' "Extern" writes to klappe, "Mobil" writes to handy, and the third value runs
                    ' its own parameterized insert that also sets hauptnrbez. Any other value
                    ' writes nothing, because sqlin stays empty.
                    If oberkategorie Is Nothing Then
                        sqlin = "insert into T_telvz_vwMitarbeiterErw (klappe,email,id,abteilungsid)  values ('" + fullname + "','" + internetadresse + "','" + pnr + "',0)"
                    Else
                        If oberkategorie = "Mobil" Then
                            sqlin = "insert into T_telvz_vwMitarbeiterErw (handy,email,id,abteilungsid)  values ('" + fullname + "','" + internetadresse + "','" + pnr + "',0)"
                        ElseIf oberkategorie = "Extern" Then
                            sqlin = "insert into T_telvz_vwMitarbeiterErw (klappe,email,id,abteilungsid)  values ('" + fullname + "','" + internetadresse + "','" + pnr + "',0)"
                        ElseIf oberkategorie = "Lync" Then
                            ' The parameterized form receives the raw surname, first name and
                            ' address without quote doubling, because parameters are not parsed as
                            ' SQL text.
                            m_datasource.ExcecuteNonQuery("insert into T_telvz_vwMitarbeiterErw (klappe,email,hauptnrbez,id,abteilungsid) values (@klappe,@email,'Lync',@id,0)", m_datasource.GetNewParameter("@klappe", lastName + " " + firstname), m_datasource.GetNewParameter("@email", vntData(i, 12)), m_datasource.GetNewParameter("@id", pnr))
                        End If
                    End If
                    If sqlin <> String.Empty Then m_datasource.ExcecuteNonQuery(sqlin)

                Else
                    ' If several persons share the name, only the first returned row's personal
                    ' number is used.
                    Dim pnrPers As String = dt.Rows(0)("pnr")
                    sql = "select * from T_telvz_vwMitarbeiterErw where id='" + pnrPers + "'"
                    Dim dteleanz As DataTable = m_datasource.RunQuery(sql)
                    ' An existing directory row for this personal number is updated in place;
                    ' otherwise one is inserted using the same category rules as for new persons.
                    If dteleanz.Rows.Count > 0 Then
                        Dim sqleleup = ""
                        If oberkategorie Is Nothing Then
                            sqleleup = "update T_telvz_vwMitarbeiterErw set klappe='" + fullname + "',email='" + internetadresse + "' where id='" + pnrPers + "'"
                        Else
                            If oberkategorie = "Mobil" Then
                                sqleleup = "update T_telvz_vwMitarbeiterErw set handy='" + fullname + "',email='" + internetadresse + "' where id='" + pnrPers + "'"
                            ElseIf oberkategorie = "Extern" Then
                                sqleleup = "update T_telvz_vwMitarbeiterErw set klappe='" + fullname + "',email='" + internetadresse + "' where id='" + pnrPers + "'"
                            ElseIf oberkategorie = "Lync" Then
                                sqleleup = "update T_telvz_vwMitarbeiterErw set klappe='" + fullname + "',email='" + internetadresse + "',hauptnrbez='Lync' where id='" + pnrPers + "'"
                            End If

                        End If
                        ' An unrecognised category leaves sqleleup empty, so the existing entry is
                        ' left untouched.
                        If sqleleup <> String.Empty Then m_datasource.ExcecuteNonQuery(sqleleup)
                    Else
                        Dim sqlin = ""
                        If oberkategorie Is Nothing Then
                            sqlin = "insert into T_telvz_vwMitarbeiterErw (klappe,email,id,abteilungsid)  values ('" + fullname + "','" + internetadresse + "','" + pnrPers + "',0)"
                        Else
                            If oberkategorie = "Mobil" Then
                                sqlin = "insert into T_telvz_vwMitarbeiterErw (handy,email,id,abteilungsid)  values ('" + fullname + "','" + internetadresse + "','" + pnrPers + "',0)"
                            ElseIf oberkategorie = "Extern" Then
                                sqlin = "insert into T_telvz_vwMitarbeiterErw (klappe,email,id,abteilungsid)  values ('" + fullname + "','" + internetadresse + "','" + pnrPers + "',0)"
                            ElseIf oberkategorie = "Lync" Then
                                m_datasource.ExcecuteNonQuery("insert into T_telvz_vwMitarbeiterErw (klappe,email,hauptnrbez,id,abteilungsid) values (@klappe,@email,'Lync',@id,0)", m_datasource.GetNewParameter("@klappe", lastName + " " + firstname), m_datasource.GetNewParameter("@email", vntData(i, 12)), m_datasource.GetNewParameter("@id", pnrPers))
                            End If
                        End If
                        If sqlin <> String.Empty Then m_datasource.ExcecuteNonQuery(sqlin)

                    End If

                End If
            Next
            ' Quits the spreadsheet application only after every row is processed. On error, the
            ' Catch block quits it instead.
            oXLApp.Quit()
            MsgBox("durch")
        Catch ex As Exception
            LogHandler.ShowError(GetType(PersMain), "Fehler beim Abgleich der Daten " & vbCrLf & ex.Message, ex)
            If oXLApp IsNot Nothing Then oXLApp.Quit()

        End Try
    End Sub

    ''' <summary>
    ''' Opens a generic grid editor over T_GKKDW_EXTPERS, keyed by column PNR. The variable is typed
    ''' Object, so Show is bound at run time.
    ''' </summary>
    Private Sub cmnuZALROTIXPersonaldatenimport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmnuZALROTIXPersonaldatenimport.Click
        Dim personTab As Object = New GenericDataGridView(m_datasource, "T_GKKDW_EXTPERS", False, "PNR")
        personTab.Show()
    End Sub

#End Region

#Region "Drag And Drop"

    ''' <summary>
    ''' Ctrl+C puts the first selected row on the clipboard as formatted text. If no row is
    ''' selected, the exception is only logged and no message box appears.
    ''' </summary>
    Private Sub dgPers_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles dgPers.KeyDown
        Try
            If e.Control Then
                Select Case e.KeyCode
                    Case Keys.C
                        TORTERIO.Utilites.Clipboard.SetText(FormatPersonRow(dgPers.SelectedRows(0), "fnam + ' ' + vnam + ' (' + pnr + ')'"))

                        ' Marks the key as handled, so the grid does not run its own copy over the
                        ' same key press.
                        e.Handled = True
                End Select
            End If
        Catch ex As Exception
            LogHandler.LogError(GetType(PersMain), "Fehler beim Kopieren der Zeile!" & vbCrLf & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' A left press on a data cell starts a copy drag of the formatted person text. The four action
    ''' columns are excluded so clicks on them keep their own behaviour. Every press on a cell also
    ''' shows the edit-virtual-person menu item only when that row's perstype is virtuell.
    ''' </summary>
    Private Sub dgPers_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgPers.MouseDown
        Try
            Dim hti As DataGridView.HitTestInfo = dgPers.HitTest(e.X, e.Y)
            If ((e.Button = Windows.Forms.MouseButtons.Left) _
                        AndAlso (hti.RowIndex >= 0) AndAlso (hti.ColumnIndex >= 0) AndAlso (dgPers.Columns(hti.ColumnIndex).Name <> "colRechtZuUser") AndAlso (dgPers.Columns(hti.ColumnIndex).Name <> "colAbtReicht") AndAlso (dgPers.Columns(hti.ColumnIndex).Name <> "colDokumente") AndAlso (dgPers.Columns(hti.ColumnIndex).Name <> "colDelete")) Then
                Dim row As DataGridViewRow = dgPers.Rows(hti.RowIndex)
                Dim dragDropAllRowsController As New TORTERIO.PersonalDatenDragDrop(FormatPersonRow(row, "fnam + ' ' + vnam + ' (' + pnr + ')'"), vbLf)
                ' DoDragDrop does not return until the drag ends, so the menu visibility below is
                ' updated after the drop.
                dgPers.DoDragDrop(dragDropAllRowsController, DragDropEffects.Copy)
            End If

            If hti.RowIndex >= 0 AndAlso hti.ColumnIndex >= 0 Then
                If CType(dgPers.Rows(hti.RowIndex).DataBoundItem, DataRowView)("perstype") = enumPersTypes.virtuell Then
                    cmnuVirtuellePersonEdit.Visible = True
                Else
                    cmnuVirtuellePersonEdit.Visible = False
                End If
            End If





        Catch ex As Exception
            LogHandler.ShowError(GetType(PersMain), "Fehler beim Drag & Drop der Daten " & vbCrLf & ex.Message, ex)

        End Try
    End Sub

    ''' <summary>
    ''' Formats a grid row through a DataColumn expression. The expression is read from the property
    ''' service, and defaultFormat is used when no setting exists. Example: with fnam "A", vnam "B"
    ''' and pnr "0000123", the default expression yields "A B (0000123)". An invalid expression or a
    ''' row that is not bound to a DataRowView is logged and returns an empty string.
    ''' </summary>
    Function FormatPersonRow(row As DataGridViewRow, Optional defaultFormat As String = "fnam + ' ' + vnam + ' (' + pnr + ')'") As String
        Dim result As String = ""
        Try
            Dim strFormat As String = TORTERIO.PropertyService.[Get](Of String)("RKVView.Personaldatenverwaltung.DragFormat", defaultFormat)
            Dim rowView As DataRowView = CType(row.DataBoundItem, DataRowView)

            ' Clone copies only the schema, so the computed column is added to a private copy and
            ' the grid's own table is never changed.
            Dim Table As DataTable = rowView.Row.Table.Clone()
            Table.Columns.Add("StringFormat", GetType(String), strFormat)
            ' ImportRow copies the bound row into the clone, where the expression column evaluates
            ' against its values.
            Table.ImportRow(rowView.Row)

            Dim NewRow As DataRow = Table.Rows(0)
            If NewRow IsNot Nothing Then
                result = NewRow("StringFormat").ToString()
            End If
        Catch ex As Exception
            LogHandler.LogError(GetType(PersMain), "Fehler beim Formatieren der Person!" & vbCrLf & ex.Message, ex)
            result = ""
        End Try

        Return result
    End Function

#End Region

#Region "Context Menu"
    Private Sub cmdNeuePersAuswahl_Click(sender As Object, e As EventArgs) Handles cmdNeuePersAuswahl.Click
        Dim schluessel As String = ""
        Dim myselector As New TORTERIO.BLL.Persons.PersonSelector(schluessel, 4, m_datasource, "T_FMS_PERSON")


        ' Personal numbers and names are read from the selector only when the dialog closes with
        ' OK.
        If (myselector.ShowSelector(Nothing) = DialogResult.OK) Then


            Dim selectedPNRs As List(Of String) = myselector.PNRs

            Dim selectedNames As List(Of String) = myselector.Names
        End If
    End Sub


    Private Sub cmnuVirtuellePersonAdd_Click(sender As Object, e As EventArgs) Handles cmnuVirtuellePersonAdd.Click
        Try

            ' Opens the virtual-person dialog in create mode with an empty personal number.
            Dim virtPersonErfaszForm As New FPersAddVirtuelle(m_datasource, enumStatus.Neu, [String].Empty)
            virtPersonErfaszForm.StartPosition = FormStartPosition.CenterParent
            virtPersonErfaszForm.Icon = Drawing.Icon.FromHandle(My.Resources.PlugInIcon.GetHicon())
            If virtPersonErfaszForm.ShowDialog() = DialogResult.OK Then
                ' The grid is reloaded before searching, because the new person appears in dgPers
                ' only after LoadData. The row is then found by the personal number shown in the
                ' dialog's label.
                LoadData()
                BLL.FMCommon.SucheZeileUndMarkiere(dgPers, virtPersonErfaszForm.lbPNR.Text, "")
            End If
        Catch ex As Exception
            LogHandler.ShowError(GetType(PersMain), "Fehler beim Hinzufügen einer Virtuellen Person " & vbCrLf & ex.Message, ex)
        End Try
        Return
    End Sub

    Private Sub dgPers_CellContextMenuStripNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellContextMenuStripNeededEventArgs) Handles dgPers.CellContextMenuStripNeeded
        Try

            If e.RowIndex >= 0 Then
                ' Selects the row under the right-click, so handlers that use SelectedRows(0),
                ' such as the edit item, act on the clicked row.
                dgPers.Rows(e.RowIndex).Selected = True
            End If

        Catch ex As Exception
            LogHandler.ShowError(GetType(PersMain), "Fehler  " & ex.Message, ex)
        End Try
    End Sub

    Private Sub cmnuVirtuellePersonEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuVirtuellePersonEdit.Click
        ' Opens the dialog in edit mode for the first selected row's colpnr value, and reloads the
        ' grid only if the dialog returns OK.
        Dim virtPersonEditForm As New FPersAddVirtuelle(m_datasource, enumStatus.Bearbeiten, CStr(dgPers.SelectedRows(0).Cells("colpnr").Value))
        If virtPersonEditForm.ShowDialog() = DialogResult.OK Then LoadData()
    End Sub

    Private Sub cmnuIdentVirtuelleUpdate_Click(sender As Object, e As EventArgs) Handles cmnuIdentVirtuelleUpdate.Click
        Dim tabVirtuelle As DataTable

        Try


            ' After confirmation, calls GetSetIdentVirtuellePerson once for each person of type
            ' virtuell and then once for each person of type externeVirtuell. Both lists are
            ' fetched with the current user's MandantId. The calls are not wrapped in a
            ' transaction, so an error stops the run partway, and persons already handled keep
            ' their new ident.
            If (MsgBox("Wollen Sie den Ident der Virtuellen Personen wirklich aktualisieren?", MsgBoxStyle.YesNo)) = MsgBoxResult.Yes Then

                Dim mandant As Object = TORTERIO.PlugInLib.PlugInManager.Instance.SecurityProvider.CurrentUser.MandantId

                'Identifikator Virtuelle bzw Externe Personen berechnen und ablegen
                tabVirtuelle = BLL.FMPerson.GetPersonen(m_datasource, True, "Bitte wählen...", enumPersTypes.virtuell, True, mandant, "T_FMS_PERSON", "T_FMS_PERSON_TYP")
                For Each row As DataRow In tabVirtuelle.Rows
                    ' Each call passes the person's pnr and the current time, along with fixed
                    ' starting values 0 and an empty string for the other two parameters.
                    m_datasource.ExcecuteProcedureQuery("GetSetIdentVirtuellePerson", New System.Data.Common.DbParameter() {
                          m_datasource.GetNewParameter("@PNR", row("pnr")),
                          m_datasource.GetNewParameter("@Datum", Now()),
                          m_datasource.GetNewParameter("@returnValue", 0),
                          m_datasource.GetNewParameter("@IdentNeuOutput", "")
                        }
                              )
                Next

                ' Same loop as above for the second person type; the table variable is reused for
                ' the new result.
                tabVirtuelle = BLL.FMPerson.GetPersonen(m_datasource, True, "Bitte wählen...", enumPersTypes.externeVirtuell, True, mandant, "T_FMS_PERSON", "T_FMS_PERSON_TYP")
                For Each row As DataRow In tabVirtuelle.Rows
                    m_datasource.ExcecuteProcedureQuery("GetSetIdentVirtuellePerson", New System.Data.Common.DbParameter() {
                          m_datasource.GetNewParameter("@PNR", row("pnr")),
                          m_datasource.GetNewParameter("@Datum", Now()),
                          m_datasource.GetNewParameter("@returnValue", 0),
                          m_datasource.GetNewParameter("@IdentNeuOutput", "")
                        }
                              )
                Next
                MsgBox("Update der virtuellen Personen erfolgreich", MsgBoxStyle.Information)
            End If

        Catch ex As Exception
            LogHandler.ShowError(GetType(PersMain), "Fehler beim Aktualisieren der Virtuellen Personen " & vbCrLf & ex.Message, ex)
        End Try
    End Sub

#End Region

    Private Sub picReload_Click(sender As Object, e As EventArgs) Handles picReload.Click
        LoadData()
    End Sub
    ''' <summary>
    ''' Shows or hides every column whose name starts with colPersExt_ according to the checkbox,
    ''' then reloads the grid data.
    ''' </summary>
    Private Sub chkShowAdditionalColumns_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowAdditionalColumns.CheckedChanged
        For Each col As DataGridViewColumn In dgPers.Columns
            If col.Name Like "colPersExt_*" Then
                col.Visible = chkShowAdditionalColumns.Checked
            End If
        Next
        LoadData()
    End Sub

    ''' <summary>
    ''' Stores each column's width and display position for the current user under view
    ''' "Uebersicht". That is two save calls per column, so a failure midway leaves only the earlier
    ''' columns saved.
    ''' </summary>
    Private Sub cmdSaveAnsicht_Click(sender As Object, e As EventArgs) Handles cmdSaveAnsicht.Click
        Try

            For Each col As DataGridViewColumn In dgPers.Columns
                BLL.FMWPFLayer.SaveListenansicht(m_datasource, ProvidedName, "Uebersicht", PlugInManager.Instance.SecurityProvider.CurrentUser.ID, col.Name, "Width", col.Width)
                BLL.FMWPFLayer.SaveListenansicht(m_datasource, ProvidedName, "Uebersicht", PlugInManager.Instance.SecurityProvider.CurrentUser.ID, col.Name, "Index", col.DisplayIndex)
            Next
            MsgBox("Speichern der Ansichtseinstellungen erfolgreich", MsgBoxStyle.Information)
        Catch ex As Exception
            LogHandler.ShowError(GetType(PersMain), "Fehler beim Speichern der Einstellungen " & vbCrLf & ex.Message, ex)
        End Try
    End Sub
End Class
