' Lets the user view and edit which persons are assigned to one virtual person, identified by the
' pnr column of the row passed in. The constructor builds the grid columns, loads the assignments
' and then applies edit rights from the person's type and dort value, in that order. Picker
' changes and delete-column clicks write to the database at once. Date, remark and inactive edits
' stay in the bound DataTable until Save. After each write, GetSetIdentVirtuellePerson recomputes
' the virtual person's ident and the grid is reloaded. m_ZugewiesenePNR, rebuilt on every load,
' carries the currently valid assignments from the grid to the person picker.
Imports TORTERIO
Imports TORTERIO.BLL
Imports TORTERIO.BLL.Persons
Imports TORTERIO.PlugInLib
Imports TORTERIO.XMLStructure

Public Class ucZuwVirtuellePerson

    ''' <summary>
    ''' Data source passed to every FMCommon, FMPerson and FMPersonVirtuelle call and used to run
    ''' the ident procedure.
    ''' </summary>
    Private m_ds As TORTERIODataSource
    ''' <summary>
    ''' PNR of the virtual person being edited, read from the caller's row in the constructor.
    ''' </summary>
    Private m_pnr As String = ""
    ''' <summary>
    ''' Semicolon-terminated list of assigned PNRs whose date window covers the current time, e.g.
    ''' "A;B;". LoadDG rebuilds it, and cmdIpaSelect_Click uses it as the picker's preselection and
    ''' as the old side of its comparison.
    ''' </summary>
    Private m_ZugewiesenePNR As String = ""
    ''' <summary>
    ''' Table bound to dgPers; grid edits collect here as Modified rows until cmdSave_Click writes
    ''' them, and each LoadDG replaces it.
    ''' </summary>
    Private m_dt As DataTable
    ''' <summary>
    ''' The caller's row; its ident column is overwritten after writes and then accepted, so the
    ''' caller does not see a pending change.
    ''' </summary>
    Private m_dr As DataRow

    ''' <summary>
    ''' Only AllowWrite is checked, and only to gate deleting assignments from the grid.
    ''' </summary>
    Private m_secPolVirtuellePerson As Secure.Interface.ISecurityPolicy

    ''' <summary>
    ''' The constructor reads this while it builds the columns, so detail columns start hidden
    ''' unless the value is set otherwise before that.
    ''' </summary>
    Private m_ShowDetailbelegungsDaten As Boolean
    Public Property ShowDetailbelegungsDaten As Boolean
        Get
            Return m_ShowDetailbelegungsDaten
        End Get
        Set
            ' Only a real change re-applies column visibility, so setting the same value does
            ' nothing.
            If Value <> m_ShowDetailbelegungsDaten Then
                m_ShowDetailbelegungsDaten = Value
                ReloadDetailVisibility()
            End If
        End Set
    End Property

    Public Sub New(ByVal ds As TORTERIODataSource, ByVal dr As DataRow, SecPolVirtuellePerson As Secure.Interface.ISecurityPolicy)
        ' Columns must exist before LoadDG binds data, because automatic column generation is
        ' turned off. An exception in any step is shown and the remaining steps are skipped.
        Try
            InitializeComponent()
            m_ds = ds
            m_dr = dr
            m_pnr = m_dr("pnr")
            m_secPolVirtuellePerson = SecPolVirtuellePerson
            ' Only the columns defined in LoadStruktur are shown, whatever the query returns.
            dgPers.AutoGenerateColumns = False
            tbPers.Text = FMCommon.GetPerson(m_ds, m_pnr)("fnam")
            LoadStruktur()
            LoadDG()
            LoadBerechtigung()
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucZuwVirtuellePerson), "Fehler beim New " & vbNewLine & ex.Message, ex)
        End Try
    End Sub

    Private Sub LoadStruktur()

        Try

            ' The fourth argument of each call is the DataTable field the column binds to; the
            ' read-only flag comes after the sizing mode.
            FMCommon.AddTextboxColumnToDG(dgPers, "colpnr", "PNR", "pnr", 70, 70, DataGridViewAutoSizeColumnsMode.None,
                                         True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            FMCommon.AddTextboxColumnToDG(dgPers, "colident", "Name", "ident", 100, 200,
                                          DataGridViewAutoSizeColumnsMode.Fill, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            FMCommon.AddDatumColumnToDG(dgPers, "colVon", "Von", "von", 90, DataGridViewAutoSizeColumnsMode.None, False, True, "", DataGridViewContentAlignment.MiddleLeft)
            FMCommon.AddDatumColumnToDG(dgPers, "colBis", "Bis", "bis", 90, DataGridViewAutoSizeColumnsMode.None, False, True, "", DataGridViewContentAlignment.MiddleLeft)
            FMCommon.AddTextboxColumnToDG(dgPers, "colNamensbemerkung", "Namensbemerkung", "Namensbemerkung", 100, 100,
                                          DataGridViewAutoSizeColumnsMode.None, False, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            FMCommon.AddTextboxColumnToDG(dgPers, "colDSTNRZK", "DSTNRZK ", "DSTNRZK", 100, 100, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            FMCommon.AddTextboxColumnToDG(dgPers, "colBELEG_TUERSNR", "Raum Nr", "TUERSNR", 10, 100, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            FMCommon.AddTextboxColumnToDG(dgPers, "colBELEG_RNUTZ", "Raum Nutzung", "NUTZUNG", 10, 100, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            FMCommon.AddTextboxColumnToDG(dgPers, "colBELEG_RTYP", "Raumtyp", "RAUM_TYP", 10, 100, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            FMCommon.AddTextboxColumnToDG(dgPers, "colBELEG_BELLIEG", "Liegenschaft", "BELEG_Wirtschaftskoerper", 10, 100, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            FMCommon.AddTextboxColumnToDG(dgPers, "colBELEG_BELOBJ", "Objekt", "BELEG_ObjektName", 10, 100, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            FMCommon.AddTextboxColumnToDG(dgPers, "colBELEG_BELGES", "Geschoss", "BELEG_GeschossName", 10, 100, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            FMCommon.AddTextboxColumnToDG(dgPers, "colBELEG_ABTNAME", "Bel. Abteilung", "ABT_NAME", 10, 100, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            FMCommon.AddTextboxColumnToDG(dgPers, "colBELEG_ABTNAME_LANG", "Bel. Abteilung lang", "ABT_NAME_LANG", 10, 100, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            FMCommon.AddCheckboxColumnToDG(dgPers, "colCHK", "Inaktiv", "inaktiv", 50,
                                           DataGridViewAutoSizeColumnsMode.None, False, True, False)
            FMCommon.AddDeleteColumnToDG(dgPers)
            ' Details ggf. aus oder einschalten
            For Each c As DataGridViewColumn In dgPers.Columns
                ' All Belegung detail columns share the colBELEG_ prefix, so this pattern switches
                ' them as one group.
                If (c.Name Like "colBELEG_*") Then
                    c.Visible = ShowDetailbelegungsDaten
                End If
            Next
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucZuwVirtuellePerson), "Fehler bei den Struktur " & vbNewLine & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Repeats the visibility loop from LoadStruktur so the property setter can switch the detail
    ''' columns after the grid is built.
    ''' </summary>
    Private Sub ReloadDetailVisibility()

        For Each c As DataGridViewColumn In dgPers.Columns
            If (c.Name Like "colBELEG_*") Then
                c.Visible = ShowDetailbelegungsDaten
            End If

        Next
    End Sub

    Private Sub LoadDG()
        Try

            ' The checkbox decides whether inactive assignments are fetched as well.
            m_dt = FMPersonVirtuelle.GetZuweisungVirtuellePersonAktivInaktiv(m_ds, m_pnr, chkShowInaktive.Checked)
            dgPers.DataSource = m_dt
            ' An assignment counts as current when Now lies in its window, and a null von or bis
            ' leaves that side open. Example: von yesterday and bis null is added, while von
            ' tomorrow is skipped. Skipped rows still appear in the grid.
            m_ZugewiesenePNR = ""
            For Each dr As DataRow In m_dt.Rows
                If IsDBNull(dr("von")) AndAlso IsDBNull(dr("bis")) Then
                    m_ZugewiesenePNR &= dr("pnr") & ";"
                ElseIf IsDBNull(dr("bis")) AndAlso dr("von") <= Now Then
                    m_ZugewiesenePNR &= dr("pnr") & ";"
                ElseIf IsDBNull(dr("von")) AndAlso dr("bis") >= Now Then
                    m_ZugewiesenePNR &= dr("pnr") & ";"
                ElseIf Not IsDBNull(dr("von")) AndAlso Not IsDBNull(dr("bis")) AndAlso dr("von") <= Now AndAlso dr("bis") >= Now Then
                    m_ZugewiesenePNR &= dr("pnr") & ";"
                End If
            Next

            ' Any unsaved grid edits were dropped with the old table, so Save starts disabled
            ' again.
            cmdSave.Enabled = False
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucZuwVirtuellePerson), "Fehler bei den Daten " & vbNewLine & ex.Message, ex)
        End Try
    End Sub

    Private Sub LoadBerechtigung()
        Try
            ' Only externeVirtuell persons change the enabled state; other types keep the
            ' designer's settings.
            If m_dr("perstype") = enumPersTypes.externeVirtuell Then
                ' TrimEnd(Nothing) removes trailing whitespace, so a dort of only spaces counts as
                ' empty.
                If IsDBNull(m_dr("dort")) OrElse m_dr("dort").ToString.TrimEnd(Nothing) = String.Empty Then
                    'Wenn kein Dort dann als Vitual rein bearbeiten erlauben
                    TableLayoutPanel1.Enabled = True
                    tbPers.Enabled = False
                Else
                    'Wenn echtes Dort dann Änderung nicht erlauben
                    TableLayoutPanel1.Enabled = False
                End If
            End If
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucZuwVirtuellePerson), "'Fehler bei der Berechtigung " & vbNewLine & ex.Message, ex)
        End Try
    End Sub

    Private Sub cmdIpaSelect_Click(sender As Object, e As EventArgs) Handles cmdIpaSelect.Click
        Try
            Dim sel As PersonSelector
            ' The picker opens with the current assignments preselected and, through
            ' ShowVirtuellePersonen, without virtual persons.
            sel = New PersonSelector(m_ZugewiesenePNR, 50, m_ds, "T_FMS_PERSON")
            sel.ShowVirtuellePersonen = False
            If sel.ShowSelector(Nothing) = DialogResult.OK Then
                Dim nichtMehrGewaehlt As Boolean = True
                Dim istNeu As Boolean = True
                ' The trailing semicolon yields an empty last entry in both arrays, which the
                ' empty-string checks below skip.
                Dim pnrneu As String() = sel.PNRs.ToString.Split(";"c)
                Dim pnrvorhanden As String() = m_ZugewiesenePNR.Split(";"c)

                'löschen falls man in der Auswahl welche weg genommen hat
                For Each pnr As String In pnrvorhanden
                    nichtMehrGewaehlt = True
                    If Not pnr = String.Empty Then
                        For Each pnrn As String In pnrneu
                            If pnrn = pnr Then
                                nichtMehrGewaehlt = False
                                Exit For
                            End If
                        Next
                        If nichtMehrGewaehlt = True Then
                            FMPersonVirtuelle.DelZuweisungVirtuelle(m_ds, pnr, m_pnr)
                        End If
                    End If
                Next

                'neu Anlegen
                For Each pnrneuPruef As String In pnrneu
                    istNeu = True
                    If Not pnrneuPruef = String.Empty Then
                        For Each pnrPruef As String In pnrvorhanden
                            If pnrneuPruef = pnrPruef Then
                                istNeu = False
                                Exit For
                            End If
                        Next
                        If istNeu = True Then
                            FMPersonVirtuelle.InsertVirtuellePerson(m_ds, m_pnr, pnrneuPruef, PlugInManager.Instance.SecurityProvider.CurrentUser.ID)
                        End If
                    End If
                Next
                'Ident anpassen
                m_ds.ExcecuteProcedureQuery("GetSetIdentVirtuellePerson", New System.Data.Common.DbParameter() {
                                           m_ds.GetNewParameter("@PNR", m_pnr),
                                           m_ds.GetNewParameter("@Datum", Now),
                                           m_ds.GetNewParameter("@returnValue", 0),
                                           m_ds.GetNewParameter("@IdentNeuOutput", "")
                                           })
                ' Reads the recomputed ident from the person table into the caller's row; this
                ' assumes the person row exists.
                m_dr("ident") = FMPerson.GetPersonByPNR(m_ds, m_pnr).Rows(0)("ident").ToString
                m_dr.AcceptChanges()
                LoadDG()
            End If
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucZuwVirtuellePerson), "Fehler bei der Personenauswahl " & vbNewLine & ex.Message, ex)
        End Try
    End Sub

    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        ' Closes the hosting form; grid edits that were not saved are not written.
        ParentForm.Close()
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try
            ' Only Modified rows need writing. The grid allows no added rows, and deletes go
            ' straight to the database. The edit of the current row is ended first.
            dgPers.EndEdit()
            ' Commits the pending edit of the current row into m_dt, so that row's RowState is
            ' Modified before the loop checks it.
            dgPers.BindingContext(m_dt).EndCurrentEdit()
            For Each row As DataRow In m_dt.Rows
                If row.RowState = DataRowState.Modified Then
                    FMPersonVirtuelle.UpdateDatenVirtuellePerson(m_ds, row, PlugInManager.Instance.SecurityProvider.CurrentUser.ID)
                End If
            Next
            'Fnam setzen
            FMPersonVirtuelle.UpdateFNameFuerVirtuelle(m_ds, tbPers.Text, m_pnr)
            'ident anpassen
            m_ds.ExcecuteProcedureQuery("GetSetIdentVirtuellePerson", New System.Data.Common.DbParameter() {
                                       m_ds.GetNewParameter("@PNR", m_pnr),
                                       m_ds.GetNewParameter("@Datum", Now),
                                       m_ds.GetNewParameter("@returnValue", 0),
                                       m_ds.GetNewParameter("@IdentNeuOutput", "")
                                       })
            Dim dtPers As DataTable = FMPerson.GetPersonByPNR(m_ds, m_pnr)
            ' Unlike the picker path, the ident is refreshed only if the person row is found.
            If dtPers.Rows.Count > 0 Then
                m_dr("ident") = dtPers.Rows(0)("ident")
                m_dr.AcceptChanges()
            End If
            ' Reloading replaces m_dt, so the saved rows no longer count as Modified.
            LoadDG()
            MsgBox("Speichern erfolgreich", MsgBoxStyle.Information)
            cmdSave.Enabled = False
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucZuwVirtuellePerson), "Fehler beim Speichern " & vbNewLine & ex.Message, ex)
        End Try


    End Sub

    Private Sub dgPers_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgPers.CellContentClick
        Try
            ' Clicks on header cells carry index -1 and are ignored.
            If (e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0) Then

                Dim drToDelete As DataRowView = DirectCast(dgPers.Rows(e.RowIndex).DataBoundItem, DataRowView)
                'löschen
                If m_secPolVirtuellePerson.AllowWrite Then
                    If dgPers.Columns(e.ColumnIndex).Name = "colDelete" Then
                        If (MsgBox("Wollen Sie die zugewiesene Person wirklich löschen?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes) Then
                            FMPersonVirtuelle.DelZuweisungVirtuelle(m_ds, drToDelete("zuwpnr"), m_pnr)
                            ' The ident is recomputed in the database, but the caller's row keeps
                            ' its old ident on this path.
                            m_ds.ExcecuteProcedureQuery("GetSetIdentVirtuellePerson", New System.Data.Common.DbParameter() {
                                   m_ds.GetNewParameter("@PNR", m_pnr),
                                   m_ds.GetNewParameter("@Datum", Now),
                                   m_ds.GetNewParameter("@returnValue", 0),
                                   m_ds.GetNewParameter("@IdentNeuOutput", "")
                                   })
                            LoadDG()
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucZuwVirtuellePerson), "Fehler" & ex.Message, ex)
        End Try
    End Sub

    Private Sub dgPers_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dgPers.CellValueChanged
        ' Any committed cell change enables Save; nothing checks whether the value actually
        ' differs.
        cmdSave.Enabled = True
    End Sub

    Private Sub tbPers_TextChanged(sender As Object, e As EventArgs) Handles tbPers.TextChanged
        cmdSave.Enabled = True
    End Sub


    Private Sub dgPers_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles dgPers.DataError
        ' Handling the event suppresses the grid's default error dialog. Cancel keeps the bad
        ' value, such as an unparsable date, from being committed.
        e.Cancel = True
    End Sub

    Private Sub chkShowInaktive_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowInaktive.CheckedChanged
        ' Reloading on toggle drops any unsaved grid edits.
        LoadDG()
    End Sub

    Private Sub cmdReport_Click(sender As Object, e As EventArgs) Handles cmdReport.Click
        ' The report is shown modally for the same virtual person and disposed once closed.
        Dim bericht As New FBericht(m_ds, m_pnr)
        bericht.StartPosition = FormStartPosition.CenterParent
        bericht.ShowDialog()
        bericht.Dispose()
    End Sub
End Class
