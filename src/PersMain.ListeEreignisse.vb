' Handles the user interaction of the personnel list in the PersMain plug-in control, plus a
' second grid of ID cards. Clicks in dgPers are dispatched by column name. Depending on the person
' type, a click opens the document dialog, marks the person as left, deletes them, or runs a fixed
' direct report. Cell formatting colours each row by its exit, pension and absence dates. The
' dgAusweis handlers build that grid's columns, load all cards, and open the add, edit and return
' dialogs, reloading the grid after each one. Most filter and combo handlers end in LoadData,
' which rebuilds the list, so they share m_Pers, m_Details and m_datasource with the rest of the
' class.
Imports TORTERIO
Imports TORTERIO.BLL.DRARALIO.FReports
Imports TORTERIO.BLL.FMCommon
Imports TORTERIO.BLL
Imports TORTERIO.LogHandler
Imports System.IO
Imports System.Drawing.Printing
Imports TORTERIO.BLL.DRARALIO
Imports TORTERIO.XMLStructure.XMLDocument
Imports TORTERIO.TORTERIO2DEngine
Imports Microsoft.Reporting.WinForms
Imports System.Data.OleDb
Imports TORTERIO.TORTERIO_Theming

Partial Public Class PersMain
    Inherits TORTERIO.PlugInLib.AbstractPlugInUC

#Region "Events Display Form"

    ''' <summary>
    ''' Acts only when m_SecPolicy allows write and the click is on a data row, since a RowIndex of
    ''' -1 is the header. Any exception is logged but not shown to the user, so a failed action
    ''' fails silently in the UI.
    ''' </summary>
    Private Sub dgPers_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgPers.CellClick
        Try
            If m_SecPolicy.AllowWrite AndAlso e.RowIndex >= 0 Then
                ' The bound DataRowView gives access to perstype, and that value decides which
                ' action is allowed for the row.
                Dim lv As DataRowView = CType(dgPers.Rows(e.RowIndex).DataBoundItem, DataRowView)

                If dgPers.Columns(e.ColumnIndex).Name = "colDokumente" Then
                    Dim strDocBasePathPers As String
                    ' Reads the base folder for personnel documents from the settings, falling
                    ' back to c:\Dokumente. The person's folder is this base combined with the
                    ' PNR, so PNR 4711 gives c:\Dokumente\4711.
                    strDocBasePathPers = PropertyService.Get("RKVView.Personaldatenverwaltung.MitarbeiterDokPfad", "c:\Dokumente")

                    Dim SecPolicy As Secure.Interface.ISecurityPolicy
                    ' The dialog's write flag comes from the inherited policy for ProvidedName.
                    ' This is a different check from m_SecPolicy, which only gated the click
                    ' itself.
                    SecPolicy = m_SecProvider.GetInheritedSecPolicy(ProvidedName)

                    Dim dlg As BLL.DRARALIO.FDoc = New TORTERIO.BLL.DRARALIO.FDoc(m_datasource, m_pluginmanager, DOC_CAT, DOC_WID_ITEM, dgPers.Rows(e.RowIndex).Cells("colPNR").Value.ToString, SecPolicy.AllowWrite, Path.Combine(strDocBasePathPers, dgPers.Rows(e.RowIndex).Cells("colPNR").Value.ToString))
                    dlg.DocServerPath = DocServerLib.DocServer.SettingDocServerPath
                    ' A semicolon-terminated list of "category,item" pairs, here three pairs
                    ' sharing DOC_CAT: the general item, Zeugnis and Bescheinigung.
                    dlg.MehrfachAnzeigeWords = DOC_CAT & "," & DOC_WID_ITEM & ";" & DOC_CAT & "," & DOC_WID_ITEMZeugnis & ";" & DOC_CAT & "," & DOC_WID_ITEMBescheinigung & ";"
                    dlg.DocServerVerifyPath = DocServerLib.DocServer.SettingDocServerVerifyPath
                    dlg.DocServerTimeOut = DocServerLib.DocServer.SettingDocServerTimeOut
                    dlg.DocServerUse = DocServerLib.DocServer.SettingUseDocServer
                    dlg.ShowDialog()
                    ' The modal dialog is disposed as soon as it returns, before the list is
                    ' refreshed.
                    dlg.Dispose()
                    dlg = Nothing

                    ' Reloads the list after the dialog closes, so the grid reflects whatever was
                    ' done there.
                    LoadData()

                ElseIf dgPers.Columns(e.ColumnIndex).Name = "colDelete" Then


                    ' perstype is compared as text. Types 10005 and 10010 come from company
                    ' administration and are refused here, both for deleting and, further down,
                    ' for the report columns.
                    If lv("perstype") = "10005" Or lv("perstype") = "10010" Then
                        MsgBox("Daten aus der Firmenverwaltung (Firma und Ansprechpersonen)" + vbNewLine +
                               "können nicht im Personalmanagement gelöscht werden.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly)
                    ElseIf lv("perstype") = "11000" Then
                        'Feld Ausgetreten mit Datum belegen
                        If dgPers.Rows(e.RowIndex).DataBoundItem("AUSDAT").ToString.Trim <> String.Empty Then
                            ' For type 11000, a non-blank AUSDAT means an exit date is already
                            ' stored, so the person is not marked again.
                            MsgBox("Person wurde bereits auf ausgetreten gesetzt.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly)

                        ElseIf MsgBox("Wollen Sie die Person(" & dgPers.Rows(e.RowIndex).Cells("colIdent").Value &
                               " Dvernr:" & dgPers.Rows(e.RowIndex).Cells("coldvernr").Value &
                               ") wirklich auf ausgetreten setzen?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

                            ' Type 11000 is never deleted; it only gets the current timestamp as
                            ' its exit date, keyed by PNR and Dvernr. The success message and the
                            ' reload only happen when the update returns True.
                            If FMPerson.UpdatePersonAusDat(m_datasource, dgPers.Rows(e.RowIndex).Cells("colpnr").Value, dgPers.Rows(e.RowIndex).Cells("coldvernr").Value, DateTime.Now) Then
                                MsgBox("Person wurde erfolgreich auf ausgetreten gesetzt.",
                                       MsgBoxStyle.Information + MsgBoxStyle.OkOnly)
                                LoadData()

                            End If
                        End If
                    ElseIf lv("perstype") = "11500" Then
                        ' Virtuelle Personen der autom. Anlage können nicht gelöscht werden. Da das mit der Mitarbeiterdaten Synchronisation gemacht wird.
                        MsgBox("Virtuelle Personen autom. Anlage können nicht in der Personaldatenverwaltung gelöscht werden.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly)

                    Else
                        ' Every person type not caught above (and not 11500) is deleted outright
                        ' after a Yes/No confirmation.
                        If MsgBox("Wollen Sie die Person(" & dgPers.Rows(e.RowIndex).Cells("colIdent").Value &
                               " Dvernr:" & dgPers.Rows(e.RowIndex).Cells("coldvernr").Value &
                               ") wirklich löschen?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

                            ' Deletion is keyed by PNR plus Dvernr. When it returns False, nothing
                            ' is shown and the grid is not reloaded.
                            If FMPerson.DeleteFMSPerson(m_datasource, dgPers.Rows(e.RowIndex).Cells("colpnr").Value, dgPers.Rows(e.RowIndex).Cells("coldvernr").Value) Then
                                MsgBox("Löschen erfolgreich.",
                                       MsgBoxStyle.Information + MsgBoxStyle.OkOnly)
                                LoadData()

                            End If
                        End If
                    End If
                ElseIf dgPers.Columns(e.ColumnIndex).Name = "colRechtZuUser" Then
                    ' The rights report is offered only for persons who are not company records.
                    If Not (lv("perstype") = "10005" Or lv("perstype") = "10010") Then
                        ' A single group name is passed to the report viewer as its group list.
                        Dim Groupname() As String = {"000000-000-000"}
                        ' The viewer is built for the PERSDirekt report set, using the current
                        ' user's name and direct output mode.
                        Dim rptViewer As TORTERIO.BLL.DRARALIO.FReports = New TORTERIO.BLL.DRARALIO.FReports(TORTERIO.PlugInLib.PlugInManager.ReportsPath, "PERSDirekt", Groupname, m_datasource.Connection,
                                                                "", m_SecProvider.CurrentUser.Name, ReportWindowStyle.Normal, EnumReportAusgabe.Direkt)

                        rptViewer.Filter = FReports.FilterScope.nach_selectioncriteria
                        ' The @pers parameter is the user id looked up from the PNR through
                        ' DBLayer.GetIxUserId, not the PNR itself.
                        rptViewer.SQLParameters.Add("@pers", DBLayer.GetIxUserId(m_datasource, dgPers.Rows(e.RowIndex).Cells("colpnr").Value))
                        rptViewer.SelectedReport = "Rechte_zu_User"
                        ' The report is fixed to Rechte_zu_User and the user cannot switch it. The
                        ' window is shown before the report runs.
                        rptViewer.SelectReportEnabled = False
                        rptViewer.Show()
                        rptViewer.RunReport()
                    End If
                ElseIf dgPers.Columns(e.ColumnIndex).Name = "colAbtReicht" Then
                    ' Same flow as the rights report, but it runs the Abteilungsrechte report for
                    ' the same looked-up user id.
                    If Not (lv("perstype") = "10005" Or lv("perstype") = "10010") Then
                        Dim Groupname() As String = {"000000-000-000"}
                        Dim rptViewer As TORTERIO.BLL.DRARALIO.FReports = New TORTERIO.BLL.DRARALIO.FReports(TORTERIO.PlugInLib.PlugInManager.ReportsPath, "PERSDirekt", Groupname, m_datasource.Connection,
                                                                "", m_SecProvider.CurrentUser.Name, ReportWindowStyle.Normal, EnumReportAusgabe.Direkt)

                        rptViewer.Filter = FReports.FilterScope.nach_selectioncriteria
                        rptViewer.SQLParameters.Add("@pers", DBLayer.GetIxUserId(m_datasource, dgPers.Rows(e.RowIndex).Cells("colpnr").Value))
                        rptViewer.SelectedReport = "Abteilungsrechte"
                        rptViewer.SelectReportEnabled = False
                        rptViewer.Show()
                        rptViewer.RunReport()

                    End If

                End If
            End If

        Catch ex As Exception
            ' Logged only; no message box is shown.
            TORTERIO.LogHandler.LogError(GetType(PersMain), "Fehler", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Not hooked up by Handles in this part of the class. It mirrors the first selected row into
    ''' the details view, or clears the view when nothing is selected.
    ''' </summary>
    Private Sub dgPers_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        ' With several rows selected, only SelectedRows(0) reaches the details view.
        If dgPers.SelectedRows.Count > 0 Then
            Dim lv As DataRowView = CType(dgPers.SelectedRows(0).DataBoundItem, DataRowView)

            Me.m_Details.SelectRow(lv.Row)

        Else
            Me.m_Details.SelectRow(Nothing)

        End If

    End Sub

    ''' <summary>
    ''' Reacts only while the colident cell is formatted, but sets the back colour of the whole row.
    ''' </summary>
    Private Sub dgPers_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgPers.CellFormatting
        Try
            If e.RowIndex >= 0 Then
                ' Priority order: left, then pensioned, then absent, then normal. Dates are
                ' compared with today at midnight, so an exit date of today is not yet earlier
                ' than heute and the row only turns to the left colour the next day.
                If dgPers.Columns(e.ColumnIndex).Name = "colident" Then
                    'Farbliche Markierung
                    Dim heute As New Date(Now.Year, Now.Month, Now.Day, 0, 0, 0)
                    'Wenn Person ausgetreten ist
                    If dgPers.Rows(e.RowIndex).Cells("colAUSDAT").Value.ToString.Replace(" ", "").Length > 0 AndAlso dgPers.Rows(e.RowIndex).Cells("colAUSDAT").Value < heute Then
                        ' Reached only when AUSDAT is non-blank after removing spaces and lies
                        ' before today.
                        dgPers.Rows(e.RowIndex).DefaultCellStyle.BackColor = Theming.CurrentTheme.PersAusgetretenColor
                        'Wenn Person in Pension ist
                    ElseIf dgPers.Rows(e.RowIndex).Cells("colPENSDT").Value.ToString.Replace(" ", "").Length > 0 AndAlso dgPers.Rows(e.RowIndex).Cells("colPENSDT").Value < heute Then
                        ' The pension date is checked only when the person has not already left.
                        dgPers.Rows(e.RowIndex).DefaultCellStyle.BackColor = Theming.CurrentTheme.PersPensionColor
                    ElseIf dgPers.Rows(e.RowIndex).Cells("colABWVON").Value.ToString.Replace(" ", "").Length > 0 OrElse dgPers.Rows(e.RowIndex).Cells("colABWBIS").Value.ToString.Replace(" ", "").Length > 0 Then
                        ' Any non-blank ABWVON or ABWBIS marks the row as absent. Neither date is
                        ' compared with today.
                        dgPers.Rows(e.RowIndex).DefaultCellStyle.BackColor = Theming.CurrentTheme.PersAbwesendColor

                    Else
                        'Ansonsten neutral;
                        dgPers.Rows(e.RowIndex).DefaultCellStyle.BackColor = Theming.CurrentTheme.PersNormalColor

                    End If
                End If
            End If

        Catch ex As Exception
            ' Formatting errors are logged without a message, so a bad date value leaves the row's
            ' previous colour in place.
            LogHandler.LogError(GetType(PersMain), "Fehler beim Formatieren der Zellen", ex)
        End Try
    End Sub

    Private Sub dgPers_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgPers.ColumnHeaderMouseClick

    End Sub

    ''' <summary>
    ''' Only the values 0, 1 and 2 change the SELECTED flags. Any other value leaves the flags
    ''' untouched, but AcceptChanges still runs.
    ''' </summary>
    Private Sub SelectRows(ByVal Selected As Integer)
        ' Zeilen auf selectiert / nicht selektiert setzen
        ' 0 = nicht selektiert
        ' 1 = selektiert
        ' 2 = toggle

        If Me.m_Pers.GetChanges IsNot Nothing Then
            ' When m_Pers has pending changes, the details view is detached before the flags are
            ' rewritten.
            Me.m_Details.SelectRow(Nothing)
        End If

        For Each lRow As DataGridViewRow In Me.dgPers.Rows
            Dim lv As DataRowView = CType(lRow.DataBoundItem, DataRowView)

            Select Case Selected
                Case 0
                    lv("SELECTED") = False
                Case 1
                    lv("SELECTED") = True
                Case 2
                    ' Toggling inverts each row's own flag, so a True row becomes False and a
                    ' False row becomes True.
                    lv("SELECTED") = Not lv("SELECTED")
            End Select
        Next

        ' Marks the flag edits, and any other pending edits in m_Pers, as unchanged, so GetChanges
        ' no longer reports them.
        Me.m_Pers.AcceptChanges()
    End Sub
#End Region

    ''' <summary>
    ''' Shows or hides every column whose name matches the Like pattern colBELEG_*. It then passes
    ''' the same flag to the details view and reloads the list.
    ''' </summary>
    Private Sub chkBelegDaten_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBelegDaten.CheckedChanged

        For Each Lcol As DataGridViewColumn In Me.dgPers.Columns
            If Lcol.Name Like "colBELEG_*" Then
                Lcol.Visible = Me.chkBelegDaten.Checked
            End If
        Next

        ' m_Details may not exist yet when this event fires, so it is guarded.
        If Me.m_Details IsNot Nothing Then
            Me.m_Details.ShowDetailbelegungsDaten = Me.chkBelegDaten.Checked
        End If

        LoadData()

    End Sub

#Region "Ausweisliste"
    ''' <summary>
    ''' Adds the card grid's columns in display order: an assignment checkbox bound to zuwpnr, text
    ''' columns for the card fields, an edit column and a return image column. colRueckgabe is
    ''' matched by name in dgAusweis_CellContentClick, so renaming it breaks the return action.
    ''' </summary>
    Private Sub LoadStrukturAusweis()
        Try
            AddCheckboxColumnToDG(dgAusweis, "colZuw", "Pers. Zuweisung", "zuwpnr", 70, DataGridViewAutoSizeColumnsMode.None, True, True, False)
            FMCommon.AddTextboxColumnToDG(dgAusweis, "colAusweisnr", "Nr.", "ausweisnr", 10, 80, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            FMCommon.AddTextboxColumnToDG(dgAusweis, "colDienststelle", "Dienststelle", "dienststelle", 10, 150, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            FMCommon.AddTextboxColumnToDG(dgAusweis, "colIdent", "Name", "ident", 10, 180, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            FMCommon.AddTextboxColumnToDG(dgAusweis, "colGebDat", "Geburtsdatum", "gebdat", 10, 120, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            FMCommon.AddTextboxColumnToDG(dgAusweis, "colAusDat", "Ausgabedatum", "ausdat", 10, 120, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            FMCommon.AddTextboxColumnToDG(dgAusweis, "colRucekgabedatum", "Rückdatum", "rueckdat", 10, 120, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)

            AddEditColumnToDG(dgAusweis)

            AddImageColumnToDG(dgAusweis, "colRueckgabe", My.Resources.PA_Rueckgabe, 35, Nothing)
            dgAusweis.Columns("colRueckgabe").ToolTipText = "Rückgabe"

        Catch ex As Exception
            ' Unlike the list handlers above, ID-card errors are shown to the user with the
            ' exception text.
            LogHandler.ShowError(GetType(PersMain), "Fehler " + ex.Message, ex)
        End Try
    End Sub

    Private Sub LoadDatenAusweis()
        Try

            ' The grid is bound directly to the table returned for all cards, replacing any
            ' previous binding.
            dgAusweis.DataSource = DBLayerAusweis.GetAllePersausweise(m_datasource)

        Catch ex As Exception
            LogHandler.ShowError(GetType(PersMain), "Fehler " + ex.Message, ex)
        End Try
    End Sub

    Private Sub cmnAddAusweis_Click(sender As Object, e As EventArgs) Handles cmnAddAusweis.Click
        Try
            ' A new card is opened with id 0 and without a personal assignment.
            Dim ausweisDialog As New FEditAusweis(m_datasource, EnumAusweis.Neu, 0, False)
            ausweisDialog.StartPosition = FormStartPosition.CenterParent
            ausweisDialog.ShowDialog()
            ' Reloads after the dialog regardless of its result, so cancelling also refreshes the
            ' grid.
            LoadDatenAusweis()


        Catch ex As Exception
            LogHandler.ShowError(GetType(PersMain), "Fehler beim Erstellen der Ausweise " + ex.Message, ex)
        End Try
    End Sub

    Private Sub cmnEditAusweis_Click(sender As Object, e As EventArgs) Handles cmnEditAusweis.Click
        Try
            If dgAusweis.RowCount > 0 Then
                ' Reads the card's autoid and its zuwpnr flag from the first selected row and
                ' opens the dialog in edit mode.
                Dim Rdv As DataRowView = CType(dgAusweis.SelectedRows(0).DataBoundItem, DataRowView)
                Dim aid As Integer = Rdv.Item("autoid")
                ' zuwpnr is the same field that the checkbox column is bound to, and it is
                ' converted to Boolean here.
                Dim zuwpnr As Boolean = Rdv.Item("zuwpnr")


                Dim ausweisDialog As New FEditAusweis(m_datasource, EnumAusweis.Bearbeiten, aid, zuwpnr)
                ausweisDialog.StartPosition = FormStartPosition.CenterParent
                ausweisDialog.ShowDialog()
                LoadDatenAusweis()
            End If

        Catch ex As Exception
            LogHandler.ShowError(GetType(PersMain), "Fehler beim Bearbeiten der Ausweise " + ex.Message, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Dispatches on the clicked column; each dialog branch reloads the cards afterwards.
    ''' </summary>
    Private Sub dgAusweis_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgAusweis.CellContentClick
        Try
            If e.RowIndex >= 0 Then
                Dim Rdv As DataRowView = CType(dgAusweis.Rows(e.RowIndex).DataBoundItem, DataRowView)

                If dgAusweis.Columns(e.ColumnIndex).Name = "colAusgabe" Then

                ElseIf dgAusweis.Columns(e.ColumnIndex).Name = "colRueckgabe" Then
                    ' Asks for confirmation first; the return itself is entered in FAusweisRueck,
                    ' keyed by the card's autoid.
                    If MsgBox("Wollen Sie den Ausweis zurückgeben?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = vbYes Then
                        Dim neueRueckgabe As New FAusweisRueck(m_datasource, Rdv.Item("autoid"))
                        neueRueckgabe.StartPosition = FormStartPosition.CenterParent
                        neueRueckgabe.ShowDialog()
                        LoadDatenAusweis()
                    End If
                ElseIf dgAusweis.Columns(e.ColumnIndex).Name = "colEdit" Then
                    ' Same edit dialog as the context menu, taking autoid and zuwpnr directly from
                    ' the clicked row.
                    Dim ausweisDialog As New FEditAusweis(m_datasource, EnumAusweis.Bearbeiten, Rdv.Item("autoid"), Rdv.Item("zuwpnr"))
                    ausweisDialog.StartPosition = FormStartPosition.CenterParent
                    ausweisDialog.ShowDialog()
                    LoadDatenAusweis()
                End If
            End If

        Catch ex As Exception
            LogHandler.ShowError(GetType(PersMain), "Fehler " + ex.Message, ex)
        End Try
    End Sub
    ''' <summary>
    ''' A right-click selects the row under the cursor, so the context menu's edit entry, which
    ''' reads SelectedRows(0), works on that row.
    ''' </summary>
    Private Sub dgAusweis_CellContextMenuStripNeeded(sender As Object, e As DataGridViewCellContextMenuStripNeededEventArgs) Handles dgAusweis.CellContextMenuStripNeeded
        Try
            If e.RowIndex >= 0 Then
                dgAusweis.Rows(e.RowIndex).Selected = True
            End If

        Catch ex As Exception
            LogHandler.ShowError(GetType(PersMain), "Fehler  " + ex.Message, ex)
        End Try
    End Sub
#End Region

    Private Sub LoadComboAbteilung()
        Try
            ' Loads the distinct dstnrk values and inserts a placeholder row "Bitte wählen" at
            ' index 0. Index 0 therefore stands for "no department chosen".
            Dim dt As DataTable = DBLayer.GetDistinctDstnrk(m_datasource)
            Dim row As DataRow = dt.NewRow()
            row("dstnrk") = "Bitte wählen"
            dt.Rows.InsertAt(row, 0)


            cmbAbteilung.ValueMember = "dstnrk"
            ' Binding the DataSource can already raise SelectedIndexChanged, which lands in
            ' cmbAbteilung_SelectedIndexChanged.
            cmbAbteilung.DataSource = dt

        Catch ex As Exception
            LogHandler.LogError(GetType(PersMain), "Fehler beim Befüllen der Combo", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a value/display table: -1 is the placeholder, and 1 to 4 stand for start date, exit
    ''' date, absent-from and absent-until.
    ''' </summary>
    Private Sub LoadComboFilter()
        Try
            Dim dt As New DataTable

            dt.Columns.Add("Wert")
            dt.Columns.Add("Anzeige")

            Dim dr As DataRow
            dr = dt.NewRow
            dr("Wert") = -1
            dr("Anzeige") = "Bitte wählen"
            dt.Rows.Add(dr)

            dr = dt.NewRow
            dr("Wert") = 1
            dr("Anzeige") = "Antrittsdatum"
            dt.Rows.Add(dr)

            dr = dt.NewRow
            dr("Wert") = 2
            dr("Anzeige") = "Austrittsdatum"
            dt.Rows.Add(dr)

            dr = dt.NewRow
            dr("Wert") = 3
            dr("Anzeige") = " Abwesend von"
            dt.Rows.Add(dr)

            dr = dt.NewRow
            dr("Wert") = 4
            dr("Anzeige") = " Abwesend bis"
            dt.Rows.Add(dr)

        Catch ex As Exception
            LogHandler.ShowError(GetType(PersMain), "Fehler beim Laden des Filters " + ex.Message, ex)

        End Try
    End Sub

    Private Sub cmsAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmsAdd.Click
        Try
            Dim persAddDialog As New FPersAdd(m_datasource)
            persAddDialog.StartPosition = FormStartPosition.CenterParent

            ' The list is reloaded only when the add dialog returns OK.
            If persAddDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

                LoadData()
                ' After reloading, the new person's row is found by the PNR typed in the dialog
                ' and marked.
                SucheZeileUndMarkiere(dgPers, persAddDialog.tbPNR.Text, "")

            End If

        Catch ex As Exception
            LogHandler.LogError(GetType(PersMain), "Fehler", ex)
        End Try
    End Sub

    Private Sub lnkDetails_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkDetails.LinkClicked
        ' Toggles the details panel. When it is shown, the splitter is placed so the lower panel
        ' gets exactly the details view's minimum height, e.g. height 600 and minimum 200 give a
        ' splitter distance of 400.
        panPers.Panel2Collapsed = Not panPers.Panel2Collapsed

        If Not panPers.Panel2Collapsed Then
            Me.panPers.SplitterDistance = Me.panPers.Height - m_Details.MinimumSize.Height
            lnkDetails.Text = "Details ausblenden..."

        Else
            lnkDetails.Text = "Details einblenden..."
        End If
    End Sub

    ''' <summary>
    ''' Not hooked up by Handles in this part of the class; it reloads on every change of the
    ''' comparison operator.
    ''' </summary>
    Private Sub cmbGTLT_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        LoadData()
    End Sub

    Private Sub cmbPerstypen_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        LoadData()
        ' LoadData runs before SelectedPerstypenValue is updated, so during that reload the field
        ' still holds the previous selection.
        SelectedPerstypenValue = cmbPerstypen.SelectedValue
    End Sub

    Private Sub cmbAbteilung_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAbteilung.SelectedIndexChanged
        ' SelectedIndex is used as a Boolean, so any non-zero index (including -1) reloads. Index
        ' 0, the placeholder, reloads only once m_Pers exists, which skips loading while data has
        ' not been loaded yet.
        If cmbAbteilung.SelectedIndex Then
            LoadData()
        Else
            If m_Pers IsNot Nothing Then
                LoadData()
            End If
        End If
    End Sub

    Private Sub cmbAbteilung_TextChanged(sender As Object, e As EventArgs) Handles cmbAbteilung.TextChanged

    End Sub

    ''' <summary>
    ''' A change of the date field only matters while the filter is switched on.
    ''' </summary>
    Private Sub cmbAuswahl_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbAuswahl.SelectedIndexChanged
        If chkFilter.Checked Then
            LoadData()
        End If
    End Sub

    ''' <summary>
    ''' Same rule for the filter date: it only reloads while chkFilter is checked.
    ''' </summary>
    Private Sub dtpFilterDatum_ValueChanged(sender As Object, e As EventArgs) Handles dtpFilterDatum.ValueChanged
        If chkFilter.Checked Then
            LoadData()
        End If
    End Sub

    ''' <summary>
    ''' Switching the filter on only enables its controls; the reload happens when one of them
    ''' changes. Switching it off reloads first and then disables the controls.
    ''' </summary>
    Private Sub chkFilter_CheckedChanged(sender As Object, e As EventArgs) Handles chkFilter.CheckedChanged
        If chkFilter.Checked Then
            cmbAuswahl.Enabled = True
            cmbGTLT.Enabled = True
            dtpFilterDatum.Enabled = True
        Else
            LoadData()
            cmbAuswahl.Enabled = False
            cmbGTLT.Enabled = False
            dtpFilterDatum.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Not hooked up by Handles in this part of the class; each change reloads the list.
    ''' </summary>
    Private Sub chkAusgetretene_CheckedChanged(sender As Object, e As EventArgs)
        LoadData()
    End Sub

    Public Overrides Sub GraphDocChanged(ByVal GraphDoc As TORTERIODocuments.ISHGDocument)

    End Sub

    Public Overrides Sub InitializeContainerForm()

    End Sub

    Public Overrides Function InitializePlugIn(ByVal GraphDoc As TORTERIODocuments.ISHGDocument, ByVal CurrXMLDoc As XMLDoc) As Boolean
        ' Always reports False from plug-in initialisation.
        Return False
    End Function

    Public Overrides Function ShutDownPlugIn() As Boolean
        ' Shutdown always reports success and releases nothing here.
        Return True
    End Function

    Public Overrides Sub XMLDocChanged(ByVal CurrXMLDoc As XMLDoc)
        ' On a new XML document, both caches are emptied before the external delegate is
        ' registered again.
        m_SelectCache.Clear()
        m_ImageCache.Clear()
        RegisterExternalDelegate()
    End Sub

End Class
