' Stand-in for the host framework's services: logging, settings (PropertyService, from a plain
' "key=value" file), session values, clipboard and drag & drop helpers, value parsers.
Imports System.IO
Imports System.Windows.Forms

Namespace Global.TORTERIO

    Public Class LogHandler
        Public Shared Property LogFile As String = Path.Combine(Path.GetTempPath(), "Personaldaten.log")
        ''' <summary>Zeigt die Meldung und schreibt sie ins Protokoll.</summary>
        Public Shared Sub ShowError(source As Type, message As String, Optional ex As Exception = Nothing)
            LogError(source, message, ex)
            MsgBox(message, MsgBoxStyle.Critical, "Fehler...")
        End Sub
        Public Shared Sub LogError(source As Type, message As String, Optional ex As Exception = Nothing)
            Try
                File.AppendAllText(LogFile, Now.ToString("s") & " " & If(source Is Nothing, "", source.Name) & ": " & message & If(ex Is Nothing, "", " | " & ex.ToString) & Environment.NewLine)
            Catch
            End Try
        End Sub
    End Class

    ''' <summary>Einstellungen aus einer Textdatei mit Zeilen "Schlüssel=Wert"; fehlende Schlüssel liefern den Vorgabewert.</summary>
    Public Class PropertyService
        Private Shared ReadOnly m_Values As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Public Shared Sub Load(fileName As String)
            If Not File.Exists(fileName) Then Return
            For Each line In File.ReadAllLines(fileName)
                Dim i = line.IndexOf("="c)
                If i > 0 AndAlso Not line.TrimStart.StartsWith("#") Then m_Values(line.Substring(0, i).Trim) = line.Substring(i + 1).Trim
            Next
        End Sub
        Public Shared Sub [Set](key As String, value As Object)
            If value Is Nothing Then m_Values.Remove(key) Else m_Values(key) = value.ToString
        End Sub
        Public Shared Function [Get](Of T)(key As String, defaultValue As T) As T
            Dim s As String = Nothing
            If Not m_Values.TryGetValue(key, s) Then Return defaultValue
            Return CType(Convert.ChangeType(s, GetType(T)), T)
        End Function
        Public Shared Function [Get](key As String, defaultValue As String) As String
            Return [Get](Of String)(key, defaultValue)
        End Function
    End Class

    Public Class SessionValueChangedEventArgs
        Inherits EventArgs
        Public Property Key As String
        Public Property NewValue As Object
    End Class

    ''' <summary>Werte, die Module untereinander austauschen; das Setzen löst SessionValueChanged aus.</summary>
    Public Class SessionService
        Public Shared Event SessionValueChanged As EventHandler(Of SessionValueChangedEventArgs)
        Public Shared Sub SetValue(key As String, value As Object)
            RaiseEvent SessionValueChanged(Nothing, New SessionValueChangedEventArgs With {.Key = key, .NewValue = value})
        End Sub
    End Class

    ''' <summary>Daten einer gezogenen Personenzeile (Text).</summary>
    Public Class PersonalDatenDragDrop
        Inherits DataObject
        Public Sub New(text As String, separator As String)
            MyBase.New(DataFormats.UnicodeText, text)
        End Sub
    End Class

End Namespace

Namespace Global.TORTERIO.Utilites
    Public Class Clipboard
        Public Shared Sub SetText(text As String)
            System.Windows.Forms.Clipboard.SetText(If(text = "", " ", text))
        End Sub
    End Class
End Namespace

Namespace Global.TORTERIO.Parsers
    ''' <summary>Prüft einen Zellwert.</summary>
    Public Interface IParser
        Function Parse(val As Object) As Boolean
        ReadOnly Property AllowNull As Boolean
        ReadOnly Property ErrorText As String
    End Interface
End Namespace
