' Code-behind for the ucDetails user control: it prints a cover-letter report for the person in
' m_Row and manages that person's virtual-person assignments in a grid, plus a few small handlers.
' The grid's columns come from LoadStrukturVirZuwPers and its rows from LoadDatenVirZuwPers, which
' every add, delete or reassignment calls again afterwards. These methods share m_Row (the current
' person), m_ds (data access) and m_SecProvider (the current user). Most handlers catch exceptions
' and report them through LogHandler.ShowError rather than letting them escape.
Imports TORTERIO.BLL
Imports TORTERIO.BLL.Persons

Partial Public Class ucDetails
    Inherits System.Windows.Forms.UserControl


    Private Sub cmdPrintAusweis_Click(sender As Object, e As EventArgs) Handles cmdPrintAusweis.Click
        Try
            Dim pnr() As String = {"000000-000-000"}

            ' Builds the "PERSDIREKT" report for the pnr array, using the open connection and the
            ' current user's name, in a single report window with event output.
            Dim Report = New TORTERIO.BLL.DRARALIO.FReports(TORTERIO.PlugInLib.PlugInManager.ReportsPath, "PERSDIREKT", pnr,
                                                    m_ds.Connection, "",
                                                    m_SecProvider.CurrentUser.Name,
                                                    TORTERIO.BLL.DRARALIO.ReportWindowStyle.SingleReportWnd, TORTERIO.BLL.DRARALIO.EnumReportAusgabe.AusgabeEreignis)

            Report.Filter = TORTERIO.BLL.DRARALIO.FReports.FilterScope.UserWildCard
            ' The "Person" parameter is the salutation prefix followed by the current row's ident
            ' column.
            Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("Person", "Sehr geehrte(r) " & m_Row.Item("ident").ToString))
            ' Trailing blanks are trimmed from the badge number shown in cmbAusweisnr before it is
            ' passed as a report parameter.
            Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("Dienstausweisnr", cmbAusweisnr.Text.TrimEnd))
            Report.SelectedReport = "Begleitbrief"
            ' Fixes the report to "Begleitbrief" and stops the user from choosing another one.
            Report.SelectReportEnabled = False
            Report.Show()

            Report.RunReport()
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(ucDetails), "Fehler beim Report " & ex.Message, ex)
        End Try

    End Sub

    Private Sub cmdPersAuswahl_Click(sender As Object, e As EventArgs) Handles cmdPersAuswahl.Click
        Try
            ' The selector is seeded with the PNRs previously stored in tbPersAuswahl.Tag, so an
            ' earlier choice is preselected.
            Dim _pselector = New PersonSelector(CStr(tbPersAuswahl.Tag), 1, m_ds, "T_FMS_PERSON")
            ' Only non-virtual persons can be picked here, because they become the target of a
            ' reassignment.
            _pselector.ShowVirtuellePersonen = False
            If _pselector.ShowSelector(Nothing) = DialogResult.OK Then
                ' The Tag keeps the chosen PNRs for cmdPersonZuweisen_Click, while Text only shows
                ' the names.
                tbPersAuswahl.Tag = _pselector.PNRs
                tbPersAuswahl.Text = _pselector.Names
            End If
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(ucDetails), "Fehler bei der Personenauswahl " & vbNewLine & ex.Message, ex)
        End Try

    End Sub

#Region "Virtuelle Personen Zuweisung"

    Private Sub LoadStrukturVirZuwPers()
        Try
            ' Turning off auto-generation means only the columns added below appear, even though
            ' the bound table may have more fields.
            dgPersVirtuelleZuweisung.AutoGenerateColumns = False
            FMCommon.AddTextboxColumnToDG(dgPersVirtuelleZuweisung, "colBezeichnung", "Bezeichnung", "Bezeichnung", 100, 250, DataGridViewAutoSizeColumnsMode.Fill, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            FMCommon.AddTextboxColumnToDG(dgPersVirtuelleZuweisung, "colvon", "Von", "von", 100, 90, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            FMCommon.AddTextboxColumnToDG(dgPersVirtuelleZuweisung, "colBis", "Bis", "bis", 100, 90, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            FMCommon.AddDeleteColumnToDG(dgPersVirtuelleZuweisung)
            ' colCHK has no data property, so it is an unbound selection column read by the
            ' reassign button and set by the context-menu handlers.
            FMCommon.AddCheckboxColumnToDG(dgPersVirtuelleZuweisung, "colCHK", "", "", 25, DataGridViewAutoSizeColumnsMode.None, False, True, False)
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(ucDetails), "Fehler beim Laden der Struktur " & ex.Message, ex)
        End Try
    End Sub


    Private Sub LoadDatenVirZuwPers()
        Try
            If m_Row IsNot Nothing Then
                ' The checkbox decides whether all assignments are loaded or a narrower set. When
                ' no person row is set, the grid keeps whatever it showed before.
                dgPersVirtuelleZuweisung.DataSource = FMPersonVirtuelle.GetZuweisungVirtuellePerson(m_ds, CStr(m_Row.Item("pnr")), chkShowAlleVirtuelle.Checked)

            End If
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(ucDetails), "Fehler beim Laden der Daten " & ex.Message, ex)
        End Try

    End Sub
    Private Sub dgPersVirtuelleZuweisung_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgPersVirtuelleZuweisung.CellContentClick
        Try
            ' Header clicks report a row or column index of -1, so they are ignored.
            If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
                Dim _row As DataRowView = CType(dgPersVirtuelleZuweisung.Rows(e.RowIndex).DataBoundItem, DataRowView)
                Select Case dgPersVirtuelleZuweisung.Columns(e.ColumnIndex).Name
                    Case "colDelete"
                        If MsgBox("Wollen Sie die Zuweisung wirklich löschen?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                            If FMPersonVirtuelle.DelZuweisungVirtuellePerson(m_ds, _row) = True Then
                                ' Once the delete succeeds, GetSetIdentVirtuellePerson runs for
                                ' the virtual person's pnr with the current time, and then the
                                ' grid is reloaded to show the change.
                                m_ds.ExcecuteProcedureQuery("GetSetIdentVirtuellePerson", m_ds.GetNewParameter("@PNR", _row.Item("pnr")),
                                        m_ds.GetNewParameter("@Datum", Now),
                                         m_ds.GetNewParameter("@returnValue", 0),
                                          m_ds.GetNewParameter("@IdentNeuOutput", ""))
                                LoadDatenVirZuwPers()
                            End If
                        End If
                    Case Else
                End Select

            End If
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(ucDetails), "Fehler " & vbNewLine & ex.Message, ex)
        End Try
    End Sub


    Private Sub cmdPersonZuweisen_Click(sender As Object, e As EventArgs) Handles cmdPersonZuweisen.Click
        Try
            ' Nothing is reassigned until a person has been chosen through cmdPersAuswahl_Click,
            ' which fills the Tag.
            If tbPersAuswahl.Tag <> String.Empty Then
                Dim _result As Boolean = False
                If MsgBox("Wollen Sie die Zuweisung der Person wirklich ändern?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                    ' Each checked row is reassigned to the chosen person, effective from the
                    ' dtpVirtuelle date and recorded against the current user's ID.
                    For Each _r As DataGridViewRow In dgPersVirtuelleZuweisung.Rows
                        If _r.Cells("colCHK").Value = True Then
                            FMPersonVirtuelle.UpdateVirtuelleAnderePerson(m_ds, _r, CStr(tbPersAuswahl.Tag), dtpVirtuelle.Value, m_SecProvider.CurrentUser.ID)
                            _result = True
                        End If
                    Next
                    ' _result only becomes True if at least one row was checked. If none were, a
                    ' warning is shown and the grid is not reloaded.
                    If _result = False Then
                        MsgBox("Sie haben keine virtuelle Person ausgewählt" & vbNewLine & "Bitte wählen Sie eine virtulle Person aus der Tabelle aus", MsgBoxStyle.Exclamation)
                    Else
                        LoadDatenVirZuwPers()
                    End If
                End If


            Else
                MsgBox("Sie haben noch keine Person ausgewählt!", MsgBoxStyle.Information)
            End If
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(ucDetails), "Fehler beim Zuweisen/Ändern der Personen " & vbNewLine & ex.Message, ex)
        End Try
    End Sub

    Private Sub chkShowAlleVirtuelle_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowAlleVirtuelle.CheckedChanged
        LoadDatenVirZuwPers()
    End Sub

    Private Sub cmdPersZuVirtueller_Click(sender As Object, e As EventArgs) Handles cmdPersZuVirtueller.Click
        Try
            ' These two columns (PNR and Name) define what the FAuswahl dialog displays.
            Dim spalten As New TORTERIO.BLL.dtSpalten
            spalten.AddNeueSpalte("colPNR", "PNR", "PNR", 80, DataGridViewAutoSizeColumnMode.None)
            spalten.AddNeueSpalte("colIdent", "Name", "Ident", 280, DataGridViewAutoSizeColumnMode.Fill)
            ' Loads the virtual persons for the current user's Mandant to offer as choices.
            Dim _dt As DataTable = FMPerson.GetPersonen(m_ds, True, "", enumPersTypes.virtuell, True, TORTERIO.PlugInLib.PlugInManager.Instance.SecurityProvider.CurrentUser.MandantId, "T_FMS_PERSON", "T_FMS_PERSON_TYP")
            Dim auswahl As New FAuswahl(m_ds, "Auswahl Virtuelle Personene", My.Resources.PlugInIcon, "Personenauswahl", _dt, spalten, "PNR")
            auswahl.StartPosition = FormStartPosition.CenterParent
            ' With this mode the selection comes back as a quoted, concatenated string, so the
            ' single quotes are trimmed off below.
            auswahl.RueckgabeNumericOrString = TORTERIO.BLL.EnumRueckgabeNumericOrString.mitKonkatenationundAnfuehrungszeichenString
            auswahl.ShowDialog()
            If auswahl.AuswahlString <> String.Empty Then
                Dim _newREFPNR As String = (auswahl.AuswahlString).Trim("'"c)
                ' Inserts one assignment row: a new GUID as uid, the chosen virtual person as
                ' REFPNR, the current person as zuwpnr, and the creator's ID and time.
                Dim _ins As New InsertUpateManager(m_ds, "T_FMS_PERSON_VIRTUELLE")
                _ins.AddDataParameter("uid", System.Guid.NewGuid.ToString)
                _ins.AddDataParameter("REFPNR", _newREFPNR)
                _ins.AddDataParameter("zuwpnr", m_Row.Item("pnr"))
                _ins.AddDataParameter("cruid", m_SecProvider.CurrentUser.ID)
                _ins.AddDataParameter("crdat", Now)
                _ins.PerformInsert()

                ' After the insert, the same stored procedure used on delete runs for the newly
                ' assigned virtual person before the grid is reloaded.
                m_ds.ExcecuteProcedureQuery("GetSetIdentVirtuellePerson", m_ds.GetNewParameter("@PNR", _newREFPNR),
                                        m_ds.GetNewParameter("@Datum", Now),
                                         m_ds.GetNewParameter("@returnValue", 0),
                                          m_ds.GetNewParameter("@IdentNeuOutput", ""))
                LoadDatenVirZuwPers()
            End If
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(ucDetails), "Fehler beim der Zuweisung " & vbNewLine & ex.Message, ex)
        End Try

    End Sub

    Private Sub cmnuAlle_Click(sender As Object, e As EventArgs) Handles cmnuAlle.Click
        For Each _r As DataGridViewRow In dgPersVirtuelleZuweisung.Rows
            _r.Cells("colCHK").Value = True
        Next
    End Sub

    Private Sub cmnuKeine_Click(sender As Object, e As EventArgs) Handles cmnuKeine.Click
        For Each _r As DataGridViewRow In dgPersVirtuelleZuweisung.Rows
            _r.Cells("colCHK").Value = False
        Next
    End Sub

    Private Sub cmnuUmkehr_Click(sender As Object, e As EventArgs) Handles cmnuUmkehr.Click
        For Each _r As DataGridViewRow In dgPersVirtuelleZuweisung.Rows
            ' Flips each row's check state. For example, a grid checked as True, False becomes
            ' False, True.
            _r.Cells("colCHK").Value = Not (_r.Cells("colCHK").Value)
        Next
    End Sub
#End Region

    Private Sub picReload_Click(sender As Object, e As EventArgs) Handles picReload.Click
        ' Reloads the combo boxes through FillCombos.
        FillCombos()
    End Sub
    Private Sub nud_Beschaeftigungsdauer_ValueChanged(sender As Object, e As EventArgs) Handles nud_Beschaeftigungsdauer.ValueChanged
        ' Shows the spinner value times 40 divided by 100, rounded to two decimals. For example,
        ' 75 gives 30 and 33 gives 13.2.
        lbl_StundenWert.Text = Math.Round(nud_Beschaeftigungsdauer.Value * 40 / 100, 2).ToString
    End Sub

    Private Sub picRohrpost_Click(sender As Object, e As EventArgs) Handles picRohrpost.Click
        Dim frm As New FRohrpost(m_ds)
        ' The dialog's icon is built from the handle of the plug-in's bitmap resource.
        frm.Icon = System.Drawing.Icon.FromHandle(My.Resources.PlugInIcon.GetHicon)
        frm.StartPosition = FormStartPosition.CenterParent
        frm.ShowDialog()
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed
        ' explicitly here.
        frm.Dispose()
    End Sub
End Class
