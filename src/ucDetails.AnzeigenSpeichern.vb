' Shows one person row in the bound controls and writes edits back into that row. It saves the
' person, the additional data, the card and the reminders in one pass, and it handles issuing and
' returning the person's card. m_Row is the row being edited, and m_BoundControls maps lowercase
' column names to controls. m_EnableEvents stops text changes from reaching m_Row while SelectRow
' fills the controls. SelectRow must set m_Row before txt_TextChanged can record edits, and
' cmdSave_Click then writes them. AcceptChanges after a save or a card change keeps SelectRow from
' asking about the same row again.
Imports ISH
Imports ISH.BLL
Imports ISH.PlugInLib
Imports ISH.XMLStructure
Imports ISH.XMLStructure.DB
Imports ISH.ISHCollections
Partial Public Class ucDetails
  Inherits UserControl

#Region "Öffentliche Funktionen"

  ''' <summary>
  ''' Loads dr into the form. First it settles the previous row: with write permission and a changed
  ''' row it offers to save; in every other case it discards the edits. It then fills the controls,
  ''' arranges the tabs by person type, reloads the dependent data and disables the save buttons.
  ''' Passing Nothing clears the form and disables the tabs.
  ''' </summary>
  Public Sub SelectRow(ByVal dr As DataRow)
    Try
      ' While m_EnableEvents is False, calls are ignored and txt_TextChanged writes nothing. It is
      ' False during loading so that filling the controls does not mark the row as changed.
      If Not m_EnableEvents Then
        Exit Sub
      End If

      Try
        m_EnableEvents = False

        If Not m_Row Is Nothing Then
          If m_SecPol.AllowWrite AndAlso m_Row.RowState <> DataRowState.Unchanged Then
            If MsgBox("Sie haben Daten verändert die noch nicht gespeichert wurden! Wollen Sie die Daten jetzt speichern?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Speichern...") = MsgBoxResult.Yes Then
              ' The "Yes" answer clicks the save button of the active tab, so the normal save path
              ' runs; on other tabs the save runs without a click. "No" discards the changes.
              If tabMain.SelectedTab Is tpOverview Then
                cmdSave.PerformClick()
              ElseIf tabMain.SelectedTab Is tpDetails2 Then
                cmdSave1.PerformClick()
              Else
                cmdSave_Click(cmdSave, EventArgs.Empty)
              End If
            Else
              m_Row.RejectChanges()
              m_Row.CancelEdit()
            End If
          Else
            ' RejectChanges followed by CancelEdit drops both committed and proposed edits, so the
            ' old row is left Unchanged when the user moves away.
            m_Row.RejectChanges()
            m_Row.CancelEdit()
          End If
        End If

        If dr Is Nothing Then
          m_Row = Nothing
          Dim ctrl As Control
          ' Combos that are not in m_ListOfComboCol also get SelectedValue "" so that a bound
          ' selection does not stay visible for the empty form.
          For Each ctrl In m_BoundControls.Values
            ctrl.Text = ""
            If Not m_ListOfComboCol.Contains(ctrl.Name) AndAlso TypeOf ctrl Is ComboBox Then CType(ctrl, ComboBox).SelectedValue = ""
          Next

          imgPreview.Image = Nothing
          lblNoImFound.Visible = False

          tabMain.Enabled = False
        Else
          ' Looks up the client name by pnr; when no match comes back, the field is emptied
          ' instead of showing the previous person's value.
          Dim o As Object = GetMandantName(m_ds, dr("pnr"))
          If o Is Nothing Then
            tbMandant.Text = ""
          Else
            tbMandant.Text = o("MANDANT_NAME")
          End If
          tabMain.Enabled = True
          Dim c As DataColumn
          ' Controls are found by lowercase column name. Columns without an entry in
          ' m_BoundControls are skipped.
          For Each c In dr.Table.Columns
            If m_BoundControls.ContainsKey(c.ColumnName.ToLower) Then

              Dim ctrl As Control = m_BoundControls(c.ColumnName.ToLower)

              ' A DBNull value clears the control and unchecks date pickers. The gender combo is
              ' excluded so that it reaches the branch that shows "ND" for a missing value.
              If IsDBNull(dr(c.ColumnName)) AndAlso ctrl IsNot cmbGeschlecht Then
                ctrl.Text = ""
                If TypeOf ctrl Is DateTimePicker Then CType(ctrl, DateTimePicker).Checked = False
              ElseIf m_ListOfDtCol.Contains(c.ColumnName.ToLower) Then
                ' For date columns, the Checked flag records whether a date exists. A value that
                ' is empty after removing spaces shows Now but stays unchecked, so "   " counts as
                ' no date. Only some date columns are enabled again here.
                If dr(c.ColumnName).ToString.Replace(" ", "") <> String.Empty Then
                  Dim dtp As DateTimePicker = ctrl

                  dtp.Value = ConvertFMSPersonDate(dr(c.ColumnName))
                  dtp.Checked = True
                  If c.ColumnName = "gebdat" OrElse c.ColumnName = "ausgabedatum" OrElse c.ColumnName = "rueckgabedatum" Then
                    dtp.Enabled = True
                  End If
                Else
                  Dim dtp As DateTimePicker = ctrl

                  dtp.Value = Now
                  dtp.Checked = False

                  If c.ColumnName = "gebdat" Then dtp.Enabled = True
                End If
              ElseIf TypeOf ctrl Is TextBox Then
                If c.DataType.Name = GetType(DateTime).Name Then
                  ' DateTime columns shown in text boxes use a day.month.four-digit-year format
                  ' with two-digit day and month. Other values drop trailing spaces, which
                  ' fixed-width text columns carry.
                  ctrl.Text = Format(dr(c.ColumnName), "dd.MM.yyyy")
                Else
                  ctrl.Text = dr(c.ColumnName).ToString.TrimEnd(" ")
                End If
              ElseIf TypeOf ctrl Is ComboBox Then
                Dim cbo As ComboBox = ctrl
                If Not cbo.DataSource Is Nothing Then
                  ' A combo listed in m_ListOfComboCol shows the stored text freely and has no
                  ' selected item. A blank value shows the prompt "Bitte wählen" instead.
                  If m_ListOfComboCol.Contains(ctrl.Name) Then
                    If dr(c.ColumnName).ToString.Replace(" ", "") = String.Empty Then
                      cbo.SelectedItem = Nothing
                      cbo.SelectedIndex = -1
                      cbo.Text = "Bitte wählen"
                    Else
                      Dim col As String = dr(c.ColumnName).ToString.TrimEnd(" ")
                      cbo.SelectedItem = Nothing
                      cbo.SelectedIndex = -1
                      cbo.Text = IIf(IsDBNull(col), "", col)
                    End If
                  Else
                    Dim col As String = dr(c.ColumnName).ToString.TrimEnd(" ")
                    ' Other combos with a data source select the list entry whose value equals the
                    ' stored text.
                    cbo.SelectedValue = IIf(IsDBNull(col), "", col)
                  End If
                Else
                  Dim col As String = dr(c.ColumnName).ToString.TrimEnd(" ")
                  If cbo Is cmbGeschlecht Then
                    ' A missing value, an empty value or "0" shows "ND". txt_TextChanged turns
                    ' "ND" back into "0", so the stored value survives a round trip.
                    cbo.Text = IIf(IsDBNull(dr(c.ColumnName)) OrElse col Is String.Empty OrElse col = "0", "ND", col)
                  Else
                    cbo.Text = IIf(IsDBNull(col), "", col)
                  End If
                End If
              ElseIf TypeOf ctrl Is NumericUpDown Then
                Dim num As NumericUpDown = ctrl
                ' The value is passed as text and converted to the control's numeric Value.
                num.Value = dr(c.ColumnName).ToString
              End If
            End If
          Next

          ' Tab layout depends on perstype. HiddenPage and HiddenPageVirtuelle keep removed pages
          ' between calls. The virtual branch moves every other page into HiddenPage, and the
          ' other branches add them back and park tabVirtuelle. Restored pages are appended after
          ' the pages still present.
          If dr("perstype") = 10 Then
            cmbPerstyp.Visible = False
            cmdMitarbeitertypEdit.Visible = False

            If Not HiddenPage Is Nothing Then
              For Each thispage As TabPage In HiddenPage
                tabMain.TabPages.Add(thispage)
              Next
              If HiddenPageVirtuelle.Count = 0 Then
                HiddenPageVirtuelle.Add(tabVirtuelle)
              End If
              tabMain.TabPages.Remove(tabVirtuelle)
              HiddenPage.Clear()
            End If

          ElseIf dr("perstype") = 10005 OrElse dr("perstype") = 10010 Then
            ' For these two types, the first tab is selected and all tabs are disabled, so the row
            ' is only shown.
            tabMain.SelectedIndex = 0
            tabMain.Enabled = False
            cmbPerstyp.Visible = True
          ElseIf dr("perstype") = enumPersTypes.virtuell Or dr("perstype") = enumPersTypes.externeVirtuell Then
            ' ToList takes a copy because pages are removed from TabPages inside the loop, which
            ' would break an enumeration of the live collection.
            For Each _Page As TabPage In tabMain.TabPages.Cast(Of TabPage).ToList
              If _Page.Name <> "tabVirtuelle" Then
                HiddenPage.Add(_Page)
                tabMain.TabPages.Remove(_Page)
              End If
            Next

            If HiddenPageVirtuelle.Count > 0 Then
              ' The virtual tab comes back only if an earlier call parked it, so it is never added
              ' twice.
              tabMain.TabPages.Add(HiddenPageVirtuelle(0))
              HiddenPageVirtuelle.Clear()
            End If
          Else
            cmbPerstyp.Visible = True
            cmdMitarbeitertypEdit.Visible = True

            If Not HiddenPage Is Nothing Then
              For Each thispage As TabPage In HiddenPage
                tabMain.TabPages.Add(thispage)
              Next
              If HiddenPageVirtuelle.Count = 0 Then
                HiddenPageVirtuelle.Add(tabVirtuelle)
              End If

              tabMain.TabPages.Remove(tabVirtuelle)
              HiddenPage.Clear()
            End If
          End If
          tabMain.SelectedTab.Show()
          ' m_Row changes only after all controls are filled. The reminder and virtual data that
          ' follow are loaded for this row's pnr.
          m_Row = dr

          LoadDatenErinnerung()
          LoadDatenVirtuelle(m_Row("pnr"))
        End If
        'end if

        LoadExtendedDaten()
        ' These loaders run in both branches, so the card data also refreshes when the form is
        ' cleared.
        LoadAusweisdaten()
        LoadDatenVirZuwPers()

        ' The controls now match the stored data, so the save buttons start disabled.
        ' txt_TextChanged enables cmdSave and cmdSave1 again after an edit.
        cmdSave.Enabled = False
        cmdSave1.Enabled = False
        cmdSaveZusatz.Enabled = False
        cmdSaveErinnerung.Enabled = False
      Catch ex As Exception
        LogHandler.ShowError(GetType(ucDetails), "Fehler " & ex.Message, ex)
      End Try
      ' Runs after the inner Try, so an error while loading still turns the events back on.
      m_EnableEvents = True
    Catch ex As Exception
      LogHandler.ShowError(GetType(ucDetails), "Fehler " & ex.Message, ex)
    End Try
  End Sub

  Public Sub SelectedGraphElementsChanged(Elements As TORTERIOHashArrayList)

  End Sub

#End Region

#Region "Control Informationen"

  Private Sub txt_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
  End Sub

  Private Sub cmb_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
    If TypeOf sender Is Control Then
      Dim ctrl As Control = sender
      If m_BoundControls.ContainsKey(ctrl.Tag.ToString.ToLower) Then
        Dim cbo As ComboBox = sender
      End If
    End If
  End Sub

  ''' <summary>
  ''' Returns an error message, or an empty string when Value suits the column. An empty value is
  ''' accepted for nullable columns. Strings are too long only when MaxLength is set, since -1 means
  ''' no limit; for example, MaxLength 10 with 12 characters gives "Eingabe zu lang.". Integer and
  ''' Double values must parse. Boolean values are not checked, and any exception yields an empty
  ''' string.
  ''' </summary>
  Private Function CheckData(ByVal Value As String, ByVal dc As DataColumn) As String
    Try
      'Check NULL
      If dc.AllowDBNull AndAlso Value = String.Empty Then Return String.Empty

      Select Case dc.DataType.FullName
        Case GetType(String).FullName
          Try
            If Value.Length > dc.MaxLength AndAlso dc.MaxLength > -1 Then Return "Eingabe zu lang."
          Catch ex As Exception
          End Try

        Case GetType(Integer).FullName
          Try
            Dim i As Integer = Integer.Parse(Value)
          Catch ex As Exception
            Return "Eingabe ist keine gültige Zahl!"
          End Try

        Case GetType(Double).FullName
          Try
            Dim d As Double = Double.Parse(Value)
          Catch ex As Exception
            Return "Eingabe ist keine gültige Kommazahl!"
          End Try

        Case GetType(Boolean).FullName
      End Select
    Catch ex As Exception
    End Try

    Return String.Empty
  End Function

  ''' <summary>
  ''' Copies a control's text into the m_Row column named by the control's Tag in lowercase.
  ''' BeginRowEdit runs first so the value becomes a proposed edit, which SelectRow can drop with
  ''' CancelEdit. Errors are swallowed.
  ''' </summary>
  Private Sub txt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    Try
      If m_EnableEvents Then
        cmdSave.Enabled = m_SecPol.AllowWrite
        cmdSave1.Enabled = m_SecPol.AllowWrite

        Dim s As String = CType(sender, Control).Tag.ToString.ToLower
        If m_BoundControls.ContainsKey(s) AndAlso Not m_Row Is Nothing Then
          BeginRowEdit()
          If sender Is cmbGeschlecht Then
            Dim t As String = CType(sender, Control).Text
            m_Row(s) = IIf(t = "ND", "0", t)
          Else
            m_Row(s) = CType(sender, Control).Text
          End If
        End If
      End If
    Catch ex As Exception
    End Try
  End Sub

  ''' <summary>
  ''' All five save buttons run the same full save, so saving on any tab also saves the other parts.
  ''' Nothing is saved in new mode. The external number is checked only when its text box was
  ''' modified.
  ''' </summary>
  Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click, cmdSave1.Click, cmdSaveAusweis.Click, cmdSaveErinnerung.Click, cmdSaveZusatz.Click
    Try
      Dim pnrOk As Boolean = True
      If Not m_ModeNew Then
        If tbExtPNR.Modified Then
          pnrOk = CheckExtPNRFree(m_ds, tbExtPNR.Text, m_Row("pnr"))
        End If
        If Not pnrOk Then
          MsgBox("Die eingetragene Externe Personalnummer wird bereits verwendet!" & vbCrLf & vbCrLf & "Es konnte nicht gespeichert werden!", MsgBoxStyle.Exclamation)
        Else
          ' The Checked states of the date pickers let UpdatePerson tell an empty date apart from
          ' the value the picker shows. On success, EndEdit commits the proposed values and
          ' AcceptChanges makes the row Unchanged.
          Dim personGespeichert As Boolean = UpdatePerson(m_ds, m_Row, cmbPerstyp.SelectedValue, dtpAbwVon.Checked, dtpAbwBis.Checked, dtpEin.Checked, dtpAus.Checked, dtpPensDat.Checked, cmbPerstyp.Visible, dtpGeb.Checked, nud_Beschaeftigungsdauer.Visible)
          If personGespeichert Then
            m_Row.EndEdit()
            m_Row.AcceptChanges()
            cmdSave.Enabled = False
          End If
          Dim allesGespeichert As Boolean = personGespeichert

          ' The additional data is saved even when the person update failed; any failure clears
          ' allesGespeichert so the success message is held back.
          If SpeichernZusaetzlicheDaten(m_ds, m_Row("pnr"), m_Row("dvernr"), tbBemerkung.Text, tbVorgesetzter.Text, tbBeschaeftigungsart.Text, tbMentor.Text, rohrpostaddr.Text, cbKeineBelegungNotwendig.Checked) Then
            cmdSaveZusatz.Enabled = False
          Else
            allesGespeichert = False
          End If

          Dim modus As EnumAusweis = EnumAusweis.Bearbeiten
          ' A card id of DBNull switches to Neu mode, and the column gets 0 before the call.
          If IsDBNull(m_Row("ausweisautoid")) Then
            modus = EnumAusweis.Neu
            m_Row("ausweisautoid") = 0
          End If
          If InsertUpdateAusweis(m_ds, cmbAusweisnr.Text.TrimEnd(), tbAnmerkung.Text, modus, True, m_Row("ausweisautoid"), "", "", m_Row("Pnr"), "", False, dtpVorRueckgabedatum.Checked, dtpVorRueckgabedatum.Value) Then
            cmdSaveAusweis.Enabled = False
            ' AcceptChanges marks the row as unchanged so that switching rows does not ask about
            ' the save again, once the person itself is saved.
            If personGespeichert Then m_Row.AcceptChanges()
          Else
            allesGespeichert = False
          End If

          Dim erinnerungGespeichert As Boolean = False
          ' Only modified reminder rows are written. A row without a reminder date is skipped with
          ' a message and does not count as a failure.
          For Each row As DataRow In m_dtErinnerung.Rows
            If row.RowState = DataRowState.Modified Then
              If row("Erinnerungdt").ToString <> String.Empty Then
                If UpdateErinnerung(m_ds, row, m_SecProvider.CurrentUser.ID) Then
                  erinnerungGespeichert = True
                Else
                  allesGespeichert = False
                End If
              Else
                MsgBox("Bitte tragen Sie ein Erinnerungsdatum ein.", MsgBoxStyle.Information)
              End If
            End If
          Next
          If erinnerungGespeichert Then
            cmdSaveErinnerung.Enabled = False
          End If

          If allesGespeichert Then MsgBox("Speichern erfolgreich", MsgBoxStyle.Information, "Personaldatenverwaltung...")
        End If
      End If
    Catch ex As Exception
      LogHandler.LogError(GetType(ucDetails), "Fehler beim Speichern" & ex.Message, ex)
    End Try
  End Sub

  Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
  End Sub

  ''' <summary>
  ''' BeginEdit is called only from the Unchanged state, so later text changes add to the same edit
  ''' instead of starting another.
  ''' </summary>
  Private Sub BeginRowEdit()
    If Not m_Row Is Nothing AndAlso m_Row.RowState = DataRowState.Unchanged Then m_Row.BeginEdit()
  End Sub

#End Region


  ''' <summary>
  ''' Builds the room label from tuersnr. When tuersnr is empty it uses raumbuchnummer, and when
  ''' both are empty it uses RKV_ID. For example, an empty tuersnr and "R12" give "R12". RaumId
  ''' &amp; "" turns Nothing into an empty string, and single quotes are doubled inside the SQL
  ''' literal.
  ''' </summary>
  Private Function GetRaumBez(ByVal RaumId As Object) As String
    Dim sql As String
    sql = "select " & vbCrLf
    sql &= "tuersnr + " & vbCrLf
    sql &= "case when len(tuersnr)=0 then raumbuchnummer else '' end + " & vbCrLf
    sql &= "case when len(tuersnr + raumbuchnummer)=0 then RKV_ID else '' end as raumbez" & vbCrLf
    sql &= "from qrr_raum where RKV_ID='" & (RaumId & "").Replace("'", "''") & "'"
    Dim w As Object = m_ds.GetValue(sql)
    ' An empty query result returns a fixed German message instead of a label.
    If w <> String.Empty Then
      Return w
    Else
      Return "keine zugehörigen Rauminformationen gefunden!"
    End If
  End Function

  ''' <summary>
  ''' Opens the type editor modally over the parent and disposes it once it closes.
  ''' </summary>
  Private Sub cmdMitarbeitertypEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMitarbeitertypEdit.Click
    Try
      Dim fMitarbeitertypen As New FMitarbeitertypenEdit(m_ds)
      fMitarbeitertypen.StartPosition = FormStartPosition.CenterParent
      fMitarbeitertypen.ShowDialog()
      fMitarbeitertypen.Dispose()
    Catch ex As Exception
      LogHandler.ShowError(GetType(ucDetails), "Fehler beim Mitarbeitertypen bearbeiten" & ex.Message, ex)
    End Try
  End Sub

#Region "AusweisAusgabe"

  Private Sub cmdAusgabe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAusgabe.Click
    Try
      ' A SelectedValue of -1 is treated as no card chosen.
      If cmbAusweisnr.SelectedValue <> -1 Then
        If MsgBox("Wollen Sie die den Ausweis ausgeben?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then
          ' The planned return date is passed only when its picker is checked; otherwise Nothing
          ' is sent.
          If SetAusgabeDatum(m_ds, dtpAusgabedatum.Value, cmbAusweisnr.SelectedValue, If(dtpVorRueckgabedatum.Checked, dtpVorRueckgabedatum.Value, Nothing), m_Row("pnr"), m_SecProvider.CurrentUser.ID) Then
            ' The issued card id is stored and accepted, so the row does not count as unsaved and
            ' the save prompt does not appear; unsaved person edits are ended and keep the row unsaved.
            Dim ungespeichert As Boolean = m_Row.RowState <> DataRowState.Unchanged OrElse m_Row.HasVersion(DataRowVersion.Proposed)
            m_Row("ausweisautoid") = cmbAusweisnr.SelectedValue
            If ungespeichert Then m_Row.EndEdit() Else m_Row.AcceptChanges()
            ' Reloads the card data so the card tab shows the issue just saved.
            LoadAusweisdaten()

            ' With confirmation selected, it opens a fixed report for this card id, and the user
            ' cannot pick another report. Show comes before RunReport so the window exists when
            ' the report runs.
            If chkBestaetigung.Checked Then
              Dim objekte() As String = {"000000-000-000"}
              Dim myreports As New TORTERIO.BLL.DRARALIO.FReports(PlugInManager.ReportsPath, "PERSDIREKT", objekte, m_ds.Connection, "", m_SecProvider.CurrentUser.Name, BLL.DRARALIO.ReportWindowStyle.ReportSchema, BLL.DRARALIO.EnumReportAusgabe.Logo)
              myreports.Filter = BLL.DRARALIO.FReports.FilterScope.NoFilter
              myreports.SQLParameters.Add("@AusweisAutoid", m_Row("ausweisautoid"))
              myreports.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("AusgabeRueckgabe", "Ausgabeschein"))
              myreports.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("Ausgabetext1", "Ausgegeben von "))
              myreports.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("Ausgabetext", "Ausgegeben an "))
              myreports.SelectedReport = "Ausgabe Personalausweis"
              myreports.SelectReportEnabled = False ' Benutzer hat keine Berechtigung einen anderen Bericht auszuwählen

              myreports.Show()
              myreports.RunReport()
            End If

            MsgBox("Ausgabe erfolgreich", MsgBoxStyle.Information)
          End If
        End If
      Else
        MsgBox("Noch kein Ausweis ausgewählt.", MsgBoxStyle.Information)
      End If
    Catch ex As Exception
      LogHandler.ShowError(GetType(ucDetails), "Fehler bei der Ausgabe " & ex.Message, ex)
    End Try
  End Sub

  Private Sub cmdRueckgabe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRueckgabe.Click
    Try

      If MsgBox("Wollen Sie den Ausweis zurückgeben?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then
        ' Returns the card currently selected in the combo, dated from dtpRueckgabe.
        If SetRueckgabeDatum(m_ds, dtpRueckgabe.Value, cmbAusweisnr.SelectedValue, m_SecProvider.CurrentUser.ID) Then

          If chkBestaetigung.Checked Then
            Dim objekte() As String = {"000000-000-000"}
            Dim myreports As New TORTERIO.BLL.DRARALIO.FReports(PlugInManager.ReportsPath, "PERS", objekte, m_ds.Connection, "", m_SecProvider.CurrentUser.Name, BLL.DRARALIO.ReportWindowStyle.ReportSchema, BLL.DRARALIO.EnumReportAusgabe.Logo)
            myreports.Filter = BLL.DRARALIO.FReports.FilterScope.NoFilter
            ' The report reads the card id from m_Row before the row's card id is cleared, so this
            ' step must stay ahead of that assignment.
            myreports.SQLParameters.Add("@AusweisAutoid", m_Row("Ausweisautoid"))
            myreports.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("AusgabeRueckgabe", "Rückgabeschein"))
            myreports.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("Ausgabetext1", "Zurückgegeben an "))
            myreports.ReportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("Ausgabetext", "Zurückgegeben von "))
            myreports.SelectedReport = "Ausgabe Personalausweis"
            myreports.SelectReportEnabled = False ' Benutzer hat keine Berechtigung einen anderen Bericht auszuwählen

            myreports.Show()
            myreports.RunReport()
          End If
          ' The person no longer holds a card. Accepting the change keeps the row from counting as
          ' unsaved, unless the person has unsaved edits; those are ended and keep it unsaved.
          Dim ungespeichert As Boolean = m_Row.RowState <> DataRowState.Unchanged OrElse m_Row.HasVersion(DataRowVersion.Proposed)
          m_Row("ausweisautoid") = DBNull.Value

          If ungespeichert Then m_Row.EndEdit() Else m_Row.AcceptChanges()

          ' Reloads the card data so the tab no longer shows the returned card.
          LoadAusweisdaten()
          MsgBox("Rückgabe erfolgreich", MsgBoxStyle.Information)

        End If
      End If
    Catch ex As Exception
      LogHandler.ShowError(GetType(ucDetails), "Fehler bei der Rückgabe " & ex.Message, ex)

    End Try
  End Sub

  ''' <summary>
  ''' Fills the card combo with all person cards plus a leading "Keine Ausgabe" row. ValueMember and
  ''' DisplayMember are set before DataSource so the binding uses those columns at once.
  ''' </summary>
  Private Sub LoadComboAusweisnr()
    Try

      Dim choices As DataTable = GetAllePersausweise(m_ds)

      cmbAusweisnr.ValueMember = "autoid"
      cmbAusweisnr.DisplayMember = "ausweisnr"
      FMCommon.InsertLeerzeileToDatatable(choices, "autoid", "ausweisnr", "Keine Ausgabe")
      cmbAusweisnr.DataSource = choices
    Catch ex As Exception
      LogHandler.ShowError(GetType(ucDetails), "Fehler beim Laden der Details " & ex.Message, ex)
    End Try
  End Sub

#End Region

End Class
