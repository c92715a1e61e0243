' Prepares the details user control for display and editing. When the control loads in new-record
' mode, it removes the group boxes from every tab page, stacks them one below another on the
' control itself, and moves the save and cancel buttons to the bottom right; in every mode it then
' localizes several labels. The helpers fill the combo boxes from distinct column values and from
' the person title table, each list starting with a placeholder row. They also register input
' controls by their Tag in m_BoundControls and set button visibility and field editability from
' the security policy fields, where a lower GroupLevel grants more rights.
Imports System.ComponentModel
Imports System.Text.RegularExpressions
Imports ISH
Imports ISH.XMLStructure
Imports ISH.BLL.TFMSBOBase
Imports ISH.BLL

Partial Public Class ucDetails
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' In new-record mode the tab control is hidden and each tab page's group boxes are moved onto
    ''' this control, every tab lower than the one before it. This is done before any data work, and
    ''' the label texts are set in both modes.
    ''' </summary>
    Private Sub ucDetails_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim di As System.Collections.Generic.Dictionary(Of System.Windows.Forms.Control, System.Drawing.Point)

        Try
            ' Github-Issue #457
            ' wenn ein neuer Fall angelegt wird, lade ich alles untereinander in ucDetails und nicht wie bisher in ucEDit zusätlich zum Tab 
            ' ausnahme sind die textboxen aus dem 2.tab wegen der buttons "anrufen/mobil" . 
            ' die sollen auch doppelt sein.
            If m_ModeNew Then
                Me.ParentForm.SuspendLayout()
                ' Offset between consecutive tabs: with tpOverview 300 px high, intheight is 280,
                ' so the first tab's boxes keep their Y, the second tab's move down 280 and the
                ' third's 560; the form becomes 610 px and this control 600 px high.
                Dim intheight As Integer = tpOverview.Height - 20
                Me.ParentForm.Height = tpOverview.Height * 2 + 10
                Me.Height = tpOverview.Height * 2
                tabMain.Visible = False
                di = New Generic.Dictionary(Of Control, System.Drawing.Point)

                Dim ind As Integer = 0
                ' Locations are collected first and the tab is cleared only after its inner loop,
                ' because removing controls while For Each walks Tab.Controls would break the
                ' enumeration. Only GroupBox children are kept; any other direct child of a tab is
                ' dropped by the Clear.
                For Each Tab As TabPage In tabMain.TabPages
                    For Each ax As Control In Tab.Controls
                        If TypeOf ax Is GroupBox Then
                            di.Add(ax, New Point(ax.Location.X, ax.Location.Y + ind))
                        End If
                    Next

                    Tab.Controls.Clear()
                    ind += intheight
                Next

                ' Location is set after Add so the box is placed in this control's coordinates.
                For Each ctrl As Control In di.Keys
                    Controls.Add(ctrl)
                    ctrl.Location = di.Item(ctrl)
                Next


                Controls.Add(cmdSave)
                Controls.Add(cmdCancel)

                ' Cancel sits 8 px from the right and 3 px from the bottom, and save sits to its
                ' left with a 3 px gap. For example, with Width 500 and both buttons 75 px wide,
                ' cancel X is 417 and save X is 339, ending at 414.
                cmdCancel.Location = New System.Drawing.Point(Me.Width - cmdCancel.Width - 8, Me.Height - cmdCancel.Height - 3)
                cmdSave.Location = New System.Drawing.Point(Me.Width - cmdCancel.Width - cmdSave.Width - 11, Me.Height - cmdCancel.Height - 3)
                Me.ParentForm.ResumeLayout()

            End If


            ' Runs in both modes, after any relayout.
            LoadComboAusweisnr()


            ' Label texts come from the shared resource manager, so they follow the active
            ' localization instead of the designer text.
            With TORTERIO.BLL.Localization.ISHResourceManager.SR
                lbZugewDienstNr.Text = .GetResource(LocalizationlbTFMSZugewDienstNr)
                lbZugewDienstBez.Text = .GetResource(LocalizationlbTFMSZugewDienstBez)
                lbAbwesendBis.Text = .GetResource(LocalizationlbTFMSAbwesendBis)
                lbAbwesendVon.Text = .GetResource(LocalizationlbTFMSAbwesendVon)
                lbExtPNR.Text = .GetResource(LocalizationlbTFMSExtPnr)

            End With

        Catch ex As Exception
            ' Any failure during load is shown to the user with the exception message appended,
            ' and the rest of the load is skipped.
            LogHandler.ShowError(GetType(ucDetails), "Fehler beim Laden(ucdetails) " & ex.Message, ex)
        End Try


    End Sub

    ''' <summary>
    ''' Nothing clears m_ListOfDtCol first, so each call appends all the names again.
    ''' </summary>
    Private Sub LoadDatumCol()
        Try
            m_ListOfDtCol.Add("eindat")
            m_ListOfDtCol.Add("ausdat")
            m_ListOfDtCol.Add("abwvon")
            m_ListOfDtCol.Add("abwbis")
            m_ListOfDtCol.Add("gebdat")
            m_ListOfDtCol.Add("pensdt")
            m_ListOfDtCol.Add("gebdat")
            m_ListOfDtCol.Add("ausgabedatum")
            m_ListOfDtCol.Add("rueckgabedatum")

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The entries are control names, not database column names, unlike LoadDatumCol.
    ''' </summary>
    Private Sub LoadComboCol()
        Try
            m_ListOfComboCol.Add("cmbPerstyp")
            m_ListOfComboCol.Add("cmbAkadL")
            m_ListOfComboCol.Add("cmbAkadK")
            m_ListOfComboCol.Add("cmbAkadL2")
            m_ListOfComboCol.Add("cmbAkadK2")
            m_ListOfComboCol.Add("cmbBerufL")
            m_ListOfComboCol.Add("cmbBerufK")
            m_ListOfComboCol.Add("cmbFunktionL")
            m_ListOfComboCol.Add("cmbFunktionK")
            m_ListOfComboCol.Add("cmbAmtL")
            m_ListOfComboCol.Add("cmbAmtK")


        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Walks the control tree depth first and registers every TextBox, ComboBox, DateTimePicker or
    ''' NumericUpDown that has a Tag, keyed by the lowercased Tag. For tags that differ only in
    ''' case, the first control found wins; later ones get neither a dictionary entry nor event
    ''' handlers.
    ''' </summary>
    Private Sub InitFields(ctrl As Control)
        For Each c As Control In ctrl.Controls
            ' weiter suchen!
            If c.Controls.Count > 0 Then InitFields(c)

            If TypeOf c Is TextBox OrElse TypeOf c Is ComboBox OrElse TypeOf c Is DateTimePicker OrElse TypeOf c Is NumericUpDown Then
                ' Verknüpfung aufbauen und / oder alle Events deaktivieren
                If c.Tag <> String.Empty Then
                    If Not m_BoundControls.ContainsKey(c.Tag.ToString.ToLower) Then
                        m_BoundControls.Add(c.Tag.ToString.ToLower, c)
                        AddHandler c.Validating, AddressOf txt_Validating
                        AddHandler c.TextChanged, AddressOf txt_TextChanged
                        ' Besides TextChanged, a DateTimePicker also routes ValueChanged to the
                        ' same handler.
                        If TypeOf c Is DateTimePicker Then AddHandler CType(c, DateTimePicker).ValueChanged, AddressOf txt_TextChanged

                    End If


                End If


            End If
        Next
    End Sub

    ''' <summary>
    ''' Each distinct-value combo gets a "Bitte wählen..." row inserted at index 0 before it is
    ''' bound, so that row is the first item shown. The title combos come in long/short pairs that
    ''' share one DataTable.
    ''' </summary>
    Private Sub FillCombos()
        Try
            Dim dtdistinct As Data.DataTable

            dtdistinct = m_ds.RunQuery(FMPerson.GetDistinctComboBoxSQL("DSTNR"))

            cmbDSTNR.ValueMember = "DSTNR"
            cmbDSTNR.DisplayMember = "DSTNR"
            Dim dr As Data.DataRow = dtdistinct.NewRow()
            dr.Item("DSTNR") = "Bitte wählen..."
            dtdistinct.Rows.InsertAt(dr, 0)
            cmbDSTNR.DataSource = dtdistinct

            dtdistinct = m_ds.RunQuery(FMPerson.GetDistinctComboBoxSQL("DSTNRZ"))

            cmbDSTNRZ.ValueMember = "DSTNRZ"
            cmbDSTNRZ.DisplayMember = "DSTNRZ"
            Dim dr1 As Data.DataRow = dtdistinct.NewRow()
            dr1.Item("DSTNRZ") = "Bitte wählen..."
            dtdistinct.Rows.InsertAt(dr1, 0)
            cmbDSTNRZ.DataSource = dtdistinct

            dtdistinct = m_ds.RunQuery(FMPerson.GetDistinctComboBoxSQL("DSTNRK"))

            cmbDSTNRK.ValueMember = "DSTNRK"
            cmbDSTNRK.DisplayMember = "DSTNRK"
            Dim dr2 As Data.DataRow = dtdistinct.NewRow()
            dr2.Item("DSTNRK") = "Bitte wählen..."
            dtdistinct.Rows.InsertAt(dr2, 0)
            cmbDSTNRK.DataSource = dtdistinct

            dtdistinct = m_ds.RunQuery(FMPerson.GetDistinctComboBoxSQL("DSTNRZK"))

            cmbDSTNRZK.ValueMember = "DSTNRZK"
            cmbDSTNRZK.DisplayMember = "DSTNRZK"
            Dim dr3 As Data.DataRow = dtdistinct.NewRow()
            dr3.Item("DSTNRZK") = "Bitte wählen..."
            dtdistinct.Rows.InsertAt(dr3, 0)
            cmbDSTNRZK.DataSource = dtdistinct

            dtdistinct = m_ds.RunQuery(FMPerson.GetDistinctComboBoxSQL("ORGBEZ"))

            cmbORGBEZ.ValueMember = "ORGBEZ"
            cmbORGBEZ.DisplayMember = "ORGBEZ"
            Dim dr4 As Data.DataRow = dtdistinct.NewRow()
            dr4.Item("ORGBEZ") = "Bitte wählen..."
            dtdistinct.Rows.InsertAt(dr4, 0)
            cmbORGBEZ.DataSource = dtdistinct

            dtdistinct = m_ds.RunQuery(FMPerson.GetDistinctComboBoxSQL("ORGBEZZ"))

            cmbORGBEZZ.ValueMember = "ORGBEZZ"
            cmbORGBEZZ.DisplayMember = "ORGBEZZ"
            Dim dr5 As Data.DataRow = dtdistinct.NewRow()
            ' DataTable column lookup by name ignores case when there is no exact match, so this
            ' writes the ORGBEZZ column.
            dr5.Item("ORGBEZz") = "Bitte wählen..."
            dtdistinct.Rows.InsertAt(dr5, 0)
            cmbORGBEZZ.DataSource = dtdistinct

            dtdistinct = m_ds.RunQuery(FMPerson.GetDistinctComboBoxSQL("ZUGEWKURZ"))

            cmbZugewKurz.ValueMember = "ZUGEWKURZ"
            cmbZugewKurz.DisplayMember = "ZUGEWKURZ"
            Dim dr6 As Data.DataRow = dtdistinct.NewRow()
            dr6.Item("ZUGEWKURZ") = "Bitte wählen..."
            dtdistinct.Rows.InsertAt(dr6, 0)
            cmbZugewKurz.DataSource = dtdistinct

            dtdistinct = m_ds.RunQuery(FMPerson.GetDistinctComboBoxSQL("ZUGEWLANG"))

            cmbZugewLang.ValueMember = "ZUGEWLANG"
            cmbZugewLang.DisplayMember = "ZUGEWLANG"
            Dim dr7 As Data.DataRow = dtdistinct.NewRow()
            dr7.Item("ZUGEWLANG") = "Bitte wählen..."
            dtdistinct.Rows.InsertAt(dr7, 0)
            cmbZugewLang.DataSource = dtdistinct


            Dim str As String = ""

            ' 24.03.2011 Combos von Datenbank auslesen

            LoadPerstyp()

            ' Akad L
            str = "select  rtrim(titel) as titel,rtrim(abk) as abk  from t_fms_person_titel where Unterscheidung='Akad'"
            ' cmbAkadL and cmbAkadK are bound to this same DataTable, so within one BindingContext
            ' they share a position: picking a title selects its abbreviation. The two
            ' InsertLeerzeileToDatatable calls leave two extra rows, with index 0 holding only abk
            ' = "Bitte wählen" and index 1 holding only titel = "Bitte wählen".
            Dim dt As Data.DataTable = m_ds.RunQuery(str)

            cmbAkadL.ValueMember = "titel"
            cmbAkadL.DisplayMember = "titel"
            InsertLeerzeileToDatatable(dt, "titel", "titel")

            cmbAkadL.DataSource = dt

            ' akad K
            cmbAkadK.ValueMember = "abk"
            cmbAkadK.DisplayMember = "abk"
            InsertLeerzeileToDatatable(dt, "abk", "abk")

            cmbAkadK.DataSource = dt

            ' AKAD L 2
            str = "select rtrim(titel) as titel,rtrim(abk) as abk from t_fms_person_titel where Unterscheidung='Akad'"
            ' The query runs again so the second pair binds to its own DataTable and keeps a
            ' selection separate from the first pair.
            dt = m_ds.RunQuery(str)

            cmbAkadL2.ValueMember = "titel"
            cmbAkadL2.DisplayMember = "titel"
            InsertLeerzeileToDatatable(dt, "titel", "titel")

            cmbAkadL2.DataSource = dt


            cmbAkadK2.ValueMember = "abk"
            cmbAkadK2.DisplayMember = "abk"
            InsertLeerzeileToDatatable(dt, "abk", "abk")

            cmbAkadK2.DataSource = dt

            ' Beruf

            str = "select  rtrim(titel) as titel,rtrim(abk) as abk  from t_fms_person_titel where Unterscheidung='Beruf'"
            dt = m_ds.RunQuery(str)

            cmbBerufL.ValueMember = "titel"
            cmbBerufL.DisplayMember = "titel"
            InsertLeerzeileToDatatable(dt, "titel", "titel")

            cmbBerufL.DataSource = dt

            cmbBerufK.ValueMember = "abk"
            cmbBerufK.DisplayMember = "abk"
            InsertLeerzeileToDatatable(dt, "abk", "abk")

            cmbBerufK.DataSource = dt


            ' Funktion

            str = "select  rtrim(titel) as titel,rtrim(abk) as abk  from t_fms_person_titel where Unterscheidung='Funktion'"
            dt = m_ds.RunQuery(str)

            cmbFunktionL.ValueMember = "titel"
            cmbFunktionL.DisplayMember = "titel"
            InsertLeerzeileToDatatable(dt, "titel", "titel")

            cmbFunktionL.DataSource = dt

            cmbFunktionK.ValueMember = "abk"
            cmbFunktionK.DisplayMember = "abk"
            InsertLeerzeileToDatatable(dt, "abk", "abk")

            cmbFunktionK.DataSource = dt

            ' Amtstitel

            str = "select  rtrim(titel) as titel,rtrim(abk) as abk  from t_fms_person_titel where Unterscheidung='Amtstitel'"
            dt = m_ds.RunQuery(str)

            cmbAmtL.ValueMember = "titel"
            cmbAmtL.DisplayMember = "titel"
            InsertLeerzeileToDatatable(dt, "titel", "titel")

            cmbAmtL.DataSource = dt

            cmbAmtK.ValueMember = "abk"
            cmbAmtK.DisplayMember = "abk"
            InsertLeerzeileToDatatable(dt, "abk", "abk")

            cmbAmtK.DataSource = dt

        Catch ex As Exception
            LogHandler.ShowError(GetType(ucDetails), "Fehler beim Befüllen der Combos", ex)
        End Try
    End Sub


    ''' <summary>
    ''' Field and Table are joined straight into the SQL, so both must first match the identifier
    ''' patterns; Table may contain dots for schema-qualified names. If either check fails, the
    ''' method returns silently and the combo is left unchanged.
    ''' </summary>
    Private Sub FillComboDistinct(ByVal Field As String, ByVal Table As String, ByVal Cmb As ComboBox)
        Try
            If Not Regex.IsMatch(Field, "^[A-Za-z_][A-Za-z0-9_]*$") OrElse Not Regex.IsMatch(Table, "^[A-Za-z_][A-Za-z0-9_\.]*$") Then Exit Sub

            Dim dt As Data.DataTable = m_ds.RunQuery("SELECT DISTINCT " & Field & " FROM " & Table)
            ' Keeps only rows whose value has a length above zero, sorted by that value. Values
            ' "", "B", null, "A" become the items "A", "B".
            Dim dv As New DataView(dt, "Len(" & Field & ")>0", Field, DataViewRowState.CurrentRows)

            ' Any exception is shown; a failure after this Clear leaves the combo empty or
            ' partly filled.
            Cmb.Items.Clear()
            For Each dvrow As DataRowView In dv
                Cmb.Items.Add(dvrow(Field))

            Next

        Catch ex As Exception
            LogHandler.ShowError(GetType(ucDetails), "Fehler beim Befüllen der Auswahlliste " & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Writes -1 to the value column and then "Bitte wählen" to the display column. When both names
    ''' refer to the same column, as every caller here passes, the text overwrites the -1. A failure
    ''' is only logged, not shown, and the table stays as it was.
    ''' </summary>
    Private Sub InsertLeerzeileToDatatable(ByRef dt As Data.DataTable, SpaltennameValue As String, SpaltennameDisplay As String)
        Try
            Dim dr As Data.DataRow

            dr = dt.NewRow()
            dr.Item(SpaltennameValue) = -1
            dr.Item(SpaltennameDisplay) = "Bitte wählen"

            dt.Rows.InsertAt(dr, 0)
        Catch ex As Exception

            LogHandler.LogError(GetType(ucDetails), "Fehler beim Hinzufügen der Leerzeile", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Has no Try, so a failed query or a bad id value propagates to the caller, which is
    ''' FillCombos' handler. The rows arrive sorted by bezeichnung; a synthesized "Interne" row with
    ''' ID 10 is appended at the end, not in sorted position.
    ''' </summary>
    Private Sub LoadPerstyp()
        Dim dt As Data.DataTable = m_ds.RunQuery("select * from T_FMS_PERSON_TYP order by bezeichnung")
        Dim bInterneVorhanden As Boolean = False
        For Each drw As DataRow In dt.Rows
            If drw.Item("id") = 10 Then bInterneVorhanden = True
        Next
        If Not (bInterneVorhanden = True) Then
            Dim r As DataRow = dt.NewRow
            r.Item("ID") = "10"
            r.Item("bezeichnung") = "Interne"
            dt.Rows.Add(r)
        End If

        cmbPerstyp.ValueMember = "ID"
        cmbPerstyp.DisplayMember = "BEZEICHNUNG"
        cmbPerstyp.DataSource = dt
        If Not bInterneVorhanden Then
            ' The preselection happens only when the "Interne" row was added here, so it shows
            ' instead of the first sorted type.
            cmbPerstyp.SelectedValue = 10
        End If

    End Sub

    ''' <summary>
    ''' Lower GroupLevel means more rights: image buttons need write access and level 200 or below,
    ''' and the type edit button needs level 100 or below. tbExtPNR is only ever made writable here,
    ''' never set back to read-only.
    ''' </summary>
    Private Sub LoadBerechtigung()
        Try
            cmdNewImage.Visible = m_SecPol.AllowWrite And m_SecPol.GroupLevel <= 200
            cmdDeleteImage.Visible = m_SecPol.AllowWrite And m_SecPol.GroupLevel <= 200
            cmdMitarbeitertypEdit.Visible = m_SecPol.AllowWrite And m_SecPol.GroupLevel <= 100

            Dim bPolAusw As Boolean = (m_SecPolAusweis.GroupLevel > 100)

            If Not m_SecPolExternePNREdit Is Nothing AndAlso m_SecPolExternePNREdit.GroupLevel <= 100 Then
                tbExtPNR.ReadOnly = False
            End If

            Dim bPolPerson As Boolean = (Not m_SecPol.AllowWrite)

            ' TableLayoutPanel5 is enabled for level 100 or below and disabled otherwise, so this
            ' call always sets its state.
            If m_SecPolVirtuellePerson.GroupLevel <= 100 Then
                Me.TableLayoutPanel5.Enabled = True
            Else
                Me.TableLayoutPanel5.Enabled = False
            End If


        Catch ex As Exception
            ' Any exception, such as a missing policy object, is shown with its message, and the
            ' settings after the failing line are not applied.
            LogHandler.ShowError(GetType(ucDetails), "Fehler bei der Berechtigung " & ex.Message, ex)
        End Try

    End Sub


End Class
