' Stand-in for SQL Server (engine side): T-SQL tokens, their translation to SQLite, SQL Server types and conversions.
Imports System.Globalization
Imports System.Text

Friend Class Tok
    Public K As Char ' w word, v @variable, q [quoted] identifier, s string, n number, o operator
    Public V, U, T As String ' value, upper-case value, SQLite text
    Public Sub New(k As Char, v As String)
        Me.K = k : Me.V = v : U = v.ToUpperInvariant()
        T = If(k = "s"c, "'" & v.Replace("'", "''") & "'", If(k = "q"c, TSql.Q(v), v))
    End Sub
End Class

Friend Module TSql
    Private ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture
    Private ReadOnly None As New Tok(" "c, "")

    Function Q(name As String) As String
        Return """" & name.Replace("""", """""") & """"
    End Function

    Function At(t As List(Of Tok), i As Integer) As Tok
        Return If(i >= 0 AndAlso i < t.Count, t(i), None)
    End Function

    Function Lex(s As String) As List(Of Tok)
        Dim r As New List(Of Tok), i = 0
        Dim ch = Function(k As Integer) If(k < s.Length, s(k), ChrW(0))
        While i < s.Length
            Dim c = s(i), st = i
            If Char.IsWhiteSpace(c) Then
                i += 1
            ElseIf c = "-"c AndAlso ch(i + 1) = "-"c Then
                While i < s.Length AndAlso s(i) <> vbLf : i += 1 : End While
            ElseIf c = "'"c OrElse ((c = "N"c OrElse c = "n"c) AndAlso ch(i + 1) = "'"c) Then
                i = s.IndexOf("'"c, i) + 1
                Dim sb As New StringBuilder
                Do
                    If i >= s.Length Then Throw New SqlServerException(105, $"Unclosed quotation mark after the character string '{sb}'.")
                    If s(i) = "'"c AndAlso ch(i + 1) = "'"c Then
                        sb.Append("'"c) : i += 2
                    ElseIf s(i) = "'"c Then
                        i += 1 : Exit Do
                    Else
                        sb.Append(s(i)) : i += 1
                    End If
                Loop
                r.Add(New Tok("s"c, sb.ToString()))
            ElseIf c = "["c Then
                ' The identifier ends at the first ']', so the ']]' escape that SQL Server accepts
                ' inside brackets is not supported in this stub.
                Dim e = s.IndexOf("]"c, i)
                If e < 0 Then Throw New SqlServerException(105, "Unclosed quotation mark after the character string.")
                r.Add(New Tok("q"c, s.Substring(i + 1, e - i - 1)))
                i = e + 1
            ElseIf Char.IsDigit(c) Then
                While Char.IsDigit(ch(i)) OrElse ch(i) = "."c : i += 1 : End While
                r.Add(New Tok("n"c, s.Substring(st, i - st)))
            ElseIf Char.IsLetter(c) OrElse c = "_"c OrElse c = "@"c Then
                ' Neither # nor $ is an identifier character here, so a SQL Server temporary table
                ' name such as #t lexes as an operator followed by a word.
                While i < s.Length AndAlso (Char.IsLetterOrDigit(s(i)) OrElse s(i) = "_"c OrElse s(i) = "@"c) : i += 1 : End While
                r.Add(New Tok(If(c = "@"c, "v"c, "w"c), s.Substring(st, i - st)))
            Else
                Dim two = If(i + 1 < s.Length, s.Substring(i, 2), "")
                Dim op = If({"<=", ">=", "<>", "!="}.Contains(two), two, c.ToString())
                r.Add(New Tok("o"c, op))
                i += op.Length
            End If
        End While
        Return r
    End Function

    ' Index of the ")" matching the "(" at i.
    Function Close(t As List(Of Tok), i As Integer) As Integer
        Dim d = 0
        For k = i To t.Count - 1
            If t(k).K = "o"c AndAlso t(k).T = "(" Then d += 1
            If t(k).K = "o"c AndAlso t(k).T = ")" Then d -= 1 : If d = 0 Then Return k
        Next
        Throw New SqlServerException(102, "Incorrect syntax near '('.")
    End Function

    ' Splits at commas outside parentheses.
    Function SplitTop(t As List(Of Tok)) As List(Of List(Of Tok))
        Dim r As New List(Of List(Of Tok)) From {New List(Of Tok)}, d = 0
        For Each k In t
            If k.K = "o"c AndAlso k.T = "(" Then d += 1
            If k.K = "o"c AndAlso k.T = ")" Then d -= 1
            If d = 0 AndAlso k.K = "o"c AndAlso k.T = "," Then r.Add(New List(Of Tok)) Else r.Last().Add(k)
        Next
        Return r
    End Function

    ' First word outside parentheses (t.Count if none).
    Function FindTop(t As List(Of Tok), word As String) As Integer
        Dim d = 0
        For i = 0 To t.Count - 1
            If t(i).K = "o"c AndAlso t(i).T = "(" Then d += 1
            If t(i).K = "o"c AndAlso t(i).T = ")" Then d -= 1
            If d = 0 AndAlso t(i).K = "w"c AndAlso t(i).U = word Then Return i
        Next
        Return t.Count
    End Function

    Function SplitStatements(t As List(Of Tok)) As List(Of List(Of Tok))
        Dim r As New List(Of List(Of Tok)) From {New List(Of Tok)}
        For Each k In t
            If k.K = "o"c AndAlso k.T = ";" Then r.Add(New List(Of Tok)) Else r.Last().Add(k)
        Next
        r.RemoveAll(Function(x) x.Count = 0)
        Return r
    End Function

    Function BaseType(decl As String) As String
        Dim p = decl.IndexOf("("c)
        Return If(p < 0, decl, decl.Substring(0, p)).Trim().ToLowerInvariant()
    End Function

    ' A declared type ("NVARCHAR(50)", "NVARCHAR(-1)", "DECIMAL(18,4)", "INTEGER", ...) as SQL Server describes it.
    Function ParseType(decl As String) As ColumnInfo
        Dim n = BaseType(decl), p = decl.IndexOf("("c), c As New ColumnInfo With {.SqlType = n}
        Dim a = If(p < 0, New String() {}, decl.Substring(p + 1).TrimEnd(")"c, " "c).Split(","c).Select(Function(x) x.Trim().ToUpperInvariant()).ToArray())
        Select Case n
            Case "integer" : c.SqlType = "int"
            Case "numeric", "decimal"
                c.SqlType = "decimal" : c.Precision = If(a.Length > 0, CInt(a(0)), 18) : c.Scale = If(a.Length > 1, CInt(a(1)), 0)
            Case "money" : c.Precision = 19 : c.Scale = 4
            Case "nvarchar", "varchar", "nchar", "char" : c.MaxLength = If(a.Length = 0, 1, If(a(0) = "MAX", -1, CInt(a(0))))
            Case "int", "bigint", "smallint", "tinyint", "bit", "float", "real", "datetime", "date"
            ' Any unknown type name becomes nvarchar in this stub, whereas SQL Server rejects a
            ' data type it cannot find.
            Case Else : c.SqlType = "nvarchar"
        End Select
        Return c
    End Function

    ' The type of an expression column, from its values.
    Function Infer(rows As List(Of Object()), i As Integer) As ColumnInfo
        Dim s = False, d = False, l = False, big = False, len = 0
        For Each r In rows
            Dim v = r(i)
            If TypeOf v Is Long Then
                l = True : big = big OrElse CLng(v) > Integer.MaxValue OrElse CLng(v) < Integer.MinValue
            ElseIf TypeOf v Is Double Then
                d = True
            ElseIf TypeOf v IsNot DBNull Then
                s = True : len = Math.Max(len, Txt(v).Length)
            End If
        Next
        If s OrElse Not (d OrElse l) Then Return New ColumnInfo With {.SqlType = "nvarchar", .MaxLength = If(len > 4000, -1, 4000)}
        Return New ColumnInfo With {.SqlType = If(d, "float", If(big, "bigint", "int"))}
    End Function

    Function Num(v As Object) As Double
        Dim d As Double
        If TypeOf v Is String Then Return If(Double.TryParse(CStr(v).Trim(), NumberStyles.Float, Inv, d), d, 0)
        If TypeOf v Is Boolean Then Return If(CBool(v), 1, 0)
        If TypeOf v Is DateTime Then Return (CDate(v) - New DateTime(1900, 1, 1)).TotalDays
        Return Convert.ToDouble(v, Inv)
    End Function

    Function Txt(v As Object) As String
        If TypeOf v Is DateTime Then Return CDate(v).ToString("yyyy-MM-dd HH:mm:ss.fff", Inv)
        If TypeOf v Is Boolean Then Return If(CBool(v), "1", "0")
        Return Convert.ToString(v, Inv)
    End Function

    ' A value converted to the .NET type of a SQL Server type, as SQL Server's implicit conversion would; text that is no number gives 0.
    Function Conv(v As Object, c As ColumnInfo) As Object
        If v Is Nothing OrElse TypeOf v Is DBNull Then Return DBNull.Value
        Select Case c.SqlType
            ' In this stub, text such as 'abc' gives 0 and '2.7' gives 2, whereas SQL Server fails
            ' both conversions to int with an error.
            Case "int" : Return CInt(Math.Truncate(Num(v)))
            Case "bigint" : Return If(TypeOf v Is Long, v, CLng(Math.Truncate(Num(v))))
            Case "smallint" : Return CShort(Math.Truncate(Num(v)))
            Case "tinyint" : Return CByte(Math.Truncate(Num(v)))
            Case "bit"
                Dim b As Boolean
                Return If(TypeOf v Is String AndAlso Boolean.TryParse(CStr(v).Trim(), b), b, Num(v) <> 0)
            Case "decimal", "money"
                Dim d As Decimal
                If TypeOf v Is String Then d = If(Decimal.TryParse(CStr(v).Trim(), NumberStyles.Float, Inv, d), d, 0D) Else d = If(TypeOf v Is Long, CDec(v), CDec(Num(v)))
                Return Math.Round(d, Math.Min(c.Scale, 28), MidpointRounding.AwayFromZero)
            Case "float" : Return Num(v)
            Case "real" : Return CSng(Num(v))
            Case "datetime", "date"
                Dim d As DateTime
                If TypeOf v Is DateTime Then
                    d = CDate(v)
                ElseIf TypeOf v Is String Then
                    ' An unparsable string becomes 1900-01-01 in this stub, whereas SQL Server
                    ' raises a conversion error.
                    If Not DateTime.TryParse(CStr(v), Inv, DateTimeStyles.AllowWhiteSpaces, d) AndAlso Not DateTime.TryParse(CStr(v), d) Then d = New DateTime(1900, 1, 1)
                Else
                    d = New DateTime(1900, 1, 1).AddDays(Num(v))
                End If
                Return If(c.SqlType = "date", d.Date, d)
            Case Else : Return Txt(v)
        End Select
    End Function

    ' A .NET value as bound to SQLite (dates as 'yyyy-MM-dd HH:mm:ss.fff' text, like the stored ones).
    Function Bindable(v As Object) As Object
        If TypeOf v Is DateTime Then Return Txt(v)
        If TypeOf v Is Boolean Then Return If(CBool(v), 1L, 0L)
        If TypeOf v Is Decimal OrElse TypeOf v Is Single Then Return Convert.ToDouble(v)
        If TypeOf v Is Integer OrElse TypeOf v Is Short OrElse TypeOf v Is Byte Then Return Convert.ToInt64(v)
        Return v
    End Function

    ' CREATE PROCEDURE name @p type [= default], ... AS [BEGIN] statement; ... [END]
    Function ParseProc(t As List(Of Tok)) As Proc
        Dim a = FindTop(t, "AS"), p As New Proc With {.Name = t(2).V}
        If a > 3 Then
            For Each x In SplitTop(t.GetRange(3, a - 3))
                Dim eq = x.FindIndex(Function(y) y.T = "=")
                Dim decl = String.Concat(x.GetRange(1, If(eq < 0, x.Count, eq) - 1).Select(Function(y) y.V))
                p.Params.Add(Tuple.Create(x(0).V, ParseType(decl), If(eq < 0, Nothing, x.GetRange(eq + 1, x.Count - eq - 1))))
            Next
        End If
        Dim body = t.GetRange(a + 1, t.Count - a - 1)
        If body.Count > 1 AndAlso body(0).U = "BEGIN" AndAlso body.Last().U = "END" Then body = body.GetRange(1, body.Count - 2)
        p.Body = SplitStatements(body)
        Return p
    End Function
End Module

Partial Public Class Session
    Private ReadOnly Used As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase), Binds As New Dictionary(Of String, Object), NoName As New HashSet(Of Integer)

    Private Function Bind(v As Object) As String
        Dim n = "@__" & Binds.Count
        Binds(n) = v
        Return n
    End Function

    Private Shared Sub Force(forced As Dictionary(Of Integer, ColumnInfo), col As Integer, c As ColumnInfo)
        If forced IsNot Nothing AndAlso col >= 0 AndAlso Not forced.ContainsKey(col) Then forced(col) = c
    End Sub

    ' Notes select-list items t(a..b-1) without alias: SQL Server gives such expression columns no name.
    Private Sub Item(t As List(Of Tok), a As Integer, b As Integer, col As Integer, forced As Dictionary(Of Integer, ColumnInfo))
        If forced Is Nothing OrElse TSql.FindTop(t.GetRange(a, b - a), "AS") < b - a Then Return
        Dim l = TSql.At(t, b - 1), p = TSql.At(t, b - 2)
        If Not (b - a >= 2 AndAlso (l.K = "q"c OrElse (l.K = "w"c AndAlso l.U <> "END" AndAlso l.U <> "NULL")) AndAlso (p.T = ")" OrElse "wqsnv".Contains(p.K)) AndAlso p.U <> "FOR") Then NoName.Add(col)
    End Sub

    Private Function IsStr(k As Tok) As Boolean
        Return k.K = "s"c OrElse (k.K = "v"c AndAlso Vars.ContainsKey(k.V) AndAlso TypeOf Vars(k.V) Is String)
    End Function

    ' T-SQL tokens to SQLite text; values the engine supplies are bound. forced receives the types of
    ' select-list columns that SQL Server types differently from their values.
    Private Function Tr(t As List(Of Tok), forced As Dictionary(Of Integer, ColumnInfo)) As String
        Dim o As New StringBuilder, depth = 0, col = -1, i = 0, start = 0, lim As New Dictionary(Of Integer, String)
        While i < t.Count
            Dim k = t(i), nx = TSql.At(t, i + 1), x = k.T, w = If(k.K = "w"c OrElse k.K = "v"c, k.U, "")
            Select Case w
                Case "WITH" ' (NOLOCK)
                    If nx.T = "(" AndAlso TSql.At(t, i + 2).U = "NOLOCK" Then i = TSql.Close(t, i + 1) + 1 : Continue While
                Case "TOP"
                    If nx.T = "(" Then
                        Dim g = TSql.Close(t, i + 1)
                        lim(depth) = Tr(t.GetRange(i + 2, g - i - 2), Nothing) : i = g + 1
                    Else
                        lim(depth) = nx.T : i += 2
                    End If
                    Continue While
                Case "INFORMATION_SCHEMA"
                    If nx.T = "." Then x = "INFORMATION_SCHEMA_" & TSql.At(t, i + 2).U : i += 2
                Case "NEXT"
                    If nx.U = "VALUE" AndAlso TSql.At(t, i + 2).U = "FOR" Then
                        Dim ci As ColumnInfo = Nothing
                        x = Bind(NextSeq(TSql.At(t, i + 3).V, ci)) : i += 3
                        Force(forced, col, ci)
                    End If
                Case "SCOPE_IDENTITY"
                    x = Bind(ScopeId) : i += 2
                    Force(forced, col, New ColumnInfo With {.SqlType = "decimal", .Precision = 38})
                Case "ISNULL" : x = "IFNULL"
                Case "STRING_AGG" : x = "group_concat"
                Case "ROW_NUMBER" : Force(forced, col, New ColumnInfo With {.SqlType = "bigint"})
                Case "LIMIT" : x = TSql.Q(k.V) ' a column name here, a keyword in SQLite
                Case "SELECT" : If depth = 0 AndAlso col = -1 Then col = 0 : start = i + 1
                Case "FROM", "INTO" : If depth = 0 AndAlso col >= 0 Then Item(t, start, i, col, forced) : col = -2
                Case "AS" : If nx.K = "s"c Then x = "AS " & TSql.Q(nx.V) : i += 1
                Case Else
                    If k.K = "v"c Then
                        If Not Vars.ContainsKey(k.V) Then Throw New SqlServerException(137, $"Must declare the scalar variable ""{k.V}"".")
                        Used.Add(k.V) : x = k.U
                    ElseIf k.K = "o"c AndAlso x = "(" Then
                        depth += 1
                    ElseIf k.K = "o"c AndAlso x = ")" Then
                        If lim.ContainsKey(depth) Then o.Append(" LIMIT " & lim(depth)) : lim.Remove(depth)
                        depth -= 1
                    ElseIf x = "," AndAlso depth = 0 AndAlso col >= 0 Then
                        Item(t, start, i, col, forced) : col += 1 : start = i + 1
                    ElseIf x = "+" AndAlso (IsStr(TSql.At(t, i - 1)) OrElse IsStr(nx)) Then
                        x = "||"
                    End If
            End Select
            If o.Length > 0 AndAlso x <> "." AndAlso o(o.Length - 1) <> "."c Then o.Append(" "c)
            o.Append(x)
            i += 1
        End While
        If col >= 0 Then Item(t, start, t.Count, col, forced)
        If lim.ContainsKey(0) Then o.Append(" LIMIT " & lim(0))
        Return o.ToString()
    End Function
End Class
