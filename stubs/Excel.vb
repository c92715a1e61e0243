' Stand-in for Excel (COM server "Excel.Application") as the imports drive it late-bound: open a
' workbook, its sheets, ranges and their Value2 (1-based two-dimensional arrays, Nothing for empty
' cells, numbers as Double). Reads the workbook file through ExcelDataReader.

Namespace Global.Excel

    <System.Runtime.InteropServices.ProgId("Excel.Application")>
    Public Class Application
        ''' <summary>
        ''' Only stored in this stub; in Excel, setting it to True shows the application window.
        ''' </summary>
        Public Property Visible As Boolean
        Public ReadOnly Property Workbooks As New Workbooks

        ''' <summary>Die Blätter der aktiven (zuletzt geöffneten) Mappe.</summary>
        Public ReadOnly Property Worksheets As Auflistung(Of Worksheet)
            Get
                Return Workbooks(Workbooks.Count).Worksheets
            End Get
        End Property

        Public Sub Quit()
            Workbooks.Clear()
        End Sub
    End Class

    ''' <summary>Auflistung mit Index ab 1 wie in Excel.</summary>
    Public Class Auflistung(Of T)
        Protected ReadOnly Elemente As New List(Of T)
        ''' <summary>
        ''' Takes only a 1-based number here; Excel collections also accept a name as index.
        ''' </summary>
        Default Public ReadOnly Property Item(index As Integer) As T
            Get
                Return Elemente(index - 1)
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return Elemente.Count
            End Get
        End Property
        Friend Sub Add(x As T)
            Elemente.Add(x)
        End Sub
        Friend Sub Clear()
            Elemente.Clear()
        End Sub
    End Class

    Public Class Workbooks
        Inherits Auflistung(Of Workbook)

        Public Function Open(fileName As String) As Workbook
            Dim book As New Workbook
            Using stream = IO.File.Open(fileName, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite),
                  reader = ExcelDataReader.ExcelReaderFactory.CreateReader(stream)
                Do
                    Dim zeilen As New List(Of Object())
                    While reader.Read()
                        Dim werte(reader.FieldCount - 1) As Object
                        reader.GetValues(werte)
                        zeilen.Add(werte.Select(Function(v) If(TypeOf v Is DateTime, CType(v, DateTime).ToOADate(), If(TypeOf v Is DBNull, Nothing, v))).ToArray)
                    End While
                    book.Worksheets.Add(New Worksheet(zeilen))
                Loop While reader.NextResult()
            End Using
            Add(book)
            Return book
        End Function
    End Class

    Public Class Workbook
        Public ReadOnly Property Worksheets As New Auflistung(Of Worksheet)
    End Class

    Public Class Worksheet
        Friend ReadOnly Zeilen As List(Of Object())

        Friend Sub New(zeilen As List(Of Object()))
            Me.Zeilen = zeilen
        End Sub

        ''' <summary>Bereich wie "A1" oder "A1:Z500".</summary>
        Public ReadOnly Property Range(address As String) As Range
            Get
                ' Reads only plain addresses such as "B3"; Excel also takes dollar signs, whole
                ' columns and defined names.
                Dim teile = address.Split(":"c).Select(AddressOf Zelle).ToArray
                Return New Range(Me, teile(0), teile(teile.Length - 1))
            End Get
        End Property

        ''' <summary>Von A1 bis zur letzten benutzten Zeile und Spalte.</summary>
        Public ReadOnly Property UsedRange As Range
            Get
                ' Always starts at A1 here, while Excel's UsedRange starts at the first used cell,
                ' which need not be A1.
                Return New Range(Me, New Point(1, 1), New Point(Math.Max(1, Zeilen.Select(Function(z) z.Length).DefaultIfEmpty(0).Max), Math.Max(1, Zeilen.Count)))
            End Get
        End Property

        ''' <summary>"B3" als Spalte 2, Zeile 3.</summary>
        Private Shared Function Zelle(a As String) As Point
            Dim spalte = 0
            Dim i = 0
            While Char.IsLetter(a(i))
                spalte = spalte * 26 + (AscW(Char.ToUpper(a(i))) - AscW("A"c) + 1)
                i += 1
            End While
            Return New Point(spalte, CInt(a.Substring(i)))
        End Function
    End Class

    Public Class Range
        Private ReadOnly m_Sheet As Worksheet
        Private ReadOnly m_Von As Point
        Private ReadOnly m_Bis As Point

        Friend Sub New(sheet As Worksheet, von As Point, bis As Point)
            m_Sheet = sheet
            m_Von = von
            m_Bis = bis
        End Sub

        ''' <summary>Werte des Bereichs als Array (Zeile, Spalte) ab 1; eine einzelne Zelle als Wert.</summary>
        Public ReadOnly Property Value2 As Object
            Get
                Dim zeilen = m_Bis.Y - m_Von.Y + 1
                Dim spalten = m_Bis.X - m_Von.X + 1
                Dim werte = Array.CreateInstance(GetType(Object), {zeilen, spalten}, {1, 1})
                For r = 1 To zeilen
                    For c = 1 To spalten
                        werte.SetValue(Wert(m_Von.Y + r - 1, m_Von.X + c - 1), r, c)
                    Next
                Next
                Return If(werte.Length = 1, werte.GetValue(1, 1), werte)
            End Get
        End Property

        Private Function Wert(zeile As Integer, spalte As Integer) As Object
            If zeile > m_Sheet.Zeilen.Count Then Return Nothing
            Dim z = m_Sheet.Zeilen(zeile - 1)
            Return If(spalte > z.Length, Nothing, z(spalte - 1))
        End Function
    End Class

End Namespace
