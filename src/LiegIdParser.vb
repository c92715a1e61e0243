' Accepts a value only if its text is exactly six digits, using the VB Like operator; the
' constructor just stores the error text, and AllowNull stays False.
Imports TORTERIO.Parsers

Public Class LiegIdParser
    Implements IParser

    Public ReadOnly Property AllowNull As Boolean Implements IParser.AllowNull
        Get
            Return m_AllowNull
        End Get
    End Property

    Public ReadOnly Property ErrorText As String Implements IParser.ErrorText
        Get
            Return m_ErrorText
        End Get
    End Property

    Public Function Parse(val As Object) As Boolean Implements IParser.Parse
        Try
            ' Each # matches one digit, so "012345" passes, while "12345" or "1234567" fail; a
            ' Nothing value throws on ToString and returns False.
            If val.ToString Like "######" Then
                Return True
            Else
                Return False
            End If
        Catch
            Return False
        End Try
    End Function

    Private m_ErrorText As String
    Private m_AllowNull As Boolean

    Public Sub New(ErrText As String)
        m_ErrorText = ErrText
    End Sub

End Class
