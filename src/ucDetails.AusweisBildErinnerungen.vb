' Maintains four areas of a person's detail view: the issued ID card, the stored photo with extra
' person data in T_FMS_PERSON_EXTENDED, the person's reminders, and a child control for virtual
' persons. All of them read the current person from m_Row (pnr, dvernr, ausweisautoid, ident) and
' go through the data access object m_ds. Load methods fill the controls, and change handlers
' enable the matching save button when the write policy allows it. Photo changes are written and
' then reloaded through LoadExtendedDaten, and reminder changes and filter changes reload the grid
' through LoadDatenErinnerung. LoadStrukturErinnerung must define the grid columns before the
' first binding, because automatic columns are switched off.
Imports TORTERIO
Imports TORTERIO.BLL
Imports TORTERIO.BLL.Persons
Imports TORTERIO.BLL.DRARALIO
Imports TORTERIO.PlugInLib
Imports System.IO
Imports TORTERIO.XMLStructure
Imports TORTERIO.BLL.Obj
Imports System.Drawing.Imaging
Imports DocServerLib
Imports PMRuntime.ClientInterface
Partial Public Class ucDetails
	Inherits System.Windows.Forms.UserControl


	''' <summary>
	''' Laden der Ausweisdaten
	''' </summary>
	Private Sub LoadAusweisdaten()
		Try 'Daten eines Mitarbeiters laden

			' m_Row is checked first, and AndAlso stops before the column is read. With a linked
			' card, the issue fields are locked and the return fields are unlocked. Without one,
			' the form is reset so a new card can be issued.
			If Not m_Row Is Nothing AndAlso Not IsDBNull(m_Row("ausweisautoid")) Then
				Dim rowA As DataRow
				' Rows(0) needs at least one matching card row. An empty result throws, and the
				' Catch below reports the error.
				rowA = DBLayerAusweis.GetAllePersausweiseByAutoid(m_ds, m_Row("ausweisautoid")).Rows(0)
				cmbAusweisnr.SelectedValue = rowA("autoid")
				cmbAusweisnr.Enabled = False
				tbAnmerkung.Text = rowA("anmerkung").ToString

				' The dates are stored as text in dd.MM.yyyy form. A DBNull value leaves the
				' picker at whatever value it already had.
				If Not IsDBNull(rowA("ausgabedatum")) Then dtpAusgabedatum.Value = ConvertFMSPersonDate(rowA("ausgabedatum"))
				If Not IsDBNull(rowA("vorRueckdat")) Then dtpVorRueckgabedatum.Value = ConvertFMSPersonDate(rowA("vorRueckDat"))
				dtpAusgabedatum.Enabled = False
				cmdAusgabe.Enabled = False
				dtpVorRueckgabedatum.Enabled = True
				dtpRueckgabe.Enabled = True
				cmdRueckgabe.Enabled = True
			Else
				' -1 is also the value that cmbAusweisnr_SelectedIndexChanged treats as "no card",
				' so the note box stays empty.
				cmbAusweisnr.SelectedValue = -1
				cmbAusweisnr.Enabled = True
				cmdAusgabe.Enabled = True
				cmdRueckgabe.Enabled = False
				dtpAusgabedatum.Enabled = True
				dtpAusgabedatum.Value = Now
				dtpVorRueckgabedatum.Enabled = False
				dtpRueckgabe.Enabled = False
				dtpRueckgabe.Value = Now
				dtpVorRueckgabedatum.Value = Now

				tbAnmerkung.Text = ""
			End If

		Catch ex As Exception
			LogHandler.ShowError(GetType(ucDetails), "Fehler beim Laden der Ausweisdaten " & ex.Message, ex)
		End Try
	End Sub

	''' <summary>
	''' Konvertierung des Datums
	''' </summary>
	Private Shared Function ConvertFMSPersonDate(ByVal dateStr As String) As Date
		' The pattern is fixed to two-digit day, two-digit month and four-digit year with literal
		' dots. A day or month written with a single digit, or with a time part, does not match.
		Dim dateformat As String


		dateformat = "dd.MM.yyyy"

		Dim Provider As System.Globalization.CultureInfo = _
		 System.Globalization.CultureInfo.GetCultureInfo("de-AT")

		' ParseExact throws a FormatException when the text does not fit the pattern. The callers'
		' Try blocks catch it and show it as a loading error.
		Return DateTime.ParseExact(dateStr, dateformat, Provider)

	End Function

	''' <summary>
	''' Beim Auswahlen einer Ausweisnummer die Anmerkung laden
	''' </summary>
	''' <param name="sender">
	''' Ausweisnr
	''' </param>
	''' <remarks>
	''' Anmerkung laden
	''' </remarks>
	Private Sub cmbAusweisnr_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbAusweisnr.SelectedIndexChanged
		Try
			' SelectedValue can be Nothing while the combo is still being bound. -1 is the value
			' LoadAusweisdaten sets for "nothing selected".
			If cmbAusweisnr.SelectedValue IsNot Nothing AndAlso _
				cmbAusweisnr.SelectedValue <> -1 Then
				' Reloads the card row by its autoid and shows the note of the first match.
				tbAnmerkung.Text = DBLayerAusweis.GetAllePersausweiseByAutoid(m_ds, cmbAusweisnr.SelectedValue).Rows(0)("anmerkung").ToString

			Else
				tbAnmerkung.Text = ""
			End If
		Catch ex As Exception
			LogHandler.ShowError(GetType(ucDetails), "Fehler " & ex.Message, ex)
		End Try
	End Sub

	''' <summary>
	''' Also fires when LoadAusweisdaten sets the date in code, so just loading a card can enable
	''' the save button.
	''' </summary>
	Private Sub dtpVorRueckgabedatum_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles dtpVorRueckgabedatum.ValueChanged
		cmdSaveAusweis.Enabled = True
	End Sub

	Private Sub tbAnmerkung_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
		cmdSaveAusweis.Enabled = True
	End Sub

	''' <summary>
	''' Neues Bild laden
	''' </summary>
	Private Sub cmdNewImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNewImage.Click
		Try
			' The filter only offers .jpg and .png files.
			Dim tmpDialog As New OpenFileDialog
			tmpDialog.Filter = "Bilder(*.jpg,*.png)|*.jpg;*.png"

			Dim tmpBild As Bitmap
			If tmpDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
				' Image.FromFile keeps the file open until the image is disposed. The bytes are
				' taken first, in the image's own RawFormat, so the stored data keeps its original
				' JPEG or PNG encoding, and the file is released afterwards.
				tmpBild = Image.FromFile(tmpDialog.FileName)
				Dim ByteImage As Byte()
				ByteImage = Image2ByteArray(tmpBild, tmpBild.RawFormat)
				tmpBild.Dispose()
				' Checks whether an extended row already exists for this pnr and dvernr, which
				' decides between insert and update. Apostrophes in pnr are doubled so they stay
				' inside the SQL literal.
				Dim selectQuery As String = "select * from T_FMS_PERSON_EXTENDED where pnr='" & Replace(m_Row("pnr").ToString, "'", "''") & "' and dvernr=" & CLng(m_Row("dvernr"))
				Dim otable As DataTable
				otable = m_ds.RunQuery(selectQuery)
				Dim updateManager As New TORTERIO.BLL.InsertUpateManager(m_ds, "T_FMS_PERSON_EXTENDED")
				' The change user and change time are set in both branches. The creation fields
				' and key columns are added only when a new row is inserted.
				updateManager.AddDataParameter("CHUID", m_SecProvider.CurrentUser.ID)
				updateManager.AddDataParameter("CHDAT", Date.Now)
				' With no existing row, a new row is inserted that carries the key and the image.
				' Otherwise only the image is replaced in the row matching pnr and dvernr.
				If otable.Rows.Count = 0 Then
					updateManager.AddDataParameter("pnr", m_Row("pnr"))
					updateManager.AddDataParameter("dvernr", m_Row("dvernr"))
					updateManager.AddDataParameter("image", ByteImage)
					updateManager.AddDataParameter("CRUID", m_SecProvider.CurrentUser.ID)
					updateManager.AddDataParameter("CRDAT", Date.Now)

					updateManager.PerformInsert()
				Else
					updateManager.AddDataParameter("image", ByteImage)
					updateManager.AddWhereParameter("pnr", m_Row("pnr"))
					updateManager.AddWhereParameter("dvernr", m_Row("dvernr"))

					updateManager.PerformUpdate()
				End If
				MsgBox("Speichern erfolgreich", MsgBoxStyle.Information)

				' Reloads the view so the preview shows the image as read back from the database.
				LoadExtendedDaten()
			End If
		Catch ex As Exception
			LogHandler.ShowError(GetType(ucDetails), " " & ex.Message, ex)
		End Try
	End Sub

	''' <summary>
	''' Löschen des Bildes
	''' </summary>
	Private Sub cmdDeleteImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDeleteImage.Click
		Try
			If MsgBox("Wollen Sie das Bild wirklich entfernen?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
				' Only the image column is set to null. The extended row and its other fields stay
				' as they are.
				m_ds.ExcecuteNonQuery("update T_FMS_PERSON_EXTENDED set image = null where  pnr='" & Replace(m_Row("pnr").ToString, "'", "''") & "' and dvernr=" & CLng(m_Row("dvernr")))
				LoadExtendedDaten()
			End If

		Catch ex As Exception
			LogHandler.ShowError(GetType(ucDetails), "Fehler beim Löschen " & ex.Message, ex)
		End Try
	End Sub

	''' <summary>
	''' Laden der Daten aus T_FMS_PERSON_EXTENDED
	''' </summary>
	Private Sub LoadExtendedDaten()
		Try
			If Not m_Row Is Nothing Then
				' The LEFT JOIN starts from t_fms_person, so a person without an extended row
				' still returns one row with NULL extended columns. Zero rows therefore means the
				' person row itself was not found. BEXAUSM comes from the person table.
				Dim querystring As String = "SELECT TFMSP.PNR, TFMSP.BEXAUSM, TFMSPE.* from t_fms_person TFMSP
											LEFT JOIN T_FMS_PERSON_EXTENDED TFMSPE
											ON  TFMSP.PNR = TFMSPE.PNR AND TFMSP.DVERNR = TFMSPE.DVERNR
											WHERE TFMSP.pnr='" & Replace(m_Row("pnr").ToString, "'", "''") & "' and TFMSP.dvernr=" & CLng(m_Row("dvernr"))
				Dim tmpResult As DataTable = m_ds.RunQuery(querystring)

				If tmpResult.Rows.Count > 0 Then
					' A NULL image shows the blank placeholder. If the bytes cannot be decoded,
					' ByteArray2Image returns Nothing and the preview stays empty.
					If Not IsDBNull(tmpResult.Rows(0)("image")) Then
						imgPreview.Image = ByteArray2Image(tmpResult.Rows(0)("image"))
					Else
						imgPreview.Image = My.Resources.blank_gif
					End If
					tbBemerkung.Text = tmpResult.Rows(0)("bemerkung").ToString
					tbBeschaeftigungsart.Text = tmpResult.Rows(0)("beschaeftigungsart").ToString
					tbVorgesetzter.Text = tmpResult.Rows(0)("vorgesetzter").ToString
					tbMentor.Text = tmpResult.Rows(0)("mentor").ToString
					rohrpostaddr.Text = tmpResult.Rows(0)("Rohrpost").ToString
					' NULL becomes 0, which converts to an unchecked box, and any non-zero value
					' converts to checked.
					cbKeineBelegungNotwendig.Checked = If(Not IsDBNull(tmpResult.Rows(0)("keineBelegungNotwendig")), tmpResult.Rows(0)("keineBelegungNotwendig"), 0)
					' NULL becomes 0. A value outside the control's Minimum or Maximum makes the
					' assignment throw, and the Catch below reports it.
					nud_Beschaeftigungsdauer.Value = If(Not IsDBNull(tmpResult.Rows(0)("BEXAUSM")), tmpResult.Rows(0)("BEXAUSM"), 0)
					nud_Beschaeftigungsdauer.Update()
					' Called directly because ValueChanged only fires when the value actually
					' changes. This way its handling also runs when the loaded value equals the
					' previous one.
					nud_Beschaeftigungsdauer_ValueChanged(nud_Beschaeftigungsdauer, Nothing)

				Else
					' No person row was found, so the preview falls back to the placeholder and
					' the main text fields are cleared.
					imgPreview.Image = My.Resources.blank_gif
					tbBemerkung.Text = ""
					tbBeschaeftigungsart.Text = ""
					tbMentor.Text = ""
				End If

			End If

		Catch ex As Exception
			LogHandler.ShowError(GetType(ucDetails), "Fehler beim Laden des Bildes " & ex.Message, ex)

		End Try
	End Sub

	''' <summary>
	''' Konvertierung von Image zu Bytearray
	''' </summary>
	Function Image2ByteArray(ByVal Bild As System.Drawing.Image, ByVal Bildformat As System.Drawing.Imaging.ImageFormat) As Byte()
		'Convert Image to byte[]
		Dim ImageStreamData As New MemoryStream()

		' Encodes the image into memory in the requested format. ToArray copies the whole buffer
		' no matter where the stream position is.
		Bild.Save(ImageStreamData, Bildformat)
		ImageStreamData.Flush()

		Return ImageStreamData.ToArray
	End Function

	''' <summary>
	''' Konvertierung von Bytearray zu Bild
	''' </summary>
	Function ByteArray2Image(ByVal ByAr() As Byte) As Image
		'Convert byte[] to Image
		Dim ms = New System.IO.MemoryStream(ByAr)

		Try
			' Image.FromStream needs its stream to stay open while the image is in use, so ms is
			' not closed here. Data that is not a valid image gives Nothing instead of an
			' exception.
			Return Image.FromStream(ms)
		Catch ex As Exception
			Return Nothing
		End Try


	End Function

	''' <summary>
	''' Abspeichern des Fotos
	''' </summary>
	Private Sub lnkImageSave_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkImageSave.LinkClicked
		Try
			Dim fbd As New FolderBrowserDialog

			If fbd.ShowDialog() = Windows.Forms.DialogResult.OK Then
				' Saves the current preview as a GIF named after the person's ident in the chosen
				' folder. With an empty preview, the cast yields Nothing and Save throws, which
				' the Catch reports.
				CType(Me.imgPreview.Image, Bitmap).Save(IO.Path.Combine(fbd.SelectedPath, m_Row("ident") & ".gif"), Imaging.ImageFormat.Gif)
			End If

		Catch ex As Exception
			LogHandler.ShowError(GetType(ucDetails), "Fehler   " & ex.Message, ex)
		End Try
	End Sub

	''' <summary>
	''' Speichern Button aktivieren
	''' </summary>
	Private Sub Zusatzdaten_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nud_Beschaeftigungsdauer.ValueChanged, _
																									cbKeineBelegungNotwendig.CheckedChanged, _
																									tbBemerkung.TextChanged, _
																									tbBeschaeftigungsart.TextChanged, _
																									tbVorgesetzter.TextChanged, _
																									tbMentor.TextChanged
		' Also fires when LoadExtendedDaten fills the controls, so loading can enable the save
		' button for users who may write.
		If m_SecPol.AllowWrite Then
			cmdSaveZusatz.Enabled = True
		End If

	End Sub

	''' <summary>
	''' Befüllen der Auswahlbox
	''' </summary>
	Private Sub LoadComboArtErinnerung()
		Try
			cbArtErinnerung.ValueMember = "distinctwert"
			cbArtErinnerung.DisplayMember = "distinctwert"
			' Holds the distinct reminder kinds used when adding a reminder. The combo's text can
			' still be typed freely, so new kinds can be entered.
			cbArtErinnerung.DataSource = TORTERIO.BLL.FMCommon.GetDistinctWerteAusEinerSpalte(m_ds, "art", "T_FMS_PERSON_ERINNERUNG", "")

			' A second query builds a separate table for the filter combo. The "Bitte wählen" row
			' is added only to this table, and the two combos do not share one list and selection
			' position.
			Dim tdtFilterArt As DataTable = TORTERIO.BLL.FMCommon.GetDistinctWerteAusEinerSpalte(m_ds, "art", "T_FMS_PERSON_ERINNERUNG", "")
			FMCommon.InsertLeerzeileToDatatable(tdtFilterArt, "Distinctwert", "distinctwert", "Bitte wählen")
			cbFilterArt.ValueMember = "distinctwert"
			cbFilterArt.DisplayMember = "distinctwert"
			cbFilterArt.DataSource = tdtFilterArt

		Catch ex As Exception
			LogHandler.ShowError(GetType(ucDetails), "Fehler beim Befüllen der Auswahlbox(Art/Erinnerung) " & vbNewLine & ex.Message, ex)
		End Try

	End Sub

	''' <summary>
	''' Laden der Spalten
	''' </summary>
	Private Sub LoadStrukturErinnerung()
		Try
			' With automatic columns off, the grid shows only the columns defined below, each
			' bound by its data property name, such as art or erinnerungdt.
			dgErinnerungen.AutoGenerateColumns = False

			FMCommon.AddTextboxColumnToDG(dgErinnerungen, "colArt", "Art", "art", 250, 120, DataGridViewAutoSizeColumnsMode.None, False, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
			FMCommon.AddTextboxColumnToDG(dgErinnerungen, "colBeschreibung", "Beschreibung", "beschreibung", 250, 120, DataGridViewAutoSizeColumnsMode.Fill, False, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
			FMCommon.AddDatumColumnToDG(dgErinnerungen, "colErinnerung", "Erinnerungs- datum", "erinnerungdt", 80, DataGridViewAutoSizeColumnsMode.None, False, True, "", DataGridViewContentAlignment.MiddleLeft)
			FMCommon.AddTextboxColumnToDG(dgErinnerungen, "colAnmerkung", "Anmerkung", "anmerkung", 250, 120, DataGridViewAutoSizeColumnsMode.Fill, False, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
			' This column holds the extra PNRs that the selector writes back when a colZPNR cell
			' is clicked.
			FMCommon.AddTextboxColumnToDG(dgErinnerungen, "colZusaetzlichePNR", "tzusaPNR", "zusaetzlichePNR", 250, 10, DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.MiddleLeft, Nothing)

			FMCommon.AddTextboxColumnToDG(dgErinnerungen, "colZusaetzlicheEmail", "Zusätzliche Personen(Erinnerung)", "zusaetzlicheEmail", 250, 150, DataGridViewAutoSizeColumnsMode.Fill, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
			' Clicking a cell in this image column opens the PersonSelector in
			' dgErinnerungen_CellContentClick.
			FMCommon.AddImageColumnToDG(dgErinnerungen, "colZPNR", My.Resources.PlugInIcon, 25, Nothing)

			FMCommon.AddLinkColumnToDG(dgErinnerungen, "colDokumente", "", "Dokumente", 80, DataGridViewAutoSizeColumnsMode.None, False, True)
			FMCommon.AddCheckboxColumnToDG(dgErinnerungen, "colchkt", "inaktiv", "Inaktiv", 55, DataGridViewAutoSizeColumnsMode.None, False, True, False)
			' CellContentClick recognises this delete column by the name colDelete.
			FMCommon.AddDeleteColumnToDG(dgErinnerungen)

		Catch ex As Exception
			LogHandler.ShowError(GetType(ucDetails), "Fehler beim Laden der Struktur " & vbNewLine & ex.Message, ex)
		End Try
	End Sub

	Private Sub LoadDatenErinnerung()
		Try

			If Not m_Row Is Nothing Then
				' The filter combo's text, the "future only" flag and the "inactive" flag are
				' passed to the query. The result is kept in m_dtErinnerung, so row deletes and
				' cell edits in the grid act on this table.
				m_dtErinnerung = DBLayer.GetErinnerungsdatumByPNR(m_ds,
															 m_Row("pnr"),
															 cbFilterArt.Text,
															 chkFilterNurZukuenftige.Checked,
															 chkInaktiv.Checked)

				dgErinnerungen.DataSource = m_dtErinnerung
			End If

		Catch ex As Exception
			LogHandler.ShowError(GetType(ucDetails), "Fehler beim Laden der Erinnerungen " & vbNewLine & ex.Message, ex)
		End Try
	End Sub

	Private Sub dgErinnerungen_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgErinnerungen.CellValueChanged
		Try
			If m_SecPol.AllowWrite Then
				cmdSaveErinnerung.Enabled = True
			End If

		Catch ex As Exception
			LogHandler.ShowError(GetType(ucDetails), " " & vbNewLine & ex.Message, ex)
		End Try
	End Sub

	Private Sub cmdAddErinnerung_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAddErinnerung.Click
		Try
			' Description and kind are required, while the date and the note may be left as they
			' are. A newly typed kind shows up in the combos only after LoadComboArtErinnerung
			' runs again.
			If tbErinnerungBeschreibung.Text <> String.Empty AndAlso cbArtErinnerung.Text <> String.Empty Then
				Dim inserted As Boolean = DBLayer.InsertErinnerung(m_ds,
																		m_Row("pnr"),
																		dtpErinnerung.Value,
																		cbArtErinnerung.Text,
																		tbErinnerungAnmerkung.Text,
																		tbErinnerungBeschreibung.Text,
																		m_SecProvider.CurrentUser.ID)
				' The grid reloads with the current filters, so a new reminder that fails them
				' does not appear. Only the description and note are cleared, while kind and date
				' stay for the next entry.
				If inserted Then
					LoadDatenErinnerung()
					tbErinnerungBeschreibung.Text = ""
					tbErinnerungAnmerkung.Text = ""
				End If
			Else
				MsgBox("Beschreibung und Art muss ausgfüllt werden!", MsgBoxStyle.Information)
			End If
		Catch ex As Exception
			LogHandler.ShowError(GetType(ucDetails), "Fehler beim Hinzufügen der Erinnerung " & vbNewLine & ex.Message, ex)
		End Try
	End Sub


	Private Sub dgErinnerungen_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgErinnerungen.CellContentClick
		Try
			' Clicks on the header row (index -1) or the row header (column -1) are ignored.
			If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
				' The grid is bound to a DataTable, so each bound item is a DataRowView.
				Dim drv As DataRowView = dgErinnerungen.Rows(e.RowIndex).DataBoundItem
				If dgErinnerungen.Columns.Item(e.ColumnIndex).Name = "colDelete" Then
					If MsgBox("Wollen Sie die Erinnerung wirklich löschen?" & vbNewLine & "Dokumente werden ebenfalls gelöscht", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
						' Documents are filed under pnr, a dash and the reminder autoid, so pnr
						' 123 with autoid 45 gives the key "123-45". The same key is passed to
						' FDoc below.
						Dim dokList As List(Of Integer) = DBLayer.GetDokumenteErinnerungtoPNR(m_ds, m_Row("pnr") & "-" & drv("autoid"))
						If DBLayer.DeleteErinnerung(m_ds, drv("autoid"), dokList, m_PluginManager) Then
							' The database delete has already succeeded, so the row is only
							' removed from m_dtErinnerung. The count is then taken from the
							' updated grid.
							drv.Row.Delete()
							MsgBox("Erinnerung wurde entfernt", MsgBoxStyle.Information)
							lbAnzahl.Text = "Anzahl : " & dgErinnerungen.RowCount

						End If
					End If


				ElseIf dgErinnerungen.Columns.Item(e.ColumnIndex).Name = "colDokumente" Then
					' The folder is built as base path, then pnr, then Erinnerung. With pnr 123
					' the last parts are "123\Erinnerung".
					Dim dokPfad As String = TORTERIO.PropertyService.Get(Of String)("RKVView.Personaldatenverwaltung.MitarbeiterDokPfad", "c:\Dokumente")
					dokPfad = IO.Path.Combine(dokPfad, m_Row("pnr"))
					dokPfad = IO.Path.Combine(dokPfad, "Erinnerung")
					' Write access for documents comes from the inherited
					' "Personaldatenverwaltung" policy, not from m_SecPol.
					Dim tmpSecPol As Secure.Interface.ISecurityPolicy = m_SecProvider.GetInheritedSecPolicy("Personaldatenverwaltung")
					Dim frm As New FDoc(m_ds, m_PluginManager, PersMain.DOC_CAT, PersMain.DOC_WID_ITEM_Erinnerung, m_Row("pnr") & "-" & drv("autoid"), tmpSecPol.AllowWrite, dokPfad)
					frm.DocServerPath = DocServer.SettingDocServerPath
					frm.DocServerVerifyPath = DocServer.SettingDocServerVerifyPath
					frm.DocServerTimeOut = DocServer.SettingDocServerTimeOut
					frm.DocServerUse = DocServer.SettingUseDocServer
					frm.ShowDialog()
					frm.Dispose()
				ElseIf dgErinnerungen.Columns.Item(e.ColumnIndex).Name = "colZPNR" Then
					' The selector opens with the reminder's current extra PNRs already filled in.
					Dim selector As New PersonSelector(drv("zusaetzlichePNR").ToString, 10, m_ds, PersonSelector.FormContent.StammdatenAndOtherPNRS, PersonSelector.FormInitialState.Collapsed, PersonSelector.ExternalActions.Default, Nothing)
					If selector.ShowSelector(Nothing) = Windows.Forms.DialogResult.OK Then
						Dim row = dgErinnerungen.Rows(e.RowIndex)
						' Writing the cells also raises CellValueChanged. The button is enabled
						' here as well, guarded by the same write check.
						row.Cells("colzusaetzlichePNR").Value = selector.PNRs
						row.Cells("colZusaetzlicheEmail").Value = FMCommon.GetEmailFromPNR(m_ds, selector.PNRs, False, "")
						If m_SecPol.AllowWrite Then
							cmdSaveErinnerung.Enabled = True
						End If
					End If
				End If
			End If

		Catch ex As Exception
			LogHandler.ShowError(GetType(ucDetails), "Fehler " & vbNewLine & ex.Message, ex)
		End Try
	End Sub

	''' <summary>
	''' Filtern nach Art
	''' </summary>
	Private Sub cbFilterArt_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbFilterArt.SelectedIndexChanged
		' Each filter change queries the database again instead of filtering the bound table.
		LoadDatenErinnerung()
	End Sub

	''' <summary>
	''' Filtern nach Datum
	''' </summary>
	Private Sub chkFilterNurZukuenftige_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFilterNurZukuenftige.CheckedChanged
		LoadDatenErinnerung()
	End Sub

	''' <summary>
	''' Filterin nach Inativ
	''' </summary>
	Private Sub chkInaktiv_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInaktiv.CheckedChanged
		LoadDatenErinnerung()
	End Sub

	''' <summary>
	''' Report von Erinnerung
	''' </summary>
	Private Sub cmdPrintErinnerung_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintErinnerung.Click
		Try
			Dim Params(0) As String
			Params(0) = "000000-000-000"
			' Opens the fixed "Erinnerungen" report for this person through the @pnr parameter.
			' Choosing a different report is disabled, and the window is shown before the report
			' runs.
			Dim report As New FReports(PlugInManager.ReportsPath, "PERSDirekt", Params, m_ds.Connection, "", m_SecProvider.CurrentUser.Name, ReportWindowStyle.Normal, EnumReportAusgabe.Bildschirm)
			report.Filter = TORTERIO.BLL.DRARALIO.FReports.FilterScope.Qualifikation
			report.SQLParameters.Add("@pnr", CStr(m_Row("pnr")))
			report.SelectedReport = "Erinnerungen"
			report.SelectReportEnabled = False
			report.Show()
			report.RunReport()

		Catch ex As Exception
			LogHandler.ShowError(GetType(ucDetails), "Fehler " & vbNewLine & ex.Message, ex)
		End Try
	End Sub

	Private Sub LoadDatenVirtuelle(ByVal pnr As String)
		Try
			' Any previous child control is disposed and the tab is cleared before a new control
			' is built for the current m_Row. This keeps only one instance on the tab.
			If m_ucVirtuelle IsNot Nothing Then m_ucVirtuelle.Dispose()
			tabVirtuelle.Controls.Clear()
			m_ucVirtuelle = New ucZuwVirtuellePerson(m_ds, m_Row, m_SecPolVirtuellePerson)
			m_ucVirtuelle.Dock = DockStyle.Fill
			m_ucVirtuelle.ShowDetailbelegungsDaten = ShowDetailbelegungsDaten
			tabVirtuelle.Controls.Add(m_ucVirtuelle)
			dtpVirtuelle.Value = Now

		Catch ex As Exception
			LogHandler.ShowError(GetType(ucDetails), "Fehler beim Laden der Virtuellen " & vbNewLine & ex.Message, ex)
		End Try
	End Sub

	Private Sub cmdReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReport.Click
		' The report form is shown as a modal dialog and disposed once it closes.
		Dim tmpFBericht As New FBericht(m_ds, m_Row("pnr"))
		tmpFBericht.StartPosition = FormStartPosition.CenterParent
		tmpFBericht.ShowDialog()
		tmpFBericht.Dispose()
	End Sub
End Class
