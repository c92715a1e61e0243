' Sets up the detail editor: the constructor stores the data source, security policies and plug-in
' manager, then runs field, column, combo, permission and reminder setup before recording the
' mode. In new mode the image tab is removed, the template row becomes NewRow and Cancel is shown.
' OKButton and CancelButton hand the save and cancel buttons to a host.
Option Strict On

Imports TORTERIO.XMLStructure
Imports TORTERIO.PlugInLib
Imports Secure.Interface
Imports System.Data

Partial Public Class ucDetails
    Inherits System.Windows.Forms.UserControl

    Public ReadOnly Property OKButton() As Button
        Get
            Return cmdSave
        End Get
    End Property

    Public ReadOnly Property CancelButton() As Button
        Get
            Return cmdCancel
        End Get
    End Property

    Sub New(ByVal ds As TORTERIODataSource, ByVal SecPol As ISecurityPolicy, ByVal ModeNew As Boolean, ByVal RowTemplate As DataRow, _
            ByVal SecPolAusweis As ISecurityPolicy, ByVal PluginManager As PlugInManager, ByVal SecPolVirtuellePerson As ISecurityPolicy)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        m_ds = ds
        m_SecPol = SecPol
        m_SecPolAusweis = SecPolAusweis
        m_SecPolVirtuellePerson = SecPolVirtuellePerson
        m_PluginManager = PluginManager
        m_SecProvider = PluginManager.SecurityProvider
        ' Taken from the shared PlugInManager.Instance, not from the PluginManager argument used
        ' on the line above.
        m_SecPolExternePNREdit = TORTERIO.PlugInLib.PlugInManager.Instance.SecurityProvider.GetInheritedSecPolicy("PersonaldatenverwaltungPNRExtEdit")
        InitFields(Me)
        LoadDatumCol()
        LoadComboCol()
        FillCombos()
        LoadBerechtigung()
        LoadComboArtErinnerung()
        LoadStrukturErinnerung()
        LoadStrukturVirZuwPers()
        ' Assigned only after the setup calls above, so those calls still see the field's initial
        ' False even when creating a new record.
        m_ModeNew = ModeNew

        If ModeNew Then
            tabMain.TabPages.Remove(tpImage)
            Me.m_Row = RowTemplate
            cmdCancel.Visible = True

        End If

    End Sub

    Private m_BoundControls As New System.Collections.Generic.Dictionary(Of String, Control)
    Private m_EnableEvents As Boolean = True
    Private m_ModeNew As Boolean = False
    Private m_ListOfDtCol As New System.Collections.Generic.List(Of String)
    Private m_ListOfComboCol As New System.Collections.Generic.List(Of String)


    Public Property ShowDetailbelegungsDaten() As Boolean
        Get
            Return m_ShowDetailbelegungsDaten
        End Get
        Set(ByVal value As Boolean)
            m_ShowDetailbelegungsDaten = value
        End Set
    End Property

    ''' <summary>
    ''' In this file only the constructor's new-mode branch sets m_Row, so in that mode this returns
    ''' the RowTemplate passed in.
    ''' </summary>
    Public ReadOnly Property NewRow() As DataRow
        Get
            Return m_Row
        End Get
    End Property
#Region "Ausgeblendete Seiten"


    Private HiddenPage As New List(Of TabPage)
    Private HiddenPageVirtuelle As New List(Of TabPage)
    Private m_AusweisAusgegeben As Boolean = False

#End Region

End Class
