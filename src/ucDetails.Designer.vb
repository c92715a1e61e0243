Partial Class ucDetails
    Inherits System.Windows.Forms.UserControl

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucDetails))
        Dim DataGridViewCellStyle1 As TORTERIO.TORTERIO_AlternatingRowsDefaultCellStyleDG = New TORTERIO.TORTERIO_AlternatingRowsDefaultCellStyleDG
        Dim Theme1 As TORTERIO.TORTERIO_Theming.Themes.DefaultTheme = New TORTERIO.TORTERIO_Theming.Themes.DefaultTheme
        Dim DataGridViewCellStyle2 As TORTERIO.TORTERIO_ColumnHeadersDefaultCellStyleDG = New TORTERIO.TORTERIO_ColumnHeadersDefaultCellStyleDG
        Dim DataGridViewCellStyle3 As TORTERIO.TORTERIO_DefaultCellStyleDG = New TORTERIO.TORTERIO_DefaultCellStyleDG
        Dim DataGridViewCellStyle4 As TORTERIO.TORTERIO_RowHeadersDefaultCellStyleDG = New TORTERIO.TORTERIO_RowHeadersDefaultCellStyleDG
        Dim Theme2 As TORTERIO.TORTERIO_Theming.Themes.DefaultTheme = New TORTERIO.TORTERIO_Theming.Themes.DefaultTheme
        Dim DataGridViewCellStyle5 As TORTERIO.TORTERIO_AlternatingRowsDefaultCellStyleDG = New TORTERIO.TORTERIO_AlternatingRowsDefaultCellStyleDG
        Dim DataGridViewCellStyle6 As TORTERIO.TORTERIO_ColumnHeadersDefaultCellStyleDG = New TORTERIO.TORTERIO_ColumnHeadersDefaultCellStyleDG
        Dim DataGridViewCellStyle7 As TORTERIO.TORTERIO_DefaultCellStyleDG = New TORTERIO.TORTERIO_DefaultCellStyleDG
        Dim DataGridViewCellStyle8 As TORTERIO.TORTERIO_RowHeadersDefaultCellStyleDG = New TORTERIO.TORTERIO_RowHeadersDefaultCellStyleDG
        Me.tabMain = New System.Windows.Forms.TabControl()
        Me.tpOverview = New System.Windows.Forms.TabPage()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdReport = New System.Windows.Forms.Button()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.picRohrpost = New System.Windows.Forms.PictureBox()
        Me.rohrpostaddr = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.tbExtPNR = New System.Windows.Forms.TextBox()
        Me.lbExtPNR = New System.Windows.Forms.Label()
        Me.tbMandant = New System.Windows.Forms.TextBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.tbKuerzel = New System.Windows.Forms.TextBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lbZugewDienstBez = New System.Windows.Forms.Label()
        Me.lbZugewDienstNr = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cmbDSTNRK = New System.Windows.Forms.ComboBox()
        Me.cmbDSTNRZK = New System.Windows.Forms.ComboBox()
        Me.picReload = New System.Windows.Forms.PictureBox()
        Me.dtpAbwBis = New System.Windows.Forms.DateTimePicker()
        Me.lbAbwesendBis = New System.Windows.Forms.Label()
        Me.dtpAbwVon = New System.Windows.Forms.DateTimePicker()
        Me.lbAbwesendVon = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.dtpEin = New System.Windows.Forms.DateTimePicker()
        Me.dtpAus = New System.Windows.Forms.DateTimePicker()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.cmbDSTNR = New System.Windows.Forms.ComboBox()
        Me.cmbORGBEZ = New System.Windows.Forms.ComboBox()
        Me.cmbORGBEZZ = New System.Windows.Forms.ComboBox()
        Me.cmbDSTNRZ = New System.Windows.Forms.ComboBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.dtpPensDat = New System.Windows.Forms.DateTimePicker()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.cmbPerstyp = New System.Windows.Forms.ComboBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.cmbZugewKurz = New System.Windows.Forms.ComboBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.cmbZugewLang = New System.Windows.Forms.ComboBox()
        Me.cmdMitarbeitertypEdit = New System.Windows.Forms.PictureBox()
        Me.dtpGeb = New System.Windows.Forms.DateTimePicker()
        Me.cmbGeschlecht = New System.Windows.Forms.ComboBox()
        Me.TextBox18 = New System.Windows.Forms.TextBox()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.tpDetails2 = New System.Windows.Forms.TabPage()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.cmdSave1 = New System.Windows.Forms.Button()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.cmbAmtK = New System.Windows.Forms.ComboBox()
        Me.cmbAmtL = New System.Windows.Forms.ComboBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.cmbFunktionK = New System.Windows.Forms.ComboBox()
        Me.cmbFunktionL = New System.Windows.Forms.ComboBox()
        Me.cmbBerufK = New System.Windows.Forms.ComboBox()
        Me.cmbBerufL = New System.Windows.Forms.ComboBox()
        Me.cmbAkadK2 = New System.Windows.Forms.ComboBox()
        Me.cmbAkadL2 = New System.Windows.Forms.ComboBox()
        Me.cmbAkadK = New System.Windows.Forms.ComboBox()
        Me.cmbAkadL = New System.Windows.Forms.ComboBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.tpImage = New System.Windows.Forms.TabPage()
        Me.lnkImageSave = New System.Windows.Forms.LinkLabel()
        Me.cmdNewImage = New System.Windows.Forms.Button()
        Me.cmdDeleteImage = New System.Windows.Forms.Button()
        Me.lblNoImFound = New System.Windows.Forms.Label()
        Me.imgPreview = New System.Windows.Forms.PictureBox()
        Me.tabAusweisDetail = New System.Windows.Forms.TabPage()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.cmdSaveAusweis = New System.Windows.Forms.Button()
        Me.cmdReportBuch = New System.Windows.Forms.Button()
        Me.cmdPrintAusweis = New System.Windows.Forms.Button()
        Me.GrpVerleihen = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.dtpAusgabedatum = New System.Windows.Forms.DateTimePicker()
        Me.cmdAusgabe = New System.Windows.Forms.Button()
        Me.dtpRueckgabe = New System.Windows.Forms.DateTimePicker()
        Me.cmdRueckgabe = New System.Windows.Forms.Button()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.dtpVorRueckgabedatum = New System.Windows.Forms.DateTimePicker()
        Me.chkBestaetigung = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cmbAusweisnr = New System.Windows.Forms.ComboBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.tbAnmerkung = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.tabZusatz = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.FlowLayoutPanel3 = New System.Windows.Forms.FlowLayoutPanel()
        Me.cmdSaveZusatz = New System.Windows.Forms.Button()
        Me.tbBemerkung = New System.Windows.Forms.TextBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.tbBeschaeftigungsart = New System.Windows.Forms.TextBox()
        Me.tbVorgesetzter = New System.Windows.Forms.TextBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.tbMentor = New System.Windows.Forms.TextBox()
        Me.FlowLayoutPanel10 = New System.Windows.Forms.FlowLayoutPanel()
        Me.nud_Beschaeftigungsdauer = New System.Windows.Forms.NumericUpDown()
        Me.lbl_ProzentText = New System.Windows.Forms.Label()
        Me.lbl_StundenWert = New System.Windows.Forms.Label()
        Me.lbl_StundenText = New System.Windows.Forms.Label()
        Me.lbl_BeschaeftigungszeitUeberschrift = New System.Windows.Forms.Label()
        Me.cbKeineBelegungNotwendig = New System.Windows.Forms.CheckBox()
        Me.tabErinnerung = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.FlowLayoutPanel4 = New System.Windows.Forms.FlowLayoutPanel()
        Me.cmdSaveErinnerung = New System.Windows.Forms.Button()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.cmdAddErinnerung = New System.Windows.Forms.Button()
        Me.dtpErinnerung = New System.Windows.Forms.DateTimePicker()
        Me.tbErinnerungBeschreibung = New System.Windows.Forms.TextBox()
        Me.tbErinnerungAnmerkung = New System.Windows.Forms.TextBox()
        Me.cbArtErinnerung = New System.Windows.Forms.ComboBox()
        Me.dgErinnerungen = New TORTERIO.TORTERIO_DataGridView()
        Me.FlowLayoutPanel6 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.cbFilterArt = New System.Windows.Forms.ComboBox()
        Me.chkFilterNurZukuenftige = New System.Windows.Forms.CheckBox()
        Me.chkInaktiv = New System.Windows.Forms.CheckBox()
        Me.FlowLayoutPanel5 = New System.Windows.Forms.FlowLayoutPanel()
        Me.cmdPrintErinnerung = New System.Windows.Forms.Button()
        Me.DataGridFilterBox1 = New TORTERIO.DataGridFilterBox()
        Me.lbAnzahl = New System.Windows.Forms.Label()
        Me.tabVirtuelle = New System.Windows.Forms.TabPage()
        Me.tabPersonVirtuell = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.dgPersVirtuelleZuweisung = New TORTERIO.TORTERIO_DataGridView()
        Me.cmnuVirtuelle = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmnuAlle = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnuKeine = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnuUmkehr = New System.Windows.Forms.ToolStripMenuItem()
        Me.FlowLayoutPanel8 = New System.Windows.Forms.FlowLayoutPanel()
        Me.chkShowAlleVirtuelle = New System.Windows.Forms.CheckBox()
        Me.FlowLayoutPanel7 = New System.Windows.Forms.FlowLayoutPanel()
        Me.cmdPersonZuweisen = New System.Windows.Forms.Button()
        Me.cmdPersAuswahl = New System.Windows.Forms.Button()
        Me.tbPersAuswahl = New System.Windows.Forms.TextBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.dtpVirtuelle = New System.Windows.Forms.DateTimePicker()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.FlowLayoutPanel9 = New System.Windows.Forms.FlowLayoutPanel()
        Me.DataGridFilterBox2 = New TORTERIO.DataGridFilterBox()
        Me.lbAnzahlZuw = New System.Windows.Forms.Label()
        Me.cmdPersZuVirtueller = New System.Windows.Forms.Button()
        Me.errPro = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.tabMain.SuspendLayout()
        Me.tpOverview.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.picRohrpost, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.picReload, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdMitarbeitertypEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpDetails2.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.tpImage.SuspendLayout()
        CType(Me.imgPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabAusweisDetail.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.GrpVerleihen.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tabZusatz.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.FlowLayoutPanel3.SuspendLayout()
        Me.FlowLayoutPanel10.SuspendLayout()
        CType(Me.nud_Beschaeftigungsdauer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabErinnerung.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.FlowLayoutPanel4.SuspendLayout()
        CType(Me.dgErinnerungen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlowLayoutPanel6.SuspendLayout()
        Me.FlowLayoutPanel5.SuspendLayout()
        Me.tabPersonVirtuell.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        CType(Me.dgPersVirtuelleZuweisung, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmnuVirtuelle.SuspendLayout()
        Me.FlowLayoutPanel7.SuspendLayout()
        Me.FlowLayoutPanel9.SuspendLayout()
        CType(Me.errPro, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tabMain
        '
        Me.tabMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabMain.Controls.Add(Me.tpOverview)
        Me.tabMain.Controls.Add(Me.tpDetails2)
        Me.tabMain.Controls.Add(Me.tpImage)
        Me.tabMain.Controls.Add(Me.tabAusweisDetail)
        Me.tabMain.Controls.Add(Me.tabZusatz)
        Me.tabMain.Controls.Add(Me.tabErinnerung)
        Me.tabMain.Controls.Add(Me.tabVirtuelle)
        Me.tabMain.Controls.Add(Me.tabPersonVirtuell)
        Me.tabMain.Location = New System.Drawing.Point(1, 1)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Size = New System.Drawing.Size(1088, 329)
        Me.tabMain.TabIndex = 0
        '
        'tpOverview
        '
        Me.tpOverview.AutoScroll = True
        Me.tpOverview.BackColor = System.Drawing.Color.White
        Me.tpOverview.Controls.Add(Me.FlowLayoutPanel2)
        Me.tpOverview.Controls.Add(Me.GroupBox4)
        Me.tpOverview.Location = New System.Drawing.Point(4, 22)
        Me.tpOverview.Name = "tpOverview"
        Me.tpOverview.Padding = New System.Windows.Forms.Padding(3)
        Me.tpOverview.Size = New System.Drawing.Size(1080, 303)
        Me.tpOverview.TabIndex = 0
        Me.tpOverview.Text = "Übersicht"
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FlowLayoutPanel2.Controls.Add(Me.cmdSave)
        Me.FlowLayoutPanel2.Controls.Add(Me.cmdCancel)
        Me.FlowLayoutPanel2.Controls.Add(Me.cmdReport)
        Me.FlowLayoutPanel2.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(624, 275)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(450, 25)
        Me.FlowLayoutPanel2.TabIndex = 45
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.Enabled = False
        Me.cmdSave.Image = CType(resources.GetObject("cmdSave.Image"), System.Drawing.Image)
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSave.Location = New System.Drawing.Point(359, 0)
        Me.cmdSave.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Padding = New System.Windows.Forms.Padding(2, 0, 4, 0)
        Me.cmdSave.Size = New System.Drawing.Size(88, 24)
        Me.cmdSave.TabIndex = 1
        Me.cmdSave.Text = "Speichern"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Image = CType(resources.GetObject("cmdCancel.Image"), System.Drawing.Image)
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCancel.Location = New System.Drawing.Point(265, 0)
        Me.cmdCancel.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Padding = New System.Windows.Forms.Padding(2, 0, 4, 0)
        Me.cmdCancel.Size = New System.Drawing.Size(88, 24)
        Me.cmdCancel.TabIndex = 0
        Me.cmdCancel.Text = "Abbrechen"
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCancel.UseVisualStyleBackColor = True
        Me.cmdCancel.Visible = False
        '
        'cmdReport
        '
        Me.cmdReport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdReport.Image = My.Resources.Resources.Printer
        Me.cmdReport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdReport.Location = New System.Drawing.Point(73, 0)
        Me.cmdReport.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.cmdReport.Name = "cmdReport"
        Me.cmdReport.Size = New System.Drawing.Size(186, 23)
        Me.cmdReport.TabIndex = 44
        Me.cmdReport.Text = "Wo ist die Person zugewiesen"
        Me.cmdReport.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdReport.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.Controls.Add(Me.picRohrpost)
        Me.GroupBox4.Controls.Add(Me.rohrpostaddr)
        Me.GroupBox4.Controls.Add(Me.Label24)
        Me.GroupBox4.Controls.Add(Me.tbExtPNR)
        Me.GroupBox4.Controls.Add(Me.lbExtPNR)
        Me.GroupBox4.Controls.Add(Me.tbMandant)
        Me.GroupBox4.Controls.Add(Me.Label49)
        Me.GroupBox4.Controls.Add(Me.tbKuerzel)
        Me.GroupBox4.Controls.Add(Me.Label43)
        Me.GroupBox4.Controls.Add(Me.TextBox8)
        Me.GroupBox4.Controls.Add(Me.Label25)
        Me.GroupBox4.Controls.Add(Me.TableLayoutPanel1)
        Me.GroupBox4.Controls.Add(Me.dtpGeb)
        Me.GroupBox4.Controls.Add(Me.cmbGeschlecht)
        Me.GroupBox4.Controls.Add(Me.TextBox18)
        Me.GroupBox4.Controls.Add(Me.TextBox7)
        Me.GroupBox4.Controls.Add(Me.TextBox3)
        Me.GroupBox4.Controls.Add(Me.TextBox4)
        Me.GroupBox4.Controls.Add(Me.Label15)
        Me.GroupBox4.Controls.Add(Me.Label4)
        Me.GroupBox4.Controls.Add(Me.TextBox6)
        Me.GroupBox4.Controls.Add(Me.TextBox5)
        Me.GroupBox4.Controls.Add(Me.TextBox2)
        Me.GroupBox4.Controls.Add(Me.TextBox1)
        Me.GroupBox4.Controls.Add(Me.Label10)
        Me.GroupBox4.Controls.Add(Me.Label21)
        Me.GroupBox4.Controls.Add(Me.Label9)
        Me.GroupBox4.Controls.Add(Me.Label2)
        Me.GroupBox4.Controls.Add(Me.Label1)
        Me.GroupBox4.Controls.Add(Me.Label3)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Controls.Add(Me.Label7)
        Me.GroupBox4.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(1068, 263)
        Me.GroupBox4.TabIndex = 43
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Allgmeine Daten"
        '
        'picRohrpost
        '
        Me.picRohrpost.ErrorImage = My.Resources.Resources.Printer
        Me.picRohrpost.Image = My.Resources.Resources.Printer
        Me.picRohrpost.Location = New System.Drawing.Point(864, 69)
        Me.picRohrpost.Name = "picRohrpost"
        Me.picRohrpost.Size = New System.Drawing.Size(23, 19)
        Me.picRohrpost.TabIndex = 65
        Me.picRohrpost.TabStop = False
        '
        'rohrpostaddr
        '
        Me.rohrpostaddr.Location = New System.Drawing.Point(731, 69)
        Me.rohrpostaddr.Name = "rohrpostaddr"
        Me.rohrpostaddr.Size = New System.Drawing.Size(126, 20)
        Me.rohrpostaddr.TabIndex = 69
        Me.rohrpostaddr.Tag = "rohrpost"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(679, 72)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(53, 13)
        Me.Label24.TabIndex = 70
        Me.Label24.Text = "Rohrpost:"
        '
        'tbExtPNR
        '
        Me.tbExtPNR.Location = New System.Drawing.Point(918, 42)
        Me.tbExtPNR.Name = "tbExtPNR"
        Me.tbExtPNR.ReadOnly = True
        Me.tbExtPNR.Size = New System.Drawing.Size(100, 20)
        Me.tbExtPNR.TabIndex = 13
        Me.tbExtPNR.Tag = "extPNR"
        '
        'lbExtPNR
        '
        Me.lbExtPNR.AutoSize = True
        Me.lbExtPNR.Location = New System.Drawing.Point(858, 46)
        Me.lbExtPNR.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.lbExtPNR.Name = "lbExtPNR"
        Me.lbExtPNR.Size = New System.Drawing.Size(51, 13)
        Me.lbExtPNR.TabIndex = 68
        Me.lbExtPNR.Text = "Ext PNR:"
        '
        'tbMandant
        '
        Me.tbMandant.Location = New System.Drawing.Point(731, 43)
        Me.tbMandant.Name = "tbMandant"
        Me.tbMandant.ReadOnly = True
        Me.tbMandant.Size = New System.Drawing.Size(126, 20)
        Me.tbMandant.TabIndex = 8
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(681, 46)
        Me.Label49.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(52, 13)
        Me.Label49.TabIndex = 66
        Me.Label49.Text = "Mandant:"
        '
        'tbKuerzel
        '
        Me.tbKuerzel.Location = New System.Drawing.Point(819, 19)
        Me.tbKuerzel.MaxLength = 20
        Me.tbKuerzel.Name = "tbKuerzel"
        Me.tbKuerzel.Size = New System.Drawing.Size(68, 20)
        Me.tbKuerzel.TabIndex = 4
        Me.tbKuerzel.Tag = "knam"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(783, 21)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(39, 13)
        Me.Label43.TabIndex = 48
        Me.Label43.Text = "Kürzel:"
        '
        'TextBox8
        '
        Me.TextBox8.Location = New System.Drawing.Point(731, 19)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.ReadOnly = True
        Me.TextBox8.Size = New System.Drawing.Size(46, 20)
        Me.TextBox8.TabIndex = 3
        Me.TextBox8.Tag = "dvernr"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(681, 21)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(41, 13)
        Me.Label25.TabIndex = 46
        Me.Label25.Text = "DVNR:"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 5
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 132.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 124.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 137.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Label12, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lbZugewDienstBez, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lbZugewDienstNr, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label13, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbDSTNRK, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbDSTNRZK, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.picReload, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.dtpAbwBis, 3, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.lbAbwesendBis, 2, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.dtpAbwVon, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.lbAbwesendVon, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label30, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.dtpEin, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.dtpAus, 3, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Label31, 2, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Label51, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label52, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbDSTNR, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbORGBEZ, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbORGBEZZ, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbDSTNRZ, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label32, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.dtpPensDat, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.Label20, 2, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbPerstyp, 3, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.Label27, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbZugewKurz, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label28, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbZugewLang, 3, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.cmdMitarbeitertypEdit, 4, 6)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(9, 95)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 7
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1053, 171)
        Me.TableLayoutPanel1.TabIndex = 16
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(3, 5)
        Me.Label12.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(81, 13)
        Me.Label12.TabIndex = 21
        Me.Label12.Text = "Dienststelle Nr.:"
        '
        'lbZugewDienstBez
        '
        Me.lbZugewDienstBez.AutoSize = True
        Me.lbZugewDienstBez.Location = New System.Drawing.Point(465, 29)
        Me.lbZugewDienstBez.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.lbZugewDienstBez.Name = "lbZugewDienstBez"
        Me.lbZugewDienstBez.Size = New System.Drawing.Size(0, 13)
        Me.lbZugewDienstBez.TabIndex = 21
        '
        'lbZugewDienstNr
        '
        Me.lbZugewDienstNr.AutoSize = True
        Me.lbZugewDienstNr.Location = New System.Drawing.Point(3, 29)
        Me.lbZugewDienstNr.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.lbZugewDienstNr.Name = "lbZugewDienstNr"
        Me.lbZugewDienstNr.Size = New System.Drawing.Size(0, 13)
        Me.lbZugewDienstNr.TabIndex = 21
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(465, 5)
        Me.Label13.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(88, 13)
        Me.Label13.TabIndex = 21
        Me.Label13.Text = "Dienststelle Bez.:"
        '
        'cmbDSTNRK
        '
        Me.cmbDSTNRK.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbDSTNRK.FormattingEnabled = True
        Me.cmbDSTNRK.Location = New System.Drawing.Point(589, 3)
        Me.cmbDSTNRK.Name = "cmbDSTNRK"
        Me.cmbDSTNRK.Size = New System.Drawing.Size(324, 21)
        Me.cmbDSTNRK.TabIndex = 1
        Me.cmbDSTNRK.Tag = "dstnrk"
        '
        'cmbDSTNRZK
        '
        Me.cmbDSTNRZK.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbDSTNRZK.FormattingEnabled = True
        Me.cmbDSTNRZK.Location = New System.Drawing.Point(589, 27)
        Me.cmbDSTNRZK.Name = "cmbDSTNRZK"
        Me.cmbDSTNRZK.Size = New System.Drawing.Size(324, 21)
        Me.cmbDSTNRZK.TabIndex = 3
        Me.cmbDSTNRZK.Tag = "dstnrzk"
        '
        'picReload
        '
        Me.picReload.Image = CType(resources.GetObject("picReload.Image"), System.Drawing.Image)
        Me.picReload.Location = New System.Drawing.Point(919, 3)
        Me.picReload.Name = "picReload"
        Me.picReload.Size = New System.Drawing.Size(23, 16)
        Me.picReload.TabIndex = 64
        Me.picReload.TabStop = False
        Me.ToolTip1.SetToolTip(Me.picReload, "Comboboxen neu laden")
        '
        'dtpAbwBis
        '
        Me.dtpAbwBis.CustomFormat = "dd.MM.yyyy"
        Me.dtpAbwBis.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpAbwBis.Location = New System.Drawing.Point(589, 123)
        Me.dtpAbwBis.Name = "dtpAbwBis"
        Me.dtpAbwBis.ShowCheckBox = True
        Me.dtpAbwBis.Size = New System.Drawing.Size(96, 20)
        Me.dtpAbwBis.TabIndex = 9
        Me.dtpAbwBis.Tag = "abwbis"
        '
        'lbAbwesendBis
        '
        Me.lbAbwesendBis.AutoSize = True
        Me.lbAbwesendBis.Location = New System.Drawing.Point(465, 125)
        Me.lbAbwesendBis.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.lbAbwesendBis.Name = "lbAbwesendBis"
        Me.lbAbwesendBis.Size = New System.Drawing.Size(0, 13)
        Me.lbAbwesendBis.TabIndex = 46
        '
        'dtpAbwVon
        '
        Me.dtpAbwVon.CustomFormat = "dd.MM.yyyy"
        Me.dtpAbwVon.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpAbwVon.Location = New System.Drawing.Point(135, 123)
        Me.dtpAbwVon.Name = "dtpAbwVon"
        Me.dtpAbwVon.ShowCheckBox = True
        Me.dtpAbwVon.Size = New System.Drawing.Size(94, 20)
        Me.dtpAbwVon.TabIndex = 8
        Me.dtpAbwVon.Tag = "abwvon"
        '
        'lbAbwesendVon
        '
        Me.lbAbwesendVon.AutoSize = True
        Me.lbAbwesendVon.Location = New System.Drawing.Point(3, 125)
        Me.lbAbwesendVon.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.lbAbwesendVon.Name = "lbAbwesendVon"
        Me.lbAbwesendVon.Size = New System.Drawing.Size(0, 13)
        Me.lbAbwesendVon.TabIndex = 47
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(3, 101)
        Me.Label30.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(73, 13)
        Me.Label30.TabIndex = 45
        Me.Label30.Text = "Eintrittsdatum:"
        '
        'dtpEin
        '
        Me.dtpEin.CustomFormat = "dd.MM.yyyy"
        Me.dtpEin.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpEin.Location = New System.Drawing.Point(135, 99)
        Me.dtpEin.Name = "dtpEin"
        Me.dtpEin.ShowCheckBox = True
        Me.dtpEin.Size = New System.Drawing.Size(94, 20)
        Me.dtpEin.TabIndex = 6
        Me.dtpEin.Tag = "eindat"
        '
        'dtpAus
        '
        Me.dtpAus.CustomFormat = "dd.MM.yyyy"
        Me.dtpAus.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpAus.Location = New System.Drawing.Point(589, 99)
        Me.dtpAus.Name = "dtpAus"
        Me.dtpAus.ShowCheckBox = True
        Me.dtpAus.Size = New System.Drawing.Size(96, 20)
        Me.dtpAus.TabIndex = 7
        Me.dtpAus.Tag = "ausdat"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(465, 101)
        Me.Label31.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(76, 13)
        Me.Label31.TabIndex = 48
        Me.Label31.Text = "Austrittsdatum:"
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(3, 53)
        Me.Label51.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(92, 13)
        Me.Label51.TabIndex = 21
        Me.Label51.Text = "Organisation kurz:"
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(465, 53)
        Me.Label52.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(69, 13)
        Me.Label52.TabIndex = 21
        Me.Label52.Text = "Organisation:"
        '
        'cmbDSTNR
        '
        Me.cmbDSTNR.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbDSTNR.FormattingEnabled = True
        Me.cmbDSTNR.Location = New System.Drawing.Point(135, 3)
        Me.cmbDSTNR.Name = "cmbDSTNR"
        Me.cmbDSTNR.Size = New System.Drawing.Size(324, 21)
        Me.cmbDSTNR.TabIndex = 0
        Me.cmbDSTNR.Tag = "dstnr"
        '
        'cmbORGBEZ
        '
        Me.cmbORGBEZ.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbORGBEZ.FormattingEnabled = True
        Me.cmbORGBEZ.Location = New System.Drawing.Point(135, 51)
        Me.cmbORGBEZ.Name = "cmbORGBEZ"
        Me.cmbORGBEZ.Size = New System.Drawing.Size(324, 21)
        Me.cmbORGBEZ.TabIndex = 4
        Me.cmbORGBEZ.Tag = "orgbez"
        '
        'cmbORGBEZZ
        '
        Me.cmbORGBEZZ.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbORGBEZZ.FormattingEnabled = True
        Me.cmbORGBEZZ.Location = New System.Drawing.Point(589, 51)
        Me.cmbORGBEZZ.Name = "cmbORGBEZZ"
        Me.cmbORGBEZZ.Size = New System.Drawing.Size(324, 21)
        Me.cmbORGBEZZ.TabIndex = 5
        Me.cmbORGBEZZ.Tag = "orgbezz"
        '
        'cmbDSTNRZ
        '
        Me.cmbDSTNRZ.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbDSTNRZ.FormattingEnabled = True
        Me.cmbDSTNRZ.Location = New System.Drawing.Point(135, 27)
        Me.cmbDSTNRZ.Name = "cmbDSTNRZ"
        Me.cmbDSTNRZ.Size = New System.Drawing.Size(324, 21)
        Me.cmbDSTNRZ.TabIndex = 2
        Me.cmbDSTNRZ.Tag = "dstnrz"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(3, 149)
        Me.Label32.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(113, 13)
        Me.Label32.TabIndex = 51
        Me.Label32.Text = "Pensionsantrittsdatum:"
        '
        'dtpPensDat
        '
        Me.dtpPensDat.CustomFormat = "dd.MM.yyyy"
        Me.dtpPensDat.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpPensDat.Location = New System.Drawing.Point(135, 147)
        Me.dtpPensDat.Name = "dtpPensDat"
        Me.dtpPensDat.ShowCheckBox = True
        Me.dtpPensDat.Size = New System.Drawing.Size(94, 20)
        Me.dtpPensDat.TabIndex = 10
        Me.dtpPensDat.Tag = "pensdt"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(465, 149)
        Me.Label20.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(73, 13)
        Me.Label20.TabIndex = 49
        Me.Label20.Text = "Mitarbeitertyp:"
        '
        'cmbPerstyp
        '
        Me.cmbPerstyp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPerstyp.FormattingEnabled = True
        Me.cmbPerstyp.Location = New System.Drawing.Point(589, 147)
        Me.cmbPerstyp.Name = "cmbPerstyp"
        Me.cmbPerstyp.Size = New System.Drawing.Size(324, 21)
        Me.cmbPerstyp.TabIndex = 11
        Me.cmbPerstyp.Tag = "PerstypeBez"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(3, 77)
        Me.Label27.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(92, 13)
        Me.Label27.TabIndex = 67
        Me.Label27.Text = "Org. Zugew. kurz:"
        '
        'cmbZugewKurz
        '
        Me.cmbZugewKurz.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbZugewKurz.FormattingEnabled = True
        Me.cmbZugewKurz.Location = New System.Drawing.Point(135, 75)
        Me.cmbZugewKurz.Name = "cmbZugewKurz"
        Me.cmbZugewKurz.Size = New System.Drawing.Size(324, 21)
        Me.cmbZugewKurz.TabIndex = 65
        Me.cmbZugewKurz.Tag = "ZUGEWKURZ"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(465, 77)
        Me.Label28.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(92, 13)
        Me.Label28.TabIndex = 68
        Me.Label28.Text = "Org. Zugew. lang:"
        '
        'cmbZugewLang
        '
        Me.cmbZugewLang.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbZugewLang.FormattingEnabled = True
        Me.cmbZugewLang.Location = New System.Drawing.Point(589, 75)
        Me.cmbZugewLang.Name = "cmbZugewLang"
        Me.cmbZugewLang.Size = New System.Drawing.Size(324, 21)
        Me.cmbZugewLang.TabIndex = 66
        Me.cmbZugewLang.Tag = "ZUGEWLANG"
        '
        'cmdMitarbeitertypEdit
        '
        Me.cmdMitarbeitertypEdit.Image = My.Resources.Resources.i_edit
        Me.cmdMitarbeitertypEdit.Location = New System.Drawing.Point(919, 147)
        Me.cmdMitarbeitertypEdit.Name = "cmdMitarbeitertypEdit"
        Me.cmdMitarbeitertypEdit.Size = New System.Drawing.Size(23, 19)
        Me.cmdMitarbeitertypEdit.TabIndex = 63
        Me.cmdMitarbeitertypEdit.TabStop = False
        '
        'dtpGeb
        '
        Me.dtpGeb.CustomFormat = "dd.MM.yyyy"
        Me.dtpGeb.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpGeb.Location = New System.Drawing.Point(88, 43)
        Me.dtpGeb.Name = "dtpGeb"
        Me.dtpGeb.ShowCheckBox = True
        Me.dtpGeb.Size = New System.Drawing.Size(98, 20)
        Me.dtpGeb.TabIndex = 5
        Me.dtpGeb.Tag = "gebdat"
        '
        'cmbGeschlecht
        '
        Me.cmbGeschlecht.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGeschlecht.FormattingEnabled = True
        Me.cmbGeschlecht.Items.AddRange(New Object() {"ND", "M", "W"})
        Me.cmbGeschlecht.Location = New System.Drawing.Point(631, 42)
        Me.cmbGeschlecht.Name = "cmbGeschlecht"
        Me.cmbGeschlecht.Size = New System.Drawing.Size(44, 21)
        Me.cmbGeschlecht.TabIndex = 7
        Me.cmbGeschlecht.Tag = "Geschl"
        '
        'TextBox18
        '
        Me.TextBox18.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TextBox18.Location = New System.Drawing.Point(598, 18)
        Me.TextBox18.Name = "TextBox18"
        Me.TextBox18.ReadOnly = True
        Me.TextBox18.Size = New System.Drawing.Size(77, 20)
        Me.TextBox18.TabIndex = 2
        Me.TextBox18.Tag = "pnr"
        '
        'TextBox7
        '
        Me.TextBox7.Location = New System.Drawing.Point(574, 69)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(102, 20)
        Me.TextBox7.TabIndex = 12
        Me.TextBox7.Tag = "fax"
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(259, 69)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(100, 20)
        Me.TextBox3.TabIndex = 10
        Me.TextBox3.Tag = "klappe"
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(88, 69)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(100, 20)
        Me.TextBox4.TabIndex = 9
        Me.TextBox4.Tag = "hauptnrbez"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(210, 72)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(43, 13)
        Me.Label15.TabIndex = 21
        Me.Label15.Text = "Klappe:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 72)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(51, 13)
        Me.Label4.TabIndex = 21
        Me.Label4.Text = "Hauptnr.:"
        '
        'TextBox6
        '
        Me.TextBox6.Location = New System.Drawing.Point(412, 69)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(128, 20)
        Me.TextBox6.TabIndex = 11
        Me.TextBox6.Tag = "handy"
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(331, 43)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(209, 20)
        Me.TextBox5.TabIndex = 6
        Me.TextBox5.Tag = "email"
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(331, 18)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(209, 20)
        Me.TextBox2.TabIndex = 1
        Me.TextBox2.Tag = "Fnam"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(64, 19)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(193, 20)
        Me.TextBox1.TabIndex = 0
        Me.TextBox1.Tag = "Vnam"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(546, 72)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(27, 13)
        Me.Label10.TabIndex = 21
        Me.Label10.Text = "Fax:"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(263, 46)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(35, 13)
        Me.Label21.TabIndex = 21
        Me.Label21.Text = "Email:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(6, 46)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(76, 13)
        Me.Label9.TabIndex = 21
        Me.Label9.Text = "Geburtsdatum:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(365, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 13)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "Handy:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(546, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(33, 13)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = "PNR:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(263, 21)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(62, 13)
        Me.Label3.TabIndex = 18
        Me.Label3.Text = "Nachname:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 21)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(52, 13)
        Me.Label6.TabIndex = 18
        Me.Label6.Text = "Vorname:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(546, 46)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(64, 13)
        Me.Label7.TabIndex = 21
        Me.Label7.Text = "Geschlecht:"
        '
        'tpDetails2
        '
        Me.tpDetails2.BackColor = System.Drawing.Color.White
        Me.tpDetails2.Controls.Add(Me.GroupBox5)
        Me.tpDetails2.Location = New System.Drawing.Point(4, 22)
        Me.tpDetails2.Name = "tpDetails2"
        Me.tpDetails2.Size = New System.Drawing.Size(1080, 303)
        Me.tpDetails2.TabIndex = 2
        Me.tpDetails2.Text = "Titel"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.cmdSave1)
        Me.GroupBox5.Controls.Add(Me.Label23)
        Me.GroupBox5.Controls.Add(Me.cmbAmtK)
        Me.GroupBox5.Controls.Add(Me.cmbAmtL)
        Me.GroupBox5.Controls.Add(Me.Label22)
        Me.GroupBox5.Controls.Add(Me.cmbFunktionK)
        Me.GroupBox5.Controls.Add(Me.cmbFunktionL)
        Me.GroupBox5.Controls.Add(Me.cmbBerufK)
        Me.GroupBox5.Controls.Add(Me.cmbBerufL)
        Me.GroupBox5.Controls.Add(Me.cmbAkadK2)
        Me.GroupBox5.Controls.Add(Me.cmbAkadL2)
        Me.GroupBox5.Controls.Add(Me.cmbAkadK)
        Me.GroupBox5.Controls.Add(Me.cmbAkadL)
        Me.GroupBox5.Controls.Add(Me.Label19)
        Me.GroupBox5.Controls.Add(Me.Label18)
        Me.GroupBox5.Controls.Add(Me.Label17)
        Me.GroupBox5.Controls.Add(Me.Label16)
        Me.GroupBox5.Controls.Add(Me.Label14)
        Me.GroupBox5.Controls.Add(Me.Label11)
        Me.GroupBox5.Controls.Add(Me.Label8)
        Me.GroupBox5.Controls.Add(Me.Label5)
        Me.GroupBox5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox5.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(1080, 303)
        Me.GroupBox5.TabIndex = 43
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Details 1"
        '
        'cmdSave1
        '
        Me.cmdSave1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave1.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdSave1.Enabled = False
        Me.cmdSave1.Image = CType(resources.GetObject("cmdSave1.Image"), System.Drawing.Image)
        Me.cmdSave1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSave1.Location = New System.Drawing.Point(986, 273)
        Me.cmdSave1.Name = "cmdSave1"
        Me.cmdSave1.Padding = New System.Windows.Forms.Padding(2, 0, 4, 0)
        Me.cmdSave1.Size = New System.Drawing.Size(88, 24)
        Me.cmdSave1.TabIndex = 0
        Me.cmdSave1.Text = "Speichern"
        Me.cmdSave1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSave1.UseVisualStyleBackColor = True
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(356, 126)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(69, 13)
        Me.Label23.TabIndex = 66
        Me.Label23.Text = "Amtstitel kurz"
        '
        'cmbAmtK
        '
        Me.cmbAmtK.FormattingEnabled = True
        Me.cmbAmtK.Location = New System.Drawing.Point(470, 123)
        Me.cmbAmtK.Name = "cmbAmtK"
        Me.cmbAmtK.Size = New System.Drawing.Size(215, 21)
        Me.cmbAmtK.TabIndex = 10
        Me.cmbAmtK.Tag = "ATITK"
        '
        'cmbAmtL
        '
        Me.cmbAmtL.FormattingEnabled = True
        Me.cmbAmtL.Location = New System.Drawing.Point(129, 124)
        Me.cmbAmtL.Name = "cmbAmtL"
        Me.cmbAmtL.Size = New System.Drawing.Size(210, 21)
        Me.cmbAmtL.TabIndex = 9
        Me.cmbAmtL.Tag = "ATITL"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(10, 127)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(69, 13)
        Me.Label22.TabIndex = 63
        Me.Label22.Text = "Amtstitel lang"
        '
        'cmbFunktionK
        '
        Me.cmbFunktionK.FormattingEnabled = True
        Me.cmbFunktionK.Location = New System.Drawing.Point(470, 96)
        Me.cmbFunktionK.Name = "cmbFunktionK"
        Me.cmbFunktionK.Size = New System.Drawing.Size(215, 21)
        Me.cmbFunktionK.TabIndex = 8
        Me.cmbFunktionK.Tag = "FTITK"
        '
        'cmbFunktionL
        '
        Me.cmbFunktionL.FormattingEnabled = True
        Me.cmbFunktionL.Location = New System.Drawing.Point(129, 97)
        Me.cmbFunktionL.Name = "cmbFunktionL"
        Me.cmbFunktionL.Size = New System.Drawing.Size(210, 21)
        Me.cmbFunktionL.TabIndex = 7
        Me.cmbFunktionL.Tag = "FTITL"
        '
        'cmbBerufK
        '
        Me.cmbBerufK.FormattingEnabled = True
        Me.cmbBerufK.Location = New System.Drawing.Point(469, 70)
        Me.cmbBerufK.Name = "cmbBerufK"
        Me.cmbBerufK.Size = New System.Drawing.Size(216, 21)
        Me.cmbBerufK.TabIndex = 6
        Me.cmbBerufK.Tag = "BTITK"
        '
        'cmbBerufL
        '
        Me.cmbBerufL.FormattingEnabled = True
        Me.cmbBerufL.Location = New System.Drawing.Point(129, 69)
        Me.cmbBerufL.Name = "cmbBerufL"
        Me.cmbBerufL.Size = New System.Drawing.Size(210, 21)
        Me.cmbBerufL.TabIndex = 4
        Me.cmbBerufL.Tag = "BTITL"
        '
        'cmbAkadK2
        '
        Me.cmbAkadK2.FormattingEnabled = True
        Me.cmbAkadK2.Location = New System.Drawing.Point(470, 43)
        Me.cmbAkadK2.Name = "cmbAkadK2"
        Me.cmbAkadK2.Size = New System.Drawing.Size(215, 21)
        Me.cmbAkadK2.TabIndex = 3
        Me.cmbAkadK2.Tag = "AKGR2K"
        '
        'cmbAkadL2
        '
        Me.cmbAkadL2.FormattingEnabled = True
        Me.cmbAkadL2.Location = New System.Drawing.Point(129, 43)
        Me.cmbAkadL2.Name = "cmbAkadL2"
        Me.cmbAkadL2.Size = New System.Drawing.Size(210, 21)
        Me.cmbAkadL2.TabIndex = 2
        Me.cmbAkadL2.Tag = "AKGR2L"
        '
        'cmbAkadK
        '
        Me.cmbAkadK.FormattingEnabled = True
        Me.cmbAkadK.Location = New System.Drawing.Point(470, 17)
        Me.cmbAkadK.Name = "cmbAkadK"
        Me.cmbAkadK.Size = New System.Drawing.Size(215, 21)
        Me.cmbAkadK.TabIndex = 1
        Me.cmbAkadK.Tag = "akgrk"
        '
        'cmbAkadL
        '
        Me.cmbAkadL.FormattingEnabled = True
        Me.cmbAkadL.Location = New System.Drawing.Point(129, 17)
        Me.cmbAkadL.Name = "cmbAkadL"
        Me.cmbAkadL.Size = New System.Drawing.Size(210, 21)
        Me.cmbAkadL.TabIndex = 0
        Me.cmbAkadL.Tag = "akgrL"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(356, 99)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(95, 13)
        Me.Label19.TabIndex = 28
        Me.Label19.Text = "Funktionstitel kurz:"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(10, 99)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(95, 13)
        Me.Label18.TabIndex = 29
        Me.Label18.Text = "Funktionstitel lang:"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(356, 73)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(79, 13)
        Me.Label17.TabIndex = 26
        Me.Label17.Text = "Berufstitel kurz:"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(10, 73)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(79, 13)
        Me.Label16.TabIndex = 27
        Me.Label16.Text = "Berufstitel lang:"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(356, 46)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(107, 13)
        Me.Label14.TabIndex = 24
        Me.Label14.Text = "Akadem. Grad2 kurz:"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(10, 46)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(107, 13)
        Me.Label11.TabIndex = 25
        Me.Label11.Text = "Akadem. Grad2 lang:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(356, 21)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(101, 13)
        Me.Label8.TabIndex = 22
        Me.Label8.Text = "Akadem. Grad kurz:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(10, 21)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(101, 13)
        Me.Label5.TabIndex = 23
        Me.Label5.Text = "Akadem. Grad lang:"
        '
        'tpImage
        '
        Me.tpImage.BackColor = System.Drawing.Color.White
        Me.tpImage.Controls.Add(Me.lnkImageSave)
        Me.tpImage.Controls.Add(Me.cmdNewImage)
        Me.tpImage.Controls.Add(Me.cmdDeleteImage)
        Me.tpImage.Controls.Add(Me.lblNoImFound)
        Me.tpImage.Controls.Add(Me.imgPreview)
        Me.tpImage.Location = New System.Drawing.Point(4, 22)
        Me.tpImage.Name = "tpImage"
        Me.tpImage.Padding = New System.Windows.Forms.Padding(3)
        Me.tpImage.Size = New System.Drawing.Size(1080, 303)
        Me.tpImage.TabIndex = 1
        Me.tpImage.Text = "Bildvorschau"
        '
        'lnkImageSave
        '
        Me.lnkImageSave.AutoSize = True
        Me.lnkImageSave.Location = New System.Drawing.Point(6, 76)
        Me.lnkImageSave.Name = "lnkImageSave"
        Me.lnkImageSave.Size = New System.Drawing.Size(82, 13)
        Me.lnkImageSave.TabIndex = 2
        Me.lnkImageSave.TabStop = True
        Me.lnkImageSave.Text = "Bild speichern..."
        Me.lnkImageSave.Visible = False
        '
        'cmdNewImage
        '
        Me.cmdNewImage.Image = CType(resources.GetObject("cmdNewImage.Image"), System.Drawing.Image)
        Me.cmdNewImage.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdNewImage.Location = New System.Drawing.Point(6, 6)
        Me.cmdNewImage.Name = "cmdNewImage"
        Me.cmdNewImage.Size = New System.Drawing.Size(92, 24)
        Me.cmdNewImage.TabIndex = 0
        Me.cmdNewImage.Text = "Neues Bild..."
        Me.cmdNewImage.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdNewImage.UseVisualStyleBackColor = True
        Me.cmdNewImage.Visible = False
        '
        'cmdDeleteImage
        '
        Me.cmdDeleteImage.Image = CType(resources.GetObject("cmdDeleteImage.Image"), System.Drawing.Image)
        Me.cmdDeleteImage.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDeleteImage.Location = New System.Drawing.Point(6, 35)
        Me.cmdDeleteImage.Name = "cmdDeleteImage"
        Me.cmdDeleteImage.Size = New System.Drawing.Size(92, 24)
        Me.cmdDeleteImage.TabIndex = 1
        Me.cmdDeleteImage.Text = "Bild löschen"
        Me.cmdDeleteImage.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdDeleteImage.UseVisualStyleBackColor = True
        Me.cmdDeleteImage.Visible = False
        '
        'lblNoImFound
        '
        Me.lblNoImFound.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblNoImFound.Font = New System.Drawing.Font("Arial", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNoImFound.ForeColor = System.Drawing.Color.DarkRed
        Me.lblNoImFound.Location = New System.Drawing.Point(118, 153)
        Me.lblNoImFound.Name = "lblNoImFound"
        Me.lblNoImFound.Size = New System.Drawing.Size(484, 21)
        Me.lblNoImFound.TabIndex = 1
        Me.lblNoImFound.Text = "Es wurde leider kein Bild gefunden!"
        Me.lblNoImFound.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'imgPreview
        '
        Me.imgPreview.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.imgPreview.Location = New System.Drawing.Point(141, 6)
        Me.imgPreview.Name = "imgPreview"
        Me.imgPreview.Size = New System.Drawing.Size(420, 294)
        Me.imgPreview.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.imgPreview.TabIndex = 0
        Me.imgPreview.TabStop = False
        '
        'tabAusweisDetail
        '
        Me.tabAusweisDetail.BackColor = System.Drawing.Color.White
        Me.tabAusweisDetail.Controls.Add(Me.FlowLayoutPanel1)
        Me.tabAusweisDetail.Controls.Add(Me.GrpVerleihen)
        Me.tabAusweisDetail.Controls.Add(Me.GroupBox1)
        Me.tabAusweisDetail.Location = New System.Drawing.Point(4, 22)
        Me.tabAusweisDetail.Name = "tabAusweisDetail"
        Me.tabAusweisDetail.Size = New System.Drawing.Size(1080, 303)
        Me.tabAusweisDetail.TabIndex = 3
        Me.tabAusweisDetail.Text = "Ausweis"
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FlowLayoutPanel1.Controls.Add(Me.Button1)
        Me.FlowLayoutPanel1.Controls.Add(Me.cmdSaveAusweis)
        Me.FlowLayoutPanel1.Controls.Add(Me.cmdReportBuch)
        Me.FlowLayoutPanel1.Controls.Add(Me.cmdPrintAusweis)
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(589, 269)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(488, 31)
        Me.FlowLayoutPanel1.TabIndex = 46
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.Location = New System.Drawing.Point(397, 3)
        Me.Button1.Name = "Button1"
        Me.Button1.Padding = New System.Windows.Forms.Padding(2, 0, 4, 0)
        Me.Button1.Size = New System.Drawing.Size(88, 24)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "Abbrechen"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'cmdSaveAusweis
        '
        Me.cmdSaveAusweis.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSaveAusweis.Enabled = False
        Me.cmdSaveAusweis.Image = CType(resources.GetObject("cmdSaveAusweis.Image"), System.Drawing.Image)
        Me.cmdSaveAusweis.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSaveAusweis.Location = New System.Drawing.Point(303, 3)
        Me.cmdSaveAusweis.Name = "cmdSaveAusweis"
        Me.cmdSaveAusweis.Padding = New System.Windows.Forms.Padding(2, 0, 4, 0)
        Me.cmdSaveAusweis.Size = New System.Drawing.Size(88, 24)
        Me.cmdSaveAusweis.TabIndex = 1
        Me.cmdSaveAusweis.Text = "Speichern"
        Me.cmdSaveAusweis.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSaveAusweis.UseVisualStyleBackColor = True
        '
        'cmdReportBuch
        '
        Me.cmdReportBuch.Image = CType(resources.GetObject("cmdReportBuch.Image"), System.Drawing.Image)
        Me.cmdReportBuch.Location = New System.Drawing.Point(261, 3)
        Me.cmdReportBuch.Name = "cmdReportBuch"
        Me.cmdReportBuch.Size = New System.Drawing.Size(36, 23)
        Me.cmdReportBuch.TabIndex = 2
        Me.cmdReportBuch.UseVisualStyleBackColor = True
        '
        'cmdPrintAusweis
        '
        Me.cmdPrintAusweis.Image = My.Resources.Resources.Printer
        Me.cmdPrintAusweis.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPrintAusweis.Location = New System.Drawing.Point(101, 3)
        Me.cmdPrintAusweis.Name = "cmdPrintAusweis"
        Me.cmdPrintAusweis.Size = New System.Drawing.Size(154, 23)
        Me.cmdPrintAusweis.TabIndex = 55
        Me.cmdPrintAusweis.Text = "Begleitbrief ausdrucken"
        Me.cmdPrintAusweis.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdPrintAusweis.UseVisualStyleBackColor = True
        '
        'GrpVerleihen
        '
        Me.GrpVerleihen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrpVerleihen.Controls.Add(Me.TableLayoutPanel2)
        Me.GrpVerleihen.Location = New System.Drawing.Point(3, 104)
        Me.GrpVerleihen.Name = "GrpVerleihen"
        Me.GrpVerleihen.Size = New System.Drawing.Size(1074, 123)
        Me.GrpVerleihen.TabIndex = 45
        Me.GrpVerleihen.TabStop = False
        Me.GrpVerleihen.Text = "Ausgabe"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 6
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 105.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 108.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 456.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 210.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 115.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Label38, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label39, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.dtpAusgabedatum, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cmdAusgabe, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.dtpRueckgabe, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.cmdRueckgabe, 2, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label33, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.dtpVorRueckgabedatum, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.chkBestaetigung, 3, 2)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 16)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 3
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(1068, 104)
        Me.TableLayoutPanel2.TabIndex = 26
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(3, 5)
        Me.Label38.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(78, 13)
        Me.Label38.TabIndex = 23
        Me.Label38.Text = "Ausgabedatum"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(3, 70)
        Me.Label39.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(89, 13)
        Me.Label39.TabIndex = 23
        Me.Label39.Tag = "TatsRueckgabe"
        Me.Label39.Text = "Rückgabedatum:"
        '
        'dtpAusgabedatum
        '
        Me.dtpAusgabedatum.CustomFormat = "dd.MM.yyyy"
        Me.dtpAusgabedatum.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpAusgabedatum.Location = New System.Drawing.Point(108, 3)
        Me.dtpAusgabedatum.Name = "dtpAusgabedatum"
        Me.dtpAusgabedatum.ShowCheckBox = True
        Me.dtpAusgabedatum.Size = New System.Drawing.Size(95, 20)
        Me.dtpAusgabedatum.TabIndex = 25
        Me.dtpAusgabedatum.Tag = ""
        '
        'cmdAusgabe
        '
        Me.cmdAusgabe.Image = CType(resources.GetObject("cmdAusgabe.Image"), System.Drawing.Image)
        Me.cmdAusgabe.Location = New System.Drawing.Point(216, 3)
        Me.cmdAusgabe.Name = "cmdAusgabe"
        Me.cmdAusgabe.Size = New System.Drawing.Size(52, 23)
        Me.cmdAusgabe.TabIndex = 26
        Me.cmdAusgabe.UseVisualStyleBackColor = True
        '
        'dtpRueckgabe
        '
        Me.dtpRueckgabe.CustomFormat = "dd.MM.yyyy"
        Me.dtpRueckgabe.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpRueckgabe.Location = New System.Drawing.Point(108, 68)
        Me.dtpRueckgabe.Name = "dtpRueckgabe"
        Me.dtpRueckgabe.ShowCheckBox = True
        Me.dtpRueckgabe.Size = New System.Drawing.Size(95, 20)
        Me.dtpRueckgabe.TabIndex = 24
        Me.dtpRueckgabe.Tag = ""
        '
        'cmdRueckgabe
        '
        Me.cmdRueckgabe.Image = CType(resources.GetObject("cmdRueckgabe.Image"), System.Drawing.Image)
        Me.cmdRueckgabe.Location = New System.Drawing.Point(216, 68)
        Me.cmdRueckgabe.Name = "cmdRueckgabe"
        Me.cmdRueckgabe.Size = New System.Drawing.Size(52, 23)
        Me.cmdRueckgabe.TabIndex = 27
        Me.cmdRueckgabe.UseVisualStyleBackColor = True
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(3, 33)
        Me.Label33.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(94, 26)
        Me.Label33.TabIndex = 52
        Me.Label33.Text = "vorraussichtliches Rückgabedatum"
        '
        'dtpVorRueckgabedatum
        '
        Me.dtpVorRueckgabedatum.CustomFormat = "dd.MM.yyyy"
        Me.dtpVorRueckgabedatum.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpVorRueckgabedatum.Location = New System.Drawing.Point(108, 33)
        Me.dtpVorRueckgabedatum.Name = "dtpVorRueckgabedatum"
        Me.dtpVorRueckgabedatum.ShowCheckBox = True
        Me.dtpVorRueckgabedatum.Size = New System.Drawing.Size(95, 20)
        Me.dtpVorRueckgabedatum.TabIndex = 53
        '
        'chkBestaetigung
        '
        Me.chkBestaetigung.AutoSize = True
        Me.chkBestaetigung.Checked = True
        Me.chkBestaetigung.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TableLayoutPanel2.SetColumnSpan(Me.chkBestaetigung, 2)
        Me.chkBestaetigung.Location = New System.Drawing.Point(290, 68)
        Me.chkBestaetigung.Name = "chkBestaetigung"
        Me.chkBestaetigung.Size = New System.Drawing.Size(141, 17)
        Me.chkBestaetigung.TabIndex = 54
        Me.chkBestaetigung.Text = "Bestätigung ausdrucken"
        Me.chkBestaetigung.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.cmbAusweisnr)
        Me.GroupBox1.Controls.Add(Me.Label26)
        Me.GroupBox1.Controls.Add(Me.tbAnmerkung)
        Me.GroupBox1.Controls.Add(Me.Label36)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(1074, 95)
        Me.GroupBox1.TabIndex = 44
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Allgmeine Daten"
        '
        'cmbAusweisnr
        '
        Me.cmbAusweisnr.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAusweisnr.FormattingEnabled = True
        Me.cmbAusweisnr.Location = New System.Drawing.Point(85, 17)
        Me.cmbAusweisnr.Name = "cmbAusweisnr"
        Me.cmbAusweisnr.Size = New System.Drawing.Size(166, 21)
        Me.cmbAusweisnr.TabIndex = 29
        Me.cmbAusweisnr.Tag = ""
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(6, 44)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(61, 13)
        Me.Label26.TabIndex = 28
        Me.Label26.Text = "Anmerkung"
        '
        'tbAnmerkung
        '
        Me.tbAnmerkung.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbAnmerkung.Location = New System.Drawing.Point(85, 44)
        Me.tbAnmerkung.MaxLength = 250
        Me.tbAnmerkung.Multiline = True
        Me.tbAnmerkung.Name = "tbAnmerkung"
        Me.tbAnmerkung.Size = New System.Drawing.Size(983, 43)
        Me.tbAnmerkung.TabIndex = 27
        Me.tbAnmerkung.Tag = ""
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(6, 21)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(58, 13)
        Me.Label36.TabIndex = 18
        Me.Label36.Text = "Ausweisnr."
        '
        'tabZusatz
        '
        Me.tabZusatz.BackColor = System.Drawing.Color.White
        Me.tabZusatz.Controls.Add(Me.TableLayoutPanel3)
        Me.tabZusatz.Location = New System.Drawing.Point(4, 22)
        Me.tabZusatz.Name = "tabZusatz"
        Me.tabZusatz.Padding = New System.Windows.Forms.Padding(3)
        Me.tabZusatz.Size = New System.Drawing.Size(1080, 303)
        Me.tabZusatz.TabIndex = 4
        Me.tabZusatz.Text = "Zusätzliche Daten"
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 4
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 129.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.Label34, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.FlowLayoutPanel3, 3, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.tbBemerkung, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Label46, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Label47, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.tbBeschaeftigungsart, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.tbVorgesetzter, 1, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.Label48, 2, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.tbMentor, 3, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.FlowLayoutPanel10, 3, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.lbl_BeschaeftigungszeitUeberschrift, 2, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.cbKeineBelegungNotwendig, 1, 3)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 4
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(1074, 297)
        Me.TableLayoutPanel3.TabIndex = 0
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(3, 5)
        Me.Label34.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(61, 13)
        Me.Label34.TabIndex = 0
        Me.Label34.Text = "Bemerkung"
        '
        'FlowLayoutPanel3
        '
        Me.FlowLayoutPanel3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FlowLayoutPanel3.Controls.Add(Me.cmdSaveZusatz)
        Me.FlowLayoutPanel3.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.FlowLayoutPanel3.Location = New System.Drawing.Point(664, 260)
        Me.FlowLayoutPanel3.Name = "FlowLayoutPanel3"
        Me.FlowLayoutPanel3.Size = New System.Drawing.Size(407, 25)
        Me.FlowLayoutPanel3.TabIndex = 46
        '
        'cmdSaveZusatz
        '
        Me.cmdSaveZusatz.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSaveZusatz.Enabled = False
        Me.cmdSaveZusatz.Image = CType(resources.GetObject("cmdSaveZusatz.Image"), System.Drawing.Image)
        Me.cmdSaveZusatz.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSaveZusatz.Location = New System.Drawing.Point(316, 0)
        Me.cmdSaveZusatz.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.cmdSaveZusatz.Name = "cmdSaveZusatz"
        Me.cmdSaveZusatz.Padding = New System.Windows.Forms.Padding(2, 0, 4, 0)
        Me.cmdSaveZusatz.Size = New System.Drawing.Size(88, 24)
        Me.cmdSaveZusatz.TabIndex = 1
        Me.cmdSaveZusatz.Text = "Speichern"
        Me.cmdSaveZusatz.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSaveZusatz.UseVisualStyleBackColor = True
        '
        'tbBemerkung
        '
        Me.tbBemerkung.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbBemerkung.Location = New System.Drawing.Point(132, 3)
        Me.tbBemerkung.MaxLength = 250
        Me.tbBemerkung.Multiline = True
        Me.tbBemerkung.Name = "tbBemerkung"
        Me.tbBemerkung.Size = New System.Drawing.Size(406, 171)
        Me.tbBemerkung.TabIndex = 47
        '
        'Label46
        '
        Me.Label46.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(3, 193)
        Me.Label46.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(92, 13)
        Me.Label46.TabIndex = 0
        Me.Label46.Text = "Beschäftigungsart"
        '
        'Label47
        '
        Me.Label47.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(3, 233)
        Me.Label47.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(66, 13)
        Me.Label47.TabIndex = 0
        Me.Label47.Text = "Vorgesetzter"
        '
        'tbBeschaeftigungsart
        '
        Me.tbBeschaeftigungsart.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tbBeschaeftigungsart.Location = New System.Drawing.Point(132, 187)
        Me.tbBeschaeftigungsart.Name = "tbBeschaeftigungsart"
        Me.tbBeschaeftigungsart.Size = New System.Drawing.Size(406, 20)
        Me.tbBeschaeftigungsart.TabIndex = 48
        '
        'tbVorgesetzter
        '
        Me.tbVorgesetzter.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tbVorgesetzter.Location = New System.Drawing.Point(132, 227)
        Me.tbVorgesetzter.Name = "tbVorgesetzter"
        Me.tbVorgesetzter.Size = New System.Drawing.Size(406, 20)
        Me.tbVorgesetzter.TabIndex = 48
        '
        'Label48
        '
        Me.Label48.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(618, 233)
        Me.Label48.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(40, 13)
        Me.Label48.TabIndex = 0
        Me.Label48.Text = "Mentor"
        '
        'tbMentor
        '
        Me.tbMentor.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tbMentor.Location = New System.Drawing.Point(664, 227)
        Me.tbMentor.Name = "tbMentor"
        Me.tbMentor.Size = New System.Drawing.Size(407, 20)
        Me.tbMentor.TabIndex = 48
        '
        'FlowLayoutPanel10
        '
        Me.FlowLayoutPanel10.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FlowLayoutPanel10.Controls.Add(Me.nud_Beschaeftigungsdauer)
        Me.FlowLayoutPanel10.Controls.Add(Me.lbl_ProzentText)
        Me.FlowLayoutPanel10.Controls.Add(Me.lbl_StundenWert)
        Me.FlowLayoutPanel10.Controls.Add(Me.lbl_StundenText)
        Me.FlowLayoutPanel10.Location = New System.Drawing.Point(664, 180)
        Me.FlowLayoutPanel10.Name = "FlowLayoutPanel10"
        Me.FlowLayoutPanel10.Size = New System.Drawing.Size(407, 34)
        Me.FlowLayoutPanel10.TabIndex = 49
        '
        'nud_Beschaeftigungsdauer
        '
        Me.nud_Beschaeftigungsdauer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.nud_Beschaeftigungsdauer.DecimalPlaces = 2
        Me.nud_Beschaeftigungsdauer.Location = New System.Drawing.Point(3, 3)
        Me.nud_Beschaeftigungsdauer.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.nud_Beschaeftigungsdauer.Name = "nud_Beschaeftigungsdauer"
        Me.nud_Beschaeftigungsdauer.Size = New System.Drawing.Size(57, 20)
        Me.nud_Beschaeftigungsdauer.TabIndex = 1
        Me.nud_Beschaeftigungsdauer.Tag = "bexausm"
        '
        'lbl_ProzentText
        '
        Me.lbl_ProzentText.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lbl_ProzentText.AutoSize = True
        Me.lbl_ProzentText.Location = New System.Drawing.Point(60, 10)
        Me.lbl_ProzentText.Margin = New System.Windows.Forms.Padding(0, 7, 0, 0)
        Me.lbl_ProzentText.Name = "lbl_ProzentText"
        Me.lbl_ProzentText.Size = New System.Drawing.Size(27, 13)
        Me.lbl_ProzentText.TabIndex = 0
        Me.lbl_ProzentText.Text = " % ="
        '
        'lbl_StundenWert
        '
        Me.lbl_StundenWert.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lbl_StundenWert.AutoSize = True
        Me.lbl_StundenWert.Location = New System.Drawing.Point(87, 10)
        Me.lbl_StundenWert.Margin = New System.Windows.Forms.Padding(0, 7, 0, 0)
        Me.lbl_StundenWert.Name = "lbl_StundenWert"
        Me.lbl_StundenWert.Size = New System.Drawing.Size(13, 13)
        Me.lbl_StundenWert.TabIndex = 2
        Me.lbl_StundenWert.Text = "0"
        '
        'lbl_StundenText
        '
        Me.lbl_StundenText.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lbl_StundenText.AutoSize = True
        Me.lbl_StundenText.Location = New System.Drawing.Point(100, 10)
        Me.lbl_StundenText.Margin = New System.Windows.Forms.Padding(0, 7, 0, 0)
        Me.lbl_StundenText.Name = "lbl_StundenText"
        Me.lbl_StundenText.Size = New System.Drawing.Size(47, 13)
        Me.lbl_StundenText.TabIndex = 3
        Me.lbl_StundenText.Text = "Stunden"
        '
        'lbl_BeschaeftigungszeitUeberschrift
        '
        Me.lbl_BeschaeftigungszeitUeberschrift.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lbl_BeschaeftigungszeitUeberschrift.AutoSize = True
        Me.lbl_BeschaeftigungszeitUeberschrift.Location = New System.Drawing.Point(551, 184)
        Me.lbl_BeschaeftigungszeitUeberschrift.Margin = New System.Windows.Forms.Padding(3, 7, 3, 0)
        Me.lbl_BeschaeftigungszeitUeberschrift.Name = "lbl_BeschaeftigungszeitUeberschrift"
        Me.lbl_BeschaeftigungszeitUeberschrift.Size = New System.Drawing.Size(107, 13)
        Me.lbl_BeschaeftigungszeitUeberschrift.TabIndex = 50
        Me.lbl_BeschaeftigungszeitUeberschrift.Text = "Beschäftigungsdauer"
        '
        'cbKeineBelegungNotwendig
        '
        Me.cbKeineBelegungNotwendig.AutoSize = True
        Me.cbKeineBelegungNotwendig.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbKeineBelegungNotwendig.Location = New System.Drawing.Point(132, 260)
        Me.cbKeineBelegungNotwendig.Name = "cbKeineBelegungNotwendig"
        Me.cbKeineBelegungNotwendig.Size = New System.Drawing.Size(406, 34)
        Me.cbKeineBelegungNotwendig.TabIndex = 51
        Me.cbKeineBelegungNotwendig.Text = "keine Belegung notwendig"
        Me.cbKeineBelegungNotwendig.UseVisualStyleBackColor = True
        '
        'tabErinnerung
        '
        Me.tabErinnerung.BackColor = System.Drawing.Color.White
        Me.tabErinnerung.Controls.Add(Me.TableLayoutPanel4)
        Me.tabErinnerung.Location = New System.Drawing.Point(4, 22)
        Me.tabErinnerung.Name = "tabErinnerung"
        Me.tabErinnerung.Padding = New System.Windows.Forms.Padding(3)
        Me.tabErinnerung.Size = New System.Drawing.Size(1080, 303)
        Me.tabErinnerung.TabIndex = 5
        Me.tabErinnerung.Text = "Erinnerungen"
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 4
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.64935!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 69.35065!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 164.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 324.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.Label35, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Label37, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.FlowLayoutPanel4, 1, 5)
        Me.TableLayoutPanel4.Controls.Add(Me.Label41, 2, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Label40, 0, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.cmdAddErinnerung, 3, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.dtpErinnerung, 3, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.tbErinnerungBeschreibung, 1, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.tbErinnerungAnmerkung, 1, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.cbArtErinnerung, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.dgErinnerungen, 0, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.FlowLayoutPanel6, 0, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.FlowLayoutPanel5, 2, 3)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 6
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 94.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 8.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(1074, 297)
        Me.TableLayoutPanel4.TabIndex = 0
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(3, 5)
        Me.Label35.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(92, 13)
        Me.Label35.TabIndex = 0
        Me.Label35.Text = "Art der Erinnerung"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(3, 28)
        Me.Label37.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(72, 13)
        Me.Label37.TabIndex = 0
        Me.Label37.Text = "Beschreibung"
        '
        'FlowLayoutPanel4
        '
        Me.FlowLayoutPanel4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel4.SetColumnSpan(Me.FlowLayoutPanel4, 3)
        Me.FlowLayoutPanel4.Controls.Add(Me.cmdSaveErinnerung)
        Me.FlowLayoutPanel4.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.FlowLayoutPanel4.Location = New System.Drawing.Point(621, 232)
        Me.FlowLayoutPanel4.Name = "FlowLayoutPanel4"
        Me.FlowLayoutPanel4.Size = New System.Drawing.Size(450, 25)
        Me.FlowLayoutPanel4.TabIndex = 47
        '
        'cmdSaveErinnerung
        '
        Me.cmdSaveErinnerung.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSaveErinnerung.Enabled = False
        Me.cmdSaveErinnerung.Image = CType(resources.GetObject("cmdSaveErinnerung.Image"), System.Drawing.Image)
        Me.cmdSaveErinnerung.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSaveErinnerung.Location = New System.Drawing.Point(359, 0)
        Me.cmdSaveErinnerung.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.cmdSaveErinnerung.Name = "cmdSaveErinnerung"
        Me.cmdSaveErinnerung.Padding = New System.Windows.Forms.Padding(2, 0, 4, 0)
        Me.cmdSaveErinnerung.Size = New System.Drawing.Size(88, 24)
        Me.cmdSaveErinnerung.TabIndex = 1
        Me.cmdSaveErinnerung.Text = "Speichern"
        Me.cmdSaveErinnerung.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSaveErinnerung.UseVisualStyleBackColor = True
        '
        'Label41
        '
        Me.Label41.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(659, 5)
        Me.Label41.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(87, 13)
        Me.Label41.TabIndex = 0
        Me.Label41.Text = "Erinnerungdatum"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(3, 53)
        Me.Label40.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(61, 13)
        Me.Label40.TabIndex = 0
        Me.Label40.Text = "Anmerkung"
        '
        'cmdAddErinnerung
        '
        Me.cmdAddErinnerung.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAddErinnerung.Image = My.Resources.Resources.add
        Me.cmdAddErinnerung.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAddErinnerung.Location = New System.Drawing.Point(983, 84)
        Me.cmdAddErinnerung.Name = "cmdAddErinnerung"
        Me.cmdAddErinnerung.Size = New System.Drawing.Size(88, 23)
        Me.cmdAddErinnerung.TabIndex = 48
        Me.cmdAddErinnerung.Text = "Hinzufügen"
        Me.cmdAddErinnerung.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdAddErinnerung.UseVisualStyleBackColor = True
        '
        'dtpErinnerung
        '
        Me.dtpErinnerung.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpErinnerung.Location = New System.Drawing.Point(752, 3)
        Me.dtpErinnerung.Name = "dtpErinnerung"
        Me.dtpErinnerung.Size = New System.Drawing.Size(95, 20)
        Me.dtpErinnerung.TabIndex = 50
        '
        'tbErinnerungBeschreibung
        '
        Me.tbErinnerungBeschreibung.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel4.SetColumnSpan(Me.tbErinnerungBeschreibung, 2)
        Me.tbErinnerungBeschreibung.Location = New System.Drawing.Point(182, 28)
        Me.tbErinnerungBeschreibung.MaxLength = 250
        Me.tbErinnerungBeschreibung.Name = "tbErinnerungBeschreibung"
        Me.tbErinnerungBeschreibung.Size = New System.Drawing.Size(564, 20)
        Me.tbErinnerungBeschreibung.TabIndex = 51
        '
        'tbErinnerungAnmerkung
        '
        Me.tbErinnerungAnmerkung.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel4.SetColumnSpan(Me.tbErinnerungAnmerkung, 2)
        Me.tbErinnerungAnmerkung.Location = New System.Drawing.Point(182, 53)
        Me.tbErinnerungAnmerkung.MaxLength = 500
        Me.tbErinnerungAnmerkung.Multiline = True
        Me.tbErinnerungAnmerkung.Name = "tbErinnerungAnmerkung"
        Me.tbErinnerungAnmerkung.Size = New System.Drawing.Size(564, 54)
        Me.tbErinnerungAnmerkung.TabIndex = 52
        '
        'cbArtErinnerung
        '
        Me.cbArtErinnerung.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbArtErinnerung.FormattingEnabled = True
        Me.cbArtErinnerung.Location = New System.Drawing.Point(182, 3)
        Me.cbArtErinnerung.Name = "cbArtErinnerung"
        Me.cbArtErinnerung.Size = New System.Drawing.Size(400, 21)
        Me.cbArtErinnerung.TabIndex = 53
        '
        'dgErinnerungen
        '
        Me.dgErinnerungen.AllowUserToAddRows = False
        Me.dgErinnerungen.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer))
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(121, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle1.Theme = Theme1
        Me.dgErinnerungen.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgErinnerungen.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgErinnerungen.BackgroundColor = System.Drawing.Color.White
        Me.dgErinnerungen.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgErinnerungen.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.dgErinnerungen.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(242, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(35, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(32, Byte), Integer))
        DataGridViewCellStyle2.Padding = New System.Windows.Forms.Padding(0, 5, 0, 5)
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(242, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(35, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(32, Byte), Integer))
        DataGridViewCellStyle2.Theme = Theme1
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgErinnerungen.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dgErinnerungen.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.TableLayoutPanel4.SetColumnSpan(Me.dgErinnerungen, 4)
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Arial", 9.0!)
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(35, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(32, Byte), Integer))
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(121, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle3.Theme = Theme1
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgErinnerungen.DefaultCellStyle = DataGridViewCellStyle3
        Me.dgErinnerungen.EnableHeadersVisualStyles = False
        Me.dgErinnerungen.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dgErinnerungen.GridColor = System.Drawing.Color.White
        Me.dgErinnerungen.Location = New System.Drawing.Point(0, 135)
        Me.dgErinnerungen.Margin = New System.Windows.Forms.Padding(0)
        Me.dgErinnerungen.MultiSelect = False
        Me.dgErinnerungen.Name = "dgErinnerungen"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Arial", 9.0!)
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(35, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(32, Byte), Integer))
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(121, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle4.Theme = Theme1
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgErinnerungen.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.dgErinnerungen.RowHeadersVisible = False
        Me.dgErinnerungen.RowHeadersWidth = 25
        Me.dgErinnerungen.RowTemplate.Height = 24
        Me.dgErinnerungen.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgErinnerungen.ShowEditingIcon = False
        Me.dgErinnerungen.Size = New System.Drawing.Size(1074, 94)
        Me.dgErinnerungen.TabIndex = 54
        Me.dgErinnerungen.Theme = Theme2
        '
        'FlowLayoutPanel6
        '
        Me.FlowLayoutPanel6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel4.SetColumnSpan(Me.FlowLayoutPanel6, 2)
        Me.FlowLayoutPanel6.Controls.Add(Me.Label42)
        Me.FlowLayoutPanel6.Controls.Add(Me.cbFilterArt)
        Me.FlowLayoutPanel6.Controls.Add(Me.chkFilterNurZukuenftige)
        Me.FlowLayoutPanel6.Controls.Add(Me.chkInaktiv)
        Me.FlowLayoutPanel6.Location = New System.Drawing.Point(0, 110)
        Me.FlowLayoutPanel6.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel6.Name = "FlowLayoutPanel6"
        Me.FlowLayoutPanel6.Size = New System.Drawing.Size(585, 25)
        Me.FlowLayoutPanel6.TabIndex = 56
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(3, 8)
        Me.Label42.Margin = New System.Windows.Forms.Padding(3, 8, 3, 0)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(45, 13)
        Me.Label42.TabIndex = 2
        Me.Label42.Text = "Filter Art"
        '
        'cbFilterArt
        '
        Me.cbFilterArt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbFilterArt.FormattingEnabled = True
        Me.cbFilterArt.Location = New System.Drawing.Point(54, 3)
        Me.cbFilterArt.Name = "cbFilterArt"
        Me.cbFilterArt.Size = New System.Drawing.Size(190, 21)
        Me.cbFilterArt.TabIndex = 3
        '
        'chkFilterNurZukuenftige
        '
        Me.chkFilterNurZukuenftige.AutoSize = True
        Me.chkFilterNurZukuenftige.Location = New System.Drawing.Point(250, 6)
        Me.chkFilterNurZukuenftige.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.chkFilterNurZukuenftige.Name = "chkFilterNurZukuenftige"
        Me.chkFilterNurZukuenftige.Size = New System.Drawing.Size(205, 17)
        Me.chkFilterNurZukuenftige.TabIndex = 5
        Me.chkFilterNurZukuenftige.Text = "nur zukünftige Erinnerungen anzeigen"
        Me.chkFilterNurZukuenftige.UseVisualStyleBackColor = True
        '
        'chkInaktiv
        '
        Me.chkInaktiv.AutoSize = True
        Me.chkInaktiv.Location = New System.Drawing.Point(461, 6)
        Me.chkInaktiv.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.chkInaktiv.Name = "chkInaktiv"
        Me.chkInaktiv.Size = New System.Drawing.Size(108, 17)
        Me.chkInaktiv.TabIndex = 6
        Me.chkInaktiv.Text = "Inaktve anzeigen"
        Me.chkInaktiv.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanel5
        '
        Me.FlowLayoutPanel5.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel4.SetColumnSpan(Me.FlowLayoutPanel5, 2)
        Me.FlowLayoutPanel5.Controls.Add(Me.cmdPrintErinnerung)
        Me.FlowLayoutPanel5.Controls.Add(Me.DataGridFilterBox1)
        Me.FlowLayoutPanel5.Controls.Add(Me.lbAnzahl)
        Me.FlowLayoutPanel5.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.FlowLayoutPanel5.Location = New System.Drawing.Point(585, 110)
        Me.FlowLayoutPanel5.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel5.Name = "FlowLayoutPanel5"
        Me.FlowLayoutPanel5.Size = New System.Drawing.Size(489, 25)
        Me.FlowLayoutPanel5.TabIndex = 55
        '
        'cmdPrintErinnerung
        '
        Me.cmdPrintErinnerung.Image = My.Resources.Resources.Printer
        Me.cmdPrintErinnerung.Location = New System.Drawing.Point(448, 3)
        Me.cmdPrintErinnerung.Name = "cmdPrintErinnerung"
        Me.cmdPrintErinnerung.Size = New System.Drawing.Size(38, 23)
        Me.cmdPrintErinnerung.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.cmdPrintErinnerung, "Ausdrucken der Erinnerung zu der ausgewählten Person")
        Me.cmdPrintErinnerung.UseVisualStyleBackColor = True
        '
        'DataGridFilterBox1
        '
        Me.DataGridFilterBox1.Datagrid = Me.dgErinnerungen
        Me.DataGridFilterBox1.ExcludeColumns = New String(-1) {}
        Me.DataGridFilterBox1.FilterDelay = 250
        Me.DataGridFilterBox1.FilterLabel = Me.lbAnzahl
        Me.DataGridFilterBox1.FilterPrefix = Nothing
        Me.DataGridFilterBox1.FilterPrefixOr = False
        Me.DataGridFilterBox1.Location = New System.Drawing.Point(244, 4)
        Me.DataGridFilterBox1.ManualFilter = Nothing
        Me.DataGridFilterBox1.ManualFilterOr = False
        Me.DataGridFilterBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.DataGridFilterBox1.MinimumSize = New System.Drawing.Size(0, 22)
        Me.DataGridFilterBox1.Name = "DataGridFilterBox1"
        Me.DataGridFilterBox1.SetFiltertext = ""
        Me.DataGridFilterBox1.Size = New System.Drawing.Size(197, 22)
        Me.DataGridFilterBox1.TabIndex = 1
        '
        'lbAnzahl
        '
        Me.lbAnzahl.AutoSize = True
        Me.lbAnzahl.Location = New System.Drawing.Point(121, 8)
        Me.lbAnzahl.Margin = New System.Windows.Forms.Padding(3, 8, 3, 0)
        Me.lbAnzahl.Name = "lbAnzahl"
        Me.lbAnzahl.Size = New System.Drawing.Size(116, 13)
        Me.lbAnzahl.TabIndex = 0
        Me.lbAnzahl.Text = "keine Daten gefunden!"
        '
        'tabVirtuelle
        '
        Me.tabVirtuelle.Location = New System.Drawing.Point(4, 22)
        Me.tabVirtuelle.Name = "tabVirtuelle"
        Me.tabVirtuelle.Padding = New System.Windows.Forms.Padding(3)
        Me.tabVirtuelle.Size = New System.Drawing.Size(1080, 303)
        Me.tabVirtuelle.TabIndex = 6
        Me.tabVirtuelle.Text = "Virtuelle Person - Zuweisungen"
        Me.tabVirtuelle.UseVisualStyleBackColor = True
        '
        'tabPersonVirtuell
        '
        Me.tabPersonVirtuell.Controls.Add(Me.TableLayoutPanel5)
        Me.tabPersonVirtuell.Location = New System.Drawing.Point(4, 22)
        Me.tabPersonVirtuell.Name = "tabPersonVirtuell"
        Me.tabPersonVirtuell.Size = New System.Drawing.Size(1080, 303)
        Me.tabPersonVirtuell.TabIndex = 7
        Me.tabPersonVirtuell.Text = "Person ist welchen virtuellen zugewiesen"
        Me.tabPersonVirtuell.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 2
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.85185!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 83.14815!))
        Me.TableLayoutPanel5.Controls.Add(Me.dgPersVirtuelleZuweisung, 0, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.FlowLayoutPanel8, 1, 3)
        Me.TableLayoutPanel5.Controls.Add(Me.chkShowAlleVirtuelle, 0, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.FlowLayoutPanel7, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.FlowLayoutPanel9, 1, 1)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 4
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(1080, 303)
        Me.TableLayoutPanel5.TabIndex = 0
        '
        'dgPersVirtuelleZuweisung
        '
        Me.dgPersVirtuelleZuweisung.AllowUserToAddRows = False
        Me.dgPersVirtuelleZuweisung.AllowUserToDeleteRows = False
        Me.dgPersVirtuelleZuweisung.AllowUserToOrderColumns = True
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer))
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(121, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle5.Theme = Theme1
        Me.dgPersVirtuelleZuweisung.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle5
        Me.dgPersVirtuelleZuweisung.BackgroundColor = System.Drawing.Color.White
        Me.dgPersVirtuelleZuweisung.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgPersVirtuelleZuweisung.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.dgPersVirtuelleZuweisung.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(242, Byte), Integer))
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(35, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(32, Byte), Integer))
        DataGridViewCellStyle6.Padding = New System.Windows.Forms.Padding(0, 5, 0, 5)
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(242, Byte), Integer))
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(35, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(32, Byte), Integer))
        DataGridViewCellStyle6.Theme = Theme1
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgPersVirtuelleZuweisung.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.dgPersVirtuelleZuweisung.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.TableLayoutPanel5.SetColumnSpan(Me.dgPersVirtuelleZuweisung, 2)
        Me.dgPersVirtuelleZuweisung.ContextMenuStrip = Me.cmnuVirtuelle
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Arial", 9.0!)
        DataGridViewCellStyle7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(35, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(32, Byte), Integer))
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(121, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle7.Theme = Theme1
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgPersVirtuelleZuweisung.DefaultCellStyle = DataGridViewCellStyle7
        Me.dgPersVirtuelleZuweisung.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgPersVirtuelleZuweisung.EnableHeadersVisualStyles = False
        Me.dgPersVirtuelleZuweisung.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dgPersVirtuelleZuweisung.GridColor = System.Drawing.Color.White
        Me.dgPersVirtuelleZuweisung.Location = New System.Drawing.Point(3, 63)
        Me.dgPersVirtuelleZuweisung.MultiSelect = False
        Me.dgPersVirtuelleZuweisung.Name = "dgPersVirtuelleZuweisung"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Arial", 9.0!)
        DataGridViewCellStyle8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(35, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(32, Byte), Integer))
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(121, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle8.Theme = Theme1
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgPersVirtuelleZuweisung.RowHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.dgPersVirtuelleZuweisung.RowHeadersVisible = False
        Me.dgPersVirtuelleZuweisung.RowHeadersWidth = 25
        Me.dgPersVirtuelleZuweisung.RowTemplate.Height = 24
        Me.dgPersVirtuelleZuweisung.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgPersVirtuelleZuweisung.Size = New System.Drawing.Size(1074, 207)
        Me.dgPersVirtuelleZuweisung.TabIndex = 4
        Me.dgPersVirtuelleZuweisung.Theme = Theme2
        '
        'cmnuVirtuelle
        '
        Me.cmnuVirtuelle.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.cmnuVirtuelle.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmnuAlle, Me.cmnuKeine, Me.cmnuUmkehr})
        Me.cmnuVirtuelle.Name = "cmnuVirtuelle"
        Me.cmnuVirtuelle.Size = New System.Drawing.Size(177, 70)
        '
        'cmnuAlle
        '
        Me.cmnuAlle.Name = "cmnuAlle"
        Me.cmnuAlle.Size = New System.Drawing.Size(176, 22)
        Me.cmnuAlle.Text = "alle Auswählen"
        '
        'cmnuKeine
        '
        Me.cmnuKeine.Name = "cmnuKeine"
        Me.cmnuKeine.Size = New System.Drawing.Size(176, 22)
        Me.cmnuKeine.Text = "keine Auswählen"
        '
        'cmnuUmkehr
        '
        Me.cmnuUmkehr.Name = "cmnuUmkehr"
        Me.cmnuUmkehr.Size = New System.Drawing.Size(176, 22)
        Me.cmnuUmkehr.Text = "Auswahl umkehren"
        '
        'FlowLayoutPanel8
        '
        Me.FlowLayoutPanel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel8.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.FlowLayoutPanel8.Location = New System.Drawing.Point(181, 273)
        Me.FlowLayoutPanel8.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel8.Name = "FlowLayoutPanel8"
        Me.FlowLayoutPanel8.Size = New System.Drawing.Size(899, 30)
        Me.FlowLayoutPanel8.TabIndex = 6
        '
        'chkShowAlleVirtuelle
        '
        Me.chkShowAlleVirtuelle.AutoSize = True
        Me.chkShowAlleVirtuelle.Location = New System.Drawing.Point(3, 37)
        Me.chkShowAlleVirtuelle.Margin = New System.Windows.Forms.Padding(3, 7, 3, 3)
        Me.chkShowAlleVirtuelle.Name = "chkShowAlleVirtuelle"
        Me.chkShowAlleVirtuelle.Size = New System.Drawing.Size(156, 17)
        Me.chkShowAlleVirtuelle.TabIndex = 18
        Me.chkShowAlleVirtuelle.Text = "Alle Zuweisungen anzeigen"
        Me.chkShowAlleVirtuelle.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanel7
        '
        Me.TableLayoutPanel5.SetColumnSpan(Me.FlowLayoutPanel7, 2)
        Me.FlowLayoutPanel7.Controls.Add(Me.cmdPersonZuweisen)
        Me.FlowLayoutPanel7.Controls.Add(Me.cmdPersAuswahl)
        Me.FlowLayoutPanel7.Controls.Add(Me.tbPersAuswahl)
        Me.FlowLayoutPanel7.Controls.Add(Me.Label45)
        Me.FlowLayoutPanel7.Controls.Add(Me.dtpVirtuelle)
        Me.FlowLayoutPanel7.Controls.Add(Me.Label44)
        Me.FlowLayoutPanel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel7.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.FlowLayoutPanel7.Location = New System.Drawing.Point(0, 0)
        Me.FlowLayoutPanel7.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel7.Name = "FlowLayoutPanel7"
        Me.FlowLayoutPanel7.Size = New System.Drawing.Size(1080, 30)
        Me.FlowLayoutPanel7.TabIndex = 5
        '
        'cmdPersonZuweisen
        '
        Me.cmdPersonZuweisen.Image = CType(resources.GetObject("cmdPersonZuweisen.Image"), System.Drawing.Image)
        Me.cmdPersonZuweisen.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPersonZuweisen.Location = New System.Drawing.Point(937, 3)
        Me.cmdPersonZuweisen.Name = "cmdPersonZuweisen"
        Me.cmdPersonZuweisen.Size = New System.Drawing.Size(140, 23)
        Me.cmdPersonZuweisen.TabIndex = 0
        Me.cmdPersonZuweisen.Text = "neue Person zuweisen"
        Me.cmdPersonZuweisen.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdPersonZuweisen.UseVisualStyleBackColor = True
        '
        'cmdPersAuswahl
        '
        Me.cmdPersAuswahl.AutoSize = True
        Me.cmdPersAuswahl.BackgroundImage = CType(resources.GetObject("cmdPersAuswahl.BackgroundImage"), System.Drawing.Image)
        Me.cmdPersAuswahl.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cmdPersAuswahl.FlatAppearance.BorderSize = 0
        Me.cmdPersAuswahl.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPersAuswahl.ImageKey = "(Keine)"
        Me.cmdPersAuswahl.Location = New System.Drawing.Point(910, 5)
        Me.cmdPersAuswahl.Margin = New System.Windows.Forms.Padding(3, 5, 3, 3)
        Me.cmdPersAuswahl.MinimumSize = New System.Drawing.Size(21, 17)
        Me.cmdPersAuswahl.Name = "cmdPersAuswahl"
        Me.cmdPersAuswahl.Size = New System.Drawing.Size(21, 17)
        Me.cmdPersAuswahl.TabIndex = 16
        Me.ToolTip1.SetToolTip(Me.cmdPersAuswahl, "Personen einer Virtuellen Person zuordnen")
        Me.cmdPersAuswahl.UseVisualStyleBackColor = True
        '
        'tbPersAuswahl
        '
        Me.tbPersAuswahl.Location = New System.Drawing.Point(659, 3)
        Me.tbPersAuswahl.Name = "tbPersAuswahl"
        Me.tbPersAuswahl.ReadOnly = True
        Me.tbPersAuswahl.Size = New System.Drawing.Size(245, 20)
        Me.tbPersAuswahl.TabIndex = 2
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(430, 7)
        Me.Label45.Margin = New System.Windows.Forms.Padding(3, 7, 3, 0)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(223, 13)
        Me.Label45.TabIndex = 17
        Me.Label45.Text = "und mit welcher Person soll getauscht werden"
        '
        'dtpVirtuelle
        '
        Me.dtpVirtuelle.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpVirtuelle.Location = New System.Drawing.Point(326, 3)
        Me.dtpVirtuelle.Name = "dtpVirtuelle"
        Me.dtpVirtuelle.Size = New System.Drawing.Size(98, 20)
        Me.dtpVirtuelle.TabIndex = 0
        Me.dtpVirtuelle.Value = New Date(2015, 4, 17, 0, 0, 0, 0)
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(43, 7)
        Me.Label44.Margin = New System.Windows.Forms.Padding(3, 7, 3, 0)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(277, 13)
        Me.Label44.TabIndex = 1
        Me.Label44.Text = "zu welchem Zeitpunkt soll die Person gewechselt werden"
        '
        'FlowLayoutPanel9
        '
        Me.FlowLayoutPanel9.Controls.Add(Me.DataGridFilterBox2)
        Me.FlowLayoutPanel9.Controls.Add(Me.lbAnzahlZuw)
        Me.FlowLayoutPanel9.Controls.Add(Me.cmdPersZuVirtueller)
        Me.FlowLayoutPanel9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel9.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.FlowLayoutPanel9.Location = New System.Drawing.Point(181, 30)
        Me.FlowLayoutPanel9.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel9.Name = "FlowLayoutPanel9"
        Me.FlowLayoutPanel9.Size = New System.Drawing.Size(899, 30)
        Me.FlowLayoutPanel9.TabIndex = 20
        '
        'DataGridFilterBox2
        '
        Me.DataGridFilterBox2.Datagrid = Me.dgPersVirtuelleZuweisung
        Me.DataGridFilterBox2.ExcludeColumns = New String(-1) {}
        Me.DataGridFilterBox2.FilterDelay = 250
        Me.DataGridFilterBox2.FilterLabel = Me.lbAnzahlZuw
        Me.DataGridFilterBox2.FilterPrefix = Nothing
        Me.DataGridFilterBox2.FilterPrefixOr = False
        Me.DataGridFilterBox2.Location = New System.Drawing.Point(698, 4)
        Me.DataGridFilterBox2.ManualFilter = Nothing
        Me.DataGridFilterBox2.ManualFilterOr = False
        Me.DataGridFilterBox2.Margin = New System.Windows.Forms.Padding(4)
        Me.DataGridFilterBox2.MinimumSize = New System.Drawing.Size(0, 22)
        Me.DataGridFilterBox2.Name = "DataGridFilterBox2"
        Me.DataGridFilterBox2.SetFiltertext = ""
        Me.DataGridFilterBox2.Size = New System.Drawing.Size(197, 22)
        Me.DataGridFilterBox2.TabIndex = 20
        '
        'lbAnzahlZuw
        '
        Me.lbAnzahlZuw.AutoSize = True
        Me.lbAnzahlZuw.Location = New System.Drawing.Point(575, 8)
        Me.lbAnzahlZuw.Margin = New System.Windows.Forms.Padding(15, 8, 3, 0)
        Me.lbAnzahlZuw.Name = "lbAnzahlZuw"
        Me.lbAnzahlZuw.Size = New System.Drawing.Size(116, 13)
        Me.lbAnzahlZuw.TabIndex = 21
        Me.lbAnzahlZuw.Text = "keine Daten gefunden!"
        '
        'cmdPersZuVirtueller
        '
        Me.cmdPersZuVirtueller.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPersZuVirtueller.Image = CType(resources.GetObject("cmdPersZuVirtueller.Image"), System.Drawing.Image)
        Me.cmdPersZuVirtueller.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPersZuVirtueller.Location = New System.Drawing.Point(328, 3)
        Me.cmdPersZuVirtueller.Name = "cmdPersZuVirtueller"
        Me.cmdPersZuVirtueller.Size = New System.Drawing.Size(229, 23)
        Me.cmdPersZuVirtueller.TabIndex = 19
        Me.cmdPersZuVirtueller.Text = "Person einer Virtuellen Person zuweisen"
        Me.cmdPersZuVirtueller.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdPersZuVirtueller.UseVisualStyleBackColor = True
        '
        'errPro
        '
        Me.errPro.BlinkStyle = System.Windows.Forms.ErrorBlinkStyle.NeverBlink
        Me.errPro.ContainerControl = Me
        '
        'ucDetails
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tabMain)
        Me.MinimumSize = New System.Drawing.Size(0, 294)
        Me.Name = "ucDetails"
        Me.Size = New System.Drawing.Size(1089, 330)
        Me.tabMain.ResumeLayout(False)
        Me.tpOverview.ResumeLayout(False)
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.picRohrpost, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.picReload, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdMitarbeitertypEdit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpDetails2.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.tpImage.ResumeLayout(False)
        Me.tpImage.PerformLayout()
        CType(Me.imgPreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabAusweisDetail.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.GrpVerleihen.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.tabZusatz.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.FlowLayoutPanel3.ResumeLayout(False)
        Me.FlowLayoutPanel10.ResumeLayout(False)
        Me.FlowLayoutPanel10.PerformLayout()
        CType(Me.nud_Beschaeftigungsdauer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabErinnerung.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.FlowLayoutPanel4.ResumeLayout(False)
        CType(Me.dgErinnerungen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlowLayoutPanel6.ResumeLayout(False)
        Me.FlowLayoutPanel6.PerformLayout()
        Me.FlowLayoutPanel5.ResumeLayout(False)
        Me.FlowLayoutPanel5.PerformLayout()
        Me.tabPersonVirtuell.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        CType(Me.dgPersVirtuelleZuweisung, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmnuVirtuelle.ResumeLayout(False)
        Me.FlowLayoutPanel7.ResumeLayout(False)
        Me.FlowLayoutPanel7.PerformLayout()
        Me.FlowLayoutPanel9.ResumeLayout(False)
        Me.FlowLayoutPanel9.PerformLayout()
        CType(Me.errPro, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
