' Host example: does the host's part and no more. Opens the SQLite file it is given (creating it
' from the schema when new), sets up the plug-in manager with its security provider and the
' active project with the personnel data source, and shows PersMain in a container form.
' Usage: Example.exe [Datenbankdatei] [Einstellungsdatei]
Imports System.IO
Imports TORTERIO.XMLStructure

Module Program
    Sub Main(args As String())
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-AT")
        Threading.Thread.CurrentThread.CurrentUICulture = Threading.Thread.CurrentThread.CurrentCulture
        Application.EnableVisualStyles()
        Dim dbFile As String = If(args.Length > 0, args(0), "Personaldaten.db")
        TORTERIO.PropertyService.Load(If(args.Length > 1, args(1), "host.settings"))
        Dim schema As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Schema.sql")

        TORTERIO.PlugInLib.PlugInManager.Instance.SecurityProvider = New Secure.Interface.SecurityProvider
        Dim project As New XMLProject
        project.DataSources(My.MySettings.Default.DataSource) = TORTERIODataSource.Open(dbFile, schema)
        XMLProject.ActiveProject = project

        Dim container As New Form With {.Text = PersMain.ProvidedName, .Size = New Drawing.Size(1200, 800)}
        Dim plugIn As New PersMain With {.Dock = DockStyle.Fill}
        plugIn.ContainerForm = container
        container.Controls.Add(plugIn)
        Application.Run(container)
    End Sub
End Module
