' Validates a value by matching its string form against the Like pattern given to the constructor.
' ErrorText and AllowNull are exposed read-only through IParser.
Imports TORTERIO.Parsers
Public Class CustomFormatParser
    Implements IParser
    Private m_ErrorText As String
    Private m_AllowNull As Boolean
    Private m_Format As String

    Public Sub New(ErrText As String, Format As String, AllowNull As Boolean)
        m_ErrorText = ErrText
        m_Format = Format
        m_AllowNull = AllowNull
    End Sub

    Public Function Parse(val As Object) As Boolean Implements IParser.Parse
        Try
            ' With AllowNull set, a null value passes, but an empty string still has to match the
            ' pattern, so "*" accepts it but "#" does not.
            If val Is Nothing OrElse val.ToString() = String.Empty Then
                If Not AllowNull Then Return False
                If val Is Nothing Then Return True
            End If

            ' Uses the Like operator. For example, the format "##-??" accepts "12-ab" but rejects
            ' "1-ab". Case sensitivity follows the Option Compare setting.
            If val.ToString Like m_Format Then Return True
            Return False
        Catch ex As Exception
            ' Any exception during conversion or matching, such as a throwing ToString, is
            ' reported as a failed parse instead of propagating.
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
            Return m_ErrorText
        End Get
    End Property
End Class
