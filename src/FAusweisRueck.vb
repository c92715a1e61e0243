''' <summary>
''' Records a return date for the record identified by Ausweisautoid: the constructor keeps the data
''' source, that id and the plug-in security provider, and Save passes the chosen date and current
''' user's ID to DBLayerAusweis.SetRueckgabeDatum.
''' </summary>
Public Class FAusweisRueck
    Private m_ds As TORTERIO.XMLStructure.TORTERIODataSource
    Private m_AusweisAutoid As Integer
    Private m_SecProvider As Secure.Interface.ISecurityProvider

    Public Sub New(ByVal ds As TORTERIO.XMLStructure.TORTERIODataSource, ByVal Ausweisautoid As Integer)
        InitializeComponent()
        m_AusweisAutoid = Ausweisautoid
        m_ds = ds
        m_SecProvider = TORTERIO.PlugInLib.PlugInManager.Instance.SecurityProvider
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try
            ' When SetRueckgabeDatum returns False the form stays open with no message; exceptions
            ' are logged through ShowError instead.
            If DBLayerAusweis.SetRueckgabeDatum(m_ds, dtpRueckgabe.Value, m_AusweisAutoid, m_SecProvider.CurrentUser.ID) Then
                MsgBox("Rückgabedatum gespeichert", MsgBoxStyle.Information)
                Me.Close()
            End If
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(FAusweisRueck), _
                "Fehler beim Speichern des Rückgabedatums " & ex.Message, ex)
        End Try
    End Sub


    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub dtpRueckgabe_ValueChanged(sender As Object, e As EventArgs) Handles dtpRueckgabe.ValueChanged
        ' Any date change, even back to the earlier value, enables Save.
        cmdSave.Enabled = True
    End Sub

End Class
