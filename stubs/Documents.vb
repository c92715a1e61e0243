' Stand-in for the host's document server and document dialog: documents are files copied under
' the folder the plug-in passes, with a row in T_DOC_EXT (category, word id, key RKV_ID).
' The host's event service for reminders keeps its events in the table T_FM_EVENT.
Imports System.IO
Imports System.Windows.Forms
Imports TORTERIO.XMLStructure

Namespace Global.DocServerLib
    ''' <summary>Einstellungen des Dokumentenservers (hier einfache Werte; es gibt keinen Server).</summary>
    Public Class DocServer
        Public Shared Property SettingDocServerPath As String = ""
        Public Shared Property SettingDocServerVerifyPath As String = ""
        Public Shared Property SettingDocServerTimeOut As Integer = 30
        Public Shared Property SettingUseDocServer As Boolean = False
    End Class
End Namespace

Namespace Global.TORTERIO.BLL.Documents
    Public Class DocumentHelper
        ''' <summary>Entfernt Zeile und Datei eines Dokuments.</summary>
        Public Shared Sub RemoveDocument(ds As TORTERIODataSource, docid As Integer, PluginManager As PlugInLib.PlugInManager)
            Dim p = Convert.ToString(BLL.FMCommon.Wert(ds, "select Path from T_DOC_EXT where docid=@d", ds.GetNewParameter("@d", docid)))
            If p <> "" AndAlso File.Exists(p) Then File.Delete(p)
            ds.ExcecuteNonQuery("delete from T_DOC_EXT where docid=@d", ds.GetNewParameter("@d", docid))
        End Sub
    End Class
End Namespace

Namespace Global.TORTERIO.BLL.DRARALIO
    ''' <summary>Dokumente zu einem Schlüssel: Liste, hinzufügen (Datei kopieren), öffnen, entfernen.</summary>
    Public Class FDoc
        Inherits Form
        Public Property DocServerPath As String
        Public Property DocServerVerifyPath As String
        Public Property DocServerTimeOut As Integer
        Public Property DocServerUse As Boolean
        ''' <summary>Weitere angezeigte Kategorien/Wörter: "cat,wid;cat,wid;".</summary>
        Public Property MehrfachAnzeigeWords As String = ""
        Public ReadOnly Property Grid As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .AllowUserToAddRows = False}
        Private ReadOnly m_ds As TORTERIODataSource
        Private ReadOnly m_Cat As Integer
        Private ReadOnly m_Wid As Integer
        Private ReadOnly m_Key As String
        Private ReadOnly m_Folder As String

        Public Sub New(ds As TORTERIODataSource, pm As PlugInLib.PlugInManager, CategoryID As Integer, WID As Integer, Key As String, AllowWrite As Boolean, Folder As String)
            m_ds = ds : m_Cat = CategoryID : m_Wid = WID : m_Key = Key : m_Folder = Folder
            Text = "Dokumente - " & Key
            Size = New Size(600, 400)
            Dim bar As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 32}
            Dim cmdAdd As New Button With {.Text = "Hinzufügen", .Enabled = AllowWrite}
            Dim cmdOpen As New Button With {.Text = "Öffnen"}
            Dim cmdDel As New Button With {.Text = "Entfernen", .Enabled = AllowWrite}
            AddHandler cmdAdd.Click, Sub()
                                         Using dlg As New OpenFileDialog
                                             If dlg.ShowDialog(Me) = DialogResult.OK Then AddDocument(dlg.FileName)
                                         End Using
                                     End Sub
            AddHandler cmdOpen.Click, Sub() If Grid.CurrentRow IsNot Nothing Then Process.Start(CStr(Grid.CurrentRow.Cells("Path").Value))
            AddHandler cmdDel.Click, Sub()
                                         If Grid.CurrentRow Is Nothing Then Return
                                         Documents.DocumentHelper.RemoveDocument(m_ds, CInt(Grid.CurrentRow.Cells("docid").Value), pm)
                                         LoadList()
                                     End Sub
            bar.Controls.AddRange(New Control() {cmdAdd, cmdOpen, cmdDel})
            Controls.AddRange(New Control() {Grid, bar})
            AddHandler Load, Sub() LoadList()
        End Sub

        Private Function Words() As List(Of (Cat As Integer, Wid As Integer))
            Dim list As New List(Of (Cat As Integer, Wid As Integer)) From {(m_Cat, m_Wid)}
            For Each w In MehrfachAnzeigeWords.Split(New Char() {";"c}, StringSplitOptions.RemoveEmptyEntries)
                Dim teile = w.Split(","c)
                list.Add((CInt(teile(0)), CInt(teile(1))))
            Next
            Return list
        End Function

        Public Sub LoadList()
            Dim dt As DataTable = Nothing
            For Each w In Words().Distinct
                Dim part = m_ds.RunQuery("select docid, FileName, Bezeichnung, Path, created from T_DOC_EXT where CategoryID=@c and WID=@w and RKV_ID=@k",
                                         m_ds.GetNewParameter("@c", w.Cat), m_ds.GetNewParameter("@w", w.Wid), m_ds.GetNewParameter("@k", m_Key))
                If dt Is Nothing Then dt = part Else dt.Merge(part)
            Next
            Grid.DataSource = dt
        End Sub

        ''' <summary>Kopiert die Datei in den Ordner und legt die Zeile an.</summary>
        Public Sub AddDocument(fileName As String)
            Directory.CreateDirectory(m_Folder)
            Dim target = Path.Combine(m_Folder, Path.GetFileName(fileName))
            File.Copy(fileName, target, True)
            m_ds.ExcecuteNonQuery("insert into T_DOC_EXT (CategoryID, WID, RKV_ID, FileName, Bezeichnung, Path, created) values (@c,@w,@k,@f,@b,@p,@d)",
                m_ds.GetNewParameter("@c", m_Cat), m_ds.GetNewParameter("@w", m_Wid), m_ds.GetNewParameter("@k", m_Key), m_ds.GetNewParameter("@f", Path.GetFileName(fileName)),
                m_ds.GetNewParameter("@b", Path.GetFileNameWithoutExtension(fileName)), m_ds.GetNewParameter("@p", target), m_ds.GetNewParameter("@d", Now))
            LoadList()
        End Sub
    End Class
End Namespace

Namespace Global.TORTERIO.PM.Runtime.ClientInterface
    ''' <summary>Ein Termin des Ereignisdienstes.</summary>
    Public Class Termin
        Public Sub New(Betreff As String, Text As String, Modul As String, Art As String, ID As Integer, Ort As String, Datum As Date)
            Me.Betreff = Betreff : Me.Text = Text : Me.Modul = Modul : Me.Art = Art : Me.ID = ID : Me.Ort = Ort : Me.Datum = Datum
        End Sub
        Public Property Betreff As String
        Public Property Text As String
        Public Property Modul As String
        Public Property Art As String
        Public Property ID As Integer
        Public Property Ort As String
        Public Property Datum As Date
        Public Property Email1 As String
        Public Property Beschreibung As String
        Public Property Email2 As String
    End Class

    ''' <summary>Ereignisdienst: Ereignisse unter Modul / Art / ID in T_FM_EVENT.</summary>
    Public Class PMClient
        Public Shared Sub CreateEventAbortExsisting(ds As TORTERIODataSource, Modul As String, Art As String, ID As Integer, t As Termin, userId As Integer)
            AbortEvent(ds, Modul, Art, ID)
            ds.ExcecuteNonQuery("insert into T_FM_EVENT (MODUL, BEREICH, SCHLUESSEL, DATUM, TITEL, BESCHREIBUNG, ART, EMAIL1, EMAIL2) values (@m,@a,@i,@d,@t,@b,@art,@e,@e2)",
                ds.GetNewParameter("@m", Modul), ds.GetNewParameter("@a", Art), ds.GetNewParameter("@i", ID), ds.GetNewParameter("@d", t.Datum),
                ds.GetNewParameter("@t", t.Text), ds.GetNewParameter("@b", t.Beschreibung), ds.GetNewParameter("@art", t.Art), ds.GetNewParameter("@e", t.Email1), ds.GetNewParameter("@e2", t.Email2))
        End Sub
        Public Shared Sub AbortEvent(ds As TORTERIODataSource, Modul As String, Art As String, ID As Integer)
            ds.ExcecuteNonQuery("delete from T_FM_EVENT where MODUL=@m and BEREICH=@a and SCHLUESSEL=@i", ds.GetNewParameter("@m", Modul), ds.GetNewParameter("@a", Art), ds.GetNewParameter("@i", ID))
        End Sub
    End Class
End Namespace
