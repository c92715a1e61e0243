' Maintains a list of types in a grid bound to the DataTable m_dt, which is loaded through the
' data source given to the constructor. On load the grid columns are built first and the data is
' bound after them. Adding and deleting call DBLayer at once and then reload the table. Renames
' stay in m_dt until the save button writes the modified rows. Errors in loading, saving, adding
' and deleting are caught and shown through LogHandler.ShowError.
Imports TORTERIO.XMLStructure

Public Class FMitarbeitertypenEdit

    Private m_ds As TORTERIODataSource
    Private m_dt As DataTable

    Public Sub New(ByVal ds As TORTERIODataSource)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        m_ds = ds
        ' Only the columns added in LoadStruktur appear; otherwise each field of the bound table
        ' would also get its own column.
        dgMitarbeitertypen.AutoGenerateColumns = False
    End Sub

    Private Sub FMitarbeitertypenEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try


            ' The columns must exist, bound to their data property names, before LoadDaten sets
            ' the DataSource.
            LoadStruktur()
            LoadDaten()

        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(FMitarbeitertypenEdit), "Fehler beim Laden(Mitarbeiter)", ex)
        End Try
    End Sub

    Private Sub LoadStruktur()
        Try
            TORTERIO.BLL.FMCommon.AddTextboxColumnToDG(dgMitarbeitertypen, "colBezeichnung", "Mitarbeitertyp", "bezeichnung", 60, 150, DataGridViewAutoSizeColumnsMode.Fill, False, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            ' The delete handler reads the type's key from this column by the name colTypID, so
            ' renaming the column breaks deletion.
            TORTERIO.BLL.FMCommon.AddTextboxColumnToDG(dgMitarbeitertypen, "colTypID", "Typ", "ID", 10, 50, DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.MiddleLeft, Nothing)

            ' The click handler recognises a delete only by a column named colDelete.
            TORTERIO.BLL.FMCommon.AddDeleteColumnToDG(dgMitarbeitertypen)


        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(FMitarbeitertypenEdit), "Fehler beim Laden der Struktur", ex)
        End Try
    End Sub

    Private Sub LoadDaten()
        Try

            ' The previous table is kept to copy its pending edits; on the first load it is
            ' Nothing and nothing is copied.
            Dim alt As DataTable = m_dt
            m_dt = TORTERIO.BLL.FMPerson.GetMitarbeitertypen(m_ds, False, False, "T_FMS_PERSON_TYP")
            ' Unsaved renames are carried into the reloaded table, so the save still writes them.
            If alt IsNot Nothing Then
                ' The empty filter with ModifiedCurrent yields only rows changed since loading.
                ' For example, ID 3 renamed to "B" sets "B" on the new row with ID 3, which marks
                ' that row Modified for Speichern.
                For Each row As DataRow In alt.Select("", "", DataViewRowState.ModifiedCurrent)
                    ' The filter is built as text, such as "ID = 3"; a type deleted in the
                    ' meantime matches no row, and its rename is dropped.
                    For Each neu As DataRow In m_dt.Select("ID = " & row("ID"))
                        neu("bezeichnung") = row("bezeichnung")
                    Next
                Next
            End If

            dgMitarbeitertypen.DataSource = m_dt




        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(FMitarbeitertypenEdit), "Fehler beim Laden der Daten", ex)
        End Try
    End Sub

    Private Sub dgMitarbeitertypen_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgMitarbeitertypen.CellContentClick
        Try
            ' Clicks on header cells carry an index of -1 and are ignored.
            If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then

                If dgMitarbeitertypen.Columns(e.ColumnIndex).Name = "colDelete" Then

                    If MsgBox("Wollen Sie den Mitarbeitertyp wirklich löschen? ", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                        ' The grid is reloaded only when the delete reports success.
                        If DBLayer.DeleteMitarbeitertyp(m_ds, CType(dgMitarbeitertypen.Rows(e.RowIndex).Cells("colTypID").Value, Integer)) Then
                            MsgBox("Löschen erfolgreich", MsgBoxStyle.Information)
                            LoadDaten()
                        End If

                    End If
                End If

            End If
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(FMitarbeitertypenEdit), "Fehler", ex)
        End Try
    End Sub

    Private Sub dgMitarbeitertypen_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgMitarbeitertypen.CellValueChanged
        ' The save button stays disabled until a cell value changes, and Speichern disables it
        ' again.
        cmdSave.Enabled = True
    End Sub


    Private Sub Speichern()
        Try

            ' Only edited rows are written here, because adding and deleting types are saved
            ' straight away by their own handlers. The edit of the current row is ended first.
            dgMitarbeitertypen.EndEdit()
            ' Pushes the pending edit of the current row into its DataRow, so its RowState is
            ' already Modified when the loop checks it.
            BindingContext(m_dt).EndCurrentEdit()
            For Each row As DataRow In m_dt.Rows
                ' Added or deleted rows are skipped here.
                If row.RowState = DataRowState.Modified Then
                    DBLayer.UpdateMitarbeitertyp(m_ds, row)
                End If

            Next
            MsgBox("Speichern erfolgreich", MsgBoxStyle.Information)

            cmdSave.Enabled = False

        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(FMitarbeitertypenEdit), "Fehler beim Speichern", ex)
        End Try
    End Sub


    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click

        Me.Close()
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Speichern()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click

    End Sub

    Private Sub cmdAdd_Click(sender As Object, e As EventArgs) Handles cmdAdd.Click
        Try
            ' Only an empty text is refused; text made of spaces is passed on.
            If tbMitarbeitertypEdit.Text <> String.Empty Then
                If DBLayer.InsertMitarbeitertyp(m_ds, tbMitarbeitertypEdit.Text) Then
                    MsgBox("Mitarbeitertypen anlegen erfolgreich", MsgBoxStyle.Information)
                    ' Reloading shows the new type with its key, and pending renames are carried
                    ' over.
                    LoadDaten()
                End If
            Else
                MsgBox("Mitarbeitertyp muss aufgefüllt sein.", MsgBoxStyle.Information)
            End If
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(FMitarbeitertypenEdit), "Fehler beim Hinzufügen " & ex.Message, ex)
        End Try
    End Sub
End Class
