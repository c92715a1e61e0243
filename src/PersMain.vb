Imports ISH.BLL
Imports ISH.XMLStructure
Imports ISH.ISH2DEngine
Imports ISH.ISH2DEngine.ISHGraphObjects
Imports ISH.ISH2DEngine.ISHGraphObjects.ISHDocObjects
Imports CommonUIControls
Imports System.Windows.Forms
Imports DocServerLib
Imports ISH
Imports Secure.Interface

Imports VB = Microsoft.VisualBasic
Imports System.Threading
Imports ISH.BLL.GET.ACL.User
Imports RKVView.BLL.Query

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
<PlugInLib.PlugInInfoAttribute("Personaldatenverwaltung", False, "Personaldatenverwaltung", False, "", True)>
<PlugInLib.SecurityInfoAttribute(New String() {"Personaldatenverwaltung"})>
Partial Public Class PersMain
    Inherits PlugInLib.AbstractPlugInUC

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label8 As Label
    Friend WithEvents cmbTitel As ComboBox
    Friend WithEvents tbNeuerTitel As TextBox
    Friend WithEvents cmdAddTitel As Button
    Friend WithEvents dgTitelNeu As ISH.ISH_DataGridView
    Friend WithEvents FlowLayoutPanel3 As FlowLayoutPanel
    Friend WithEvents cmdCancel As Button
    Friend WithEvents cmdSaveTitel As Button
    Friend WithEvents Label7 As Label
    Friend WithEvents cmbLiegenschaftTitel As ComboBox
    Friend WithEvents Label9 As Label
    Friend WithEvents cmbTitelart As ComboBox
    Friend WithEvents FlowLayoutPanel4 As FlowLayoutPanel
    Friend WithEvents DataGridFilterBox2 As ISH.DataGridFilterBox
    Friend WithEvents lbAnzahl As Label
    Friend WithEvents cmbGeschlecht As ComboBox
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents cmnAlleAuswaehlen As ToolStripMenuItem
    Friend WithEvents cmnuKeineAuswaehlen As ToolStripMenuItem
    Friend WithEvents cmnBWTImport As ToolStripMenuItem
    Friend WithEvents BWTImport2ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents OEBBPersdatenabgleichToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Button1 As Button
    Friend WithEvents cmnuVirtuellePersonAdd As ToolStripMenuItem
    Friend WithEvents cmnuVirtuellePersonEdit As ToolStripMenuItem
    Friend WithEvents cmnuPersZuVirtuellerPers As ToolStripMenuItem
    Friend WithEvents cmnuIdentVirtuelleUpdate As ToolStripMenuItem
    Friend WithEvents dgPers As ISH.ADGV.AdvancedDataGridView
    Friend WithEvents picReload As PictureBox
    Friend WithEvents chkBelegDaten As CheckBox
    Friend WithEvents cmnuGKNOEPersonaldatenimport As ToolStripMenuItem
    Friend WithEvents hlp As ISH.BLL.ISHHelpProvider
    Friend WithEvents chkShowAdditionalColumns As CheckBox
    Friend WithEvents cmdSaveAnsicht As Button

#Region "Field"

    Private m_SelectedGraphNode As ISHGraphNode

    ''' <summary>
    ''' This starts as False, so event-driven code gated on it is off until it is set.
    ''' </summary>
    Private m_EventsEnabled As Boolean
    Private m_datasource As ISHDataSource
    Private m_SecPolicy As Secure.Interface.ISecurityPolicy
    Private m_SecPolicyAusweis As Secure.Interface.ISecurityPolicy
    Private m_SecPolicyVirtuellePerson As Secure.Interface.ISecurityPolicy
    Private m_SecPolicyBelegung As Secure.Interface.ISecurityPolicy
    Private m_SecPolicyGKNOE As Secure.Interface.ISecurityPolicy
    Private m_SecPolicyPNRExtEdit As Secure.Interface.ISecurityPolicy
    Private m_Header As PlugInLib.ucHeader
    Private m_Pers As DataTable
    Private m_Details As ucDetails
    Private m_pluginmanager As PlugInLib.PlugInManager

    Private m_ImageCache As Dictionary(Of String, Image)
    Private m_SelectCache As List(Of ISHGBase)

    ''' <summary>
    ''' This is nullable so that Nothing can mean no key time has been recorded yet, as distinct
    ''' from any real date.
    ''' </summary>
    Private m_lastKeytime As Date?
    Private m_tabpage As TabPage

    'Constants für die DocumentAnwendung
    Public Const DOC_CAT As Integer = 1450
    Public Const DOC_WID_ITEM As Integer = 10
    Public Const DOC_WID_ITEMZeugnis As Integer = 100
    Public Const DOC_WID_ITEMBescheinigung As Integer = 110
    Public Const DOC_WID_ITEM_Erinnerung As Integer = 20
    ''' <summary>
    ''' This string matches the literal in the PlugInInfo and SecurityInfo attributes on this
    ''' class. The attributes repeat the literal rather than using this constant, so renaming
    ''' one means changing all of them.
    ''' </summary>
    Public Const ProvidedName As String = "Personaldatenverwaltung"
    Public Const ProvidedNameAusweis As String = "PersonaldatenverwaltungAusweis"
    Public Const ProvidedNameVirtuellePerson As String = "PersonaldatenverwaltungVirtuellePerson"
    Public Const ProvidedNameBelegung As String = "Belegungsmanagement"
    Public Const ProvidedNameGKNOE As String = "PersonaldatenverwaltungGKNOE"
    Public Const ProvidedNamePNRExtEdit As String = "PersonaldatenverwaltungPNRExtEdit"
    ''' <summary>
    ''' Sort direction fields start as Ascending, the enum's zero value, until they are first
    ''' assigned.
    ''' </summary>
    Private m_sortEindat As System.ComponentModel.ListSortDirection
    Private m_sortAusdat As System.ComponentModel.ListSortDirection
    Private m_sortPensdat As System.ComponentModel.ListSortDirection
    Private m_sortAbwVon As System.ComponentModel.ListSortDirection
    Private m_sortAbwBis As System.ComponentModel.ListSortDirection
    Private m_sortIdent As System.ComponentModel.ListSortDirection
    Private m_dt_dgTitel As DataTable
    Private m_listPnr As List(Of String)
    ''' <summary>
    ''' Nothing here is a separate state from 0, so checks must test HasValue rather than
    ''' compare to 0.
    ''' </summary>
    Private m_MandantId As Integer?
    Private m_SecProvider As ISecurityProvider

    ''' <summary>
    ''' Shared means one value for every PersMain instance in the process, so an instance that
    ''' writes it changes what all the others read.
    ''' </summary>
    Public Shared SelectedPerstypenValue As Object
    ''' <summary>
    ''' Each Guid key can hold only one report window. Adding an existing key throws, and the
    ''' dictionary is Nothing until it is assigned.
    ''' </summary>
    Private m_ReportWindows As Dictionary(Of Guid, ISH.BLL.LROOE.FReports)

    Private m_dtTitel As DataTable

#End Region

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The designer's component container is only present when components need it, so it
        ' may be Nothing. Owned components are disposed only on an explicit Dispose call, not
        ' during finalization, when other managed objects may already be gone.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' This runs for both values of disposing so the base control always releases its own
        ' resources, including the window handle.
        MyBase.Dispose(disposing)
    End Sub

End Class
