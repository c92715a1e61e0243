Imports ISH.Classes
Imports TORTERIO.TORTERIO_Theming

Partial Class PersMain
    Inherits TORTERIO.PlugInLib.AbstractPlugInUC

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Overloads Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PersMain))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.toolTipMain = New System.Windows.Forms.ToolTip(Me.components)
        Me.DataGridViewImageColumn1 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.errPro = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.tabPers = New System.Windows.Forms.TabPage()
        Me.dgPers = New TORTERIO.ADGV.AdvancedDataGridView()
        Me.cms = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmsAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnuVirtuellePersonAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnuVirtuellePersonEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnuPersZuVirtuellerPers = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmnAlleAuswaehlen = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnuKeineAuswaehlen = New System.Windows.Forms.ToolStripMenuItem()
        Me.panMain = New System.Windows.Forms.Panel()
        Me.tabMain = New System.Windows.Forms.TabControl()
        Me.tpLiegList = New System.Windows.Forms.TabPage()
        Me.panPers = New System.Windows.Forms.SplitContainer()
        Me.cmdSaveAnsicht = New System.Windows.Forms.Button()
        Me.tabListen = New System.Windows.Forms.TabControl()
        Me.tabAusweis = New System.Windows.Forms.TabPage()
        Me.dgAusweis = New TORTERIO.TORTERIO_DataGridView()
        Me.cmsAusweis = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmnAddAusweis = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnEditAusweis = New System.Windows.Forms.ToolStripMenuItem()
        Me.tabTitel = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.lbTitel = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmbTitel = New System.Windows.Forms.ComboBox()
        Me.tbNeuerTitel = New System.Windows.Forms.TextBox()
        Me.dgTitelNeu = New TORTERIO.TORTERIO_DataGridView()
        Me.FlowLayoutPanel3 = New System.Windows.Forms.FlowLayoutPanel()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdSaveTitel = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmbLiegenschaftTitel = New System.Windows.Forms.ComboBox()
        Me.cmdAddTitel = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmbTitelart = New System.Windows.Forms.ComboBox()
        Me.FlowLayoutPanel4 = New System.Windows.Forms.FlowLayoutPanel()
        Me.DataGridFilterBox2 = New TORTERIO.DataGridFilterBox()
        Me.lbAnzahl = New System.Windows.Forms.Label()
        Me.cmbGeschlecht = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblFilter = New System.Windows.Forms.Label()
        Me.filterBoxListen = New TORTERIO.DataGridFilterBox()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmbPerstypen = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbAbteilung = New System.Windows.Forms.ComboBox()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.picReload = New System.Windows.Forms.PictureBox()
        Me.chkFilter = New System.Windows.Forms.CheckBox()
        Me.cmbAuswahl = New System.Windows.Forms.ComboBox()
        Me.cmbGTLT = New System.Windows.Forms.ComboBox()
        Me.dtpFilterDatum = New System.Windows.Forms.DateTimePicker()
        Me.chkAusgetretene = New System.Windows.Forms.CheckBox()
        Me.chkBelegDaten = New System.Windows.Forms.CheckBox()
        Me.chkShowAdditionalColumns = New System.Windows.Forms.CheckBox()
        Me.cmdNeuePersAuswahl = New System.Windows.Forms.Button()
        Me.cmdVerwaltung = New System.Windows.Forms.Button()
        Me.cmsVerwaltung = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmnuDatenimport = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnSOLDERIOImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.SOLDERIOImport2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SOLVALIXPersdatenabgleichToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnuZALROTIXPersonaldatenimport = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnuIdentVirtuelleUpdate = New System.Windows.Forms.ToolStripMenuItem()
        Me.lnkDetails = New System.Windows.Forms.LinkLabel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.pAusgetreten = New System.Windows.Forms.Panel()
        Me.pPension = New System.Windows.Forms.Panel()
        Me.pNormal = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.pAbwesend = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.tpDesign = New System.Windows.Forms.TabPage()
        Me.lblNoRights = New System.Windows.Forms.Label()
        Me.panNoDataSource = New System.Windows.Forms.Panel()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.mnuNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.KopierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDeselectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInvert = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFirstLine = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLastLine = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUncutLines = New System.Windows.Forms.ToolStripMenuItem()
        Me.panTop = New System.Windows.Forms.Panel()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.hlp = New TORTERIO.BLL.TORTERIOHelpProvider()
        CType(Me.errPro, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPers.SuspendLayout()
        CType(Me.dgPers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cms.SuspendLayout()
        Me.panMain.SuspendLayout()
        Me.tabMain.SuspendLayout()
        Me.tpLiegList.SuspendLayout()
        CType(Me.panPers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panPers.Panel1.SuspendLayout()
        Me.panPers.SuspendLayout()
        Me.tabListen.SuspendLayout()
        Me.tabAusweis.SuspendLayout()
        CType(Me.dgAusweis, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsAusweis.SuspendLayout()
        Me.tabTitel.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        CType(Me.dgTitelNeu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlowLayoutPanel3.SuspendLayout()
        Me.FlowLayoutPanel4.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        CType(Me.picReload, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsVerwaltung.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.tpDesign.SuspendLayout()
        Me.panNoDataSource.SuspendLayout()
        Me.SuspendLayout()
        '
        'toolTipMain
        '
        Me.toolTipMain.AutoPopDelay = 5000
        Me.toolTipMain.InitialDelay = 300
        Me.toolTipMain.ReshowDelay = 100
        '
        'DataGridViewImageColumn1
        '
        Me.DataGridViewImageColumn1.HeaderText = "Web Link"
        Me.DataGridViewImageColumn1.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Stretch
        Me.DataGridViewImageColumn1.Name = "DataGridViewImageColumn1"
        Me.DataGridViewImageColumn1.ReadOnly = True
        '
        'errPro
        '
        Me.errPro.BlinkStyle = System.Windows.Forms.ErrorBlinkStyle.NeverBlink
        Me.errPro.ContainerControl = Me
        '
        'tabPers
        '
        Me.tabPers.Controls.Add(Me.dgPers)
        Me.tabPers.Location = New System.Drawing.Point(4, 22)
        Me.tabPers.Name = "tabPers"
        Me.tabPers.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPers.Size = New System.Drawing.Size(986, 382)
        Me.tabPers.TabIndex = 0
        Me.tabPers.Text = "Personen"
        Me.tabPers.UseVisualStyleBackColor = True
        '
        'dgPers
        '
        Me.dgPers.AllowUserToAddRows = False
        Me.dgPers.AllowUserToDeleteRows = False
        Me.dgPers.AllowUserToOrderColumns = True
        Me.dgPers.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle10
        Me.dgPers.BackgroundColor = System.Drawing.Color.White
        Me.dgPers.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgPers.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.dgPers.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Arial", 9.0!)
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgPers.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle11
        Me.dgPers.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgPers.ContextMenuStrip = Me.cms
        Me.dgPers.DefaultCellBehavior = TORTERIO.ADGV.ADGVColumnHeaderCellBehavior.CellSelect
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Arial", 9.0!)
        DataGridViewCellStyle12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(35, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(32, Byte), Integer))
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(121, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgPers.DefaultCellStyle = DataGridViewCellStyle12
        Me.dgPers.DefaultDateTimeGrouping = TORTERIO.ADGV.ADGVFilterMenuDateTimeGrouping.Years
        Me.dgPers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgPers.EnableHeadersVisualStyles = False
        Me.dgPers.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dgPers.GridColor = System.Drawing.Color.White
        Me.dgPers.Location = New System.Drawing.Point(3, 3)
        Me.dgPers.MultiSelect = False
        Me.dgPers.Name = "dgPers"
        Me.dgPers.ReadOnly = True
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Arial", 9.0!)
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgPers.RowHeadersDefaultCellStyle = DataGridViewCellStyle13
        Me.dgPers.RowHeadersVisible = False
        Me.dgPers.RowHeadersWidth = 25
        Me.dgPers.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgPers.Size = New System.Drawing.Size(980, 376)
        Me.dgPers.SortDescription = CType(resources.GetObject("dgPers.SortDescription"), System.Collections.Generic.Dictionary(Of String, String))
        Me.dgPers.TabIndex = 0
        '
        'cms
        '
        Me.cms.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmsAdd, Me.cmnuVirtuellePersonAdd, Me.cmnuVirtuellePersonEdit, Me.cmnuPersZuVirtuellerPers, Me.ToolStripSeparator1, Me.cmnAlleAuswaehlen, Me.cmnuKeineAuswaehlen})
        Me.cms.Name = "cms"
        Me.cms.Size = New System.Drawing.Size(311, 142)
        '
        'cmsAdd
        '
        Me.cmsAdd.Image = My.Resources.Resources.add
        Me.cmsAdd.Name = "cmsAdd"
        Me.cmsAdd.Size = New System.Drawing.Size(310, 22)
        Me.cmsAdd.Text = "Person hinzufügen"
        '
        'cmnuVirtuellePersonAdd
        '
        Me.cmnuVirtuellePersonAdd.Image = My.Resources.Resources.add
        Me.cmnuVirtuellePersonAdd.Name = "cmnuVirtuellePersonAdd"
        Me.cmnuVirtuellePersonAdd.Size = New System.Drawing.Size(310, 22)
        Me.cmnuVirtuellePersonAdd.Text = "Virtuelle Person hinzufügen"
        '
        'cmnuVirtuellePersonEdit
        '
        Me.cmnuVirtuellePersonEdit.Enabled = False
        Me.cmnuVirtuellePersonEdit.Image = My.Resources.Resources.i_edit
        Me.cmnuVirtuellePersonEdit.Name = "cmnuVirtuellePersonEdit"
        Me.cmnuVirtuellePersonEdit.Size = New System.Drawing.Size(310, 22)
        Me.cmnuVirtuellePersonEdit.Text = "Virtuelle Person bearbeiten"
        Me.cmnuVirtuellePersonEdit.Visible = False
        '
        'cmnuPersZuVirtuellerPers
        '
        Me.cmnuPersZuVirtuellerPers.Enabled = False
        Me.cmnuPersZuVirtuellerPers.Image = CType(resources.GetObject("cmnuPersZuVirtuellerPers.Image"), System.Drawing.Image)
        Me.cmnuPersZuVirtuellerPers.Name = "cmnuPersZuVirtuellerPers"
        Me.cmnuPersZuVirtuellerPers.Size = New System.Drawing.Size(310, 22)
        Me.cmnuPersZuVirtuellerPers.Text = "Personen zu einer Virtuellen Person zuweisen"
        Me.cmnuPersZuVirtuellerPers.Visible = False
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(307, 6)
        '
        'cmnAlleAuswaehlen
        '
        Me.cmnAlleAuswaehlen.Name = "cmnAlleAuswaehlen"
        Me.cmnAlleAuswaehlen.Size = New System.Drawing.Size(310, 22)
        Me.cmnAlleAuswaehlen.Text = "Alle Auswählen"
        '
        'cmnuKeineAuswaehlen
        '
        Me.cmnuKeineAuswaehlen.Name = "cmnuKeineAuswaehlen"
        Me.cmnuKeineAuswaehlen.Size = New System.Drawing.Size(310, 22)
        Me.cmnuKeineAuswaehlen.Text = "Keine Auswählen"
        '
        'panMain
        '
        Me.panMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panMain.BackColor = System.Drawing.Color.Transparent
        Me.panMain.Controls.Add(Me.tabMain)
        Me.panMain.Location = New System.Drawing.Point(7, 66)
        Me.panMain.Name = "panMain"
        Me.panMain.Size = New System.Drawing.Size(1023, 556)
        Me.panMain.TabIndex = 6
        '
        'tabMain
        '
        Me.tabMain.AllowDrop = True
        Me.tabMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabMain.Controls.Add(Me.tpLiegList)
        Me.tabMain.Controls.Add(Me.tpDesign)
        Me.tabMain.Location = New System.Drawing.Point(3, 3)
        Me.tabMain.Multiline = True
        Me.tabMain.Name = "tabMain"
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Size = New System.Drawing.Size(1017, 550)
        Me.tabMain.TabIndex = 3
        '
        'tpLiegList
        '
        Me.tpLiegList.Controls.Add(Me.panPers)
        Me.tpLiegList.Location = New System.Drawing.Point(4, 22)
        Me.tpLiegList.Name = "tpLiegList"
        Me.tpLiegList.Padding = New System.Windows.Forms.Padding(3)
        Me.tpLiegList.Size = New System.Drawing.Size(1009, 524)
        Me.tpLiegList.TabIndex = 0
        Me.tpLiegList.Text = "Liegenschaften"
        Me.tpLiegList.UseVisualStyleBackColor = True
        '
        'panPers
        '
        Me.panPers.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panPers.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.panPers.Location = New System.Drawing.Point(0, 0)
        Me.panPers.Name = "panPers"
        Me.panPers.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'panPers.Panel1
        '
        Me.panPers.Panel1.AutoScroll = True
        Me.panPers.Panel1.Controls.Add(Me.cmdSaveAnsicht)
        Me.panPers.Panel1.Controls.Add(Me.tabListen)
        Me.panPers.Panel1.Controls.Add(Me.TableLayoutPanel2)
        Me.panPers.Panel1.Controls.Add(Me.lnkDetails)
        Me.panPers.Panel1.Controls.Add(Me.TableLayoutPanel1)
        '
        'panPers.Panel2
        '
        Me.panPers.Panel2.AutoScroll = True
        Me.panPers.Panel2Collapsed = True
        Me.panPers.Panel2MinSize = 290
        Me.panPers.Size = New System.Drawing.Size(1009, 524)
        Me.panPers.SplitterDistance = 25
        Me.panPers.TabIndex = 2
        '
        'cmdSaveAnsicht
        '
        Me.cmdSaveAnsicht.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSaveAnsicht.Image = My.Resources.Resources.icon_save
        Me.cmdSaveAnsicht.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSaveAnsicht.Location = New System.Drawing.Point(877, 496)
        Me.cmdSaveAnsicht.Name = "cmdSaveAnsicht"
        Me.cmdSaveAnsicht.Size = New System.Drawing.Size(123, 23)
        Me.cmdSaveAnsicht.TabIndex = 34
        Me.cmdSaveAnsicht.Text = "Ansicht speichern"
        Me.cmdSaveAnsicht.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSaveAnsicht.UseVisualStyleBackColor = True
        '
        'tabListen
        '
        Me.tabListen.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabListen.Controls.Add(Me.tabPers)
        Me.tabListen.Controls.Add(Me.tabAusweis)
        Me.tabListen.Controls.Add(Me.tabTitel)
        Me.tabListen.Location = New System.Drawing.Point(9, 72)
        Me.tabListen.Name = "tabListen"
        Me.tabListen.SelectedIndex = 0
        Me.tabListen.Size = New System.Drawing.Size(994, 408)
        Me.tabListen.TabIndex = 33
        '
        'tabAusweis
        '
        Me.tabAusweis.Controls.Add(Me.dgAusweis)
        Me.tabAusweis.Location = New System.Drawing.Point(4, 22)
        Me.tabAusweis.Name = "tabAusweis"
        Me.tabAusweis.Padding = New System.Windows.Forms.Padding(3)
        Me.tabAusweis.Size = New System.Drawing.Size(986, 382)
        Me.tabAusweis.TabIndex = 1
        Me.tabAusweis.Text = "Ausweise"
        Me.tabAusweis.UseVisualStyleBackColor = True
        '
        'dgAusweis
        '
        Me.dgAusweis.AllowUserToAddRows = False
        Me.dgAusweis.AllowUserToDeleteRows = False
        Me.dgAusweis.AllowUserToOrderColumns = True
        Me.dgAusweis.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgAusweis.BackgroundColor = System.Drawing.Color.White
        Me.dgAusweis.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgAusweis.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.dgAusweis.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 9.0!)
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgAusweis.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dgAusweis.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgAusweis.ContextMenuStrip = Me.cmsAusweis
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Arial", 9.0!)
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(35, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(32, Byte), Integer))
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(121, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgAusweis.DefaultCellStyle = DataGridViewCellStyle3
        Me.dgAusweis.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgAusweis.EnableHeadersVisualStyles = False
        Me.dgAusweis.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dgAusweis.GridColor = System.Drawing.Color.White
        Me.dgAusweis.Location = New System.Drawing.Point(3, 3)
        Me.dgAusweis.MultiSelect = False
        Me.dgAusweis.Name = "dgAusweis"
        Me.dgAusweis.ReadOnly = True
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Arial", 9.0!)
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgAusweis.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.dgAusweis.RowHeadersVisible = False
        Me.dgAusweis.RowHeadersWidth = 25
        Me.dgAusweis.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgAusweis.Size = New System.Drawing.Size(980, 376)
        Me.dgAusweis.TabIndex = 1
        '
        'cmsAusweis
        '
        Me.cmsAusweis.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmnAddAusweis, Me.cmnEditAusweis})
        Me.cmsAusweis.Name = "cmsVerwaltung"
        Me.cmsAusweis.Size = New System.Drawing.Size(233, 48)
        '
        'cmnAddAusweis
        '
        Me.cmnAddAusweis.Name = "cmnAddAusweis"
        Me.cmnAddAusweis.Size = New System.Drawing.Size(232, 22)
        Me.cmnAddAusweis.Text = "Ausweis hinzufügen"
        '
        'cmnEditAusweis
        '
        Me.cmnEditAusweis.Name = "cmnEditAusweis"
        Me.cmnEditAusweis.Size = New System.Drawing.Size(232, 22)
        Me.cmnEditAusweis.Text = "Ausweis ausgeben/bearbeiten"
        '
        'tabTitel
        '
        Me.tabTitel.Controls.Add(Me.TableLayoutPanel3)
        Me.tabTitel.Location = New System.Drawing.Point(4, 22)
        Me.tabTitel.Name = "tabTitel"
        Me.tabTitel.Size = New System.Drawing.Size(986, 382)
        Me.tabTitel.TabIndex = 2
        Me.tabTitel.Text = "Titeleingabe"
        Me.tabTitel.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel3.ColumnCount = 4
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 85.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 276.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 460.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.lbTitel, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Label8, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.cmbTitel, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.tbNeuerTitel, 1, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.dgTitelNeu, 0, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.FlowLayoutPanel3, 1, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.Label7, 0, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.cmbLiegenschaftTitel, 1, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.cmdAddTitel, 2, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.Label9, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.cmbTitelart, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.FlowLayoutPanel4, 3, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.cmbGeschlecht, 2, 1)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 6
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 29.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 29.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(980, 336)
        Me.TableLayoutPanel3.TabIndex = 0
        '
        'lbTitel
        '
        Me.lbTitel.AutoSize = True
        Me.lbTitel.Location = New System.Drawing.Point(3, 30)
        Me.lbTitel.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.lbTitel.Name = "lbTitel"
        Me.lbTitel.Size = New System.Drawing.Size(27, 13)
        Me.lbTitel.TabIndex = 0
        Me.lbTitel.Text = "Titel"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(3, 55)
        Me.Label8.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(60, 13)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = "neuer Wert"
        '
        'cmbTitel
        '
        Me.cmbTitel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTitel.FormattingEnabled = True
        Me.cmbTitel.Location = New System.Drawing.Point(88, 28)
        Me.cmbTitel.Name = "cmbTitel"
        Me.cmbTitel.Size = New System.Drawing.Size(228, 21)
        Me.cmbTitel.TabIndex = 2
        '
        'tbNeuerTitel
        '
        Me.tbNeuerTitel.Location = New System.Drawing.Point(88, 53)
        Me.tbNeuerTitel.MaxLength = 250
        Me.tbNeuerTitel.Name = "tbNeuerTitel"
        Me.tbNeuerTitel.Size = New System.Drawing.Size(228, 20)
        Me.tbNeuerTitel.TabIndex = 3
        '
        'dgTitelNeu
        '
        Me.dgTitelNeu.AllowUserToAddRows = False
        Me.dgTitelNeu.AllowUserToDeleteRows = False
        Me.dgTitelNeu.AllowUserToOrderColumns = True
        Me.dgTitelNeu.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle5
        Me.dgTitelNeu.BackgroundColor = System.Drawing.Color.White
        Me.dgTitelNeu.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgTitelNeu.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.dgTitelNeu.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Arial", 9.0!)
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgTitelNeu.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.dgTitelNeu.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.TableLayoutPanel3.SetColumnSpan(Me.dgTitelNeu, 4)
        Me.dgTitelNeu.ContextMenuStrip = Me.cmsAusweis
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Arial", 9.0!)
        DataGridViewCellStyle7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(35, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(32, Byte), Integer))
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(121, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgTitelNeu.DefaultCellStyle = DataGridViewCellStyle7
        Me.dgTitelNeu.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgTitelNeu.EnableHeadersVisualStyles = False
        Me.dgTitelNeu.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dgTitelNeu.GridColor = System.Drawing.Color.White
        Me.dgTitelNeu.Location = New System.Drawing.Point(3, 111)
        Me.dgTitelNeu.MultiSelect = False
        Me.dgTitelNeu.Name = "dgTitelNeu"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Arial", 9.0!)
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgTitelNeu.RowHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.dgTitelNeu.RowHeadersVisible = False
        Me.dgTitelNeu.RowHeadersWidth = 25
        Me.dgTitelNeu.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgTitelNeu.Size = New System.Drawing.Size(974, 187)
        Me.dgTitelNeu.TabIndex = 5
        '
        'FlowLayoutPanel3
        '
        Me.FlowLayoutPanel3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel3.SetColumnSpan(Me.FlowLayoutPanel3, 3)
        Me.FlowLayoutPanel3.Controls.Add(Me.cmdCancel)
        Me.FlowLayoutPanel3.Controls.Add(Me.cmdSaveTitel)
        Me.FlowLayoutPanel3.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.FlowLayoutPanel3.Location = New System.Drawing.Point(617, 304)
        Me.FlowLayoutPanel3.Name = "FlowLayoutPanel3"
        Me.FlowLayoutPanel3.Size = New System.Drawing.Size(360, 29)
        Me.FlowLayoutPanel3.TabIndex = 47
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Image = CType(resources.GetObject("cmdCancel.Image"), System.Drawing.Image)
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCancel.Location = New System.Drawing.Point(215, 3)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Padding = New System.Windows.Forms.Padding(2, 0, 4, 0)
        Me.cmdCancel.Size = New System.Drawing.Size(142, 24)
        Me.cmdCancel.TabIndex = 0
        Me.cmdCancel.Text = "Änderungen verwerfen"
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdSaveTitel
        '
        Me.cmdSaveTitel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSaveTitel.Enabled = False
        Me.cmdSaveTitel.Image = CType(resources.GetObject("cmdSaveTitel.Image"), System.Drawing.Image)
        Me.cmdSaveTitel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSaveTitel.Location = New System.Drawing.Point(121, 3)
        Me.cmdSaveTitel.Name = "cmdSaveTitel"
        Me.cmdSaveTitel.Padding = New System.Windows.Forms.Padding(2, 0, 4, 0)
        Me.cmdSaveTitel.Size = New System.Drawing.Size(88, 24)
        Me.cmdSaveTitel.TabIndex = 1
        Me.cmdSaveTitel.Text = "Speichern"
        Me.cmdSaveTitel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSaveTitel.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(3, 84)
        Me.Label7.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(68, 13)
        Me.Label7.TabIndex = 48
        Me.Label7.Text = "Liegenschaft"
        '
        'cmbLiegenschaftTitel
        '
        Me.cmbLiegenschaftTitel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLiegenschaftTitel.FormattingEnabled = True
        Me.cmbLiegenschaftTitel.Location = New System.Drawing.Point(88, 82)
        Me.cmbLiegenschaftTitel.Name = "cmbLiegenschaftTitel"
        Me.cmbLiegenschaftTitel.Size = New System.Drawing.Size(228, 21)
        Me.cmbLiegenschaftTitel.TabIndex = 49
        '
        'cmdAddTitel
        '
        Me.cmdAddTitel.Location = New System.Drawing.Point(364, 82)
        Me.cmdAddTitel.Name = "cmdAddTitel"
        Me.cmdAddTitel.Size = New System.Drawing.Size(127, 23)
        Me.cmdAddTitel.TabIndex = 4
        Me.cmdAddTitel.Text = "Titel hinzufügen"
        Me.cmdAddTitel.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(3, 5)
        Me.Label9.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(39, 13)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "Titelart"
        '
        'cmbTitelart
        '
        Me.cmbTitelart.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTitelart.FormattingEnabled = True
        Me.cmbTitelart.Location = New System.Drawing.Point(88, 3)
        Me.cmbTitelart.Name = "cmbTitelart"
        Me.cmbTitelart.Size = New System.Drawing.Size(228, 21)
        Me.cmbTitelart.TabIndex = 50
        '
        'FlowLayoutPanel4
        '
        Me.FlowLayoutPanel4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FlowLayoutPanel4.Controls.Add(Me.DataGridFilterBox2)
        Me.FlowLayoutPanel4.Controls.Add(Me.lbAnzahl)
        Me.FlowLayoutPanel4.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.FlowLayoutPanel4.Location = New System.Drawing.Point(520, 79)
        Me.FlowLayoutPanel4.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel4.Name = "FlowLayoutPanel4"
        Me.FlowLayoutPanel4.Size = New System.Drawing.Size(460, 29)
        Me.FlowLayoutPanel4.TabIndex = 51
        '
        'DataGridFilterBox2
        '
        Me.DataGridFilterBox2.Datagrid = Me.dgTitelNeu
        Me.DataGridFilterBox2.ExcludeColumns = New String(-1) {}
        Me.DataGridFilterBox2.FilterDelay = 250
        Me.DataGridFilterBox2.FilterLabel = Me.lbAnzahl
        Me.DataGridFilterBox2.FilterPrefix = Nothing
        Me.DataGridFilterBox2.FilterPrefixOr = False
        Me.DataGridFilterBox2.Location = New System.Drawing.Point(260, 3)
        Me.DataGridFilterBox2.ManualFilter = Nothing
        Me.DataGridFilterBox2.ManualFilterOr = False
        Me.DataGridFilterBox2.MinimumSize = New System.Drawing.Size(0, 22)
        Me.DataGridFilterBox2.Name = "DataGridFilterBox2"
        Me.DataGridFilterBox2.SetFiltertext = ""
        Me.DataGridFilterBox2.Size = New System.Drawing.Size(197, 22)
        Me.DataGridFilterBox2.TabIndex = 0
        '
        'lbAnzahl
        '
        Me.lbAnzahl.AutoSize = True
        Me.lbAnzahl.Location = New System.Drawing.Point(138, 8)
        Me.lbAnzahl.Margin = New System.Windows.Forms.Padding(3, 8, 3, 0)
        Me.lbAnzahl.Name = "lbAnzahl"
        Me.lbAnzahl.Size = New System.Drawing.Size(116, 13)
        Me.lbAnzahl.TabIndex = 1
        Me.lbAnzahl.Text = "keine Daten gefunden!"
        '
        'cmbGeschlecht
        '
        Me.cmbGeschlecht.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGeschlecht.FormattingEnabled = True
        Me.cmbGeschlecht.Items.AddRange(New Object() {"", "M", "W"})
        Me.cmbGeschlecht.Location = New System.Drawing.Point(364, 28)
        Me.cmbGeschlecht.Name = "cmbGeschlecht"
        Me.cmbGeschlecht.Size = New System.Drawing.Size(42, 21)
        Me.cmbGeschlecht.TabIndex = 52
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.ColumnCount = 8
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 92.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 144.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 81.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 256.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 95.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 127.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.lblFilter, 5, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.filterBoxListen, 6, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.FlowLayoutPanel1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.FlowLayoutPanel2, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.cmdVerwaltung, 7, 1)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(9, 6)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(994, 60)
        Me.TableLayoutPanel2.TabIndex = 32
        '
        'lblFilter
        '
        Me.lblFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFilter.AutoSize = True
        Me.lblFilter.Font = New System.Drawing.Font("Arial", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFilter.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblFilter.Location = New System.Drawing.Point(634, 5)
        Me.lblFilter.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.lblFilter.Name = "lblFilter"
        Me.lblFilter.Size = New System.Drawing.Size(135, 15)
        Me.lblFilter.TabIndex = 17
        Me.lblFilter.Text = "keine Daten gefunden!"
        '
        'filterBoxListen
        '
        Me.filterBoxListen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.SetColumnSpan(Me.filterBoxListen, 2)
        Me.filterBoxListen.Datagrid = Me.dgPers
        Me.filterBoxListen.ExcludeColumns = New String(-1) {}
        Me.filterBoxListen.FilterDelay = 250
        Me.filterBoxListen.FilterLabel = Me.lblFilter
        Me.filterBoxListen.FilterPrefix = Nothing
        Me.filterBoxListen.FilterPrefixOr = False
        Me.filterBoxListen.Location = New System.Drawing.Point(794, 3)
        Me.filterBoxListen.ManualFilter = Nothing
        Me.filterBoxListen.ManualFilterOr = False
        Me.filterBoxListen.MinimumSize = New System.Drawing.Size(0, 22)
        Me.filterBoxListen.Name = "filterBoxListen"
        Me.filterBoxListen.SetFiltertext = ""
        Me.filterBoxListen.Size = New System.Drawing.Size(197, 22)
        Me.filterBoxListen.TabIndex = 33
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.SetColumnSpan(Me.FlowLayoutPanel1, 5)
        Me.FlowLayoutPanel1.Controls.Add(Me.Label6)
        Me.FlowLayoutPanel1.Controls.Add(Me.cmbPerstypen)
        Me.FlowLayoutPanel1.Controls.Add(Me.Label1)
        Me.FlowLayoutPanel1.Controls.Add(Me.cmbAbteilung)
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.FlowLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(593, 30)
        Me.FlowLayoutPanel1.TabIndex = 34
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(3, 5)
        Me.Label6.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(82, 13)
        Me.Label6.TabIndex = 22
        Me.Label6.Text = "Mitarbeitertypen"
        '
        'cmbPerstypen
        '
        Me.cmbPerstypen.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPerstypen.FormattingEnabled = True
        Me.cmbPerstypen.Location = New System.Drawing.Point(91, 3)
        Me.cmbPerstypen.Name = "cmbPerstypen"
        Me.cmbPerstypen.Size = New System.Drawing.Size(138, 21)
        Me.cmbPerstypen.TabIndex = 32
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(235, 5)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(67, 13)
        Me.Label1.TabIndex = 22
        Me.Label1.Text = "Dienststellen"
        '
        'cmbAbteilung
        '
        Me.cmbAbteilung.FormattingEnabled = True
        Me.cmbAbteilung.Location = New System.Drawing.Point(308, 3)
        Me.cmbAbteilung.Name = "cmbAbteilung"
        Me.cmbAbteilung.Size = New System.Drawing.Size(200, 21)
        Me.cmbAbteilung.TabIndex = 21
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.SetColumnSpan(Me.FlowLayoutPanel2, 7)
        Me.FlowLayoutPanel2.Controls.Add(Me.picReload)
        Me.FlowLayoutPanel2.Controls.Add(Me.chkFilter)
        Me.FlowLayoutPanel2.Controls.Add(Me.cmbAuswahl)
        Me.FlowLayoutPanel2.Controls.Add(Me.cmbGTLT)
        Me.FlowLayoutPanel2.Controls.Add(Me.dtpFilterDatum)
        Me.FlowLayoutPanel2.Controls.Add(Me.chkAusgetretene)
        Me.FlowLayoutPanel2.Controls.Add(Me.chkBelegDaten)
        Me.FlowLayoutPanel2.Controls.Add(Me.chkShowAdditionalColumns)
        Me.FlowLayoutPanel2.Controls.Add(Me.cmdNeuePersAuswahl)
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(0, 30)
        Me.FlowLayoutPanel2.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(867, 30)
        Me.FlowLayoutPanel2.TabIndex = 35
        '
        'picReload
        '
        Me.picReload.Image = CType(resources.GetObject("picReload.Image"), System.Drawing.Image)
        Me.picReload.Location = New System.Drawing.Point(3, 3)
        Me.picReload.Name = "picReload"
        Me.picReload.Size = New System.Drawing.Size(23, 19)
        Me.picReload.TabIndex = 65
        Me.picReload.TabStop = False
        '
        'chkFilter
        '
        Me.chkFilter.AutoSize = True
        Me.chkFilter.Location = New System.Drawing.Point(32, 5)
        Me.chkFilter.Margin = New System.Windows.Forms.Padding(3, 5, 3, 3)
        Me.chkFilter.Name = "chkFilter"
        Me.chkFilter.Size = New System.Drawing.Size(48, 17)
        Me.chkFilter.TabIndex = 25
        Me.chkFilter.Text = "Filter"
        Me.chkFilter.UseVisualStyleBackColor = True
        '
        'cmbAuswahl
        '
        Me.cmbAuswahl.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbAuswahl.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAuswahl.Enabled = False
        Me.cmbAuswahl.FormattingEnabled = True
        Me.cmbAuswahl.Items.AddRange(New Object() {"Eintrittsdatum", "Austrittsdatum", "Pensionsantritt", "Abwesend von", "Abwesend bis"})
        Me.cmbAuswahl.Location = New System.Drawing.Point(86, 3)
        Me.cmbAuswahl.Name = "cmbAuswahl"
        Me.cmbAuswahl.Size = New System.Drawing.Size(138, 21)
        Me.cmbAuswahl.TabIndex = 24
        '
        'cmbGTLT
        '
        Me.cmbGTLT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGTLT.Enabled = False
        Me.cmbGTLT.FormattingEnabled = True
        Me.cmbGTLT.Items.AddRange(New Object() {">", "<", ">=", "<="})
        Me.cmbGTLT.Location = New System.Drawing.Point(230, 3)
        Me.cmbGTLT.Name = "cmbGTLT"
        Me.cmbGTLT.Size = New System.Drawing.Size(38, 21)
        Me.cmbGTLT.TabIndex = 31
        '
        'dtpFilterDatum
        '
        Me.dtpFilterDatum.Enabled = False
        Me.dtpFilterDatum.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFilterDatum.Location = New System.Drawing.Point(274, 3)
        Me.dtpFilterDatum.Name = "dtpFilterDatum"
        Me.dtpFilterDatum.Size = New System.Drawing.Size(95, 20)
        Me.dtpFilterDatum.TabIndex = 23
        '
        'chkAusgetretene
        '
        Me.chkAusgetretene.AutoSize = True
        Me.chkAusgetretene.Checked = True
        Me.chkAusgetretene.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAusgetretene.Location = New System.Drawing.Point(375, 5)
        Me.chkAusgetretene.Margin = New System.Windows.Forms.Padding(3, 5, 3, 3)
        Me.chkAusgetretene.Name = "chkAusgetretene"
        Me.chkAusgetretene.Size = New System.Drawing.Size(231, 17)
        Me.chkAusgetretene.TabIndex = 32
        Me.chkAusgetretene.Text = "Ausgetretene und Pensionisten ausblenden"
        Me.chkAusgetretene.UseVisualStyleBackColor = True
        '
        'chkBelegDaten
        '
        Me.chkBelegDaten.AutoSize = True
        Me.chkBelegDaten.Location = New System.Drawing.Point(612, 3)
        Me.chkBelegDaten.Name = "chkBelegDaten"
        Me.chkBelegDaten.Size = New System.Drawing.Size(184, 17)
        Me.chkBelegDaten.TabIndex = 66
        Me.chkBelegDaten.Text = "Detailbelegungsdaten einblenden"
        Me.chkBelegDaten.UseVisualStyleBackColor = True
        '
        'chkShowAdditionalColumns
        '
        Me.chkShowAdditionalColumns.AutoSize = True
        Me.chkShowAdditionalColumns.Location = New System.Drawing.Point(3, 30)
        Me.chkShowAdditionalColumns.Name = "chkShowAdditionalColumns"
        Me.chkShowAdditionalColumns.Size = New System.Drawing.Size(163, 17)
        Me.chkShowAdditionalColumns.TabIndex = 67
        Me.chkShowAdditionalColumns.Text = "zusätzliche Spalten anzeigen"
        Me.chkShowAdditionalColumns.UseVisualStyleBackColor = True
        '
        'cmdNeuePersAuswahl
        '
        Me.cmdNeuePersAuswahl.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdNeuePersAuswahl.Location = New System.Drawing.Point(172, 30)
        Me.cmdNeuePersAuswahl.Name = "cmdNeuePersAuswahl"
        Me.cmdNeuePersAuswahl.Size = New System.Drawing.Size(123, 23)
        Me.cmdNeuePersAuswahl.TabIndex = 33
        Me.cmdNeuePersAuswahl.Text = "neue persauswahl"
        Me.cmdNeuePersAuswahl.UseVisualStyleBackColor = True
        Me.cmdNeuePersAuswahl.Visible = False
        '
        'cmdVerwaltung
        '
        Me.cmdVerwaltung.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdVerwaltung.ContextMenuStrip = Me.cmsVerwaltung
        Me.cmdVerwaltung.Location = New System.Drawing.Point(916, 33)
        Me.cmdVerwaltung.Name = "cmdVerwaltung"
        Me.cmdVerwaltung.Size = New System.Drawing.Size(75, 23)
        Me.cmdVerwaltung.TabIndex = 36
        Me.cmdVerwaltung.Text = "Verwaltung"
        Me.cmdVerwaltung.UseVisualStyleBackColor = True
        '
        'cmsVerwaltung
        '
        Me.cmsVerwaltung.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmnuDatenimport, Me.cmnSOLDERIOImport, Me.SOLDERIOImport2ToolStripMenuItem, Me.SOLVALIXPersdatenabgleichToolStripMenuItem, Me.cmnuZALROTIXPersonaldatenimport, Me.cmnuIdentVirtuelleUpdate})
        Me.cmsVerwaltung.Name = "cmsVerwaltung"
        Me.cmsVerwaltung.Size = New System.Drawing.Size(296, 136)
        '
        'cmnuDatenimport
        '
        Me.cmnuDatenimport.Enabled = False
        Me.cmnuDatenimport.Name = "cmnuDatenimport"
        Me.cmnuDatenimport.Size = New System.Drawing.Size(295, 22)
        Me.cmnuDatenimport.Text = "LORVEMEX Datenimport"
        Me.cmnuDatenimport.Visible = False
        '
        'cmnSOLDERIOImport
        '
        Me.cmnSOLDERIOImport.Enabled = False
        Me.cmnSOLDERIOImport.Name = "cmnSOLDERIOImport"
        Me.cmnSOLDERIOImport.Size = New System.Drawing.Size(295, 22)
        Me.cmnSOLDERIOImport.Text = "SOLDERIO Personaldatenimport"
        Me.cmnSOLDERIOImport.Visible = False
        '
        'SOLDERIOImport2ToolStripMenuItem
        '
        Me.SOLDERIOImport2ToolStripMenuItem.Enabled = False
        Me.SOLDERIOImport2ToolStripMenuItem.Name = "SOLDERIOImport2ToolStripMenuItem"
        Me.SOLDERIOImport2ToolStripMenuItem.Size = New System.Drawing.Size(295, 22)
        Me.SOLDERIOImport2ToolStripMenuItem.Text = "SOLDERIO Import 2"
        Me.SOLDERIOImport2ToolStripMenuItem.Visible = False
        '
        'SOLVALIXPersdatenabgleichToolStripMenuItem
        '
        Me.SOLVALIXPersdatenabgleichToolStripMenuItem.Enabled = False
        Me.SOLVALIXPersdatenabgleichToolStripMenuItem.Name = "SOLVALIXPersdatenabgleichToolStripMenuItem"
        Me.SOLVALIXPersdatenabgleichToolStripMenuItem.Size = New System.Drawing.Size(295, 22)
        Me.SOLVALIXPersdatenabgleichToolStripMenuItem.Text = "ÖBB Persdatenabgleich"
        Me.SOLVALIXPersdatenabgleichToolStripMenuItem.Visible = False
        '
        'cmnuZALROTIXPersonaldatenimport
        '
        Me.cmnuZALROTIXPersonaldatenimport.Enabled = False
        Me.cmnuZALROTIXPersonaldatenimport.Name = "cmnuZALROTIXPersonaldatenimport"
        Me.cmnuZALROTIXPersonaldatenimport.Size = New System.Drawing.Size(295, 22)
        Me.cmnuZALROTIXPersonaldatenimport.Text = "ZALROTIX Personaldatenimport"
        Me.cmnuZALROTIXPersonaldatenimport.Visible = False
        '
        'cmnuIdentVirtuelleUpdate
        '
        Me.cmnuIdentVirtuelleUpdate.Name = "cmnuIdentVirtuelleUpdate"
        Me.cmnuIdentVirtuelleUpdate.Size = New System.Drawing.Size(295, 22)
        Me.cmnuIdentVirtuelleUpdate.Text = "Ident der Virtuellen Personen aktualisieren"
        '
        'lnkDetails
        '
        Me.lnkDetails.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lnkDetails.AutoSize = True
        Me.lnkDetails.Location = New System.Drawing.Point(6, 502)
        Me.lnkDetails.Name = "lnkDetails"
        Me.lnkDetails.Size = New System.Drawing.Size(103, 13)
        Me.lnkDetails.TabIndex = 29
        Me.lnkDetails.TabStop = True
        Me.lnkDetails.Text = "Details einblenden..."
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 8
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 22.22222!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 22.22222!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 22.22222!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.TableLayoutPanel1.Controls.Add(Me.pAusgetreten, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.pPension, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.pNormal, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 5, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.pAbwesend, 6, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 7, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(144, 498)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(441, 20)
        Me.TableLayoutPanel1.TabIndex = 28
        '
        'pAusgetreten
        '
        Me.pAusgetreten.BackColor = Theming.CurrentTheme.PersAusgetretenColor
        Me.pAusgetreten.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pAusgetreten.Location = New System.Drawing.Point(3, 3)
        Me.pAusgetreten.Name = "pAusgetreten"
        Me.pAusgetreten.Size = New System.Drawing.Size(14, 14)
        Me.pAusgetreten.TabIndex = 26
        '
        'pPension
        '
        Me.pPension.BackColor = Theming.CurrentTheme.PersPensionColor
        Me.pPension.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pPension.Location = New System.Drawing.Point(103, 3)
        Me.pPension.Name = "pPension"
        Me.pPension.Size = New System.Drawing.Size(14, 14)
        Me.pPension.TabIndex = 26
        '
        'pNormal
        '
        Me.pNormal.BackColor = Theming.CurrentTheme.PersNormalColor
        Me.pNormal.Location = New System.Drawing.Point(203, 3)
        Me.pNormal.Name = "pNormal"
        Me.pNormal.Size = New System.Drawing.Size(14, 14)
        Me.pNormal.TabIndex = 26
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(23, 3)
        Me.Label2.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(63, 13)
        Me.Label2.TabIndex = 27
        Me.Label2.Text = "ausgetreten"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(123, 3)
        Me.Label3.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(45, 13)
        Me.Label3.TabIndex = 27
        Me.Label3.Text = "Pension"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(223, 3)
        Me.Label4.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(38, 13)
        Me.Label4.TabIndex = 27
        Me.Label4.Text = "normal"
        '
        'pAbwesend
        '
        Me.pAbwesend.BackColor = Theming.CurrentTheme.PersAbwesendColor
        Me.pAbwesend.Location = New System.Drawing.Point(303, 3)
        Me.pAbwesend.Name = "pAbwesend"
        Me.pAbwesend.Size = New System.Drawing.Size(14, 14)
        Me.pAbwesend.TabIndex = 26
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(323, 3)
        Me.Label5.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(73, 13)
        Me.Label5.TabIndex = 27
        Me.Label5.Text = "an/abwesend"
        '
        'tpDesign
        '
        Me.tpDesign.Controls.Add(Me.lblNoRights)
        Me.tpDesign.Controls.Add(Me.panNoDataSource)
        Me.tpDesign.Location = New System.Drawing.Point(4, 22)
        Me.tpDesign.Name = "tpDesign"
        Me.tpDesign.Size = New System.Drawing.Size(1009, 524)
        Me.tpDesign.TabIndex = 3
        Me.tpDesign.Text = "Design"
        Me.tpDesign.UseVisualStyleBackColor = True
        '
        'lblNoRights
        '
        Me.lblNoRights.Font = New System.Drawing.Font("Arial", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNoRights.ForeColor = System.Drawing.Color.Firebrick
        Me.lblNoRights.Location = New System.Drawing.Point(83, 187)
        Me.lblNoRights.Name = "lblNoRights"
        Me.lblNoRights.Size = New System.Drawing.Size(557, 46)
        Me.lblNoRights.TabIndex = 1
        Me.lblNoRights.Text = "Sie haben leider nicht die nötigen Rechte zum ausführen dieser Erweiterung!" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.lblNoRights.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'panNoDataSource
        '
        Me.panNoDataSource.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.panNoDataSource.Controls.Add(Me.Label38)
        Me.panNoDataSource.Location = New System.Drawing.Point(18, 15)
        Me.panNoDataSource.Name = "panNoDataSource"
        Me.panNoDataSource.Size = New System.Drawing.Size(576, 56)
        Me.panNoDataSource.TabIndex = 7
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Arial", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.ForeColor = System.Drawing.Color.Firebrick
        Me.Label38.Location = New System.Drawing.Point(10, 5)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(557, 46)
        Me.Label38.TabIndex = 1
        Me.Label38.Text = "In dem aktivem Projekt konnte leider keine entsprechende " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Datenquelle gefunden werden! "
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'mnuNew
        '
        Me.mnuNew.Name = "mnuNew"
        Me.mnuNew.Size = New System.Drawing.Size(198, 22)
        Me.mnuNew.Text = "Neu..."
        '
        'mnuDelete
        '
        Me.mnuDelete.Image = CType(resources.GetObject("mnuDelete.Image"), System.Drawing.Image)
        Me.mnuDelete.Name = "mnuDelete"
        Me.mnuDelete.Size = New System.Drawing.Size(198, 22)
        Me.mnuDelete.Text = "Löschen"
        '
        'KopierenToolStripMenuItem
        '
        Me.KopierenToolStripMenuItem.Image = CType(resources.GetObject("KopierenToolStripMenuItem.Image"), System.Drawing.Image)
        Me.KopierenToolStripMenuItem.Name = "KopierenToolStripMenuItem"
        Me.KopierenToolStripMenuItem.Size = New System.Drawing.Size(198, 22)
        Me.KopierenToolStripMenuItem.Text = "Kopieren"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(195, 6)
        '
        'mnuSelectAll
        '
        Me.mnuSelectAll.Name = "mnuSelectAll"
        Me.mnuSelectAll.Size = New System.Drawing.Size(198, 22)
        Me.mnuSelectAll.Text = "Alle wählen"
        '
        'mnuDeselectAll
        '
        Me.mnuDeselectAll.Name = "mnuDeselectAll"
        Me.mnuDeselectAll.Size = New System.Drawing.Size(198, 22)
        Me.mnuDeselectAll.Text = "Keine wählen"
        '
        'mnuInvert
        '
        Me.mnuInvert.Name = "mnuInvert"
        Me.mnuInvert.Size = New System.Drawing.Size(198, 22)
        Me.mnuInvert.Text = "Auswahl umkehren"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(195, 6)
        '
        'mnuFirstLine
        '
        Me.mnuFirstLine.Name = "mnuFirstLine"
        Me.mnuFirstLine.Size = New System.Drawing.Size(198, 22)
        Me.mnuFirstLine.Text = "Erste Zeile"
        '
        'mnuLastLine
        '
        Me.mnuLastLine.Name = "mnuLastLine"
        Me.mnuLastLine.Size = New System.Drawing.Size(198, 22)
        Me.mnuLastLine.Text = "Letzte Zeile"
        '
        'mnuUncutLines
        '
        Me.mnuUncutLines.Name = "mnuUncutLines"
        Me.mnuUncutLines.Size = New System.Drawing.Size(198, 22)
        Me.mnuUncutLines.Text = "Zeilensperren aufheben"
        '
        'panTop
        '
        Me.panTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.panTop.Location = New System.Drawing.Point(0, 0)
        Me.panTop.Name = "panTop"
        Me.panTop.Size = New System.Drawing.Size(1037, 60)
        Me.panTop.TabIndex = 7
        '
        'PersMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.panTop)
        Me.Controls.Add(Me.panMain)
        Me.MinimumSize = New System.Drawing.Size(500, 400)
        Me.Name = "PersMain"
        Me.Size = New System.Drawing.Size(1037, 625)
        CType(Me.errPro, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPers.ResumeLayout(False)
        CType(Me.dgPers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cms.ResumeLayout(False)
        Me.panMain.ResumeLayout(False)
        Me.tabMain.ResumeLayout(False)
        Me.tpLiegList.ResumeLayout(False)
        Me.panPers.Panel1.ResumeLayout(False)
        Me.panPers.Panel1.PerformLayout()
        CType(Me.panPers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panPers.ResumeLayout(False)
        Me.tabListen.ResumeLayout(False)
        Me.tabAusweis.ResumeLayout(False)
        CType(Me.dgAusweis, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsAusweis.ResumeLayout(False)
        Me.tabTitel.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        CType(Me.dgTitelNeu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlowLayoutPanel3.ResumeLayout(False)
        Me.FlowLayoutPanel4.ResumeLayout(False)
        Me.FlowLayoutPanel4.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.FlowLayoutPanel2.PerformLayout()
        CType(Me.picReload, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsVerwaltung.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.tpDesign.ResumeLayout(False)
        Me.panNoDataSource.ResumeLayout(False)
        Me.panNoDataSource.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
