' Builds and wires the person-management plugin control. The constructor creates the designer
' controls, fetches the security policies and tenant id from the plugin manager's security
' provider, and subscribes to session value changes. The Load handler then works through a fixed
' sequence: it hooks container and project events, prepares the data source and document
' categories, builds the header, structure, rights and combos, and embeds a details panel. Event
' handlers are attached at chosen points in that sequence, so setting initial values does not
' trigger handlers that are attached later. LoadHeader creates the top header control and routes
' its help and report clicks to this class.
Imports TORTERIO.SessionService.SessionHandler
Imports TORTERIO.XMLStructure, TORTERIO.PlugInLib, TORTERIO.TORTERIO2DEngine, XMLStructure.XMLISH, TORTERIO.XMLStructure.Common, XMLStructure,
System.ComponentModel, RKVView.BLL
Imports TORTERIO.TORTERIOExtensions

Partial Public Class PersMain
    Inherits AbstractPlugInUC

    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cmbTitel As System.Windows.Forms.ComboBox
    Friend WithEvents tbNeuerTitel As System.Windows.Forms.TextBox
    Friend WithEvents cmdAddTitel As System.Windows.Forms.Button
    Friend WithEvents dgTitelNeu As TORTERIO.TORTERIO_DataGridView
    Friend WithEvents FlowLayoutPanel3 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdSaveTitel As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmbLiegenschaftTitel As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmbTitelart As System.Windows.Forms.ComboBox
    Friend WithEvents FlowLayoutPanel4 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents DataGridFilterBox2 As TORTERIO.DataGridFilterBox
    Friend WithEvents lbAnzahl As System.Windows.Forms.Label
    Friend WithEvents cmbGeschlecht As System.Windows.Forms.ComboBox
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmnAlleAuswaehlen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuKeineAuswaehlen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnSOLDERIOImport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SOLDERIOImport2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SOLVALIXPersdatenabgleichToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdNeuePersAuswahl As System.Windows.Forms.Button
    Friend WithEvents cmnuVirtuellePersonAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuVirtuellePersonEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuPersZuVirtuellerPers As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuIdentVirtuelleUpdate As ToolStripMenuItem
    Friend WithEvents dgPers As TORTERIO.ADGV.AdvancedDataGridView
    Friend WithEvents picReload As PictureBox
    Friend WithEvents chkBelegDaten As CheckBox
    Friend WithEvents cmnuZALROTIXPersonaldatenimport As ToolStripMenuItem
    Friend WithEvents hlp As TORTERIO.BLL.TORTERIOHelpProvider
    Friend WithEvents chkShowAdditionalColumns As CheckBox
    Friend WithEvents cmdSaveAnsicht As Button

    Private m_SelectedGraphNode As XMLProperty = Nothing
    Private m_EventsEnabled As Boolean = True
    Private m_ImageCache As New Dictionary(Of String, System.Drawing.Image)
    Private m_SelectCache As New List(Of TORTERIOGraphObjects.ISHGBase)
    Private m_lastKeytime As Nullable(Of Date) = Nothing

#Region "Sortierungsvariablen"

    ''' <summary>
    ''' Each sort direction field starts as Ascending.
    ''' </summary>
    Dim m_sortEindat As System.ComponentModel.ListSortDirection = ComponentModel.ListSortDirection.Ascending
    Dim m_sortAusdat As System.ComponentModel.ListSortDirection = ComponentModel.ListSortDirection.Ascending
    Dim m_sortPensdat As System.ComponentModel.ListSortDirection = ComponentModel.ListSortDirection.Ascending
    Dim m_sortAbwVon As System.ComponentModel.ListSortDirection = ComponentModel.ListSortDirection.Ascending
    Dim m_sortAbwBis As System.ComponentModel.ListSortDirection = ComponentModel.ListSortDirection.Ascending
    Dim m_sortIdent As System.ComponentModel.ListSortDirection = ComponentModel.ListSortDirection.Ascending

#End Region

    Dim m_listPnr As New List(Of String)
    ''' <summary>
    ''' Open report windows, keyed by Guid.
    ''' </summary>
    Dim m_ReportWindows As New Dictionary(Of Guid, TORTERIO.BLL.DRARALIO.FReports)

#Region "Öffentliche Properties"
    ''' <summary>
    ''' Aktuell eingestellte Lizenz
    ''' </summary>
    Dim m_Lizenz As String
    ''' <summary>
    ''' Security Provider
    ''' </summary>
    Friend m_SecProvider As Secure.Interface.ISecurityProvider

    ''' <summary>
    ''' Security Provider
    ''' </summary>
    Friend m_SecPolicy As Secure.Interface.ISecurityPolicy
    ''' <summary>
    ''' Security Provider Ausweis
    ''' </summary>
    Friend m_SecPolicyAusweis As Secure.Interface.ISecurityPolicy
    ''' <summary>
    ''' Security Provider VirtuellePerson
    ''' </summary>
    Friend m_SecPolicyVirtuellePerson As Secure.Interface.ISecurityPolicy

    Friend m_SecPolicyBelegung As Secure.Interface.ISecurityPolicy

    Friend m_SecPolicyZALROTIX As Secure.Interface.ISecurityPolicy


#End Region

    ''' <summary>
    ''' InitializeComponent has to run first, because hlp and the other designer controls only exist
    ''' once it has run, and hlp is used further down.
    ''' </summary>
    Public Sub New()
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        ' Fügen Sie Initialisierungen nach dem InitializeComponent() Aufruf hinzu.
        'Set Own rights
        m_SecProvider = TORTERIO.PlugInLib.PlugInManager.Instance.SecurityProvider
        ' Five separate policies are fetched, one for each provided name. The details panel below
        ' gets only three of them: the general, Ausweis and VirtuellePerson policies.
        m_SecPolicy = m_SecProvider.GetInheritedSecPolicy(ProvidedName)
        m_SecPolicyAusweis = m_SecProvider.GetInheritedSecPolicy(ProvidedNameAusweis)
        m_SecPolicyVirtuellePerson = m_SecProvider.GetInheritedSecPolicy(ProvidedNameVirtuellePerson)
        m_SecPolicyBelegung = m_SecProvider.GetInheritedSecPolicy(ProvidedNameBelegung)
        m_SecPolicyZALROTIX = m_SecProvider.GetInheritedSecPolicy(ProvidedNameZALROTIX)

        ' The tenant id is taken from the current user of the same security provider that
        ' m_SecProvider holds.
        m_MandantId = TORTERIO.PlugInLib.PlugInManager.Instance.SecurityProvider.CurrentUser.MandantId

        hlp.InitializeHelpNamespaceFromType(GetType(PersMain))
        ' The handler is attached to an event of TORTERIO.SessionService, not of a control, so
        ' that event keeps a reference to this instance.
        AddHandler TORTERIO.SessionService.SessionValueChanged, AddressOf OnSessionValueChanged
    End Sub

    Public Sub PersMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' If any step fails, the catch block logs and shows the error, and all later steps are
        ' skipped, along with the handlers they would attach.
        Try
            InitializeControlState()
            m_pluginmanager = Me.PlugInManager

            AddHandler ContainerForm.FormClosing, AddressOf ContainerFormClosing
            AddHandler XMLProject.ActiveProjectChanged, AddressOf ActiveProjectChanged

            ' The document calls below pass m_datasource, so CheckDataSource has to run before
            ' them.
            CheckDataSource()


            ' Create Document Category
            TORTERIO.BLL.FMDocuments.CreateCategory(m_datasource, DOC_CAT, Me.ProvidedName, "DokumentePersonen", Me.ProvidedName)
            ' Each word is created under DOC_CAT, the category created on the line above.
            TORTERIO.BLL.FMDocuments.CreateWord(m_datasource, DOC_CAT, DOC_WID_ITEM, "Dokumente zu Personen")
            TORTERIO.BLL.FMDocuments.CreateWord(m_datasource, DOC_CAT, DOC_WID_ITEMZeugnis, "Zeugnis")
            TORTERIO.BLL.FMDocuments.CreateWord(m_datasource, DOC_CAT, DOC_WID_ITEMBescheinigung, "Bescheinigung")
            TORTERIO.BLL.FMDocuments.CreateWord(m_datasource, DOC_CAT, DOC_WID_ITEM_Erinnerung, "Dokumente zu Person/Erinnerung")

            LoadHeader()

            LoadStruktur()
            ApplyRights()
            LoadComboAbteilung()
            LoadComboFilter()
            ' The details control is created here, after rights and combos are loaded, and is
            ' docked to fill the second panel of panPers.
            m_Details = New ucDetails(m_datasource, m_SecPolicy, False, Nothing, m_SecPolicyAusweis, m_pluginmanager, m_SecPolicyVirtuellePerson)
            panPers.Panel2.Controls.Add(m_Details)
            m_Details.Dock = DockStyle.Fill

            LoadComboMitarbeitertypen()

            RegisterExternalDelegate()
            ' This runs before the handler on the next line is attached, so setting index 0 does
            ' not reach cmbGTLT_SelectedIndexChanged through that handler.
            cmbGTLT.SelectedIndex = 0
            AddHandler cmbGTLT.SelectedIndexChanged, AddressOf cmbGTLT_SelectedIndexChanged
            AddHandler cmbPerstypen.SelectedIndexChanged, AddressOf cmbPerstypen_SelectedIndexChanged

            ' The handler is already attached here, so either assignment below raises
            ' cmbPerstypen_SelectedIndexChanged. The cast requires the combo's DataSource to be a
            ' DataTable. 10 is chosen only when exactly one row has ID 10; otherwise -1
            ' leaves no entry selected.
            If CType(cmbPerstypen.DataSource, DataTable).Select("ID=10").Count = 1 Then
                cmbPerstypen.SelectedValue = 10
            Else
                cmbPerstypen.SelectedValue = -1
            End If

            ' This stores whatever the combo now reports as selected: 10 when that entry exists,
            ' otherwise the result of assigning -1.
            SelectedPerstypenValue = cmbPerstypen.SelectedValue

            ' The grid's SelectionChanged handler is attached only after the person-type selection
            ' above, so that selection step does not raise it.
            AddHandler dgPers.SelectionChanged, AddressOf dgPers_SelectionChanged

            ' The link handler is called directly with Nothing as its event args, so it must not
            ' rely on e.
            lnkDetails_LinkClicked(Me, Nothing)

            ' Automatic column generation is switched off before the Ausweis structure and data
            ' load, so the grid shows only the columns that are set up for it.
            dgAusweis.AutoGenerateColumns = False
            LoadStrukturAusweis()
            LoadDatenAusweis()

            LoadTabTitel()

            LoadView()

            ' This handler is attached last, so nothing changed on chkAusgetretene during loading
            ' reaches it.
            AddHandler chkAusgetretene.CheckedChanged, AddressOf chkAusgetretene_CheckedChanged
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(PersMain), "Fehler beim Laden (main) " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Creates a new header, adds it to panTop and shows the provided name as its title.
    ''' </summary>
    Private Sub LoadHeader()
        m_Header = New TORTERIO.PlugInLib.ucHeader()
        Me.panTop.Controls.Add(m_Header)
        m_Header.Title = Me.ProvidedName
        m_Header.ShowReports = True
        ' Help is hidden, but HelpClicked is still routed to cmdHelp_Click on the next line.
        m_Header.ShowHelp = False
        AddHandler m_Header.HelpClicked, AddressOf cmdHelp_Click
        AddHandler m_Header.ReportClicked, AddressOf Reports_Click
        m_Header.Dock = DockStyle.Fill
    End Sub


End Class
