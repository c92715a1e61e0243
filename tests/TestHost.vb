' Test helpers: a fresh database per test, the host's part as the example does it, and answers to
' message boxes (a MsgBox under Mono is a form with buttons "Yes"/"No"/"OK").
Imports System.IO

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public MustInherit Class TestHost
    Implements IDisposable

    Protected ReadOnly Ds As TORTERIODataSource
    Protected ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "pdv-" & Guid.NewGuid.ToString("N"))
    Protected Container As Form
    Protected Main As PersMain
    ''' <summary>Texte der beantworteten Meldungen.</summary>
    Protected ReadOnly Meldungen As New List(Of String)
    Private ReadOnly m_Antworten As New Queue(Of String)
    Private WithEvents m_Timer As New Timer With {.Interval = 50}

    Shared Sub New()
        ' Mono's file dialogs remember their last folder in ~/.mono/mwf_config; a folder of an earlier,
        ' since deleted checkout makes the next dialog hang, so each test run starts without it.
        Dim mwf = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), ".mono", "mwf_config")
        If File.Exists(mwf) Then File.Delete(mwf)
    End Sub

    Protected Sub New()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-AT")
        Directory.CreateDirectory(Folder)
        TORTERIO.LogHandler.LogFile = Path.Combine(Folder, "log.txt")
        Ds = TORTERIODataSource.Open(Path.Combine(Folder, "test.db"), Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Schema.sql"))
        TORTERIO.PlugInLib.PlugInManager.Instance.SecurityProvider = New Secure.Interface.SecurityProvider
        Dim project As New XMLProject
        project.DataSources(My.MySettings.Default.DataSource) = Ds
        XMLProject.ActiveProject = project
        m_Timer.Start()
    End Sub

    ''' <summary>Startet PersMain im Containerfenster wie der Host.</summary>
    Protected Sub Starte()
        Container = New Form With {.Size = New Size(1200, 800)}
        Main = New PersMain With {.Dock = DockStyle.Fill}
        Main.ContainerForm = Container
        Container.Controls.Add(Main)
        Container.Show()
        Application.DoEvents()
    End Sub

    ''' <summary>Legt eine Person an; weitere Spalten als "SPALTE=Wert".</summary>
    Protected Sub Person(pnr As String, fnam As String, vnam As String, perstype As Integer, ParamArray sonst() As String)
        Dim cols = sonst.Select(Function(x) x.Split("="c)(0)).ToList
        Dim ps As New List(Of Data.Common.DbParameter) From {Ds.GetNewParameter("@p", pnr), Ds.GetNewParameter("@f", fnam), Ds.GetNewParameter("@v", vnam), Ds.GetNewParameter("@i", fnam & " " & vnam), Ds.GetNewParameter("@t", perstype)}
        ps.AddRange(sonst.Select(Function(x, i) Ds.GetNewParameter("@s" & i, x.Substring(x.IndexOf("="c) + 1))))
        Ds.ExcecuteNonQuery("insert into T_FMS_PERSON (pnr, dvernr, fnam, vnam, ident, perstype" & String.Concat(cols.Select(Function(c) ", " & c)) & ") values (@p, 1, @f, @v, @i, @t" & String.Concat(cols.Select(Function(c, i) ", @s" & i)) & ")", ps.ToArray)
    End Sub

    ''' <summary>Setzt eine Einstellung (Rechte, Benutzer) für diesen Test.</summary>
    Protected Sub Setze(key As String, value As String)
        m_Gesetzt.Add(key)
        TORTERIO.PropertyService.Set(key, value)
    End Sub
    Private ReadOnly m_Gesetzt As New List(Of String)

    ''' <summary>Klickt ein Steuerelement wie der Benutzer (löst Click aus).</summary>
    Protected Shared Sub Klick(c As Control)
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
    End Sub

    ''' <summary>Die nächsten Meldungen werden mit diesen Knöpfen beantwortet; sonst mit "OK"/"Yes".</summary>
    Protected Sub Antworte(ParamArray knoepfe() As String)
        For Each k In knoepfe
            m_Antworten.Enqueue(k)
        Next
    End Sub

    ''' <summary>Wenn ein Fenster vom Typ T erscheint, bedient es die Aktion (einmal) wie der Benutzer.</summary>
    Protected Sub BeiDialog(Of T As Form)(aktion As Action(Of T))
        m_Dialoge.Add(New KeyValuePair(Of Type, Action(Of Form))(GetType(T), Sub(f) aktion(CType(f, T))))
    End Sub
    Private ReadOnly m_Dialoge As New List(Of KeyValuePair(Of Type, Action(Of Form)))

    Private Sub m_Timer_Tick(sender As Object, e As EventArgs) Handles m_Timer.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
            If Not f.Visible Then Continue For
            Dim i = m_Dialoge.FindIndex(Function(d) d.Key.IsInstanceOfType(f))
            If i >= 0 Then
                Dim aktion = m_Dialoge(i).Value
                m_Dialoge.RemoveAt(i)
                ' Außerhalb des Timer-Ereignisses, damit der Timer in der Aktion weiter Meldungen beantwortet.
                f.BeginInvoke(aktion, f)
                Continue For
            End If
            If Not f.Modal Then Continue For
            Dim buttons = Alle(f).OfType(Of Button).ToList
            If Not buttons.Any(Function(b) {"OK", "Yes", "No"}.Contains(b.Text)) Then Continue For
            Dim text = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            Meldungen.Add(If(text Is Nothing, "", CStr(text.GetValue(f))))
            Dim wahl = If(m_Antworten.Count > 0, m_Antworten.Dequeue, "")
            Dim knopf = If(buttons.FirstOrDefault(Function(x) x.Text = wahl), buttons.FirstOrDefault(Function(x) x.Text = "OK" OrElse x.Text = "Yes"))
            knopf?.PerformClick()
        Next
    End Sub

    Protected Shared Function Alle(c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(Alle(x)))
    End Function

    ''' <summary>Klickt eine Zelle wie der Benutzer (CellClick und CellContentClick).</summary>
    Protected Shared Sub ZelleKlick(dg As DataGridView, spalte As String, zeile As Integer)
        dg.Focus()
        Dim e As New DataGridViewCellEventArgs(dg.Columns(spalte).Index, zeile)
        For Each m In {"OnCellClick", "OnCellContentClick"}
            GetType(DataGridView).GetMethod(m, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(dg, {e})
        Next
    End Sub

    Protected Function Wert(sql As String) As Object
        Return Ds.GetValue(sql)
    End Function

    Protected Function Details() As ucDetails
        Return Alle(Main).OfType(Of ucDetails).First
    End Function

    ''' <summary>Die offenen Berichtsfenster.</summary>
    Protected Shared Function Berichte() As List(Of TORTERIO.BLL.DRARALIO.FReports)
        Return Application.OpenForms.OfType(Of TORTERIO.BLL.DRARALIO.FReports).ToList
    End Function

    Protected Function Fehlerprotokoll() As String
        Return If(File.Exists(TORTERIO.LogHandler.LogFile), File.ReadAllText(TORTERIO.LogHandler.LogFile), "")
    End Function

    Protected Function Zeilen() As List(Of DataRowView)
        Return Main.dgPers.Rows.Cast(Of DataGridViewRow).Where(Function(r) r.Visible).Select(Function(r) CType(r.DataBoundItem, DataRowView)).ToList
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        m_Timer.Stop()
        Container?.Close()
        Container?.Dispose()
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
            f.Close()
        Next
        m_Gesetzt.ForEach(Sub(k) TORTERIO.PropertyService.Set(k, Nothing))
    End Sub
End Class
