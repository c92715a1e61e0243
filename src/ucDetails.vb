Imports System.Data.SqlClient
Imports ISHObjectLibrary

Imports ISH.XMLStructure
Imports Secure.Interface
Imports ISH.PlugInLib
Imports ISH
Imports ISH.PMRuntime.ClientInterface
Imports ISH.CommonUtils


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ucDetails
    Inherits System.Windows.Forms.UserControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents tabVirtuelle As System.Windows.Forms.TabPage
    Friend WithEvents tabPersonVirtuell As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    ''' <summary>
    ''' Like dgErinnerungen, this uses TORTERIO.TORTERIO_DataGridView rather than the plain WinForms grid.
    ''' </summary>
    Friend WithEvents dgPersVirtuelleZuweisung As TORTERIO.TORTERIO_DataGridView
    Friend WithEvents FlowLayoutPanel7 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents tbPersAuswahl As System.Windows.Forms.TextBox
    Friend WithEvents dtpVirtuelle As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents FlowLayoutPanel8 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents cmdPersAuswahl As System.Windows.Forms.Button
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents cmdPersonZuweisen As System.Windows.Forms.Button
    Friend WithEvents chkShowAlleVirtuelle As System.Windows.Forms.CheckBox
    Friend WithEvents cmdPersZuVirtueller As System.Windows.Forms.Button
    Friend WithEvents FlowLayoutPanel9 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents DataGridFilterBox2 As TORTERIO.DataGridFilterBox
    Friend WithEvents lbAnzahlZuw As System.Windows.Forms.Label
    Friend WithEvents cmnuVirtuelle As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmnuAlle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuKeine As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuUmkehr As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' This is also a PictureBox used as a button, with the same focus limits as
    ''' cmdMitarbeitertypEdit.
    ''' </summary>
    Friend WithEvents picReload As System.Windows.Forms.PictureBox
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents tbBeschaeftigungsart As System.Windows.Forms.TextBox
    Friend WithEvents tbVorgesetzter As System.Windows.Forms.TextBox
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents tbMentor As System.Windows.Forms.TextBox
    Friend WithEvents FlowLayoutPanel3 As System.Windows.Forms.FlowLayoutPanel
    ''' <summary>
    ''' The extra notes in tbBemerkung are saved with this button, apart from cmdSave and cmdSave1.
    ''' </summary>
    Friend WithEvents cmdSaveZusatz As System.Windows.Forms.Button
    Friend WithEvents FlowLayoutPanel10 As System.Windows.Forms.FlowLayoutPanel
    ''' <summary>
    ''' NumericUpDown.Value is a Decimal and is kept between Minimum and Maximum. Setting it outside
    ''' that range throws ArgumentOutOfRangeException.
    ''' </summary>
    Friend WithEvents nud_Beschaeftigungsdauer As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_ProzentText As System.Windows.Forms.Label
    Friend WithEvents lbl_StundenWert As System.Windows.Forms.Label
    Friend WithEvents lbl_StundenText As System.Windows.Forms.Label
    Friend WithEvents lbl_BeschaeftigungszeitUeberschrift As System.Windows.Forms.Label
    Friend WithEvents tbMandant As System.Windows.Forms.TextBox
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents lbExtPNR As System.Windows.Forms.Label
    Friend WithEvents tbExtPNR As System.Windows.Forms.TextBox
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents cmbDSTNR As System.Windows.Forms.ComboBox
    Friend WithEvents cmbDSTNRZ As System.Windows.Forms.ComboBox
    Friend WithEvents rohrpostaddr As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents picRohrpost As System.Windows.Forms.PictureBox
    Friend WithEvents cmbZugewKurz As System.Windows.Forms.ComboBox
    Friend WithEvents cmbZugewLang As System.Windows.Forms.ComboBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents cbKeineBelegungNotwendig As System.Windows.Forms.CheckBox

    'Verfügbare Localizations

    'Labels für die Virtuellen Personen (TFMS)
    Public Const LocalizationlbTFMSExtPnr As String = "Personaldatenverwaltung.ucEdit.LabelText$lbTFMSExtPnr"
    ''' <summary>
    ''' These keys carry the prefix "Personaldatenverwaltung.ucEdit", not this control's name. They
    ''' are matched as whole strings, so changing any part of the prefix detaches the label from its
    ''' translated text.
    ''' </summary>
    Public Const LocalizationlbTFMSAbwesendVon As String = "Personaldatenverwaltung.ucEdit.LabelText$lbTFMSAbwesendVon"
    Public Const LocalizationlbTFMSAbwesendBis As String = "Personaldatenverwaltung.ucEdit.LabelText$lbTFMSAbwesendBis"
    Public Const LocalizationlbTFMSZugewDienstNr As String = "Personaldatenverwaltung.ucEdit.LabelText$lbTFMSZugewDienstNr"
    ''' <summary>
    ''' The key ends in "lbTFMSZugewDienstNBez", not in the constant's name "…Bez". Lookups use the
    ''' string, so a resource entry must match this string exactly as written.
    ''' </summary>
    Public Const LocalizationlbTFMSZugewDienstBez As String = "Personaldatenverwaltung.ucEdit.LabelText$lbTFMSZugewDienstNBez"

    ' Dt. PersonenDS
    Private m_ds As TORTERIODataSource
    ' Mapping von Controls an Bindingsources

    'Enable/Disable Eventhandler für das DataSource
    'Komponente, damit z.B im DetailsView
    'die Eventhandler zum Enablen/Disablen nicht
    'ausgelöst werden, wenn Felder mit Daten gefüllt
    'werden.

    'Aktueller Datensatz
    Private m_Row As DataRow

    ''' <summary>
    ''' Each area has its own policy field, so granting one says nothing about the others. All of
    ''' them are Nothing until assigned, and checks made before assignment fail with
    ''' NullReferenceException.
    ''' </summary>
    Private m_SecPol As ISecurityPolicy
    Private m_SecPolAusweis As ISecurityPolicy               'Für das Drucken und Anzeigen des Neu/Nachausweises
    Private m_SecPolVirtuellePerson As ISecurityPolicy      'Für das zuweisen ausweisen und Alarmierung von Virtuelle Personen
    ''' <summary>
    ''' The external personnel number gets a policy separate from m_SecPol, so tbExtPNR can follow a
    ''' different access rule than the other fields.
    ''' </summary>
    Private m_SecPolExternePNREdit As ISecurityPolicy

    'Tabelle für Grid von Erinnerungen
    Private m_dtErinnerung As DataTable

    ''' <summary>
    ''' This stays Nothing until assigned. Any call through it before that throws
    ''' NullReferenceException.
    ''' </summary>
    Private m_PluginManager As PlugInManager
    ''' <summary>
    ''' This provider is separate from the individual policies above. Holding it does not mean any
    ''' of the policies has been obtained.
    ''' </summary>
    Private m_SecProvider As Secure.Interface.ISecurityProvider
    ''' <summary>
    ''' This is not declared WithEvents, so no Handles clause can bind to it. Its events need
    ''' AddHandler, and a matching RemoveHandler when the instance is replaced.
    ''' </summary>
    Private m_ucVirtuelle As ucZuwVirtuellePerson

    'Einstellung, ob zwischen Virtuell und Person mit Einschränkung der Rechte gewechselt werden darf, damit mehr Daten eingegeben werden können
    Private m_ShowDetailbelegungsDaten As Boolean

    'Merker, ob Ausweis ausgegeben wurde. Wenn bei Ausweisdruck True, dann Aktualisieren von BindingSource ItemArray

End Class
