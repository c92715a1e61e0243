' Stand-in for the host framework's plug-in library: the base class of a plug-in, its manager,
' the header bar and the attributes. The real host creates and loads plug-ins; the host example
' and the tests do that part here.
Imports System.Windows.Forms

Namespace Global.TORTERIO.PlugInLib

    Public Interface IPlugIn
        Property ContainerForm As Form
    End Interface

    <AttributeUsage(AttributeTargets.Class)>
    Public Class PlugInInfoAttribute
        Inherits Attribute
        Public Sub New(name As String, a As Boolean, caption As String, b As Boolean, c As String, d As Boolean)
        End Sub
    End Class

    <AttributeUsage(AttributeTargets.Class)>
    Public Class SecurityInfoAttribute
        Inherits Attribute
        Public Sub New(names As String())
        End Sub
    End Class

    Public Class AbstractPlugInUC
        Inherits UserControl
        Implements IPlugIn

        Private m_ContainerForm As Form
        ''' <summary>Das Fenster des Hosts, das das Plug-in enthält, mit seiner Menüleiste.</summary>
        Public Property ContainerForm As Form Implements IPlugIn.ContainerForm
            Get
                Return m_ContainerForm
            End Get
            Set(value As Form)
                m_ContainerForm = value
                If value IsNot Nothing AndAlso value.MainMenuStrip Is Nothing Then
                    value.MainMenuStrip = New MenuStrip
                    value.Controls.Add(value.MainMenuStrip)
                End If
            End Set
        End Property
        Public ReadOnly Property ContainerFormMenu As MenuStrip
            Get
                Return m_ContainerForm?.MainMenuStrip
            End Get
        End Property

        Public ReadOnly Property PlugInManager As PlugInManager
            Get
                Return PlugInLib.PlugInManager.Instance
            End Get
        End Property

        Public Overridable Sub GraphDocChanged(GraphDoc As TORTERIO2DEngine.TORTERIODocuments.ISHGDocument)
        End Sub
        Public Overridable Sub InitializeContainerForm()
        End Sub
        Public Overridable Function InitializePlugIn(GraphDoc As TORTERIO2DEngine.TORTERIODocuments.ISHGDocument, CurrXMLDoc As XMLStructure.XMLDocument.XMLDoc) As Boolean
            Return True
        End Function
        Public Overridable Function ShutDownPlugIn() As Boolean
            Return True
        End Function
        Public Overridable Sub XMLDocChanged(CurrXMLDoc As XMLStructure.XMLDocument.XMLDoc)
        End Sub
        Public Overridable Sub SelectedGraphElementsChanged(Elements As TORTERIOCollections.TORTERIOHashArrayList)
        End Sub
    End Class

    Public Class PlugInManager
        Public Shared Property Instance As New PlugInManager
        Public Property SecurityProvider As Global.Secure.Interface.ISecurityProvider
        ''' <summary>Ordner der Berichte (Einstellung "ReportsPath").</summary>
        Public Shared ReadOnly Property ReportsPath As String
            Get
                Return PropertyService.Get(Of String)("ReportsPath", IO.Path.Combine(IO.Path.GetTempPath(), "Reports"))
            End Get
        End Property
    End Class

    ''' <summary>Kopfzeile eines Plug-ins mit Titel, Berichts- und Hilfeknopf.</summary>
    Public Class ucHeader
        Inherits UserControl
        Public Event ReportClicked As EventHandler
        Public Event HelpClicked As EventHandler
        Public ReadOnly lblTitle As New Label With {.Dock = DockStyle.Fill, .Font = New Font("Arial", 12, FontStyle.Bold)}
        Public ReadOnly cmdReport As New Button With {.Text = "Bericht", .Dock = DockStyle.Right}
        Public ReadOnly cmdHelp As New Button With {.Text = "?", .Dock = DockStyle.Right, .Width = 30}
        Public Sub New()
            Height = 30
            Controls.AddRange(New Control() {lblTitle, cmdReport, cmdHelp})
            AddHandler cmdReport.Click, Sub() RaiseEvent ReportClicked(Me, EventArgs.Empty)
            AddHandler cmdHelp.Click, Sub() RaiseEvent HelpClicked(Me, EventArgs.Empty)
        End Sub
        Public Property ShowReports As Boolean
            Get
                Return cmdReport.Visible
            End Get
            Set(value As Boolean)
                cmdReport.Visible = value
            End Set
        End Property
        Public Property ShowHelp As Boolean
            Get
                Return cmdHelp.Visible
            End Get
            Set(value As Boolean)
                cmdHelp.Visible = value
            End Set
        End Property
        Public Property Title As String
            Get
                Return lblTitle.Text
            End Get
            Set(value As String)
                lblTitle.Text = value
            End Set
        End Property
    End Class

End Namespace
