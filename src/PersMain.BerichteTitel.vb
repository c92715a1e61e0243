' Adds to PersMain the helpers that put columns on a DataGridView, the report windows, the tab
' switching and the title tab. Reports_Click stores the person numbers from dgPers in m_listPnr
' and opens an FReports window. Each window is kept in m_ReportWindows under its ID, and the
' window's events come back here to tile, minimize, restore or reshape report data. Because
' m_listPnr is shared, every open window reads the numbers stored by the last Reports_Click. The
' title tab builds its columns, data and combo boxes in one set order, and hides properties the
' user may not read when GroupLevel is above 100.
Imports System.Windows.Forms
Imports TORTERIO
Imports TORTERIO.XMLStructure
Imports TORTERIO.PlugInLib
Imports TORTERIO.BLL.Extensions
Imports Secure.Interface
Imports TORTERIO.ADGV

Partial Public Class PersMain
    Inherits TORTERIO.PlugInLib.AbstractPlugInUC



#Region "Datagrid"
    ''' <summary>
    ''' Builds a text column bound to Datenfeldname and appends it, so columns appear in call order.
    ''' An empty FormatStyle leaves the default cell format unchanged.
    ''' </summary>
    Public Shared Sub AddTextboxColumnToDG(dg As DataGridView, Spaltenname As String, Headertext As String, Datenfeldname As String, maxLength As Integer, Spaltenbreite As Integer, Optional auffuellen As DataGridViewAutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None, Optional onlyread As Boolean = False, Optional Visible As Boolean = True, Optional FormatStyle As String = "", Optional Ausrichtung As DataGridViewContentAlignment = DataGridViewContentAlignment.MiddleLeft)

        Dim col As New DataGridViewTextBoxColumn
        col.MaxInputLength = maxLength
        col.Width = Spaltenbreite
        col.Name = Spaltenname
        col.HeaderText = Headertext
        col.DataPropertyName = Datenfeldname
        col.AutoSizeMode = auffuellen
        col.ReadOnly = onlyread
        col.Visible = Visible
        If FormatStyle <> String.Empty Then col.DefaultCellStyle.Format = FormatStyle
        col.DefaultCellStyle.Alignment = Ausrichtung
        dg.Columns.Add(col)
    End Sub

    ''' <summary>
    ''' Appends a 30-pixel image column named colDelete with no header text, showing the delete icon
    ''' in every row.
    ''' </summary>
    Public Shared Sub dgAddDeleteColumn(dg As DataGridView)
        Dim col As New DataGridViewImageColumn
        col.Image = My.Resources.i_del
        col.Name = "colDelete"
        col.Width = 30
        col.HeaderText = ""
        dg.Columns.Add(col)
    End Sub

    ''' <summary>
    ''' Same as dgAddDeleteColumn, but named colEdit and showing the edit icon.
    ''' </summary>
    Public Shared Sub dgAddEditColumn(dg As DataGridView)
        Dim col As New DataGridViewImageColumn
        col.Image = My.Resources.i_edit
        col.Name = "colEdit"
        col.Width = 30
        col.HeaderText = ""
        dg.Columns.Add(col)
    End Sub

#End Region


#Region "REPORTS"
    ''' <summary>
    ''' Opens a new report window for the "PERS" scope and registers it. Any failure is logged and
    ''' shown, and no window is registered.
    ''' </summary>
    Private Sub Reports_Click(sender As Object, e As EventArgs)

        Try
            Dim arrLROs() As String = {"000000-000-000"}

            Dim strBemerkung As String = ""

            ' Refreshes the shared person list from every grid row. UpdateReportDataset reads this
            ' list later, when a report asks for data, not when the window opens.
            Me.m_listPnr.Clear()
            For Each row As DataGridViewRow In Me.dgPers.Rows
                Me.m_listPnr.Add(CStr(row.Cells.Item("colpnr").Value))
            Next

            Dim reportpath As String = TORTERIO.PlugInLib.PlugInManager.ReportsPath

            Dim frmReports As New BLL.DRARALIO.FReports(reportpath, "PERS", arrLROs, m_datasource.Connection, strBemerkung, m_SecProvider.CurrentUser.Name, BLL.DRARALIO.ReportWindowStyle.Normal, BLL.DRARALIO.EnumReportAusgabe.Standard)
            frmReports.Filter = BLL.DRARALIO.FReports.FilterScope.AusgewählteRäume
            ' These handlers link the window to the shared dictionary, so the window can tile,
            ' minimize or restore all its siblings and have its data reshaped here.
            AddHandler frmReports.FormClosing, AddressOf ReportFormClosing
            AddHandler frmReports.ArrangeReportWindows, AddressOf ArrangeReportWindows
            AddHandler frmReports.MinimizeReportWindows, AddressOf MinimizeWindows
            AddHandler frmReports.RestoreReportWindows, AddressOf RestoreWindows
            AddHandler frmReports.UpdateReportDataSetEvent, AddressOf UpdateReportDataset
            ' The window is registered before Show, so it already counts when its first arrange or
            ' update event is raised.
            Me.m_ReportWindows.Add(frmReports.ID, frmReports)
            frmReports.StartPosition = FormStartPosition.CenterScreen
            frmReports.Show()
        Catch ex As Exception
            LogHandler.ShowError(GetType(PersMain), "Fehler beim Öffnen des Berichts " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Removes a closing report window from the dictionary, unless CloseAllReportWindows marked it
    ''' with "IGNORE". Exceptions are swallowed, so a failed lookup never stops the window from
    ''' closing.
    ''' </summary>
    Private Sub ReportFormClosing(sender As Object, e As FormClosingEventArgs)
        Try
            Dim rw As BLL.DRARALIO.FReports = CType(sender, BLL.DRARALIO.FReports)
            Dim id As System.Guid = rw.ID
            If Me.m_ReportWindows.ContainsKey(id) Then
                If rw.Tag <> "IGNORE" Then Me.m_ReportWindows.Remove(id)
            End If
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Closes and disposes every tracked window, then empties the dictionary once at the end.
    ''' </summary>
    Private Sub CloseAllReportWindows()
        Dim rw As BLL.DRARALIO.FReports

        Try
            For Each rw In Me.m_ReportWindows.Values
                ' The "IGNORE" tag makes ReportFormClosing skip its Remove. A Remove during this
                ' For Each would change the dictionary being enumerated and throw
                ' InvalidOperationException.
                rw.Tag = "IGNORE"
                rw.Close()
                rw.Dispose()
            Next
            Me.m_ReportWindows.Clear()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Pushes the current selection to every open report. The floor IDs come as one comma-separated
    ''' SQL IN string, split into an array. The RKV IDs for "NETTOFLAECHE" stay as a single string.
    ''' </summary>
    Private Sub UpdateReportWindows()

        Dim arrObjList() As String = BLL.Common.ObjectKeyProvider.GetFloorIds_FromROOMs_SQLIn.Split(","c)
        Dim strSelTbIds As String = BLL.Common.ObjectKeyProvider.GetRKVIds_FromCurrentSel_SQLIn("NETTOFLAECHE")

        For Each rw As BLL.DRARALIO.FReports In Me.m_ReportWindows.Values
            rw.SelectedObjects = strSelTbIds
            rw.ObjectList = arrObjList
        Next
    End Sub

    ''' <summary>
    ''' Tiles all tracked windows side by side across the working area of the screen that holds the
    ''' sender. Each window gets an equal share of the width and the full height.
    ''' </summary>
    Private Sub ArrangeReportWindows(sender As Object, e As System.EventArgs)
        Dim currentScreen As System.Windows.Forms.Screen
        Dim width As Integer
        Dim workingArea As Rectangle
        Dim form As Form

        currentScreen = Screen.FromHandle(CType(sender, BLL.DRARALIO.FReports).Handle)
        workingArea = currentScreen.WorkingArea
        ' The division is done in floating point, and CInt then rounds it. For example, 1920
        ' pixels with 3 windows gives 640 each, placed at X offsets 0, 640 and 1280.
        width = CInt(workingArea.Width / Me.m_ReportWindows.Count)

        Dim cnt As Integer = 0
        For Each form In Me.m_ReportWindows.Values
            ' The state is set to Normal first, because a maximized or minimized window would
            ' ignore the new location and size.
            form.WindowState = FormWindowState.Normal
            form.Location = New Point(workingArea.X + width * cnt, workingArea.Y)
            form.Size = New Size(width, currentScreen.WorkingArea.Height)
            cnt += 1
        Next
    End Sub

    ''' <summary>
    ''' Minimizes every tracked report window when any one of them asks.
    ''' </summary>
    Private Sub MinimizeWindows(sender As Object, e As EventArgs)
        Dim form As Form

        For Each form In Me.m_ReportWindows.Values
            form.WindowState = FormWindowState.Minimized
        Next
    End Sub

    ''' <summary>
    ''' Sets every tracked report window back to Normal when any one of them asks.
    ''' </summary>
    Private Sub RestoreWindows(sender As Object, e As EventArgs)
        Dim form As Form

        For Each form In Me.m_ReportWindows.Values
            form.WindowState = FormWindowState.Normal
        Next
    End Sub

    ''' <summary>
    ''' Reshapes the data of two named reports before they are shown and passes every other report
    ''' through unchanged. Errors are logged, and the report keeps whatever UpdatedData held by
    ''' then.
    ''' </summary>
    Private Sub UpdateReportDataset(sender As Object, e As BLL.DRARALIO.UpdateReportDataSetEventArgs)
        Try
            If e.ReportName = "Personen sind wo zugewiesen" Then
                ' The copy is set as the result first, so the report still gets the unchanged data
                ' if a later step throws.
                e.UpdatedData = e.Data.Copy
                Dim listIncludedPnr As New List(Of String)
                Dim dictPnrIdent As New Dictionary(Of String, String)
                ' Each person number is resolved to its ident only once, even if the grid listed
                ' it several times.
                For Each pnr As String In Me.m_listPnr
                    If Not dictPnrIdent.ContainsKey(pnr) Then
                        dictPnrIdent.Add(pnr, BLL.FMCommon.GetIdentFromPNR(Me.m_datasource, pnr))
                    End If
                Next
                ' One call covers every listed person.
                Dim dt2 As DataTable = BLL.FMPerson.GetZuweisungenPers(Me.m_datasource, Me.m_listPnr)
                For Each row As DataRow In dt2.Rows
                    ' Fills in the ident for each assignment row. Every pnr the query returns is
                    ' expected to be in m_listPnr, or the dictionary lookup throws.
                    row.Item("ident") = dictPnrIdent.Item(CStr(row.Item("pnr")))
                    If Not listIncludedPnr.Contains(CStr(row.Item("pnr"))) Then
                        listIncludedPnr.Add(CStr(row.Item("pnr")))
                    End If
                Next
                ' Adds one placeholder row for each listed person with no assignment, so every
                ' person from the grid shows up in the report.
                For Each pnr As String In dictPnrIdent.Keys
                    If Not listIncludedPnr.Contains(pnr) Then
                        Dim newRow As DataRow = dt2.NewRow
                        newRow.Item("pnr") = pnr
                        newRow.Item("ident") = dictPnrIdent.Item(pnr)
                        newRow.Item("Modulname") = "Keinem Modul zugewiesen"
                        dt2.Rows.Add(newRow)
                    End If
                Next
                e.UpdatedData = dt2

            ElseIf e.ReportName = "Ersthelfer_Stockwerksbeauftragter" Then
                ' Pads the rows of each Wirtschaftskoerper with blank rows, in two passes, so each
                ' group fills whole report pages.
                Dim dt2 As DataTable = e.Data.Copy
                Dim dictRow As New Dictionary(Of String, DataRow)
                Dim listLiegIDs As New List(Of String)
                Dim listRows As New List(Of DataRow)
                For Each row In dt2.Rows
                    dictRow.TryAdd(row.Item("Wirtschaftskoerper"), row)
                    listLiegIDs.Add(row.item("Wirtschaftskoerper"))
                Next
                listLiegIDs = listLiegIDs.Distinct.ToList
                ' First pass: a group with fewer than 40 rows is filled up to 41. The loop runs
                ' from 0 to 40 minus the count, inclusive. For example, 5 rows gets 36 new rows,
                ' making 41. A group with 40 rows or more gets none, because the count Mod 41 is
                ' not below 40 or the loop range is empty.
                For Each liegID In listLiegIDs
                    listRows.Clear()
                    For Each row In dt2.Rows
                        If row.Item("Wirtschaftskoerper") = liegID Then
                            listRows.Add(row)
                        End If
                    Next
                    If listRows.Count Mod 41 < 40 Then
                        Dim Anzahlneu As Integer = 40 - listRows.Count
                        For i As Integer = 0 To Anzahlneu Step 1
                            Dim newRow As DataRow = dt2.NewRow
                            newRow.Item("Wirtschaftskoerper") = liegID
                            dt2.Rows.Add(newRow)
                            dt2.AcceptChanges()
                        Next
                    End If
                Next
                ' Counts the rows of each group, starting at 0 for the first row. Each value is
                ' therefore the row count minus one; for example, 41 rows gives 40.
                Dim dictMaxLines As New Dictionary(Of String, Integer)
                For Each row In dt2.Rows
                    If dictMaxLines.TryAdd(row.Item("Wirtschaftskoerper"), 0) <> True Then
                        Dim iNeuEintrag As Object = dictMaxLines(row.Item("Wirtschaftskoerper")) + 1
                        dictMaxLines.Remove(row.Item("Wirtschaftskoerper"))
                        dictMaxLines.Add(row.Item("Wirtschaftskoerper"), iNeuEintrag)
                    End If
                Next
                ' Second pass: pads each group until its value is a multiple of 33, so it ends up
                ' with 33k+1 rows. For example, a value of 40 gives 40 Mod 33 = 7, so 26 rows are
                ' added and 41 rows become 67. A value of 33 gets no new rows.
                For Each dictEintrag In dictMaxLines
                    If dictEintrag.Value Mod 33 <> 0 Then
                        Dim iAnzahlLeerZeilen As Integer = 33 - dictEintrag.Value Mod 33
                        For i = iAnzahlLeerZeilen To 1 Step -1
                            Dim newrow = dt2.NewRow
                            newrow.Item("Wirtschaftskoerper") = dictEintrag.Key
                            dt2.Rows.Add(newrow)
                        Next
                    End If
                    dt2.AcceptChanges()
                Next
                e.UpdatedData = dt2
            End If
        Catch ex As Exception
            LogHandler.ShowError(GetType(PersMain), "Fehler beim Aufbereiten der Berichtsdaten " & ex.Message, ex)
        End Try
    End Sub

#End Region


#Region "General"
    Private Sub cmdHelp_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Changing tabs clears the filter text and points the shared filter box at the grid of the new
    ''' tab. The details area and both flow panels are enabled only on the person tab. The person
    ''' and ID-card tabs reload their data, but the title tab does not.
    ''' </summary>
    Private Sub tabListen_Selecting(sender As Object, e As TabControlCancelEventArgs) Handles tabListen.Selecting
        If e.TabPage.Name = "tabPers" Then
            Me.filterBoxListen.SetFiltertext = ""
            LoadData()
            Me.m_Details.Enabled = True
            Me.filterBoxListen.Datagrid = Me.dgPers
            Me.FlowLayoutPanel1.Enabled = True
            Me.FlowLayoutPanel2.Enabled = True
        ElseIf e.TabPage.Name = "tabAusweis" Then
            Me.filterBoxListen.SetFiltertext = ""
            LoadDatenAusweis()
            Me.m_Details.Enabled = False
            Me.filterBoxListen.Datagrid = Me.dgAusweis
            Me.FlowLayoutPanel1.Enabled = False
            Me.FlowLayoutPanel2.Enabled = False
        ElseIf e.TabPage.Name = "tabTitel" Then
            Me.filterBoxListen.SetFiltertext = ""
            Me.m_Details.Enabled = False
            Me.filterBoxListen.Datagrid = Me.dgTitelNeu
            Me.FlowLayoutPanel1.Enabled = False
            Me.FlowLayoutPanel2.Enabled = False
        End If
    End Sub

#End Region

#Region "Titel"
    ''' <summary>
    ''' Order matters here. AutoGenerateColumns is turned off before the columns are built and data
    ''' is bound, so only the columns added in LoadStrukturTitel appear.
    ''' </summary>
    Private Sub LoadTabTitel()
        With Me.dgTitelNeu
            .AutoGenerateColumns = False
        End With

        LoadComboTitelart()
        LoadStrukturTitel()
        LoadDatenTitel()
        LoadComboLiegenschaft()
    End Sub

    ''' <summary>
    ''' Fills the title-type combo with column codes and their display labels. The code in spalte is
    ''' the value passed on when titles are looked up.
    ''' </summary>
    Private Sub LoadComboTitelart()
        Try
            Dim dt = New DataTable
            dt.Columns.Add("spalte")
            dt.Columns.Add("titelbez")
            Dim dr = dt.NewRow
            dr("spalte") = "AKGRK"
            dr("titelbez") = "akadm. Grad kurz"
            dt.Rows.Add(dr)
            dr = dt.NewRow
            dr("spalte") = "AKGRL"
            dr("titelbez") = "akadm. Grad lang"
            dt.Rows.Add(dr)
            dr = dt.NewRow
            dr("spalte") = "AKGR2K"
            dr("titelbez") = "akadm. Gard2 kurz"
            dt.Rows.Add(dr)

            dr = dt.NewRow
            dr("spalte") = "AKGR2L"
            dr("titelbez") = "akadm. Grad2 lang"
            dt.Rows.Add(dr)

            dr = dt.NewRow
            dr("spalte") = "BTITK"
            dr("titelbez") = "Berufstitel kurz"
            dt.Rows.Add(dr)

            dr = dt.NewRow
            dr("spalte") = "BTITL"
            dr("titelbez") = "Berufstitel lang"
            dt.Rows.Add(dr)

            dr = dt.NewRow
            dr("spalte") = "FTITK"
            dr("titelbez") = "Funktionstitel kurz"
            dt.Rows.Add(dr)

            dr = dt.NewRow
            dr("spalte") = "FTITL"
            dr("titelbez") = "Funktionstitel lang"
            dt.Rows.Add(dr)

            dr = dt.NewRow
            dr("spalte") = "ATITK"
            dr("titelbez") = "Amtstitel kurz"
            dt.Rows.Add(dr)

            dr = dt.NewRow
            dr("spalte") = "ATITL"
            dr("titelbez") = "Amtstitel lang"
            dt.Rows.Add(dr)

            ' DisplayMember and ValueMember are set before DataSource, so SelectedValue already
            ' gives the spalte code when binding selects the first item.
            ' cmbTitelart_SelectedIndexChanged then loads the matching titles.
            Me.cmbTitelart.DisplayMember = "titelbez"
            Me.cmbTitelart.ValueMember = "spalte"
            Me.cmbTitelart.DataSource = dt
            Me.m_dtTitelart = dt
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(PersMain), "Fehler beim Befüllen der Combo(Titelart) " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the distinct titles for the title type currently selected and binds them as both value
    ''' and text.
    ''' </summary>
    Private Sub LoadComboTitel()
        Try
            Dim DT As DataTable

            DT = DBLayer.GetAlleTitel(m_datasource, cmbTitelart.SelectedValue)
            Me.cmbTitel.ValueMember = "titel"
            Me.cmbTitel.DisplayMember = "titel"
            Me.cmbTitel.DataSource = DT
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(PersMain), "Fehler beim Befüllen der Comob(Titel) " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Loads all properties sorted by wirtschaftskoerper. Above group level 100, a property stays
    ''' only if its inherited policy allows reading.
    ''' </summary>
    Private Sub LoadComboLiegenschaft()
        Try
            Dim DT As DataTable = BLL.FMLiegenschaftsLayer.GetAlleLiegenschaften(m_datasource, "wirtschaftskoerper")

            If Me.m_SecPolicy.GroupLevel > 100 Then
                Dim listLines2Delete As New ArrayList
                For Each row As DataRow In DT.Rows
                    Dim liegid As String = row.Item("LIEGID").ToString
                    Try
                        Dim currentLiegPol As ISecurityPolicy = m_SecProvider.GetInheritedSecPolicyProjectDependend(PersMain.ProvidedName, liegid)
                        ' A missing policy, a policy without read rights, or an exception during
                        ' the lookup all hide the property.
                        If currentLiegPol Is Nothing OrElse currentLiegPol.AllowRead = False Then
                            listLines2Delete.Add(row)
                        End If
                    Catch ex As Exception
                        listLines2Delete.Add(row)
                    End Try
                Next
                ' Rows are removed only after the scan, because removing from DT.Rows inside its
                ' own For Each would throw.
                For Each row As DataRow In listLines2Delete
                    DT.Rows.Remove(row)
                Next
            End If

            Me.cmbLiegenschaftTitel.DisplayMember = "Wirtschaftskoerper"
            Me.cmbLiegenschaftTitel.ValueMember = "liegid"
            Me.cmbLiegenschaftTitel.DataSource = DT
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(PersMain), "Fehler beim Befüllen der Comob(Liegenschaft) " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Defines the columns of dgTitelNeu in display order, ending with a gender combo column and a
    ''' delete column.
    ''' </summary>
    Private Sub LoadStrukturTitel()
        Try
            ' Read-only columns take 10 as their maximum input length. Only the
            ' new title column accepts up to 250 characters.
            BLL.FMCommon.AddTextboxColumnToDG(Me.dgTitelNeu, "colOldValue", "Originaleingabe", "oldvalue", 10, 180, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)

            BLL.FMCommon.AddTextboxColumnToDG(Me.dgTitelNeu, "colNewValue", "Titel neu", "newvalue", 250, 180, DataGridViewAutoSizeColumnsMode.None, False, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)

            BLL.FMCommon.AddTextboxColumnToDG(Me.dgTitelNeu, "colWirtschaftskoerper", "Wirtschaftskörper", "wirtschaftskoerper", 10, 220, DataGridViewAutoSizeColumnsMode.Fill, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)

            BLL.FMCommon.AddTextboxColumnToDG(Me.dgTitelNeu, "colTitelArt", "Titelart", "unterscheidung", 10, 180, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)

            ' The gender choices are blank, "M" and "W". The blank choice lets a title apply
            ' without a gender.
            Dim dtGeschl = New DataTable
            dtGeschl.Columns.Add("Geschl")
            Dim dr = dtGeschl.NewRow()
            dr("geschl") = ""
            dtGeschl.Rows.Add(dr)
            dr = dtGeschl.NewRow()
            dr("geschl") = "M"
            dtGeschl.Rows.Add(dr)
            dr = dtGeschl.NewRow()
            dr("geschl") = "W"
            dtGeschl.Rows.Add(dr)

            BLL.FMCommon.AddCmbBoxColumnToDG(Me.dgTitelNeu, "colGeschl", "Geschlecht", "geschl", 40, dtGeschl, "Geschl", "Geschl", DataGridViewAutoSizeColumnsMode.None, False, True, "", DataGridViewContentAlignment.NotSet)

            BLL.FMCommon.AddDeleteColumnToDG(Me.dgTitelNeu)

        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(PersMain), "Fehler beim Laden der Struktur(Titel) " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Loads every title with its property into m_dtTitel. For restricted users, rows on properties
    ''' they cannot read are dropped, and the result is bound to the grid.
    ''' </summary>
    Private Sub LoadDatenTitel()
        Try
            Me.m_dtTitel = DBLayer.GetAlleTitelToLiegID(m_datasource)

            'Bis Direktion/Leitung, in der geschäftsleitung dürfen alle sehen

            If Me.m_SecPolicy.GroupLevel > 100 Then
                Dim listLines2Delete As New ArrayList
                For Each row As DataRow In Me.m_dtTitel.Rows
                    ' Trailing hyphens are trimmed before the policy lookup; for example, "A1--"
                    ' is looked up as "A1". Rows whose lookup fails or gives no read right are
                    ' removed after the scan, as in LoadComboLiegenschaft.
                    Dim liegid As String = row.Item("liegID").ToString.TrimEnd("-"c)
                    Try
                        Dim currentLiegPol As ISecurityPolicy = m_SecProvider.GetInheritedSecPolicyProjectDependend(PersMain.ProvidedName, liegid)
                        If currentLiegPol Is Nothing OrElse currentLiegPol.AllowRead = False Then
                            listLines2Delete.Add(row)
                        End If
                    Catch ex As Exception
                        listLines2Delete.Add(row)
                    End Try
                Next
                For Each row As DataRow In listLines2Delete
                    Me.m_dtTitel.Rows.Remove(row)
                Next
            End If

            Me.dgTitelNeu.DataSource = m_dtTitel
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(PersMain), "Fehler beim Laden der Daten(Titel) " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the title list whenever the title type changes, including the first selection made
    ''' when the combo is bound.
    ''' </summary>
    Private Sub cmbTitelart_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTitelart.SelectedIndexChanged
        LoadComboTitel()
    End Sub

    ''' <summary>
    ''' Choosing an existing title clears the text box for a new title, so only one of the two
    ''' sources is filled in.
    ''' </summary>
    Private Sub cmbTitel_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTitel.SelectedIndexChanged
        tbNeuerTitel.Text = ""
    End Sub


#End Region
End Class
