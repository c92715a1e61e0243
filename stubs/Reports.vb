' Stand-in for the host's report viewer: a window that shows the selected report's name, its
' filter, SQL and report parameters and the report's data (from "<ReportsPath>\<Gruppe>\<Bericht>.sql"
' when such a file exists, changed by a handler of UpdateReportDataSetEvent); the user chooses the
' report from the group's .sql files when SelectReportEnabled.
Imports System.Data.Common
Imports System.IO
Imports System.Windows.Forms

Namespace Global.Microsoft.Reporting.WinForms
    Public Class ReportParameter
        Public Sub New(name As String, value As String)
            Me.Name = name
            Me.Value = value
        End Sub
        Public Property Name As String
        ''' <summary>
        ''' In this stub a parameter holds a single Value string. The public ReportParameter class
        ''' in Microsoft.Reporting.WinForms has no Value property: it keeps its values in a Values
        ''' collection, which is where its (name, value) constructor puts the value.
        ''' </summary>
        Public Property Value As String
    End Class
End Namespace

Namespace Global.TORTERIO.BLL.DRARALIO

    Public Enum ReportWindowStyle
        Normal
        modal
        ReportSchema
        SingleReportWnd
    End Enum

    Public Enum EnumReportAusgabe
        Standard
        Direkt
        Report2Ausgabe
        aufNormalPapier
        Logo
        Bildschirm
        AusgabeEreignis
    End Enum

    Public Class UpdateReportDataSetEventArgs
        Inherits EventArgs
        Public Property ReportName As String
        Public Property Data As DataTable
        Public Property UpdatedData As DataTable
    End Class

    Public Class FReports
        Inherits Form

        Public Enum FilterScope
            NoFilter
            nach_selectioncriteria
            AusgewählteRäume
            FilterOE
            Personalnummer
            Qualifikation
            UserWildCard
        End Enum

        Public Event ArrangeReportWindows As EventHandler
        Public Event MinimizeReportWindows As EventHandler
        Public Event RestoreReportWindows As EventHandler
        Public Event UpdateReportDataSetEvent(sender As Object, e As UpdateReportDataSetEventArgs)

        Public ReadOnly Property ID As Guid = Guid.NewGuid
        Public Property Filter As FilterScope
        Public Property SQLParameters As New Dictionary(Of String, Object)
        Public Property ReportParameters As New List(Of Microsoft.Reporting.WinForms.ReportParameter)
        Public Property SelectedReport As String
        Public Property SelectReportEnabled As Boolean = True
        Public Property SelectedObjects As String
        Public Property ObjectList As String()
        Public ReadOnly Property Group As String
        Public ReadOnly Property ReportFolder As String
        Public ReadOnly Property Objects As Object
        ''' <summary>Was der Bericht zeigt (nach RunReport).</summary>
        Public Property Data As DataTable
        Public ReadOnly Property Info As New Label With {.Dock = DockStyle.Top, .AutoSize = True}
        Public ReadOnly Property Grid As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True}
        ''' <summary>Die Berichte der Gruppe (die .sql-Dateien ihres Ordners), wählbar wenn SelectReportEnabled.</summary>
        Public ReadOnly Property Auswahl As New ComboBox With {.Dock = DockStyle.Top, .DropDownStyle = ComboBoxStyle.DropDownList}
        Private ReadOnly m_Connection As DbConnection

        Public Sub New(path As String, group As String, objects As Object, connection As DbConnection, bemerkung As String, user As String, style As ReportWindowStyle, ausgabe As EnumReportAusgabe)
            ReportFolder = path
            Me.Group = group
            Me.Objects = objects
            m_Connection = connection
            Text = "Berichte - " & group
            Size = New Size(700, 500)
            Dim bar As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 32}
            For Each b In {"Nebeneinander", "Minimieren", "Wiederherstellen"}
                Dim cmd As New Button With {.Text = b, .AutoSize = True}
                AddHandler cmd.Click, AddressOf Button_Click
                bar.Controls.Add(cmd)
            Next
            Controls.AddRange(New Control() {Grid, Info, Auswahl, bar})
        End Sub

        Protected Overrides Sub OnLoad(e As EventArgs)
            Dim folder = Path.Combine(If(ReportFolder, ""), If(Group, ""))
            If Directory.Exists(folder) Then Auswahl.Items.AddRange(Directory.GetFiles(folder, "*.sql").Select(Function(f) Path.GetFileNameWithoutExtension(f)).OrderBy(Function(f) f).ToArray)
            Auswahl.SelectedItem = SelectedReport
            Auswahl.Enabled = SelectReportEnabled
            AddHandler Auswahl.SelectedIndexChanged, Sub()
                                                         SelectedReport = CStr(Auswahl.SelectedItem)
                                                         RunReport()
                                                     End Sub
            MyBase.OnLoad(e)
        End Sub

        Private Sub Button_Click(sender As Object, e As EventArgs)
            Select Case CType(sender, Button).Text
                Case "Nebeneinander" : RaiseEvent ArrangeReportWindows(Me, EventArgs.Empty)
                Case "Minimieren" : RaiseEvent MinimizeReportWindows(Me, EventArgs.Empty)
                Case Else : RaiseEvent RestoreReportWindows(Me, EventArgs.Empty)
            End Select
        End Sub

        ''' <summary>Liest die Daten des gewählten Berichts und zeigt sie.</summary>
        Public Sub RunReport()
            Dim sql As String = ""
            Data = New DataTable(SelectedReport)
            Dim file = Path.Combine(If(ReportFolder, ""), If(Group, ""), SelectedReport & ".sql")
            If SelectedReport <> "" AndAlso IO.File.Exists(file) Then
                sql = IO.File.ReadAllText(file)
                Using cmd = m_Connection.CreateCommand
                    cmd.CommandText = sql
                    For Each p In SQLParameters
                        Dim dp = cmd.CreateParameter
                        dp.ParameterName = p.Key
                        dp.Value = If(p.Value, DBNull.Value)
                        cmd.Parameters.Add(dp)
                    Next
                    ' Fill legt nur die Spalten an, ohne Schlüssel und Einschränkungen der Quelltabellen.
                    Using a = DbProviderFactories.GetFactory(m_Connection).CreateDataAdapter
                        a.SelectCommand = cmd
                        a.Fill(Data)
                    End Using
                End Using
            End If
            Dim e As New UpdateReportDataSetEventArgs With {.ReportName = SelectedReport, .Data = Data}
            RaiseEvent UpdateReportDataSetEvent(Me, e)
            If e.UpdatedData IsNot Nothing Then Data = e.UpdatedData
            Info.Text = "Bericht: " & SelectedReport & vbCrLf & "Filter: " & Filter.ToString & vbCrLf & "SQL: " & sql & vbCrLf &
                "SQL-Parameter: " & String.Join(", ", SQLParameters.Select(Function(p) p.Key & "=" & Convert.ToString(p.Value))) & vbCrLf &
                "Berichtsparameter: " & String.Join(", ", ReportParameters.Select(Function(p) p.Name & "=" & p.Value))
            Grid.DataSource = Data
        End Sub
    End Class

End Namespace
