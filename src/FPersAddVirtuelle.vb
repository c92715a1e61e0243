' Dialog for creating or editing a virtual person, chosen by the mode passed to the constructor.
' The constructor stores the data source, mode and PNR, then LoadPNR fills the PNR label and
' LoadDaten picks the visible button and fills the description. In new mode cmdAdd_Click inserts
' the person and can link existing persons to it; in edit mode cmdSave_Click updates the
' description. Both handlers check for non-empty fields and a 7-character PNR before touching the
' database.
Imports TORTERIO
Imports TORTERIO.XMLStructure
Imports TORTERIO.BLL
Imports System.Data.Common
Imports Secure.Interface
Imports TORTERIO.PlugInLib

Public Class FPersAddVirtuelle

    Private m_ds As TORTERIODataSource
    Private m_enumStatus As enumStatus
    Private m_pnr As String = ""
    Private m_SecProvider As ISecurityProvider

    ''' <summary>
    ''' m_enumStatus must be set before LoadPNR and LoadDaten, because both branch on it; setup
    ''' errors are shown to the user and not rethrown, so the form can still open partly filled.
    ''' </summary>
    Sub New(ByVal ds As TORTERIODataSource, ByVal Status As enumStatus, ByVal pnr As String)
        Try
            InitializeComponent()

            m_ds = ds
            m_pnr = pnr
            m_SecProvider = PlugInManager.Instance.SecurityProvider
            m_enumStatus = Status
            LoadPNR()
            LoadDaten()
        Catch ex As Exception
            LogHandler.ShowError(GetType(FPersAddVirtuelle), "Fehler beim New " + vbNewLine + ex.Message, ex)
        End Try

    End Sub

    Private Sub LoadPNR()
        Try
            ' New mode asks FMPerson.GetNextPNR for the next free PNR, passing True and 11000;
            ' edit mode shows the PNR given to the constructor; any other mode leaves the label
            ' empty.
            If m_enumStatus = enumStatus.Neu Then
                ' Nächste PNR holen ("Virtuelle Person" )
                lbPNR.Text = FMPerson.GetNextPNR(m_ds, True, 11000)
            ElseIf m_enumStatus = enumStatus.Bearbeiten Then
                lbPNR.Text = m_pnr
            End If
        Catch ex As Exception
            LogHandler.LogError(GetType(FPersAdd), "Fehler beim Auslesen der PNR", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Exactly one of cmdAdd and cmdSave is visible per mode, so each click handler only does work
    ''' in its own mode; edit mode loads the "fNam" column of the person row into the description
    ''' box.
    ''' </summary>
    Private Sub LoadDaten()
        Try
            If m_enumStatus = enumStatus.Neu Then
                cmdSave.Visible = False
                cmdAdd.Visible = True

            ElseIf m_enumStatus = enumStatus.Bearbeiten Then
                cmdSave.Visible = True
                cmdAdd.Visible = False

                tbBezeichnung.Text = FMCommon.GetPerson(m_ds, m_pnr)("fNam")

            End If
        Catch ex As Exception
            LogHandler.ShowError(GetType(FPersAdd), "Fehler bei den Daten " + vbNewLine + ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Checks run in order (both fields filled, then PNR length exactly 7), and each failed check
    ''' shows its own message and leaves the dialog open.
    ''' </summary>
    Private Sub cmdAdd_Click(sender As System.Object, e As System.EventArgs) Handles cmdAdd.Click
        Try
            If m_enumStatus = enumStatus.Neu Then
                If tbBezeichnung.Text <> String.Empty AndAlso lbPNR.Text <> String.Empty Then

                    If lbPNR.Text.Length = 7 Then
                        ' The insert receives the label's PNR, an empty second value, the
                        ' description, "1", False and the virtual person type.
                        If FMPerson.InsertPerson(m_ds, lbPNR.Text, "", tbBezeichnung.Text, "1", False, enumPersTypes.virtuell) Then
                            MsgBox("Person erfolgreich angelegt", MsgBoxStyle.Information)
                            DialogResult = Windows.Forms.DialogResult.OK
                            ' Close does not end this handler, so the optional linking step below
                            ' still runs, using the PNR still held in lbPNR.
                            Me.Close()
                            ' The selector over T_FMS_PERSON returns the chosen PNRs as one
                            ' semicolon-separated string; for example "1234567;2345678;" gives two
                            ' links, and the empty piece after the last semicolon is skipped.
                            If chkPersonDirektAdden.Checked Then
                                Dim Personselector As New TORTERIO.BLL.Persons.PersonSelector("", 100, m_ds, "T_FMS_PERSON")
                                If Personselector.ShowSelector(Nothing) = Windows.Forms.DialogResult.OK Then
                                    If Personselector.PNRs <> String.Empty Then

                                        For Each SplittedPNR As String In Personselector.PNRs.ToString.Split(";") ' PNRs separieren und adden
                                            If SplittedPNR <> String.Empty Then
                                                ' Each link stores the ID of the current user from
                                                ' the security provider.
                                                FMPersonVirtuelle.InsertVirtuellePerson(m_ds, lbPNR.Text, SplittedPNR, m_SecProvider.CurrentUser.ID)
                                            End If
                                        Next

                                        ' Runs once after all links, and only when the selector
                                        ' returned OK with a non-empty selection, passing the PNR
                                        ' and the current time; the returnValue and IdentNeuOutput
                                        ' parameters start as 0 and empty, and their results are
                                        ' not read here.
                                        m_ds.ExcecuteProcedureQuery("GetSetIdentVirtuellePerson", New DbParameter() {m_ds.GetNewParameter("@PNR", lbPNR.Text), m_ds.GetNewParameter("@Datum", Now), m_ds.GetNewParameter("@returnValue", 0), m_ds.GetNewParameter("@IdentNeuOutput", "")})

                                    End If
                                End If
                            End If
                        Else
                            MsgBox("Fehler beim Anlegen der Person", MsgBoxStyle.Information)
                        End If
                    Else
                        MsgBox("PNR muss mit 7 Stellen eingegeben werden.", MsgBoxStyle.Information)
                    End If

                Else
                    MsgBox("Alle Textboxen müssen ausgefüllt werden.", MsgBoxStyle.Information)
                End If

            ElseIf m_enumStatus = enumStatus.Bearbeiten Then

            End If
        Catch ex As Exception
            LogHandler.ShowError(GetType(FPersAdd), "Fehler beim Hinzufügen der Person " + ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Only edit mode does anything here, with the same checks as adding;
    ''' DBLayer.UpdateVirtuellePerson then writes the new description for the PNR.
    ''' </summary>
    Private Sub cmdSave_Click(sender As System.Object, e As System.EventArgs) Handles cmdSave.Click
        Try
            If m_enumStatus = enumStatus.Neu Then
                'disabled
            ElseIf m_enumStatus = enumStatus.Bearbeiten Then
                If tbBezeichnung.Text <> String.Empty AndAlso lbPNR.Text <> String.Empty Then

                    If lbPNR.Text.Length = 7 Then
                        If DBLayer.UpdateVirtuellePerson(m_ds, lbPNR.Text, tbBezeichnung.Text) Then
                            MsgBox("Die Änderungen wurden erfolgreich gespeichert", MsgBoxStyle.Information)
                            DialogResult = Windows.Forms.DialogResult.OK
                            Me.Close()

                        Else
                            MsgBox("Fehler beim Speichern der Person", MsgBoxStyle.Information)
                        End If
                    Else
                        MsgBox("PNR muss mit 7 Stellen eingegeben werden.", MsgBoxStyle.Information)
                    End If

                Else
                    MsgBox("Alle Textboxen müssen ausgefüllt werden.", MsgBoxStyle.Information)
                End If

            End If
        Catch ex As Exception
            LogHandler.ShowError(GetType(FPersAdd), "Fehler beim Speichern der Person " + ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Closes without setting DialogResult.
    ''' </summary>
    Private Sub cmdClose_Click(sender As System.Object, e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
