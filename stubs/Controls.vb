' Stand-in for the host framework's grid and filter controls and its theming: plain WinForms
' controls with the members the plug-in sets.
Imports System.ComponentModel
Imports System.Windows.Forms

Namespace Global.TORTERIO.TORTERIO_Theming
    Public Class Theming
        Public Shared Property CurrentTheme As New Themes.DefaultTheme
    End Class
    Namespace Themes
        Public Class DefaultTheme
            Public Property AccentColor As Color = Color.FromArgb(31, 121, 255)
            Public Property PersNormalColor As Color = Color.White
            Public Property PersAusgetretenColor As Color = Color.LightGray
            Public Property PersPensionColor As Color = Color.LightSkyBlue
            Public Property PersAbwesendColor As Color = Color.Khaki
        End Class
    End Namespace
End Namespace

Namespace Global.TORTERIO

    Public Class TORTERIO_CellStyleDG
        Inherits DataGridViewCellStyle
        Public Property Theme As TORTERIO_Theming.Themes.DefaultTheme
    End Class
    Public Class TORTERIO_AlternatingRowsDefaultCellStyleDG : Inherits TORTERIO_CellStyleDG : End Class
    Public Class TORTERIO_ColumnHeadersDefaultCellStyleDG : Inherits TORTERIO_CellStyleDG : End Class
    Public Class TORTERIO_DefaultCellStyleDG : Inherits TORTERIO_CellStyleDG : End Class
    Public Class TORTERIO_RowHeadersDefaultCellStyleDG : Inherits TORTERIO_CellStyleDG : End Class

    Public Class TORTERIO_DataGridView
        Inherits DataGridView
        Public Property Theme As TORTERIO_Theming.Themes.DefaultTheme
        ''' <summary>Wie das Grid unter .NET: verlässt der Fokus das Grid, geht die bearbeitete Zeile in die
        ''' Datenquelle (Mono übernimmt sie sonst erst beim Zeilenwechsel).</summary>
        Protected Overrides Sub OnValidating(e As CancelEventArgs)
            If DataSource IsNot Nothing AndAlso CurrentRow IsNot Nothing Then BindingContext(DataSource, DataMember).EndCurrentEdit()
            MyBase.OnValidating(e)
        End Sub
    End Class

    Public Class TORTERIO_LinkColumn
        Inherits DataGridViewLinkColumn
    End Class

    ''' <summary>Filtert die Zeilen des Grids nach dem eingegebenen Text und zeigt die Anzahl im Label.</summary>
    Public Class DataGridFilterBox
        Inherits UserControl
        Private WithEvents m_Text As New TextBox With {.Dock = DockStyle.Fill}
        Private m_Grid As DataGridView
        Public Property FilterDelay As Integer
        Public Property FilterLabel As Label
        Public Property FilterPrefix As String
        Public Property FilterPrefixOr As Boolean
        Public Property ManualFilter As String
        Public Property ManualFilterOr As Boolean
        Public Property ExcludeColumns As String()

        Public Sub New()
            Controls.Add(m_Text)
        End Sub

        Public Property Datagrid As DataGridView
            Get
                Return m_Grid
            End Get
            Set(value As DataGridView)
                If m_Grid IsNot Nothing Then RemoveHandler m_Grid.DataBindingComplete, AddressOf GridBound
                m_Grid = value
                If m_Grid IsNot Nothing Then AddHandler m_Grid.DataBindingComplete, AddressOf GridBound
            End Set
        End Property

        Public Property SetFiltertext As String
            Get
                Return m_Text.Text
            End Get
            Set(value As String)
                m_Text.Text = value
            End Set
        End Property

        Private Sub GridBound(sender As Object, e As DataGridViewBindingCompleteEventArgs)
            ApplyFilter()
        End Sub

        Private Sub m_Text_TextChanged(sender As Object, e As EventArgs) Handles m_Text.TextChanged
            ApplyFilter()
        End Sub

        Public Sub ApplyFilter()
            If m_Grid Is Nothing Then Return
            Dim view As DataView = If(TypeOf m_Grid.DataSource Is DataTable, CType(m_Grid.DataSource, DataTable).DefaultView, TryCast(m_Grid.DataSource, DataView))
            If view Is Nothing Then Return
            Dim cols = view.Table.Columns.Cast(Of DataColumn).Where(Function(c) ExcludeColumns Is Nothing OrElse Not ExcludeColumns.Contains(c.ColumnName)).ToList
            Dim words = m_Text.Text.Replace("'", "''").Replace("[", "[[]").Replace("*", "[*]").Replace("%", "[%]").Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            view.RowFilter = String.Join(" AND ", words.Select(Function(w) "(" & String.Join(" OR ", cols.Select(Function(c) "Convert([" & c.ColumnName & "], 'System.String') LIKE '*" & w & "*'")) & ")"))
            If FilterLabel IsNot Nothing Then FilterLabel.Text = view.Count & " Einträge"
        End Sub
    End Class

End Namespace

Namespace Global.TORTERIO.ADGV
    Public Enum ADGVColumnHeaderCellBehavior
        CellSelect
        SortingFiltering
    End Enum
    Public Enum ADGVFilterMenuDateTimeGrouping
        Years
    End Enum

    ''' <summary>Grid mit Sortierung über Ersatzspalten (SortDescription: Spaltenname -> Sortierspalte).</summary>
    Public Class AdvancedDataGridView
        Inherits TORTERIO_DataGridView
        Public Property DefaultCellBehavior As ADGVColumnHeaderCellBehavior
        Public Property DefaultDateTimeGrouping As ADGVFilterMenuDateTimeGrouping
        Public Property SortDescription As New Dictionary(Of String, String)
        Private m_SortColumn As String
        Private m_SortAscending As Boolean

        ''' <summary>Ein Klick auf den Kopf sortiert nach der Sortierspalte aus SortDescription, sonst nach der Spalte selbst.</summary>
        Protected Overrides Sub OnColumnHeaderMouseClick(e As DataGridViewCellMouseEventArgs)
            Dim col = Columns(e.ColumnIndex)
            Dim sortCol As String = Nothing
            Dim view As DataView = If(TypeOf DataSource Is DataTable, CType(DataSource, DataTable).DefaultView, TryCast(DataSource, DataView))
            If view IsNot Nothing AndAlso SortDescription.TryGetValue(col.Name.ToLower, sortCol) Then
                m_SortAscending = Not (m_SortColumn = sortCol AndAlso m_SortAscending)
                m_SortColumn = sortCol
                view.Sort = sortCol & If(m_SortAscending, " ASC", " DESC")
                Return
            End If
            MyBase.OnColumnHeaderMouseClick(e)
        End Sub
    End Class
End Namespace

Namespace Global.TORTERIO.RKVView.CommonUIControls.Tools
    ''' <summary>Bindet Tabellen an Grids.</summary>
    Public Class DataGridViewServiceProvider
        Public Shared Sub Register(dg As DataGridView)
            dg.AutoGenerateColumns = False
        End Sub
        Public Shared Sub Fill(dg As DataGridView, data As Object)
            dg.DataSource = data
        End Sub
    End Class
End Namespace

Namespace Global.TORTERIO.TORTERIOExtensions
    Public Module DictionaryExtensions
        <Runtime.CompilerServices.Extension>
        Public Function TryAdd(Of TKey, TValue)(d As Dictionary(Of TKey, TValue), key As TKey, value As TValue) As Boolean
            If d.ContainsKey(key) Then Return False
            d.Add(key, value)
            Return True
        End Function
    End Module
End Namespace

Namespace Global.TORTERIO.BLL
    ''' <summary>Hilfe der Anwendung (kein Hilfesystem im Beispiel).</summary>
    Public Class TORTERIOHelpProvider
        Inherits HelpProvider
        Public Property HelpNamespaceType As Type
        Public Sub InitializeHelpNamespaceFromType(t As Type)
            HelpNamespaceType = t
        End Sub
    End Class
End Namespace
