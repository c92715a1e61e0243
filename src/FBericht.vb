' A window that shows where one person, identified by the personnel number passed in, is assigned,
' and lets the user print that list as a report. The constructor first builds the grid columns and
' then loads the data. The loaded assignment table is bound to the grid. When the report asks for
' data, the bound table is handed back to it, so the printout shows what the grid holds.
Imports TORTERIO
Imports TORTERIO.BLL
Imports TORTERIO.XMLStructure
Imports TORTERIO.BLL.DRARALIO
Imports TORTERIO.PlugInLib

Public Class FBericht

    Private m_ds As TORTERIODataSource
    Private m_pnr As String = ""

    Public Sub New(ds As TORTERIODataSource, pnr As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        dgExtern.AutoGenerateColumns = False
        m_ds = ds
        m_pnr = pnr

        ' Columns must exist before the data is bound, because automatic column generation is
        ' switched off.
        LoadStruktur()

        Loaddaten()
    End Sub

    Private Sub LoadStruktur()
        Try


            ' Only the five columns added here appear in the grid; other columns of the bound
            ' table stay hidden.
            FMCommon.AddTextboxColumnToDG(dgExtern, "colModulname", "Modul", "Modulname", 10, 100, DataGridViewAutoSizeColumnsMode.Fill)
            FMCommon.AddTextboxColumnToDG(dgExtern, "colBeschreibung", "Beschreibung", "beschreibung", 10, 100, DataGridViewAutoSizeColumnsMode.Fill)
            FMCommon.AddTextboxColumnToDG(dgExtern, "colBeschreibung2", "Detailbeschreibung", "beschreibung2", 10, 200, DataGridViewAutoSizeColumnsMode.Fill)
            FMCommon.AddTextboxColumnToDG(dgExtern, "colWirtschaftskoerper", "Wirtschaftskoerper", "Wirtschaftskoerper", 10, 100, DataGridViewAutoSizeColumnsMode.Fill)
            FMCommon.AddTextboxColumnToDG(dgExtern, "colObjektbezeichnung", "Objektbezeichnung", "Objektbez", 10, 100, DataGridViewAutoSizeColumnsMode.Fill)

        Catch ex As Exception
            LogHandler.ShowError(GetType(FBericht), "Fehler beim Laden der Struktur " & ex.Message, ex)
        End Try
    End Sub
    Private Sub Loaddaten()
        Try

            ' If no person row exists, Rows(0) throws and the catch below reports the error.
            ' Trailing spaces are trimmed from the ident.
            Dim persIdent As String = FMPerson.GetPersonByPNR(m_ds, m_pnr).Rows(0)("ident").ToString().TrimEnd(Chr(32))
            lbPers.Text = persIdent

            ' Single quotes in the number are doubled so they stay inside the SQL string literal.
            Dim sql As String = "select * from ixtelefonbuch where pnr='" & Replace(m_pnr, "'", "''") & "'"
            Dim tblteleNr As DataTable = m_ds.RunQuery(sql)
            If tblteleNr.Rows.Count > 0 Then
                ' Only the first phone book row is used, giving for example "A1 | Telnr.: 0301/25
                ' | Handy:0170".
                lbPers.Text = lbPers.Text & " | Telnr.: " & tblteleNr.Rows(0)("hauptnummer").ToString() & "/" & tblteleNr.Rows(0)("klappe").ToString() & " | Handy:" & tblteleNr.Rows(0)("handy").ToString()
            End If

            Dim listPnr As New List(Of String)
            listPnr.Add(m_pnr)
            Dim tbl As DataTable = FMPerson.GetZuweisungenPers(m_ds, listPnr)
            ' Each assignment row gets the person's trimmed ident, so the table later handed to
            ' the report carries it too.
            For Each dr As DataRow In tbl.Rows
                dr("ident") = persIdent
            Next
            dgExtern.DataSource = tbl

        Catch ex As Exception
            LogHandler.ShowError(GetType(FBericht), "Fehler " & ex.Message, ex)
        End Try
    End Sub

    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdPrint_Click(sender As Object, e As EventArgs) Handles cmdPrint.Click
        Try
            Dim list As String() = {"000000-000-000"}

            Dim reports As New FReports(PlugInManager.ReportsPath, "PERS", list, m_ds.Connection, "", "", ReportWindowStyle.Normal, EnumReportAusgabe.Report2Ausgabe) With {.Filter = FReports.FilterScope.FilterOE}
            ' The handler is attached before RunReport so that the report's data request reaches
            ' UpdateReportDataset.
            AddHandler reports.UpdateReportDataSetEvent, AddressOf UpdateReportDataset
            reports.SelectedReport = "Personen sind wo zugewiesen"
            reports.SelectReportEnabled = False
            reports.Show()
            reports.RunReport()
        Catch ex As Exception
            LogHandler.ShowError(GetType(FBericht), "Fehler beim Bericht erstellen " & ex.Message, ex)
        End Try
    End Sub
    Private Sub UpdateReportDataset(ByVal sender As Object, ByVal e As UpdateReportDataSetEventArgs)

        Select Case e.ReportName
            Case "Personen sind wo zugewiesen"
                ' Only this report name, which matches the one selected in cmdPrint_Click, gets
                ' the grid's table; any other name leaves UpdatedData unchanged.
                e.UpdatedData = CType(dgExtern.DataSource, DataTable)
        End Select
    End Sub


End Class
