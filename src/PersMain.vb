' Fields, constants and disposal for a plug-in user control based on PlugInLib.AbstractPlugInUC,
' tagged with plug-in and security attributes. No field is assigned here, and no method here reads
' the instance fields.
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


#Region "Field"


    Private m_datasource As TORTERIODataSource
    Private m_SecPolicyPNRExtEdit As Secure.Interface.ISecurityPolicy
    Private m_Header As PlugInLib.ucHeader
    Private m_Pers As DataTable
    Private m_Details As ucDetails
    Private m_pluginmanager As PlugInLib.PlugInManager


    Private m_tabpage As TabPage

    'Constants für die DocumentAnwendung
    Public Const DOC_CAT As Integer = 1450
    Public Const DOC_WID_ITEM As Integer = 10
    Public Const DOC_WID_ITEMZeugnis As Integer = 100
    Public Const DOC_WID_ITEMBescheinigung As Integer = 110
    Public Const DOC_WID_ITEM_Erinnerung As Integer = 20
    ''' <summary>
    ''' Matches the string passed to both class attributes above.
    ''' </summary>
    Public Const ProvidedName As String = "Personaldatenverwaltung"
    Public Const ProvidedNameAusweis As String = "PersonaldatenverwaltungAusweis"
    Public Const ProvidedNameVirtuellePerson As String = "PersonaldatenverwaltungVirtuellePerson"
    Public Const ProvidedNameBelegung As String = "Belegungsmanagement"
    Public Const ProvidedNameZALROTIX As String = "PersonaldatenverwaltungGKNOE"
    Public Const ProvidedNamePNRExtEdit As String = "PersonaldatenverwaltungPNRExtEdit"
    Private m_dtTitelart As DataTable
    ''' <summary>
    ''' Nullable, so Nothing means no Mandant id has been set, which is different from an id of
    ''' zero.
    ''' </summary>
    Private m_MandantId As Integer?

    ''' <summary>
    ''' Shared, so every instance of the control reads and writes this one value.
    ''' </summary>
    Public Shared SelectedPerstypenValue As Object

    Private m_dtTitel As DataTable

#End Region

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit Dispose call, not from the
        ' finalizer. The null check covers a control whose components container was never created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs in both the disposing and finalizer paths, so the base class always releases its
        ' own resources.
        MyBase.Dispose(disposing)
    End Sub

End Class
