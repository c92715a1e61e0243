' A dialog that collects a PNR, first and last name, a DVERNR, an external flag and a type, then
' adds a person record through FMPerson. The constructor stores the data source, fills tbPNR from
' GetNextPNR and binds the type combo. Toggling chkExtern reloads the PNR and enables the combo
' only while checked. cmdAdd checks in order: the PersMain filter type, filled text boxes, a
' 7-character PNR, duplicate confirmation and the DVERNR sequence, then inserts and closes with
' OK.
Imports ISH
Imports ISH.BLL
Imports ISH.BLL.FMPerson

Public Class FPersAdd
    ''' <summary>
    ''' Data source from the caller, used for every lookup, query and insert in this form.
    ''' </summary>
    Dim m_ds As TORTERIO.XMLStructure.TORTERIODataSource

    Sub New(ByVal ds As TORTERIO.XMLStructure.TORTERIODataSource)
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_ds = ds

        LoadPNR()
        LoadComboMitarbeitertypen()
    End Sub

    Private Sub LoadPNR()
        Try
            ' The suggested PNR depends on the external flag and the selected type. On failure the
            ' error is only logged and tbPNR keeps its previous text.
            tbPNR.Text = GetNextPNR(m_ds, chkExtern.Checked, cbMitarbeitertypen.SelectedValue)
        Catch ex As Exception
            LogHandler.LogError(GetType(FPersAdd), "Fehler beim Auslesen der PNR", ex)
        End Try
    End Sub

    Private Sub LoadComboMitarbeitertypen()
        Try
            ' Because ValueMember is "id", SelectedValue is the id column, and that value goes to
            ' GetNextPNR, the filter comparison and InsertPerson.
            cbMitarbeitertypen.ValueMember = "id"
            cbMitarbeitertypen.DisplayMember = "bezeichnung"
            cbMitarbeitertypen.DataSource = GetMitarbeitertypen(m_ds, False, False, "T_FMS_PERSON_TYP")
        Catch ex As Exception
            LogHandler.ShowError(GetType(FPersAdd), "Fehler beim Befüllen der Combo " & ex.Message, ex)
        End Try
    End Sub

    Private Sub cmdAdd_Click(sender As Object, e As EventArgs) Handles cmdAdd.Click
        Try
            Dim personAnlegen As Boolean = False

            Dim selectedPerstypVal As Object = PersMain.SelectedPerstypenValue
            ' A filter value of -1 skips this question. For example, filter 3 with combo 5 asks
            ' the user, while filter -1 never asks.
            If selectedPerstypVal <> cbMitarbeitertypen.SelectedValue And selectedPerstypVal <> -1 Then
                If MessageBox.Show("Der Typ der Person stimmt nicht überein mit dem Personentyp im Filter. Wollen Sie die Person trotzdem anlegen?", "Typen-Abweichung", MessageBoxButtons.OKCancel, _
                              MessageBoxIcon.Question) = DialogResult.Cancel Then
                    Exit Sub
                End If
            End If

            If tbNachname.Text <> String.Empty AndAlso tbPNR.Text <> String.Empty AndAlso tbVorname.Text <> String.Empty Then

                ' The length must be exactly 7 characters, so "123456" is rejected with the
                ' message below.
                If tbPNR.Text.Length = 7 Then

                    ' personAnlegen ends True when the PNR is new or the user confirms the
                    ' duplicate. Otherwise nothing is inserted and no message follows.
                    If FMSPersonExists(m_ds, tbPNR.Text) = True Then
                        If MsgBox("PNR bereits vorhanden. Wollen Sie die Person trotzdem anlegen?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                            personAnlegen = True
                        End If
                    Else
                        personAnlegen = True
                    End If

                    If personAnlegen Then
                        ' isnull turns "no rows for this PNR" into 0. Single quotes are doubled so
                        ' that the PNR stays inside the SQL literal.
                        Dim sqlstr As String = "select isnull(max(dvernr),0) as maxdvernr from t_fms_person where pnr='" & tbPNR.Text.Replace("'", "''") & "'"

                        Dim dtpers As DataTable

                        dtpers = m_ds.RunQuery(sqlstr)

                        ' The DVERNR must be exactly one above the current maximum. With a maximum
                        ' of 2, only 3 is accepted; for a new PNR (maximum 0), only 1 is accepted.
                        If dtpers.Rows(0).Item("maxdvernr") < tbDvernr.Value AndAlso (tbDvernr.Value - 1) = dtpers.Rows(0).Item("maxdvernr") Then
                            If FMPerson.InsertPerson(m_ds, tbPNR.Text, tbVorname.Text, tbNachname.Text, tbDvernr.Value.ToString, chkExtern.Checked, cbMitarbeitertypen.SelectedValue) Then
                                MsgBox("Person erfolgreich angelegt", MsgBoxStyle.Information)
                                ' The OK result tells the caller that a person was added. If the
                                ' insert fails, the form stays open.
                                Me.DialogResult = Windows.Forms.DialogResult.OK
                                Me.Close()
                            Else
                                MsgBox("Fehler beim Anlegen der Person", MsgBoxStyle.Information)
                            End If
                        Else
                            MsgBox("DVERNR darf nicht kleiner als die vorhandene DVERNR sein und " & vbCrLf & _
                                    "alle DVERNR bis zur aktuellen(" & tbDvernr.Value & ") müssen vorhanden sein.", MsgBoxStyle.Information)
                        End If
                    End If

                Else
                    MsgBox("PNR muss mit 7 Stellen eingegeben werden.", MsgBoxStyle.Information)
                End If
            Else
                MsgBox("Alle Textboxen müssen ausgefüllt werden.", MsgBoxStyle.Information)
            End If

        Catch ex As Exception
            LogHandler.ShowError(GetType(FPersAdd), "Fehler beim Hinzufügen der Person " & ex.Message, ex)
        End Try
    End Sub

    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub chkExtern_CheckedChanged(sender As Object, e As EventArgs) Handles chkExtern.CheckedChanged
        Try
            ' The PNR is reloaded first, so the suggestion reflects the new external flag.
            LoadPNR()

            If chkExtern.Checked Then
                cbMitarbeitertypen.Enabled = True
            Else
                cbMitarbeitertypen.Enabled = False
            End If
        Catch ex As Exception
            LogHandler.ShowError(GetType(FPersAdd), "Fehler  " & ex.Message, ex)
        End Try
    End Sub

End Class
