' Rejects null and any value whose string form is empty, reporting a fixed German error text.
' AllowNull stays False because nothing assigns its field.
Imports TORTERIO.Parsers

Public Class NullValueParser
    Implements IParser
    Private m_ErrorText As String
    Private m_AllowNull As Boolean

    Public Function Parse(val As Object) As Boolean Implements IParser.Parse
        Try
            ' Only an exactly empty string counts as empty, so whitespace such as " " passes.
            If val Is Nothing OrElse val.ToString = String.Empty Then Return False
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public ReadOnly Property AllowNull As Boolean Implements IParser.AllowNull
        Get
            Return m_AllowNull
        End Get
    End Property

    Public ReadOnly Property ErrorText As String Implements IParser.ErrorText
        Get
            Return "Wert darf nicht leer sein!"
        End Get
    End Property
End Class
