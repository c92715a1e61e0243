' Helpers that convert between database values and display strings, plus image lookup by inventory
' number. ImageFromInventarNr builds on ImagePathFromInventarNr, which searches a configured
' folder. Failures return 0, an empty string, DBNull or Nothing and do not throw.
Imports TORTERIO
Imports TORTERIO.Parsers

Module M_Shared

    ''' <summary>
    ''' Val reads the leading number with a period as decimal point in any culture, so "12.5abc"
    ''' gives 12.5 before NFormat is applied; blank input returns 0, which comes back as "0".
    ''' </summary>
    Public Function NumberFromDB(ByVal Number As String, ByVal NFormat As String) As String
        If Number.Trim <> String.Empty Then
            Try
                Return Format(Val(Number), NFormat)
            Catch ex As Exception
                Return 0
            End Try
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' CDbl parses by the current culture; empty or unparsable text becomes DBNull.Value.
    ''' </summary>
    Public Function NumberToDB(ByVal number As String) As Object
        Try
            If number <> String.Empty Then
                Return CDbl(number)
            Else
                Return DBNull.Value
            End If

        Catch ex As Exception
            Return DBNull.Value
        End Try
    End Function

    ''' <summary>
    ''' Expects compact text in the form yyyyMMddHHmm; the four inserts turn it into yyyy.MM.dd
    ''' HH:mm for CDate. Short or unparsable input yields "".
    ''' </summary>
    Public Function DateFromDB(ByVal ndate As String, ByVal NFormat As String) As String
        Dim tdate As String
        ndate = ndate.Replace(vbCrLf, "")
        If ndate <> String.Empty Then
            Try
                tdate = CDate(ndate.Insert(4, ".").Insert(7, ".").Insert(10, " ").Insert(13, ":")).ToString(NFormat)
            Catch ex As Exception
                tdate = ""
            End Try

        Else
            tdate = ""
        End If
        Return tdate
    End Function

    ''' <summary>
    ''' On a parse failure the input is returned unchanged, not emptied.
    ''' </summary>
    Public Function DateToDB(ByVal ndate As String, ByVal nformat As String) As String
        Try
            If ndate <> String.Empty Then
                Return Format(CDate(ndate), nformat)
            Else
                Return String.Empty
            End If
        Catch ex As Exception
            Return ndate
        End Try
    End Function

    ''' <summary>
    ''' The format is cloned so the caller's NumberFormatInfo is not changed. When the group and
    ''' decimal separators clash, "," becomes the decimal; then "." groups are removed and ","
    ''' becomes ".", so with "." grouping 1234.5 gives "1.234,50" and then "1234.50".
    ''' </summary>
    Public Function CurrencyFromDB(ByVal Number As Object, ByVal NumFormat As Globalization.NumberFormatInfo) As String
        Try
            If IsDBNull(Number) Then
                Return 0
            Else
                Dim tempNumber As Double = CDbl(Number)
                Dim nfi As Globalization.NumberFormatInfo = CType(NumFormat.Clone(), Globalization.NumberFormatInfo)
                nfi.CurrencySymbol = ""
                If nfi.NumberDecimalSeparator = nfi.CurrencyGroupSeparator Then
                    nfi.CurrencyDecimalSeparator = ","
                    Return tempNumber.ToString("c", nfi).Replace(".", "").Replace(",", ".")
                Else
                    Return tempNumber.ToString("c", nfi)
                End If
            End If
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Returns Nothing when no file is found or reading fails.
    ''' </summary>
    Public Function ImageFromInventarNr(ByVal InvNr As String) As Image
        Try
            Dim image_Path As String = ImagePathFromInventarNr(InvNr)
            If image_Path <> String.Empty Then
                ' The image keeps its stream for its whole lifetime, so it reads from a copy in memory.
                Return System.Drawing.Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(image_Path)))
            Else
                Return Nothing
            End If

        Catch
            Return Nothing

        End Try
    End Function

    ''' <summary>
    ''' Tries .jpg, .bmp, .gif and .png in that order under the configured base folder, and the
    ''' first existing file wins; a missing folder, no match or an exception gives Nothing.
    ''' </summary>
    Public Function ImagePathFromInventarNr(ByVal InvNr As String) As String
        Try
            Dim image_Base As String = PropertyService.Get("ELDATIAView.Kunstmanagement.ImagePath", "")
            If IO.Directory.Exists(image_Base) Then
                Dim fn As String = IO.Path.Combine(image_Base, InvNr)
                Dim fl As New List(Of String)
                fl.Add(fn & ".jpg")
                fl.Add(fn & ".bmp")
                fl.Add(fn & ".gif")
                fl.Add(fn & ".png")
                For Each f As String In fl
                    If IO.File.Exists(f) Then
                        Return f
                    End If
                Next
            End If
        Catch ex As Exception

        End Try
        Return Nothing
    End Function

End Module
