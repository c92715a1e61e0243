' Edits one ID card record in a dialog: it creates a new card or edits an existing one, and
' records when the card is issued and returned. The constructor stores the data source, mode,
' record id and person-assignment flag. Load fills the issue-type combo, reads the record in edit
' mode, and then sets which fields are enabled from two things: the assignment flag and whether an
' issue date exists. The combo chooses between picking a person through a selector, whose
' personnel number is kept in tbName.Tag, and typing name, office and birth date freely. Save,
' issue and return each call DBLayerAusweis. After issue or return the m_AusweisAusgegeben flag is
' flipped and LoadStatus refreshes the buttons.
Imports ISH
Imports ISH.PlugInLib
Imports ISH.XMLStructure
Imports ISH.BLL.Persons
Imports Secure.Interface
Imports Microsoft.Reporting.WinForms
Imports ISH.BLL.DRARALIO

Public Class FEditAusweis
    Dim m_ds As TORTERIODataSource
    ''' <summary>
    ''' Decides whether Load reads an existing record and whether the person fields start locked; it
    ''' is also passed to the save call.
    ''' </summary>
    Dim m_mode As EnumAusweis
    ''' <summary>
    ''' Key of the edited record; issuing is refused while it is 0.
    ''' </summary>
    Dim m_AusweisAutoid As Integer
    ''' <summary>
    ''' True when the card is tied to a personnel number; in edit mode Load recomputes it from the
    ''' record's pnr column, overriding the constructor value.
    ''' </summary>
    Dim m_PnrZuw As Boolean
    ''' <summary>
    ''' Issued state of the card; set from the issue date on Load and flipped by the issue and
    ''' return handlers, and LoadStatus reads it to enable either the issue or the return controls.
    ''' </summary>
    Dim m_AusweisAusgegeben As Boolean = False
    Dim m_SecProvider As ISecurityProvider

    Public Sub New(ds As TORTERIODataSource, Status As EnumAusweis, AusweisAutoID As Integer, PnrZuw As Boolean)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        m_ds = ds
        m_mode = Status
        m_AusweisAutoid = AusweisAutoID
        m_PnrZuw = PnrZuw
        m_SecProvider = PlugInManager.Instance.SecurityProvider

    End Sub
    ''' <summary>
    ''' Order matters: the combo must have its rows before SelectedValue can be set, and
    ''' LoadBerechtigung and LoadStatus must run after the record has set m_PnrZuw and
    ''' m_AusweisAusgegeben.
    ''' </summary>
    Private Sub FEditAusweis_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Try
            LoadComboAusgabe()
            If m_mode = EnumAusweis.Neu Then
                'Bei einer Neuanlage sind beim Laden der Form alle Werte auf Null gesetzt
                dtpAusgabedatum.Checked = False
            ElseIf m_mode = EnumAusweis.Bearbeiten Then
                ' Only the first returned row is used; if no row comes back, the fields stay empty
                ' and the form behaves like a blank edit.
                Dim dt As DataTable = DBLayerAusweis.GetAllePersausweiseByAutoid(m_ds, m_AusweisAutoid)
                If dt.Rows.Count > 0 Then
                    Dim row As DataRow = dt.Rows(0)
                    tbAusweisnr.Text = row.Item("ausweisnr").ToString
                    tbAnmerkung.Text = row.Item("anmerkung").ToString
                    tbDienststelle.Text = row.Item("dienststelle").ToString
                    tbName.Text = row.Item("ident").ToString
                    ' The personnel number rides in the Tag so that save and the person selector
                    ' can read it without showing it.
                    tbName.Tag = row("pnr").ToString
                    If Not IsDBNull(row.Item("gebdat")) Then
                        dtpGebdatum.Value = CDate(row.Item("gebdat"))
                    Else
                        dtpGebdatum.Checked = False
                    End If
                    If Not IsDBNull(row.Item("Ausgabedatum")) Then
                        ' The value is turned into text before CDate, so it is parsed from its
                        ' string form.
                        dtpAusgabedatum.Value = CDate(row.Item("ausgabedatum").ToString)
                        m_AusweisAusgegeben = True
                    Else
                        dtpAusgabedatum.Checked = False
                        m_AusweisAusgegeben = False
                    End If
                    ' An empty or missing pnr means a free issue (combo value 2); any pnr means
                    ' assignment from the personnel database (value 1).
                    If IsDBNull(row("pnr")) OrElse row("pnr") = String.Empty Then
                        m_PnrZuw = False
                        cmbAusgabe.SelectedValue = 2
                    Else
                        m_PnrZuw = True
                        cmbAusgabe.SelectedValue = 1
                    End If
                    If Not IsDBNull(row.Item("vorRueckDat")) Then
                        dtpVorrRueckgabedt.Value = CDate(row.Item("vorRueckDat"))
                    Else
                        dtpVorrRueckgabedt.Checked = False
                    End If
                    If Not IsDBNull(row.Item("RueckDat")) Then
                        dtpRueckgabedatum.Value = CDate(row.Item("RueckDat"))
                    Else
                        dtpRueckgabedatum.Checked = False
                    End If


                End If
            End If
            LoadBerechtigung()
            LoadStatus()

            ' Attached only here so that setting SelectedValue above does not run the handler,
            ' which would clear the name, office and birth date just loaded.
            AddHandler cmbAusgabe.SelectedValueChanged, AddressOf cmbAusgabe_SelectedValueChanged
            ' Filling the text boxes and date pickers above fired the change handlers, which
            ' enabled saving, so the button is switched off again at the end.
            cmdSave.Enabled = False
        Catch ex As Exception
            LogHandler.ShowError(GetType(FEditAusweis), "Fehler beim Laden (Ausweis)" + ex.Message, ex)
        End Try
    End Sub

    Private Sub LoadBerechtigung()
        Try
            ' New cards and assigned cards lock name, office and birth date and allow only the
            ' person selector; free-issue cards allow the reverse.
            If m_PnrZuw OrElse m_mode = EnumAusweis.Neu Then
                tbName.Enabled = False
                tbDienststelle.Enabled = False
                dtpGebdatum.Enabled = False
                cmdIpaSelect.Enabled = True
            Else
                tbName.Enabled = True
                tbDienststelle.Enabled = True
                dtpGebdatum.Enabled = True
                cmdIpaSelect.Enabled = False
            End If
        Catch ex As Exception
            LogHandler.ShowError(GetType(FEditAusweis), "Fehler bei der Berechtigung " + ex.Message, ex)
        End Try
    End Sub
    Private Sub LoadStatus()
        Try
            ' Example: a record with an issue date shows "Ausgegeben" and enables only the return
            ' controls; without one it shows "Frei" and enables only the issue controls.
            If m_AusweisAusgegeben Then
                tbStatus.Text = "Ausgegeben"
                dtpAusgabedatum.Enabled = False
                cmdAusgabe.Enabled = False
                dtpRueckgabedatum.Enabled = True
                cmdRueckgabe.Enabled = True
            Else
                tbStatus.Text = "Frei"
                dtpAusgabedatum.Enabled = True
                cmdAusgabe.Enabled = True
                dtpRueckgabedatum.Enabled = False
                cmdRueckgabe.Enabled = False
            End If
        Catch ex As Exception
            LogHandler.ShowError(GetType(FEditAusweis), "Fehler beim Setzen des Status " + ex.Message, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Builds a two-row lookup table: 1 for assignment from the personnel database, 2 for free
    ''' issue.
    ''' </summary>
    Private Sub LoadComboAusgabe()
        Try
            Dim table As New DataTable
            ' The ids are integers, so that setting SelectedValue to 1 or 2 finds its row.
            table.Columns.Add("ID", GetType(Integer))
            table.Columns.Add("Ausgabe")

            Dim row As DataRow = table.NewRow()
            row("id") = 1
            row("ausgabe") = "Zuweisung aus der Personaldatenbank"

            table.Rows.Add(row)
            row = table.NewRow()
            row("id") = 2
            row("ausgabe") = "Freie Ausgabe"
            table.Rows.Add(row)
            ' DataTable column lookup ignores case, so "Id" resolves to the "ID" column.
            cmbAusgabe.ValueMember = "Id"
            cmbAusgabe.DisplayMember = "Ausgabe"
            cmbAusgabe.DataSource = table

        Catch ex As Exception
            LogHandler.ShowError(GetType(FEditAusweis), "Fehler beim Befüllen der Ausgabeform " + ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Any change of issue type discards the current person, so a number picked under one mode is
    ''' not kept under the other. Clearing these fields also fires their change handlers, which
    ''' enables saving.
    ''' </summary>
    Private Sub cmbAusgabe_SelectedValueChanged(sender As Object, e As System.EventArgs)
        Try
            tbName.Tag = ""
            tbName.Text = ""
            tbDienststelle.Text = ""
            dtpGebdatum.Value = Now
            If cmbAusgabe.SelectedValue = 1 Then
                tbName.Enabled = False
                tbDienststelle.Enabled = False
                dtpGebdatum.Enabled = False
                cmdIpaSelect.Enabled = True
            ElseIf cmbAusgabe.SelectedValue = 2 Then
                tbName.Enabled = True
                tbDienststelle.Enabled = True
                dtpGebdatum.Enabled = True
                cmdIpaSelect.Enabled = False
            End If
        Catch ex As Exception
            LogHandler.ShowError(GetType(FEditAusweis), "Fehler " + ex.Message, ex)
        End Try
    End Sub

    Private Sub cmdSave_Click(sender As Object, ByVal e As EventArgs) Handles cmdSave.Click
        Try
            ' "-1" is used only when the Tag was never set; once the combo has changed, the Tag
            ' holds an empty string, and that is passed on instead.
            Dim Pnr As String = "-1"
            If tbName.Tag IsNot Nothing Then
                Pnr = CStr(tbName.Tag)
            End If

            ' The birth date goes in as text together with its Checked flag, and the expected
            ' return date with its Checked flag, so the data layer can tell set dates from unset
            ' ones.
            If DBLayerAusweis.InsertUpdateAusweis(m_ds, tbAusweisnr.Text, tbAnmerkung.Text, m_mode, m_PnrZuw, _
                                               m_AusweisAutoid, tbDienststelle.Text, tbName.Text, Pnr, CStr(dtpGebdatum.Value), dtpGebdatum.Checked, dtpVorrRueckgabedt.Checked, dtpVorrRueckgabedt.Value) Then
                MsgBox("Speichern erfolgreich.", MsgBoxStyle.Information)
                ' Stays disabled until the next field change re-enables it; nothing happens when
                ' the call returns False.
                cmdSave.Enabled = False
            End If
        Catch ex As Exception
            LogHandler.ShowError(GetType(FEditAusweis), "Fehler beim Speichern der Daten." + ex.Message, ex)
        End Try
    End Sub

    Private Sub cmdCancel_Click(sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        Try
            Me.Close()
        Catch ex As Exception
            LogHandler.ShowError(GetType(FEditAusweis), "Fehler beim Schließen" + ex.Message, ex)

        End Try
    End Sub
    Private Sub cmdRueckgabe_Click(sender As Object, e As System.EventArgs) Handles cmdRueckgabe.Click
        Try
            If MsgBox("Wollen Sie den Ausweis zurückgeben?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                ' Stores the chosen return date with the current user's id; the pickers and state
                ' change only if the call succeeds.
                If DBLayerAusweis.SetRueckgabeDatum(m_ds, dtpRueckgabedatum.Value, m_AusweisAutoid, m_SecProvider.CurrentUser.ID) Then
                    dtpRueckgabedatum.Checked = True
                    dtpAusgabedatum.Checked = False
                    If chkBestaetigung.Checked Then
                        ' The report is narrowed through the @AusweisAutoid SQL parameter; the
                        ' personnel-number array passed to the constructor holds a single fixed
                        ' entry.
                        Dim Pnr() As String = {"000000-000-000"}
                        Dim Report As New BLL.DRARALIO.FReports(PlugInManager.ReportsPath, "PERS", Pnr, m_ds.Connection, "", m_SecProvider.CurrentUser.Name, BLL.DRARALIO.ReportWindowStyle.modal, EnumReportAusgabe.aufNormalPapier)
                        Report.Filter = BLL.DRARALIO.FReports.FilterScope.Personalnummer
                        Report.SQLParameters.Add("@AusweisAutoid", CStr(m_AusweisAutoid))
                        ' The same report serves issue and return; only the title and the two
                        ' label texts differ, and here the "from"/"to" labels are swapped compared
                        ' with issue.
                        Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("AusgabeRueckgabe", "Rückgabeschein"))
                        Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("Ausgabetext1", "Zurückgegeben an "))
                        Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("Ausgabetext", "Zurückgegeben von "))
                        Report.SelectedReport = "Ausgabe Personalausweis"
                        Report.SelectReportEnabled = False

                        ' The report window is shown first and then filled by RunReport.
                        Report.Show()
                        Report.RunReport()
                    End If
                    ' Clearing the flag before LoadStatus re-enables the issue controls and shows
                    ' "Frei".
                    m_AusweisAusgegeben = False
                    MsgBox("Rückgabe erfolgreich", MsgBoxStyle.Information)
                    LoadStatus()
                End If
            End If
        Catch ex As Exception
            LogHandler.ShowError(GetType(FEditAusweis), "Fehler  bei der Rückgabe" + ex.Message, ex)
        End Try
    End Sub
    Private Sub cmdAusgabe_Click(sender As Object, e As System.EventArgs) Handles cmdAusgabe.Click
        Try
            If MsgBox("Wollen Sie den Ausweis ausgeben?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                ' A new card that has not been saved has no key yet, so there is no record to
                ' stamp.
                If m_AusweisAutoid = 0 Then
                    MsgBox("Ausweis muss zuerst gespeichert werden.", MsgBoxStyle.Information)
                Else
                    ' The expected return date is passed only when its picker is checked;
                    ' otherwise Nothing is passed.
                    If DBLayerAusweis.SetAusgabeDatum(m_ds, dtpAusgabedatum.Value, m_AusweisAutoid, If(dtpVorrRueckgabedt.Checked, dtpVorrRueckgabedt.Value, Nothing), "", m_SecProvider.CurrentUser.ID) Then
                        If chkBestaetigung.Checked Then
                            Dim Pnr() As String = {"000000-000-000"}
                            Dim Report As New BLL.DRARALIO.FReports(PlugInManager.ReportsPath, "PERS", Pnr, m_ds.Connection, "", m_SecProvider.CurrentUser.Name, BLL.DRARALIO.ReportWindowStyle.modal, EnumReportAusgabe.aufNormalPapier)
                            Report.Filter = BLL.DRARALIO.FReports.FilterScope.Personalnummer
                            Report.SQLParameters.Add("@AusweisAutoid", CStr(m_AusweisAutoid))
                            Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("AusgabeRueckgabe", "Ausgabeschein"))
                            Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("Ausgabetext1", "Ausgegeben von "))
                            Report.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("Ausgabetext", "Ausgegeben an "))
                            Report.SelectedReport = "Ausgabe Personalausweis"
                            Report.SelectReportEnabled = False

                            Report.Show()
                            Report.RunReport()
                        End If
                        ' Setting the flag before LoadStatus locks the issue controls and enables
                        ' return.
                        m_AusweisAusgegeben = True
                        MsgBox("Ausgabe erfolgreich", MsgBoxStyle.Information)
                        LoadStatus()
                    End If
                End If
            End If
        Catch ex As Exception
            LogHandler.ShowError(GetType(FEditAusweis), "Fehler bei der Ausgabe " + ex.Message, ex)
        End Try

    End Sub
    ''' <summary>
    ''' Shared by all four text boxes, so that any edit makes saving possible.
    ''' </summary>
    Private Sub tbAusweisnr_TextChanged(sender As System.Object, e As System.EventArgs) Handles tbAusweisnr.TextChanged, tbDienststelle.TextChanged, tbName.TextChanged, tbAnmerkung.TextChanged
        Try
            cmdSave.Enabled = True
        Catch ex As Exception
            LogHandler.ShowError(GetType(FEditAusweis), "Fehler " + ex.Message, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Covers the expected return, issue and birth date pickers; the return date picker is not
    ''' wired here.
    ''' </summary>
    Private Sub dtpGebdatum_ValueChanged(sender As System.Object, e As System.EventArgs) Handles dtpVorrRueckgabedt.ValueChanged, dtpAusgabedatum.ValueChanged, dtpGebdatum.ValueChanged
        Try
            cmdSave.Enabled = True
        Catch ex As Exception
            LogHandler.ShowError(GetType(FEditAusweis), "Fehler  " + ex.Message, ex)
        End Try
    End Sub
    Private Sub cmdIpaSelect_Click(sender As Object, e As System.EventArgs) Handles cmdIpaSelect.Click
        Try
            ' The current number plus ";" is handed to the selector as its starting selection.
            Dim PersSel As New BLL.Persons.PersonSelector(tbName.Tag & ";", 1, m_ds, PersonSelector.FormContent.SelectFromInstitution, _
                                                          PersonSelector.FormInitialState.SearchByName, PersonSelector.ExternalActions.Done, Nothing)
            If PersSel.ShowSelector(Me) = DialogResult.OK Then
                ' The selector returns numbers joined by ";", which are removed; for example
                ' "12345;" becomes "12345".
                tbName.Tag = PersSel.PNRs.ToString.Replace(";", "")
                tbName.Text = PersSel.Names

            End If
        Catch ex As Exception
            LogHandler.ShowError(GetType(FEditAusweis), "Fehler beim Auswählen einer Person " + ex.Message, ex)
        End Try
    End Sub
End Class
