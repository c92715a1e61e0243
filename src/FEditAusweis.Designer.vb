<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FEditAusweis
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FEditAusweis))
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdReportBuch = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tbAusweisnr = New System.Windows.Forms.TextBox()
        Me.tbAnmerkung = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.tbDienststelle = New System.Windows.Forms.TextBox()
        Me.cmdRueckgabe = New System.Windows.Forms.Button()
        Me.tbName = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.dtpRueckgabedatum = New System.Windows.Forms.DateTimePicker()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmbAusgabe = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.dtpGebdatum = New System.Windows.Forms.DateTimePicker()
        Me.cmdIpaSelect = New System.Windows.Forms.Button()
        Me.chkBestaetigung = New System.Windows.Forms.CheckBox()
        Me.cmdAusgabe = New System.Windows.Forms.Button()
        Me.dtpAusgabedatum = New System.Windows.Forms.DateTimePicker()
        Me.dtpVorrRueckgabedt = New System.Windows.Forms.DateTimePicker()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.tbStatus = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FlowLayoutPanel1.Controls.Add(Me.cmdCancel)
        Me.FlowLayoutPanel1.Controls.Add(Me.cmdSave)
        Me.FlowLayoutPanel1.Controls.Add(Me.cmdReportBuch)
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(226, 415)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(360, 31)
        Me.FlowLayoutPanel1.TabIndex = 46
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Image = CType(resources.GetObject("cmdCancel.Image"), System.Drawing.Image)
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCancel.Location = New System.Drawing.Point(269, 3)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Padding = New System.Windows.Forms.Padding(2, 0, 4, 0)
        Me.cmdCancel.Size = New System.Drawing.Size(88, 24)
        Me.cmdCancel.TabIndex = 0
        Me.cmdCancel.Text = "Schließen"
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.Enabled = False
        Me.cmdSave.Image = CType(resources.GetObject("cmdSave.Image"), System.Drawing.Image)
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSave.Location = New System.Drawing.Point(175, 3)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Padding = New System.Windows.Forms.Padding(2, 0, 4, 0)
        Me.cmdSave.Size = New System.Drawing.Size(88, 24)
        Me.cmdSave.TabIndex = 1
        Me.cmdSave.Text = "Speichern"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdReportBuch
        '
        Me.cmdReportBuch.Image = CType(resources.GetObject("cmdReportBuch.Image"), System.Drawing.Image)
        Me.cmdReportBuch.Location = New System.Drawing.Point(133, 3)
        Me.cmdReportBuch.Name = "cmdReportBuch"
        Me.cmdReportBuch.Size = New System.Drawing.Size(36, 23)
        Me.cmdReportBuch.TabIndex = 2
        Me.cmdReportBuch.UseVisualStyleBackColor = True
        Me.cmdReportBuch.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 3)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(58, 13)
        Me.Label1.TabIndex = 47
        Me.Label1.Text = "Ausweisnr."
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 105)
        Me.Label2.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(37, 13)
        Me.Label2.TabIndex = 48
        Me.Label2.Text = "Status"
        '
        'tbAusweisnr
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.tbAusweisnr, 3)
        Me.tbAusweisnr.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbAusweisnr.Location = New System.Drawing.Point(123, 3)
        Me.tbAusweisnr.MaxLength = 50
        Me.tbAusweisnr.Name = "tbAusweisnr"
        Me.tbAusweisnr.Size = New System.Drawing.Size(446, 20)
        Me.tbAusweisnr.TabIndex = 49
        '
        'tbAnmerkung
        '
        Me.tbAnmerkung.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.SetColumnSpan(Me.tbAnmerkung, 3)
        Me.tbAnmerkung.Location = New System.Drawing.Point(123, 28)
        Me.tbAnmerkung.MaxLength = 250
        Me.tbAnmerkung.Multiline = True
        Me.tbAnmerkung.Name = "tbAnmerkung"
        Me.tbAnmerkung.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.tbAnmerkung.Size = New System.Drawing.Size(446, 71)
        Me.tbAnmerkung.TabIndex = 50
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 28)
        Me.Label3.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 13)
        Me.Label3.TabIndex = 51
        Me.Label3.Text = "Dienstelle"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 108.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 322.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.tbDienststelle, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.cmdRueckgabe, 2, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.tbName, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label7, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.dtpRueckgabedatum, 1, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.Label9, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbAusgabe, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.dtpGebdatum, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.cmdIpaSelect, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.chkBestaetigung, 1, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.cmdAusgabe, 2, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.dtpAusgabedatum, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.dtpVorrRueckgabedt, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label6, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.Label8, 0, 5)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 16)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 9
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 8.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(566, 231)
        Me.TableLayoutPanel1.TabIndex = 52
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 53)
        Me.Label4.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(35, 13)
        Me.Label4.TabIndex = 51
        Me.Label4.Text = "Name"
        '
        'tbDienststelle
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.tbDienststelle, 3)
        Me.tbDienststelle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbDienststelle.Location = New System.Drawing.Point(111, 28)
        Me.tbDienststelle.Name = "tbDienststelle"
        Me.tbDienststelle.Size = New System.Drawing.Size(452, 20)
        Me.tbDienststelle.TabIndex = 52
        '
        'cmdRueckgabe
        '
        Me.cmdRueckgabe.Image = CType(resources.GetObject("cmdRueckgabe.Image"), System.Drawing.Image)
        Me.cmdRueckgabe.Location = New System.Drawing.Point(227, 176)
        Me.cmdRueckgabe.Name = "cmdRueckgabe"
        Me.cmdRueckgabe.Size = New System.Drawing.Size(56, 23)
        Me.cmdRueckgabe.TabIndex = 3
        Me.cmdRueckgabe.UseVisualStyleBackColor = True
        '
        'tbName
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.tbName, 2)
        Me.tbName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbName.Location = New System.Drawing.Point(111, 53)
        Me.tbName.Name = "tbName"
        Me.tbName.Size = New System.Drawing.Size(432, 20)
        Me.tbName.TabIndex = 53
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(3, 3)
        Me.Label7.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(64, 13)
        Me.Label7.TabIndex = 51
        Me.Label7.Text = "Ausgabe an"
        '
        'dtpRueckgabedatum
        '
        Me.dtpRueckgabedatum.Checked = False
        Me.dtpRueckgabedatum.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpRueckgabedatum.Location = New System.Drawing.Point(111, 178)
        Me.dtpRueckgabedatum.Margin = New System.Windows.Forms.Padding(3, 5, 3, 3)
        Me.dtpRueckgabedatum.Name = "dtpRueckgabedatum"
        Me.dtpRueckgabedatum.ShowCheckBox = True
        Me.dtpRueckgabedatum.Size = New System.Drawing.Size(95, 20)
        Me.dtpRueckgabedatum.TabIndex = 115
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(3, 178)
        Me.Label9.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(86, 13)
        Me.Label9.TabIndex = 51
        Me.Label9.Text = "Rückgabedatum"
        '
        'cmbAusgabe
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.cmbAusgabe, 2)
        Me.cmbAusgabe.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAusgabe.FormattingEnabled = True
        Me.cmbAusgabe.Location = New System.Drawing.Point(111, 3)
        Me.cmbAusgabe.Name = "cmbAusgabe"
        Me.cmbAusgabe.Size = New System.Drawing.Size(335, 21)
        Me.cmbAusgabe.TabIndex = 114
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(3, 78)
        Me.Label5.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(73, 13)
        Me.Label5.TabIndex = 51
        Me.Label5.Text = "Geburtsdatum"
        '
        'dtpGebdatum
        '
        Me.dtpGebdatum.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpGebdatum.Location = New System.Drawing.Point(111, 78)
        Me.dtpGebdatum.Name = "dtpGebdatum"
        Me.dtpGebdatum.ShowCheckBox = True
        Me.dtpGebdatum.Size = New System.Drawing.Size(95, 20)
        Me.dtpGebdatum.TabIndex = 113
        '
        'cmdIpaSelect
        '
        Me.cmdIpaSelect.AutoSize = True
        Me.cmdIpaSelect.BackgroundImage = CType(resources.GetObject("cmdIpaSelect.BackgroundImage"), System.Drawing.Image)
        Me.cmdIpaSelect.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cmdIpaSelect.FlatAppearance.BorderSize = 0
        Me.cmdIpaSelect.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdIpaSelect.ImageKey = "(Keine)"
        Me.cmdIpaSelect.Location = New System.Drawing.Point(549, 53)
        Me.cmdIpaSelect.MinimumSize = New System.Drawing.Size(21, 17)
        Me.cmdIpaSelect.Name = "cmdIpaSelect"
        Me.cmdIpaSelect.Size = New System.Drawing.Size(21, 17)
        Me.cmdIpaSelect.TabIndex = 112
        Me.cmdIpaSelect.UseVisualStyleBackColor = True
        '
        'chkBestaetigung
        '
        Me.chkBestaetigung.AutoSize = True
        Me.chkBestaetigung.Checked = True
        Me.chkBestaetigung.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TableLayoutPanel1.SetColumnSpan(Me.chkBestaetigung, 2)
        Me.chkBestaetigung.Location = New System.Drawing.Point(111, 206)
        Me.chkBestaetigung.Name = "chkBestaetigung"
        Me.chkBestaetigung.Size = New System.Drawing.Size(141, 17)
        Me.chkBestaetigung.TabIndex = 117
        Me.chkBestaetigung.Text = "Bestätigung ausdrucken"
        Me.chkBestaetigung.UseVisualStyleBackColor = True
        '
        'cmdAusgabe
        '
        Me.cmdAusgabe.Image = CType(resources.GetObject("cmdAusgabe.Image"), System.Drawing.Image)
        Me.cmdAusgabe.Location = New System.Drawing.Point(227, 146)
        Me.cmdAusgabe.Name = "cmdAusgabe"
        Me.cmdAusgabe.Size = New System.Drawing.Size(56, 23)
        Me.cmdAusgabe.TabIndex = 116
        Me.cmdAusgabe.UseVisualStyleBackColor = True
        '
        'dtpAusgabedatum
        '
        Me.dtpAusgabedatum.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpAusgabedatum.Location = New System.Drawing.Point(111, 146)
        Me.dtpAusgabedatum.Name = "dtpAusgabedatum"
        Me.dtpAusgabedatum.ShowCheckBox = True
        Me.dtpAusgabedatum.Size = New System.Drawing.Size(95, 20)
        Me.dtpAusgabedatum.TabIndex = 113
        '
        'dtpVorrRueckgabedt
        '
        Me.dtpVorrRueckgabedt.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpVorrRueckgabedt.Location = New System.Drawing.Point(111, 111)
        Me.dtpVorrRueckgabedt.Name = "dtpVorrRueckgabedt"
        Me.dtpVorrRueckgabedt.ShowCheckBox = True
        Me.dtpVorrRueckgabedt.Size = New System.Drawing.Size(94, 20)
        Me.dtpVorrRueckgabedt.TabIndex = 114
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(3, 146)
        Me.Label6.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(78, 13)
        Me.Label6.TabIndex = 51
        Me.Label6.Text = "Ausgabedatum"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(3, 111)
        Me.Label8.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(94, 26)
        Me.Label8.TabIndex = 51
        Me.Label8.Text = "vorraussichtliches Rückgabedatum"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.TableLayoutPanel2)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 7)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(578, 146)
        Me.GroupBox1.TabIndex = 53
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Ausweisdaten"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 4
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 198.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.tbAnmerkung, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.tbAusweisnr, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label2, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label10, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.tbStatus, 1, 2)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 16)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 3
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(572, 127)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(3, 28)
        Me.Label10.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(61, 13)
        Me.Label10.TabIndex = 48
        Me.Label10.Text = "Anmerkung"
        '
        'tbStatus
        '
        Me.tbStatus.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbStatus.BackColor = System.Drawing.SystemColors.Window
        Me.tbStatus.Location = New System.Drawing.Point(123, 105)
        Me.tbStatus.Name = "tbStatus"
        Me.tbStatus.ReadOnly = True
        Me.tbStatus.Size = New System.Drawing.Size(148, 20)
        Me.tbStatus.TabIndex = 51
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.TableLayoutPanel1)
        Me.GroupBox2.Location = New System.Drawing.Point(15, 159)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(572, 250)
        Me.GroupBox2.TabIndex = 54
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Ausgabe"
        '
        'FEditAusweis
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(598, 455)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FEditAusweis"
        Me.Text = "Ausweis ausgeben/bearbeiten"
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdReportBuch As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tbAusweisnr As System.Windows.Forms.TextBox
    Friend WithEvents tbAnmerkung As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents tbDienststelle As System.Windows.Forms.TextBox
    Friend WithEvents tbName As System.Windows.Forms.TextBox
    Friend WithEvents cmdIpaSelect As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents dtpGebdatum As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpAusgabedatum As System.Windows.Forms.DateTimePicker
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmbAusgabe As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents dtpVorrRueckgabedt As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmdRueckgabe As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents dtpRueckgabedatum As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmdAusgabe As System.Windows.Forms.Button
    Friend WithEvents chkBestaetigung As System.Windows.Forms.CheckBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents tbStatus As System.Windows.Forms.TextBox

End Class
