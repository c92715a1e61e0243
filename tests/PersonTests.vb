' Persons: add (J5), delete (J6), details and save (J20, J21), employee types (J22), photo and extra
' data (J24, J25), copy and drag (J11), selection from another module (J12), titles (J17), reload (J30).
Public Class PersonTests
    Inherits TestHost

    <Fact>
    Public Sub Person_anlegen_waehlt_die_neue_Zeile()
        Person("0000001", "Huber", "Eva", 10)
        Starte()
        BeiDialog(Of FPersAdd)(Sub(f)
                                   Assert.Equal("0000002", f.tbPNR.Text)
                                   f.tbVorname.Text = "Max"
                                   f.tbNachname.Text = "Muster"
                                   f.cmdAdd.PerformClick()
                               End Sub)
        Main.cmsAdd.PerformClick()
        Assert.Equal("0000002", Main.dgPers.SelectedRows(0).Cells("colpnr").Value)
        Assert.Contains(Meldungen, Function(m) m.Contains("Person erfolgreich angelegt"))
    End Sub

End Class
