' Stand-ins for the host framework's dialogs: person selector, pick-from-a-table dialog,
' pneumatic-post address list and the generic table window. Plain forms over the SQLite database.
Imports System.Windows.Forms
Imports TORTERIO.XMLStructure

Namespace Global.TORTERIO.BLL.Persons
    ''' <summary>Liste der Personen; die übergebenen PNRs ("pnr;pnr;") sind vorgewählt.</summary>
    Public Class PersonSelector
        Inherits Form
        Public Enum FormContent
            SelectFromInstitution
            StammdatenAndOtherPNRS
        End Enum
        Public Enum FormInitialState
            SearchByName
            Collapsed
        End Enum
        Public Enum ExternalActions
            [Default]
            Done
        End Enum

        Public ReadOnly Property Grid As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .AllowUserToAddRows = False}
        Public Property ShowVirtuellePersonen As Boolean = True
        ''' <summary>Gewählte PNRs als "pnr;pnr;".</summary>
        Public Property PNRs As Object = ""
        ''' <summary>Namen der gewählten Personen, mit "; " getrennt.</summary>
        Public Property Names As Object = ""
        Private ReadOnly m_ds As TORTERIODataSource
        Private ReadOnly m_Preselect As String
        Private ReadOnly m_Max As Integer

        Public Sub New(pnrs As String, max As Integer, ds As TORTERIODataSource, table As String)
            m_ds = ds
            m_Preselect = If(pnrs, "")
            m_Max = max
            Text = "Personenauswahl"
            Size = New Size(500, 500)
            Grid.MultiSelect = max > 1
            Dim ok As New Button With {.Text = "OK", .Dock = DockStyle.Bottom, .DialogResult = DialogResult.OK}
            Controls.AddRange(New Control() {Grid, ok})
            AcceptButton = ok
        End Sub

        Public Sub New(pnrs As String, max As Integer, ds As TORTERIODataSource, content As FormContent, state As FormInitialState, actions As ExternalActions, extra As Object)
            Me.New(pnrs, max, ds, "T_FMS_PERSON")
        End Sub

        Public Function ShowSelector(owner As IWin32Window) As DialogResult
            Dim sql = "select pnr, rtrim(ident) as ident from T_FMS_PERSON" & If(ShowVirtuellePersonen, "", " where perstype not in (11000, 11500)") & " order by ident"
            Grid.DataSource = m_ds.RunQuery(sql)
            AddHandler Shown, AddressOf Preselect
            Dim result = ShowDialog(owner)
            If result = DialogResult.OK Then
                Dim rows = Grid.SelectedRows.Cast(Of DataGridViewRow).OrderBy(Function(r) r.Index).Take(m_Max).ToList
                PNRs = String.Concat(rows.Select(Function(r) r.Cells("pnr").Value & ";"))
                Names = String.Join("; ", rows.Select(Function(r) Convert.ToString(r.Cells("ident").Value)))
            End If
            Return result
        End Function

        Private Sub Preselect(sender As Object, e As EventArgs)
            Grid.ClearSelection()
            Dim wanted = m_Preselect.Split(";"c)
            For Each r As DataGridViewRow In Grid.Rows
                r.Selected = wanted.Contains(Convert.ToString(r.Cells("pnr").Value))
            Next
        End Sub
    End Class
End Namespace

Namespace Global.TORTERIO.BLL

    ''' <summary>Auswahl eines Eintrags aus einer Tabelle; AuswahlString ist der Schlüssel der Wahl (leer, wenn keiner gewählt ist), in Anführungszeichen, wenn RueckgabeNumericOrString es verlangt.</summary>
    Public Class FAuswahl
        Inherits Form
        Public ReadOnly Property Grid As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .AllowUserToAddRows = False, .AutoGenerateColumns = False, .MultiSelect = False}
        Public Property RueckgabeNumericOrString As EnumRueckgabeNumericOrString
        Public Property AuswahlString As String = ""
        Private ReadOnly m_Key As String

        Public Sub New(ds As TORTERIODataSource, Titel As String, Bild As Image, Beschreibung As String, Daten As DataTable, Spalten As dtSpalten, Schluessel As String)
            Text = Titel
            m_Key = Schluessel
            Size = New Size(500, 500)
            Grid.Columns.AddRange(Spalten.Spalten.ToArray)
            Grid.DataSource = Daten
            Dim ok As New Button With {.Text = "OK", .Dock = DockStyle.Bottom}
            AddHandler ok.Click, Sub()
                                     Dim key = If(Grid.CurrentRow Is Nothing, "", Convert.ToString(CType(Grid.CurrentRow.DataBoundItem, DataRowView)(m_Key)))
                                     If key <> "" Then AuswahlString = String.Format(If(RueckgabeNumericOrString = EnumRueckgabeNumericOrString.mitKonkatenationundAnfuehrungszeichenString, "'{0}'", "{0}"), key)
                                     DialogResult = DialogResult.OK
                                 End Sub
            Controls.AddRange(New Control() {Grid, ok})
        End Sub
    End Class

    ''' <summary>Liste der Rohrpost-Adressen der Datenbank.</summary>
    Public Class FRohrpost
        Inherits Form
        Public ReadOnly Property Grid As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False}
        Public Sub New(ds As TORTERIODataSource)
            Text = "Rohrpost-Adressen"
            Size = New Size(400, 400)
            Grid.DataSource = ds.RunQuery("select distinct Rohrpost from T_FMS_PERSON_EXTENDED where rtrim(ifnull(Rohrpost,'')) <> '' order by 1")
            Controls.Add(Grid)
        End Sub
    End Class

End Namespace

Namespace Global.TORTERIO
    ''' <summary>Tabellenfenster: zeigt die Zeilen einer Tabelle und speichert Änderungen über die Schlüsselspalte.</summary>
    Public Class GenericDataGridView
        Inherits Form
        Public ReadOnly Property Grid As New DataGridView With {.Dock = DockStyle.Fill}
        Public ReadOnly Property Data As DataTable
        Private ReadOnly m_ds As TORTERIODataSource
        Private ReadOnly m_Table As String
        Private ReadOnly m_Key As String

        Public Sub New(ds As TORTERIODataSource, table As String, readOnlyGrid As Boolean, keyColumn As String)
            m_ds = ds
            m_Table = table
            m_Key = keyColumn
            Text = table
            Size = New Size(800, 500)
            Data = ds.RunQuery("select * from " & table)
            Grid.DataSource = Data
            Grid.ReadOnly = readOnlyGrid
            Dim cmdSave As New Button With {.Text = "Speichern", .Dock = DockStyle.Bottom}
            AddHandler cmdSave.Click, Sub() Save()
            Controls.AddRange(New Control() {Grid, cmdSave})
        End Sub

        Public Sub Save()
            Grid.EndEdit()
            BindingContext(Data).EndCurrentEdit()
            For Each r As DataRow In Data.Rows.Cast(Of DataRow).Where(Function(x) x.RowState = DataRowState.Modified).ToList
                Dim up As New BLL.InsertUpateManager(m_ds, m_Table)
                For Each c As DataColumn In Data.Columns
                    If c.ColumnName <> m_Key Then up.AddDataParameter(c.ColumnName, r(c.ColumnName))
                Next
                up.AddWhereParameter(m_Key, r(m_Key))
                up.PerformUpdate()
            Next
            Data.AcceptChanges()
        End Sub
    End Class
End Namespace
