' Stand-in for the host framework's data source: runs the plug-in's T-SQL on SQLite (Mono.Data.Sqlite),
' translating the T-SQL it writes; and for the framework's InsertUpateManager.
Imports TORTERIO.XMLStructure
Imports System.Data.Common
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.TORTERIO.XMLStructure

    Public Class TORTERIODataSource
        Private ReadOnly m_con As SqliteConnection
        Private Shared s_registered As Boolean
        Private Shared ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture

        Public Sub New(dbFile As String)
            If Not s_registered Then
                For Each t In {GetType(FnAdd), GetType(FnConvert), GetType(FnLen), GetType(FnLeft), GetType(FnRight), GetType(FnReverse), GetType(FnStuff), GetType(FnGetDate)}
                    SqliteFunction.RegisterFunction(t)
                Next
                s_registered = True
            End If
            m_con = New SqliteConnection("Data Source=" & dbFile)
            m_con.Open()
        End Sub

        ''' <summary>Opens dbFile; a database that does not exist yet is created from the SQLite script schemaFile.</summary>
        Public Shared Function Open(dbFile As String, schemaFile As String) As TORTERIODataSource
            Dim isNew = Not IO.File.Exists(dbFile)
            Dim ds As New TORTERIODataSource(dbFile)
            If isNew Then
                Try
                    Using tr = ds.m_con.BeginTransaction(), cmd = ds.m_con.CreateCommand()
                        cmd.Transaction = tr
                        cmd.CommandText = IO.File.ReadAllText(schemaFile)
                        cmd.ExecuteNonQuery()
                        tr.Commit()
                    End Using
                Catch
                    ds.m_con.Close()
                    IO.File.Delete(dbFile)
                    Throw
                End Try
            End If
            Return ds
        End Function

        Public ReadOnly Property Connection As DbConnection
            Get
                Return m_con
            End Get
        End Property

        Private Function Cmd(sql As String, params() As DbParameter) As SqliteCommand
            Dim c = m_con.CreateCommand()
            c.CommandText = sql
            If params IsNot Nothing Then c.Parameters.AddRange(params)
            Return c
        End Function

        Public Function RunQuery(sql As String, ParamArray params() As DbParameter) As DataTable
            Using c = Cmd(TranslateSql(sql), params), r = c.ExecuteReader()
                Dim rows As New List(Of Object()), n = r.FieldCount
                While r.Read()
                    Dim v(n - 1) As Object
                    For i = 0 To n - 1
                        Try
                            v(i) = r.GetValue(i)
                        Catch ex As FormatException
                            ' Text in a date column that Mono.Data.Sqlite cannot read ('' or dd.MM.yyyy).
                            Dim d = ToDate(r.GetString(i))
                            v(i) = If(d.HasValue, CObj(d.Value), DBNull.Value)
                        End Try
                    Next
                    rows.Add(v)
                End While
                Dim dt As New DataTable
                For i = 0 To n - 1
                    Dim t As Type
                    If r.GetDataTypeName(i) <> "" Then
                        t = r.GetFieldType(i)
                        ' Key columns ("integer primary key") are int identity columns on SQL Server.
                        If t Is GetType(Long) AndAlso r.GetDataTypeName(i).Equals("integer", StringComparison.OrdinalIgnoreCase) Then t = GetType(Integer)
                    Else
                        ' Expression column: the type of its values (Long as Integer when all fit), String when none or mixed.
                        Dim ts = rows.Where(Function(x) Not IsDBNull(x(i))).Select(Function(x) x(i).GetType()).Distinct().ToList()
                        t = If(ts.Count = 1, ts(0), GetType(String))
                        If t Is GetType(Long) AndAlso rows.All(Function(x) IsDBNull(x(i)) OrElse Math.Abs(CLng(x(i))) <= Integer.MaxValue) Then t = GetType(Integer)
                    End If
                    Dim name = r.GetName(i), k = 1
                    Do While dt.Columns.Contains(name)
                        name = r.GetName(i) & k
                        k += 1
                    Loop
                    dt.Columns.Add(name, t)
                Next
                For Each v In rows
                    dt.Rows.Add(v)
                Next
                dt.AcceptChanges()
                Return dt
            End Using
        End Function

        Public Function GetFirstRow(sql As String) As DataRow
            Dim dt = RunQuery(sql)
            Return If(dt.Rows.Count > 0, dt.Rows(0), Nothing)
        End Function

        Public Function GetValue(sql As String) As Object
            Dim r = GetFirstRow(sql)
            Return If(r Is Nothing, Nothing, r(0))
        End Function

        Public Function GetValue(sql As String, column As String) As Object
            Dim r = GetFirstRow(sql)
            Return If(r Is Nothing, Nothing, r(column))
        End Function

        Public Function ExcecuteNonQuery(sql As String, ParamArray params() As DbParameter) As Integer
            Using c = Cmd(TranslateSql(sql), params)
                Return c.ExecuteNonQuery()
            End Using
        End Function

        Public Function GetNewParameter(name As String, value As Object) As DbParameter
            Return New SqliteParameter(name, If(value, DBNull.Value))
        End Function

        ''' <summary>Only GetSetIdentVirtuellePerson: the virtual person's ident becomes "fnam (ident1, ident2)"
        ''' from the persons assigned at @Datum and not inactive (just fnam when there are none).</summary>
        Public Function ExcecuteProcedureQuery(name As String, ParamArray params() As DbParameter) As Integer
            If Not name.Equals("GetSetIdentVirtuellePerson", StringComparison.OrdinalIgnoreCase) Then Throw New NotSupportedException(name)
            Dim p = Function(n As String) params.First(Function(x) x.ParameterName.TrimStart("@"c).Equals(n, StringComparison.OrdinalIgnoreCase))
            Dim day = CDate(p("Datum").Value).Date, pnr = p("PNR").Value
            Dim idents As New List(Of String)
            For Each r As DataRow In RunQuery("select v.von || '' as von, v.bis || '' as bis, (select rtrim(ident) from t_fms_person where pnr = v.zuwpnr) as ident " &
                    "from T_FMS_PERSON_VIRTUELLE v where v.REFPNR = @p and ifnull(v.inaktiv, 0) = 0 order by 3", GetNewParameter("@p", pnr)).Rows
                Dim von = ToDate(r("von")), bis = ToDate(r("bis")), id = r("ident").ToString()
                If id <> "" AndAlso Not (von.HasValue AndAlso von.Value.Date > day) AndAlso Not (bis.HasValue AndAlso bis.Value.Date < day) AndAlso Not idents.Contains(id) Then idents.Add(id)
            Next
            Dim ident = Convert.ToString(GetFirstRow("select rtrim(fnam) from t_fms_person where pnr = '" & pnr.ToString().Replace("'", "''") & "'")?(0)) &
                If(idents.Count > 0, " (" & String.Join(", ", idents) & ")", "")
            ExcecuteNonQuery("update t_fms_person set ident = @i where pnr = @p", GetNewParameter("@i", ident), GetNewParameter("@p", pnr))
            p("IdentNeuOutput").Value = ident
            p("returnValue").Value = 0
            Return 0
        End Function

        ''' <summary>Parses dd.MM.yyyy, ISO text and the current culture's format, then dd/MM/yyyy; Nothing when empty or unreadable.</summary>
        Private Shared Function ToDate(x As Object) As Date?
            If TypeOf x Is Date Then Return CDate(x)
            Dim s = Convert.ToString(x, Inv).Trim(), d As Date
            If s <> "" AndAlso (Date.TryParseExact(s, {"d.M.yyyy", "d.M.yyyy H:m:s", "d.M.yyyy H:m", "yyyy-M-d", "yyyy-M-d H:m:s", "yyyy-M-d H:m:s.FFFFFFF", "yyyy-M-dTH:m:s.FFFFFFF", "yyyyMMdd"}, Inv, DateTimeStyles.None, d) OrElse
                    Date.TryParse(s, CultureInfo.CurrentCulture, DateTimeStyles.None, d) OrElse Date.TryParseExact(s, {"d/M/yyyy", "d/M/yyyy H:m:s", "d/M/yyyy H:m"}, Inv, DateTimeStyles.None, d)) Then Return d
            Return Nothing
        End Function

#Region "T-SQL to SQLite"
        Private Class Tok
            Public Kind As Char ' w word, s string, n number, o operator, g (group), c CASE..END, e translated expression, r root
            Public Text As String
            Public Kids As List(Of Tok)
        End Class

        Private Shared ReadOnly TokRx As New Regex("\s+|--[^\n]*|/\*.*?\*/|(?<s>[Nn]?'(?:[^']|'')*')|(?<w>(?:\[[^\]]*\]|""[^""]*""|[\p{L}_@#][\p{L}\p{N}_@#$]*)(?:\.(?:\[[^\]]*\]|""[^""]*""|[\p{L}\p{N}_@#$]+|\*))*)|(?<n>\d+(?:\.\d+)?)|(?<o><>|<=|>=|!=|\|\||.)", RegexOptions.Singleline)
        Private Shared ReadOnly Keywords As New HashSet(Of String)(("select from where and or not as on join inner left right outer full cross group order by having when then else end case " &
            "is in like between distinct union all exists into values set update delete insert top asc desc limit for with escape").Split(" "c), StringComparer.OrdinalIgnoreCase)

        ''' <summary>Turns the T-SQL the plug-in writes into SQLite (see the rules in Process).</summary>
        Public Shared Function TranslateSql(sql As String) As String
            Dim root As New Tok With {.Kind = "r"c, .Kids = New List(Of Tok)}, st As New Stack(Of Tok)
            st.Push(root)
            For Each m As Match In TokRx.Matches(sql)
                Dim t As New Tok With {.Text = m.Value}
                If m.Groups("s").Success Then
                    t.Kind = "s"c
                    t.Text = t.Text.Substring(t.Text.IndexOf("'"c))
                ElseIf m.Groups("w").Success Then
                    t.Kind = "w"c
                ElseIf m.Groups("n").Success Then
                    t.Kind = "n"c
                ElseIf m.Groups("o").Success Then
                    t.Kind = "o"c
                Else
                    Continue For
                End If
                If Kw(t, "end") AndAlso st.Peek().Kind = "c"c Then
                    st.Pop().Kids.Add(t)
                ElseIf t.Text = ")" Then
                    Do While st.Count > 1
                        If st.Pop().Kind = "g"c Then Exit Do
                    Loop
                ElseIf t.Text = "(" OrElse Kw(t, "case") Then
                    Dim g As New Tok With {.Kind = If(t.Text = "(", "g"c, "c"c), .Kids = New List(Of Tok)}
                    If g.Kind = "c"c Then g.Kids.Add(t)
                    st.Peek().Kids.Add(g)
                    st.Push(g)
                Else
                    st.Peek().Kids.Add(t)
                End If
            Next
            Process(root)
            Return Render(root)
        End Function

        Private Shared Function Kw(t As Tok, word As String) As Boolean
            Return t.Kind = "w"c AndAlso t.Text.Equals(word, StringComparison.OrdinalIgnoreCase)
        End Function

        Private Shared Function W(kind As Char, text As String) As Tok
            Return New Tok With {.Kind = kind, .Text = text}
        End Function

        Private Shared Function Render(t As Tok) As String
            If t.Kids Is Nothing Then Return t.Text
            Dim s = Join(t.Kids)
            Return If(t.Kind = "g"c, "(" & s & ")", s)
        End Function

        Private Shared Function Join(l As IEnumerable(Of Tok)) As String
            Return String.Join(" ", l.Select(AddressOf Render))
        End Function

        Private Shared Sub Process(g As Tok)
            Dim k = g.Kids
            If k.Count > 0 AndAlso Kw(k(0), "select") Then
                ' (select X + ',' as [text()] from ... FOR XML path('')) -> (select group_concat(X + ',', '') from ...)
                Dim fx = k.FindIndex(Function(t) Kw(t, "for")), fr = k.FindIndex(Function(t) Kw(t, "from"))
                If fx > fr AndAlso fr > 1 AndAlso fx + 1 < k.Count AndAlso Kw(k(fx + 1), "xml") Then
                    Dim ex = k.GetRange(1, fr - 1)
                    If Kw(ex.Last(), "[text()]") Then ex.RemoveAt(ex.Count - 1)
                    If Kw(ex.Last(), "as") Then ex.RemoveAt(ex.Count - 1)
                    ex.Add(W("o"c, ","))
                    ex.Add(W("s"c, "''"))
                    Dim nk As New List(Of Tok) From {k(0), W("w"c, "group_concat"), New Tok With {.Kind = "g"c, .Kids = ex}}
                    nk.AddRange(k.GetRange(fr, fx - fr))
                    k = nk
                    g.Kids = k
                End If
                ' select [distinct] top n ... -> select [distinct] ... limit n
                Dim tp = If(k.Count > 2 AndAlso Kw(k(1), "distinct"), 2, 1)
                If k.Count > tp + 1 AndAlso Kw(k(tp), "top") Then
                    k.Add(W("w"c, "limit"))
                    k.Add(k(tp + 1))
                    k.RemoveRange(tp, 2)
                End If
                ' select t.col -> select t.col as col, so that ORDER BY col names the output column as in T-SQL
                Dim fe = k.FindIndex(Function(t) Kw(t, "from"))
                For i = If(fe < 0, k.Count, fe) - 1 To tp Step -1
                    Dim t = k(i), d = If(t.Kind = "w"c, t.Text.LastIndexOf("."c), -1)
                    If d > 0 AndAlso Not t.Text.EndsWith("*") AndAlso (i = tp OrElse k(i - 1).Text = ",") AndAlso (i + 1 = k.Count OrElse Kw(k(i + 1), "from") OrElse k(i + 1).Text = ",") Then
                        k.InsertRange(i + 1, {W("w"c, "as"), W("w"c, t.Text.Substring(d + 1))})
                    End If
                Next
            End If
            For i = 0 To k.Count - 1
                Dim t = k(i)
                If t.Kids IsNot Nothing Then Process(t)
                If t.Kind <> "w"c Then Continue For
                Dim lw = t.Text.ToLowerInvariant()
                If lw.StartsWith("dbo.") Then t.Text = t.Text.Substring(4)
                If lw = "@@identity" Then t.Text = "last_insert_rowid()"
                If i + 1 < k.Count AndAlso k(i + 1).Kind = "g"c Then
                    Select Case lw
                        Case "isnull" : t.Text = "ifnull"
                        Case "substring" : t.Text = "substr"
                        Case "scope_identity" : t.Text = "last_insert_rowid"
                        Case "left", "right" : t.Text = """" & lw & """"
                        Case "convert"
                            ' convert(type[(n)], x[, style]) -> tsql_convert('type', x[, style])
                            t.Text = "tsql_convert"
                            Dim a = k(i + 1).Kids, c = a.FindIndex(Function(x) x.Text = ",")
                            If c > 0 Then
                                a(0) = W("s"c, "'" & a(0).Text.ToLowerInvariant() & "'")
                                a.RemoveRange(1, c - 1)
                            End If
                    End Select
                End If
            Next
            ' a + b -> tsql_add(a, b): left-associative; * / % bind tighter, - binds alike.
            Dim j = 0
            While j < k.Count
                If k(j).Kind = "o"c AndAlso k(j).Text = "+" Then
                    Dim s = OpStart(k, j - 1), e = OpEnd(k, j + 1)
                    If s >= 0 AndAlso e >= 0 Then
                        While s >= 2 AndAlso k(s - 1).Kind = "o"c AndAlso "*/%-".Contains(k(s - 1).Text) AndAlso OpStart(k, s - 2) >= 0
                            s = OpStart(k, s - 2)
                        End While
                        If s >= 1 AndAlso k(s - 1).Text = "-" AndAlso (s = 1 OrElse OpStart(k, s - 2) < 0) Then s -= 1
                        While e + 2 < k.Count AndAlso k(e + 1).Kind = "o"c AndAlso "*/%".Contains(k(e + 1).Text) AndAlso OpEnd(k, e + 2) >= 0
                            e = OpEnd(k, e + 2)
                        End While
                        Dim n = W("e"c, "tsql_add(" & Join(k.GetRange(s, j - s)) & ", " & Join(k.GetRange(j + 1, e - j)) & ")")
                        k.RemoveRange(s, e - s + 1)
                        k.Insert(s, n)
                        j = s
                    End If
                End If
                j += 1
            End While
        End Sub

        Private Shared Function IsOperand(t As Tok) As Boolean
            Return "sngce".Contains(t.Kind) OrElse (t.Kind = "w"c AndAlso Not Keywords.Contains(t.Text))
        End Function

        ''' <summary>Start index of the operand that ends at j (a function call includes its name), -1 if none.</summary>
        Private Shared Function OpStart(k As List(Of Tok), j As Integer) As Integer
            If j < 0 Then Return -1
            If k(j).Kind = "g"c AndAlso j > 0 AndAlso k(j - 1).Kind = "w"c AndAlso Not Keywords.Contains(k(j - 1).Text) Then Return j - 1
            Return If(IsOperand(k(j)), j, -1)
        End Function

        ''' <summary>End index of the operand that starts at j, -1 if none.</summary>
        Private Shared Function OpEnd(k As List(Of Tok), j As Integer) As Integer
            If j >= k.Count Then Return -1
            If k(j).Kind = "o"c AndAlso k(j).Text = "-" Then Return OpEnd(k, j + 1)
            If k(j).Kind = "w"c AndAlso Not Keywords.Contains(k(j).Text) AndAlso j + 1 < k.Count AndAlso k(j + 1).Kind = "g"c Then Return j + 1
            Return If(IsOperand(k(j)), j, -1)
        End Function
#End Region

#Region "SQLite functions"
        Private Shared Function Txt(x As Object) As String
            Return Convert.ToString(x, Inv)
        End Function

        ''' <summary>T-SQL +: addition when both are numbers, otherwise string concatenation; NULL when either is NULL.</summary>
        <SqliteFunction(Name:="tsql_add", Arguments:=2, FuncType:=FunctionType.Scalar)>
        Public Class FnAdd : Inherits SqliteFunction
            ''' <summary>
            ''' Unlike SQL Server, which converts a text operand to a number when the other operand
            ''' is numeric ('1' + 2 gives 3, and 'a' + 1 raises a conversion error), this stub adds
            ''' only when both values already arrive as Long or Double. In every other case it joins
            ''' their invariant-culture text, so '1' + 2 gives '12' here.
            ''' </summary>
            Public Overrides Function Invoke(a() As Object) As Object
                If IsDBNull(a(0)) OrElse IsDBNull(a(1)) Then Return DBNull.Value
                If TypeOf a(0) Is Long AndAlso TypeOf a(1) Is Long Then Return CLng(a(0)) + CLng(a(1))
                If (TypeOf a(0) Is Long OrElse TypeOf a(0) Is Double) AndAlso (TypeOf a(1) Is Long OrElse TypeOf a(1) Is Double) Then Return CDbl(a(0)) + CDbl(a(1))
                Return Txt(a(0)) & Txt(a(1))
            End Function
        End Class

        ''' <summary>tsql_convert(type, x[, style]): dates as 'yyyy-MM-dd' text (date) or 'yyyy-MM-dd HH:mm:ss' (datetime);
        ''' text of a date with style 103 'dd/MM/yyyy', 104 'dd.MM.yyyy'; numbers; NULL when a date cannot be read.</summary>
        <SqliteFunction(Name:="tsql_convert", Arguments:=-1, FuncType:=FunctionType.Scalar)>
        Public Class FnConvert : Inherits SqliteFunction
            Public Overrides Function Invoke(a() As Object) As Object
                ' SQL Server returns a date or datetime value and raises a conversion error on
                ' text it cannot read. This stub returns the date as text and gives NULL for such
                ' text. Converting text such as '3.7' to int truncates to 3 here, where SQL Server
                ' raises an error.
                Dim ty = Txt(a(0)), x = a(1), st = If(a.Length > 2 AndAlso Not IsDBNull(a(2)), CInt(a(2)), 0)
                If IsDBNull(x) Then Return x
                Select Case ty
                    Case "date", "datetime", "datetime2", "smalldatetime"
                        Dim d = ToDate(x)
                        Return If(d.HasValue, d.Value.ToString(If(ty = "date", "yyyy-MM-dd", "yyyy-MM-dd HH:mm:ss"), Inv), DBNull.Value)
                    Case "int", "bigint", "smallint", "tinyint", "bit"
                        Return CLng(Math.Truncate(Convert.ToDouble(x, Inv)))
                    Case "float", "real", "decimal", "numeric", "money"
                        Return Convert.ToDouble(x, Inv)
                End Select
                Dim dx = If(st > 0 AndAlso Regex.IsMatch(Txt(x), "^\d{4}-\d\d-\d\d"), ToDate(x), Nothing)
                ' Styles other than 103 and 104 all come out as yyyy-MM-dd HH:mm:ss in this stub,
                ' for example 112, which SQL Server renders as yyyymmdd. Only text that starts
                ' like yyyy-MM-dd is reformatted at all.
                If dx.HasValue Then Return dx.Value.ToString(If(st = 103, "dd/MM/yyyy", If(st = 104, "dd.MM.yyyy", "yyyy-MM-dd HH:mm:ss")), Inv)
                ' The translation drops a length given with the target type, as in varchar(10), so
                ' the text is not cut to that length the way SQL Server cuts it.
                Return Txt(x)
            End Function
        End Class

        ''' <summary>LEN: length without trailing spaces.</summary>
        <SqliteFunction(Name:="len", Arguments:=1, FuncType:=FunctionType.Scalar)>
        Public Class FnLen : Inherits SqliteFunction
            Public Overrides Function Invoke(a() As Object) As Object
                Return If(IsDBNull(a(0)), a(0), CLng(Txt(a(0)).TrimEnd(" "c).Length))
            End Function
        End Class

        <SqliteFunction(Name:="left", Arguments:=2, FuncType:=FunctionType.Scalar)>
        Public Class FnLeft : Inherits SqliteFunction
            ''' <summary>
            ''' SQL Server's LEFT raises an error for a negative length, while this stub returns an
            ''' empty string.
            ''' </summary>
            Public Overrides Function Invoke(a() As Object) As Object
                If IsDBNull(a(0)) OrElse IsDBNull(a(1)) Then Return DBNull.Value
                Dim s = Txt(a(0))
                Return s.Substring(0, Math.Max(0, Math.Min(CInt(a(1)), s.Length)))
            End Function
        End Class

        <SqliteFunction(Name:="right", Arguments:=2, FuncType:=FunctionType.Scalar)>
        Public Class FnRight : Inherits SqliteFunction
            ''' <summary>
            ''' SQL Server's RIGHT raises an error for a negative length, while this stub returns an
            ''' empty string.
            ''' </summary>
            Public Overrides Function Invoke(a() As Object) As Object
                If IsDBNull(a(0)) OrElse IsDBNull(a(1)) Then Return DBNull.Value
                Dim s = Txt(a(0))
                Return s.Substring(s.Length - Math.Max(0, Math.Min(CInt(a(1)), s.Length)))
            End Function
        End Class

        <SqliteFunction(Name:="reverse", Arguments:=1, FuncType:=FunctionType.Scalar)>
        Public Class FnReverse : Inherits SqliteFunction
            Public Overrides Function Invoke(a() As Object) As Object
                Return If(IsDBNull(a(0)), a(0), StrReverse(Txt(a(0))))
            End Function
        End Class

        ''' <summary>STUFF(s, start, length, replacement); NULL when start is outside s.</summary>
        <SqliteFunction(Name:="stuff", Arguments:=4, FuncType:=FunctionType.Scalar)>
        Public Class FnStuff : Inherits SqliteFunction
            Public Overrides Function Invoke(a() As Object) As Object
                If IsDBNull(a(0)) OrElse IsDBNull(a(1)) OrElse IsDBNull(a(2)) Then Return DBNull.Value
                Dim s = Txt(a(0)), st = CInt(a(1)) - 1
                If st < 0 OrElse st >= s.Length OrElse CInt(a(2)) < 0 Then Return DBNull.Value
                Return s.Remove(st, Math.Min(CInt(a(2)), s.Length - st)).Insert(st, If(IsDBNull(a(3)), "", Txt(a(3))))
            End Function
        End Class

        ''' <summary>GETDATE(): local time in the text form that Mono.Data.Sqlite stores dates in.</summary>
        <SqliteFunction(Name:="getdate", Arguments:=0, FuncType:=FunctionType.Scalar)>
        Public Class FnGetDate : Inherits SqliteFunction
            ''' <summary>
            ''' SQL Server's GETDATE returns a datetime value, while this stub returns local time as
            ''' text with milliseconds.
            ''' </summary>
            Public Overrides Function Invoke(a() As Object) As Object
                Return Now.ToString("yyyy-MM-dd HH:mm:ss.fff", Inv)
            End Function
        End Class
#End Region
    End Class

End Namespace

Namespace Global.TORTERIO.BLL
    ''' <summary>Builds a parameterized INSERT or UPDATE of one table from column values (Nothing is NULL).</summary>
    Public Class InsertUpateManager
        Private ReadOnly m_ds As TORTERIODataSource, m_table As String
        Private ReadOnly m_data As New List(Of KeyValuePair(Of String, Object)), m_where As New List(Of KeyValuePair(Of String, Object))

        Public Sub New(ds As TORTERIODataSource, table As String)
            m_ds = ds
            m_table = table
        End Sub

        Public Sub AddDataParameter(column As String, value As Object)
            m_data.RemoveAll(Function(p) p.Key.Equals(column, StringComparison.OrdinalIgnoreCase))
            m_data.Add(New KeyValuePair(Of String, Object)(column, value))
        End Sub

        Public Sub AddWhereParameter(column As String, value As Object)
            m_where.Add(New KeyValuePair(Of String, Object)(column, value))
        End Sub

        Public Function PerformInsert() As Integer
            Return Run("insert into [" & m_table & "] (" & String.Join(", ", m_data.Select(Function(p) "[" & p.Key & "]")) & ") values (" &
                       String.Join(", ", m_data.Select(Function(p, i) "@d" & i)) & ")")
        End Function

        Public Function PerformUpdate() As Integer
            Return Run("update [" & m_table & "] set " & String.Join(", ", m_data.Select(Function(p, i) "[" & p.Key & "] = @d" & i)) &
                       If(m_where.Count > 0, " where " & String.Join(" and ", m_where.Select(Function(p, i) "[" & p.Key & "]" & If(p.Value Is Nothing OrElse IsDBNull(p.Value), " is null", " = @w" & i))), ""))
        End Function

        Private Function Run(sql As String) As Integer
            Dim ps = m_data.Select(Function(p, i) m_ds.GetNewParameter("@d" & i, p.Value)).Concat(m_where.Select(Function(p, i) m_ds.GetNewParameter("@w" & i, p.Value)))
            Using c = m_ds.Connection.CreateCommand()
                c.CommandText = sql
                c.Parameters.AddRange(ps.ToArray())
                Return c.ExecuteNonQuery()
            End Using
        End Function
    End Class
End Namespace
