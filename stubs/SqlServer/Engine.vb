' Stand-in for SQL Server (engine side): the program's databases in SQLite, run with T-SQL translated by Translate.vb.
Imports System.IO
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Public Class ColumnInfo
    Public Name As String
    Public SqlType As String
    Public Precision As Integer = 18
    Public Scale As Integer
    Public MaxLength As Integer = 4000
End Class

Public Class StatementResult
    Public Columns As List(Of ColumnInfo)
    Public Rows As List(Of Object())
    Public RowCount As Integer = -1
    Public IsDml As Boolean
End Class

Public Class SqlServerException
    Inherits Exception
    Public Number As Integer
    Public Sub New(number As Integer, message As String)
        MyBase.New(message)
        Me.Number = number
    End Sub
End Class

Friend Class Proc
    Public Name As String
    Public Params As New List(Of Tuple(Of String, ColumnInfo, List(Of Tok))) ' name, type, default
    Public Body As List(Of List(Of Tok))
End Class

Public Class Database
    Public Shared DataDir As String = ".", SqlDir As String = ".", SeedDir As String
    Private Shared ReadOnly All As New Dictionary(Of String, Database)(StringComparer.OrdinalIgnoreCase)
    Public ReadOnly Name As String
    Friend Conn As SqliteConnection
    Friend Identity As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
    Friend Procs As New Dictionary(Of String, Proc)(StringComparer.OrdinalIgnoreCase)

    Shared Sub New()
        For Each f In {GetType(FnConcat), GetType(FnIsNumeric), GetType(FnSubstring)}
            SqliteFunction.RegisterFunction(f)
        Next
    End Sub

    Public Shared Function Open(name As String) As Database
        SyncLock All
            Dim d As Database = Nothing
            If Not All.TryGetValue(name, d) Then d = New Database(name) : All(name) = d
            Return d
        End SyncLock
    End Function

    Private Sub New(name As String)
        Me.Name = name
        Dim file = Path.Combine(DataDir, name & ".db"), src = Path.Combine(SqlDir, name & ".sql"), fresh = Not IO.File.Exists(file)
        If fresh AndAlso Not IO.File.Exists(src) Then Throw New SqlServerException(4060, $"Cannot open database ""{name}"" requested by the login. The login failed.")
        Conn = New SqliteConnection("Data Source=" & file)
        Conn.Open()
        Exec("PRAGMA synchronous=OFF")
        If Not fresh Then
            Using c = Cmd("SELECT BODY FROM __PROCS"), r = c.ExecuteReader()
                While r.Read()
                    Dim p = TSql.ParseProc(TSql.Lex(r.GetString(0)))
                    Procs(p.Name) = p
                End While
            End Using
            Using c = Cmd("SELECT name FROM sqlite_master WHERE type='table' AND sql LIKE '%AUTOINCREMENT%'"), r = c.ExecuteReader()
                While r.Read() : Identity.Add(r.GetString(0)) : End While
            End Using
            Return
        End If
        Try
            Exec("BEGIN")
            Exec("CREATE TABLE INFORMATION_SCHEMA_COLUMNS(TABLE_NAME NVARCHAR(128) COLLATE NOCASE, COLUMN_NAME NVARCHAR(128) COLLATE NOCASE, " &
                 "ORDINAL_POSITION INT, DATA_TYPE NVARCHAR(128) COLLATE NOCASE, CHARACTER_MAXIMUM_LENGTH INT)")
            Exec("CREATE TABLE __SEQ(NAME NVARCHAR(128) COLLATE NOCASE PRIMARY KEY, NEXTV BIGINT, INC BIGINT, TYPE NVARCHAR(30))")
            Exec("CREATE TABLE __PROCS(NAME NVARCHAR(128) COLLATE NOCASE PRIMARY KEY, BODY NVARCHAR(-1))")
            Dim s As New Session(Me)
            ' The schema, then the sample rows of --seed (if it has a file for this database).
            For Each f In {src, If(SeedDir Is Nothing, "", Path.Combine(SeedDir, name & ".sql"))}
                If Not IO.File.Exists(f) Then Continue For
                For Each batch In Regex.Split(IO.File.ReadAllText(f), "^\s*GO\s*$", RegexOptions.Multiline Or RegexOptions.IgnoreCase)
                    Try
                        s.RunText(batch, New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase), New Dictionary(Of String, ColumnInfo)(StringComparer.OrdinalIgnoreCase), New List(Of StatementResult))
                    Catch ex As Exception
                        Dim e = If(TypeOf ex Is SqliteException, Session.Map(CType(ex, SqliteException)), TryCast(ex, SqlServerException))
                        Throw New SqlServerException(If(e Is Nothing, 50000, e.Number), $"{f}: {If(e Is Nothing, ex.Message, e.Message)} in: {Left(batch.Trim(), 300)}")
                    End Try
                Next
            Next
            Exec("COMMIT")
        Catch
            Conn.Close()
            IO.File.Delete(file)
            Throw
        End Try
    End Sub

    Friend Function Cmd(sql As String, ParamArray a() As Object) As SqliteCommand
        Dim c = Conn.CreateCommand()
        c.CommandText = sql
        For i = 0 To a.Length - 1 : c.Parameters.AddWithValue("@p" & i, a(i)) : Next
        Return c
    End Function

    Friend Function Exec(sql As String, ParamArray a() As Object) As Integer
        Using c = Cmd(sql, a)
            Return c.ExecuteNonQuery()
        End Using
    End Function
End Class

Partial Public Class Session
    Private Shared Count As Integer
    Private Shared ReadOnly Missing As New Object
    Private ReadOnly Sp As String
    Private _inTx As Boolean
    Private Vars As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
    Private Types As New Dictionary(Of String, ColumnInfo)(StringComparer.OrdinalIgnoreCase)
    Private ScopeId As Object = DBNull.Value
    Public Property Db As Database

    Public Sub New(db As Database)
        Me.Db = db
        Sp = "s" & Threading.Interlocked.Increment(Count)
    End Sub

    Public ReadOnly Property InTransaction As Boolean
        Get
            Return _inTx
        End Get
    End Property

    Public Function ExecuteBatch(sql As String, params As Dictionary(Of String, Object)) As List(Of StatementResult)
        Dim v As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        If params IsNot Nothing Then
            For Each p In params : v(If(p.Key.StartsWith("@"), p.Key, "@" & p.Key)) = If(p.Value, DBNull.Value) : Next
        End If
        Return Locked(Sub(res) RunText(sql, v, New Dictionary(Of String, ColumnInfo)(StringComparer.OrdinalIgnoreCase), res))
    End Function

    Public Function ExecuteProcedure(name As String, args As List(Of KeyValuePair(Of String, Object))) As List(Of StatementResult)
        Return Locked(Sub(res) CallProc(name, args, res))
    End Function

    ' Runs work on the database's connection alone, with SQLite's errors as SQL Server's.
    Private Function Locked(work As Action(Of List(Of StatementResult))) As List(Of StatementResult)
        Dim res As New List(Of StatementResult)
        SyncLock Db
            Try
                work(res)
            Catch ex As SqliteException
                Throw Map(ex)
            End Try
        End SyncLock
        Return res
    End Function

    ' A transaction is a savepoint on the database's one connection; other sessions' statements run inside it.
    Public Sub BeginTransaction()
        SyncLock Db
            If _inTx Then Return
            Db.Exec("SAVEPOINT " & Sp)
            _inTx = True
        End SyncLock
    End Sub

    Public Sub Commit()
        Finish("RELEASE " & Sp)
    End Sub

    Public Sub Rollback()
        Finish("ROLLBACK TO " & Sp & "; RELEASE " & Sp)
    End Sub

    Public Sub Reset()
        Rollback()
    End Sub

    Public Sub Close()
        Rollback()
    End Sub

    Private Sub Finish(sql As String)
        SyncLock Db
            If Not _inTx Then Return
            _inTx = False
            Try
                Db.Exec(sql)
            Catch ex As SqliteException ' released already by an outer savepoint
            End Try
        End SyncLock
    End Sub

    Friend Shared Function Map(ex As SqliteException) As SqlServerException
        Dim m = ex.Message.Split(ChrW(10)).Last().Trim()
        ' SQLite words a failed UNIQUE check the same way for a primary key and for a unique
        ' constraint, so both become 2627 with PRIMARY KEY wording. SQL Server says UNIQUE KEY for
        ' a unique constraint and gives 2601 for a unique index.
        For Each p In {({"no such table: (?:\w+\.)?(.+)", "208", "Invalid object name '$1'."}),
                       ({"no such column: (?:.*\.)?(.+)", "207", "Invalid column name '$1'."}),
                       ({"table .* has no column named (.+)", "207", "Invalid column name '$1'."}),
                       ({"near ""(.*)"": syntax error", "102", "Incorrect syntax near '$1'."}),
                       ({"UNIQUE constraint failed: (\w+)\..*", "2627", "Violation of PRIMARY KEY constraint. Cannot insert duplicate key in object 'dbo.$1'."}),
                       ({"NOT NULL constraint failed: (\w+)\.(\w+)", "515", "Cannot insert the value NULL into column '$2', table '$1'; column does not allow nulls. INSERT fails."})}
            Dim r As New Regex("^" & p(0) & "$")
            If r.IsMatch(m) Then Return New SqlServerException(CInt(p(1)), r.Replace(m, p(2)))
        Next
        Return New SqlServerException(50000, m)
    End Function

    ' A batch: one CREATE PROCEDURE, or statements separated by ';'.
    Friend Sub RunText(sql As String, v As Dictionary(Of String, Object), ty As Dictionary(Of String, ColumnInfo), res As List(Of StatementResult))
        Dim t = TSql.Lex(sql)
        If t.Count = 0 Then Return
        If t(0).U = "CREATE" AndAlso TSql.At(t, 1).U.StartsWith("PROC") Then
            Dim p = TSql.ParseProc(t)
            Db.Procs(p.Name) = p
            Db.Exec("INSERT OR REPLACE INTO __PROCS(NAME, BODY) VALUES(@p0, @p1)", p.Name, sql)
            Return
        End If
        RunScope(TSql.SplitStatements(t), v, ty, res)
    End Sub

    Private Sub RunScope(stmts As List(Of List(Of Tok)), v As Dictionary(Of String, Object), ty As Dictionary(Of String, ColumnInfo), res As List(Of StatementResult))
        Dim sv = Vars, st = Types
        Vars = v : Types = ty
        Try
            For Each s In stmts : Exec1(s, res) : Next
        Finally
            Vars = sv : Types = st
        End Try
    End Sub

    Private Sub Exec1(t As List(Of Tok), res As List(Of StatementResult))
        Dim isVar = TSql.At(t, 1).K = "v"c AndAlso TSql.At(t, 2).T = "="
        Select Case t(0).U
            Case "DECLARE"
                For Each d In TSql.SplitTop(t.GetRange(1, t.Count - 1))
                    Dim eq = d.FindIndex(Function(x) x.T = "="), ci = TSql.ParseType(String.Concat(d.GetRange(1, If(eq < 0, d.Count, eq) - 1).Select(Function(x) x.V)))
                    Types(d(0).V) = ci
                    Vars(d(0).V) = If(eq < 0, DBNull.Value, TSql.Conv(Eval(d.GetRange(eq + 1, d.Count - eq - 1)), ci))
                Next
            Case "SET"
                If isVar Then Assign(t(1).V, Eval(t.GetRange(3, t.Count - 3)))
            Case "EXEC", "EXECUTE"
                ExecStmt(t, res)
            Case "TRUNCATE"
                Dim name = TSql.At(t, 2).V
                Db.Exec("DELETE FROM " & TSql.Q(name))
                If Db.Identity.Contains(name) Then Db.Exec("DELETE FROM sqlite_sequence WHERE name = @p0 COLLATE NOCASE", name)
                res.Add(New StatementResult With {.RowCount = 0, .IsDml = True})
            Case "CREATE"
                Create(t)
            Case Else
                If t(0).U = "SELECT" AndAlso isVar Then SelectAssign(t) Else Query(t, res)
        End Select
    End Sub

    Private Sub Assign(name As String, v As Object)
        If Not Vars.ContainsKey(name) Then Throw New SqlServerException(137, $"Must declare the scalar variable ""{name}"".")
        Vars(name) = If(Types.ContainsKey(name), TSql.Conv(v, Types(name)), v)
    End Sub

    Private Function Prep(t As List(Of Tok), forced As Dictionary(Of Integer, ColumnInfo)) As SqliteCommand
        Used.Clear() : Binds.Clear() : NoName.Clear()
        Dim c = Db.Cmd(Tr(t, forced))
        For Each n In Used : c.Parameters.AddWithValue(n.ToUpperInvariant(), TSql.Bindable(Vars(n))) : Next
        For Each b In Binds : c.Parameters.AddWithValue(b.Key, b.Value) : Next
        Return c
    End Function

    Private Function Eval(e As List(Of Tok)) As Object
        Dim l As New List(Of Tok) From {New Tok("w"c, "SELECT")}
        l.AddRange(e)
        Using c = Prep(l, Nothing), r = c.ExecuteReader()
            Return If(r.Read(), Raw(r, 0, "e"c), DBNull.Value)
        End Using
    End Function

    ' SELECT @a = x, @b = y [FROM ...]: the last row's values.
    Private Sub SelectAssign(t As List(Of Tok))
        Dim f = TSql.FindTop(t, "FROM"), items = TSql.SplitTop(t.GetRange(1, f - 1)), l As New List(Of Tok) From {t(0)}
        For Each it In items
            If l.Count > 1 Then l.Add(New Tok("o"c, ","))
            l.AddRange(it.GetRange(2, it.Count - 2))
        Next
        l.AddRange(t.GetRange(f, t.Count - f))
        Using c = Prep(l, Nothing), r = c.ExecuteReader()
            While r.Read()
                For k = 0 To items.Count - 1 : Assign(items(k)(0).V, Raw(r, k, "e"c)) : Next
            End While
        End Using
    End Sub

    Private Sub Query(t As List(Of Tok), res As List(Of StatementResult))
        Dim forced As New Dictionary(Of Integer, ColumnInfo), head = t(0).U
        Using c = Prep(t, forced)
            If head = "INSERT" OrElse head = "UPDATE" OrElse head = "DELETE" Then
                Dim n = c.ExecuteNonQuery()
                res.Add(New StatementResult With {.RowCount = n, .IsDml = True})
                If head = "INSERT" AndAlso n > 0 AndAlso Db.Identity.Contains(TSql.At(t, If(TSql.At(t, 1).U = "INTO", 2, 1)).V) Then
                    Using s = Db.Cmd("SELECT last_insert_rowid()")
                        ScopeId = s.ExecuteScalar()
                    End Using
                End If
                Return
            End If
            Using r = c.ExecuteReader()
                If r.FieldCount = 0 Then Return
                Dim n = r.FieldCount, kinds(n - 1) As Char, cols As New List(Of ColumnInfo), rows As New List(Of Object())
                For i = 0 To n - 1
                    Dim d = r.GetDataTypeName(i)
                    cols.Add(If(forced.ContainsKey(i), forced(i), If(String.IsNullOrEmpty(d), Nothing, TSql.ParseType(d))))
                    kinds(i) = If(cols(i) Is Nothing, "e"c, If(cols(i).SqlType.EndsWith("int"), "i"c, If("decimal money float real bit".Contains(cols(i).SqlType), "n"c, "s"c)))
                Next
                While r.Read()
                    Dim row(n - 1) As Object
                    For i = 0 To n - 1 : row(i) = Raw(r, i, kinds(i)) : Next
                    rows.Add(row)
                End While
                For i = 0 To n - 1
                    If cols(i) Is Nothing Then cols(i) = TSql.Infer(rows, i)
                    cols(i).Name = If(NoName.Contains(i) AndAlso String.IsNullOrEmpty(r.GetDataTypeName(i)), "", r.GetName(i))
                    For Each row In rows : row(i) = TSql.Conv(row(i), cols(i)) : Next
                Next
                res.Add(New StatementResult With {.Columns = cols, .Rows = rows, .RowCount = rows.Count})
            End Using
        End Using
    End Sub

    ' A value as SQLite stored it (Long, Double, String); declared columns try the likely storage class first.
    Private Shared Function Raw(r As SqliteDataReader, i As Integer, kind As Char) As Object
        If r.IsDBNull(i) Then Return DBNull.Value
        If kind = "e"c Then Return r.GetValue(i)
        For Each c In If(kind = "i"c, "LDS", If(kind = "n"c, "DS", "SLD"))
            Try
                Select Case c
                    Case "L"c : Return r.GetInt64(i)
                    Case "D"c : Return r.GetDouble(i)
                    Case Else : Return r.GetString(i)
                End Select
            Catch ex As InvalidCastException
            End Try
        Next
        Return r.GetValue(i)
    End Function

    ' EXEC(@v) | EXEC name [arg | @param = arg], ...
    Private Sub ExecStmt(t As List(Of Tok), res As List(Of StatementResult))
        If TSql.At(t, 1).T = "(" Then
            ' The dynamic batch gets copies of the caller's variables and their types, so it can
            ' read them, but its changes do not come back. SQL Server runs EXEC(...) in its own
            ' scope, where the caller's variables are not declared.
            RunText(Convert.ToString(Eval(t.GetRange(2, TSql.Close(t, 1) - 2))), New Dictionary(Of String, Object)(Vars, StringComparer.OrdinalIgnoreCase),
                    New Dictionary(Of String, ColumnInfo)(Types, StringComparer.OrdinalIgnoreCase), res)
            Return
        End If
        Dim args As New List(Of KeyValuePair(Of String, Object))
        If t.Count > 2 Then
            For Each a In TSql.SplitTop(t.GetRange(2, t.Count - 2))
                Dim key As String = Nothing
                If a.Count > 2 AndAlso a(0).K = "v"c AndAlso a(1).T = "=" Then key = a(0).V : a = a.GetRange(2, a.Count - 2)
                args.Add(New KeyValuePair(Of String, Object)(key, If(a.Count = 1 AndAlso a(0).K = "v"c AndAlso Vars.ContainsKey(a(0).V), Vars(a(0).V), Eval(a))))
            Next
        End If
        CallProc(t(1).V, args, res)
    End Sub

    Private Sub CallProc(name As String, args As List(Of KeyValuePair(Of String, Object)), res As List(Of StatementResult))
        Dim p As Proc = Nothing
        If name.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase) AndAlso args.Count > 0 Then
            p = TSql.ParseProc(TSql.Lex("CREATE PROCEDURE sp_executesql " & If(args.Count > 1, Convert.ToString(args(1).Value), "") & " AS SELECT 1"))
            p.Body = TSql.SplitStatements(TSql.Lex(Convert.ToString(args(0).Value)))
            args = args.Skip(Math.Min(2, args.Count)).ToList()
        ElseIf Not Db.Procs.TryGetValue(name, p) Then
            Throw New SqlServerException(2812, $"Could not find stored procedure '{name}'.")
        End If
        Dim pos = args.Where(Function(a) String.IsNullOrEmpty(a.Key)).Select(Function(a) a.Value).ToList()
        If pos.Count > p.Params.Count Then Throw New SqlServerException(8144, $"Procedure or function {p.Name} has too many arguments specified.")
        Dim v As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase), ty As New Dictionary(Of String, ColumnInfo)(StringComparer.OrdinalIgnoreCase)
        For i = 0 To p.Params.Count - 1
            Dim pp = p.Params(i), val = If(i < pos.Count, pos(i), Missing)
            ' An argument whose name matches no parameter is ignored, where SQL Server fails with
            ' error 8145. If a name is given twice, or a named argument repeats a positional one,
            ' the last match wins.
            For Each a In args
                If pp.Item1.Equals("@" & If(a.Key, "").TrimStart("@"c), StringComparison.OrdinalIgnoreCase) Then val = a.Value
            Next
            If val Is Missing AndAlso pp.Item3 Is Nothing Then Throw New SqlServerException(201, $"Procedure or function '{p.Name}' expects parameter '{pp.Item1}', which was not supplied.")
            v(pp.Item1) = TSql.Conv(If(val Is Missing, Eval(pp.Item3), val), pp.Item2)
            ty(pp.Item1) = pp.Item2
        Next
        RunScope(p.Body, v, ty, res)
    End Sub

    Private Function NextSeq(name As String, ByRef ci As ColumnInfo) As Long
        Using c = Db.Cmd("SELECT NEXTV, TYPE FROM __SEQ WHERE NAME = @p0", name), r = c.ExecuteReader()
            If Not r.Read() Then Throw New SqlServerException(208, $"Invalid object name '{name}'.")
            Dim v = r.GetInt64(0)
            ci = TSql.ParseType(r.GetString(1))
            r.Close()
            Db.Exec("UPDATE __SEQ SET NEXTV = NEXTV + INC WHERE NAME = @p0", name)
            Return v
        End Using
    End Function

    ' CREATE SEQUENCE name [AS type] [START WITH n] [INCREMENT BY n] | CREATE VIEW name AS select | CREATE TABLE name (...)
    Private Sub Create(t As List(Of Tok))
        Dim name = TSql.At(t, 2).V
        Select Case TSql.At(t, 1).U
            Case "SEQUENCE"
                ' Without START WITH this stub starts at 1, whereas SQL Server starts an ascending
                ' sequence at its type's minimum value. MINVALUE, MAXVALUE and CYCLE are not read,
                ' so NextSeq never stops or wraps.
                Dim seqType = "bigint", start = 1L, inc = 1L
                For j = 3 To t.Count - 1
                    If t(j).U = "AS" Then seqType = TSql.At(t, j + 1).V
                    If t(j).U = "START" Then start = CLng(TSql.At(t, j + 2).V)
                    If t(j).U = "INCREMENT" Then inc = CLng(TSql.At(t, j + 2).V)
                Next
                Db.Exec("INSERT INTO __SEQ(NAME, NEXTV, INC, TYPE) VALUES(@p0, @p1, @p2, @p3)", name, start, inc, seqType)
            Case "VIEW"
                Db.Exec("CREATE VIEW " & TSql.Q(name) & " AS " & Tr(t.GetRange(4, t.Count - 4), Nothing))
            Case Else
                CreateTable(t, name)
        End Select
    End Sub

    ' Columns keep their SQL Server type names as declared types; text columns compare without case; IDENTITY becomes AUTOINCREMENT.
    Private Sub CreateTable(t As List(Of Tok), name As String)
        Dim defs As New List(Of String), ident = False, ord = 0
        For Each it In TSql.SplitTop(t.GetRange(4, TSql.Close(t, 3) - 4))
            If it(0).U = "PRIMARY" Then
                ' A table-level PRIMARY KEY is dropped when an IDENTITY column came before it,
                ' because that column is already the table's INTEGER PRIMARY KEY. SQL Server keeps
                ' the declared key, so a key over two columns, for example, is not enforced here.
                If Not ident Then defs.Add(Tr(it, Nothing))
                Continue For
            End If
            Dim k = 2, decl = it(1).U
            If TSql.At(it, 2).T = "(" Then
                k = TSql.Close(it, 2) + 1
                decl &= "(" & String.Concat(it.GetRange(3, k - 4).Select(Function(x) If(x.U = "MAX", "-1", x.V))) & ")"
            End If
            Dim rest = it.GetRange(k, it.Count - k), id = rest.FindIndex(Function(x) x.U = "IDENTITY"), ci = TSql.ParseType(decl)
            Dim isText = ci.SqlType.Contains("char")
            If id >= 0 Then
                ' The IDENTITY(seed, increment) arguments are removed along with the keyword.
                ' Every identity column therefore counts 1, 2, 3 and so on, as SQLite's
                ' AUTOINCREMENT does, whatever seed and step were declared.
                rest.RemoveRange(id, TSql.Close(rest, id + 1) + 1 - id)
                rest.RemoveAll(Function(x) x.U = "PRIMARY" OrElse x.U = "KEY")
                ident = True
            End If
            ' The declared type is only a name to SQLite. A text longer than NVARCHAR(n) is stored
            ' whole instead of failing as in SQL Server, and a value of another kind is stored as
            ' given. COLLATE NOCASE folds the case of ASCII letters only, so other letters compare
            ' with case.
            defs.Add(TSql.Q(it(0).V) & " " & If(id >= 0, "INTEGER PRIMARY KEY AUTOINCREMENT", decl & If(isText, " COLLATE NOCASE", "")) & " " & Tr(rest, Nothing))
            ord += 1
            Db.Exec("INSERT INTO INFORMATION_SCHEMA_COLUMNS VALUES(@p0, @p1, @p2, @p3, @p4)", name, it(0).V, ord, TSql.BaseType(decl), If(isText, CObj(ci.MaxLength), DBNull.Value))
        Next
        Db.Exec("CREATE TABLE " & TSql.Q(name) & " (" & String.Join(", ", defs) & ")")
        If ident Then Db.Identity.Add(name)
    End Sub
End Class

' SQL Server functions that SQLite lacks: NULL in, NULL out (CONCAT takes NULL as '', ISNUMERIC(NULL) is 0).
Public MustInherit Class Fn
    Inherits SqliteFunction
    Public Overrides Function Invoke(a() As Object) As Object
        If TypeOf Me IsNot FnConcat AndAlso a.Any(Function(x) TypeOf x Is DBNull) Then Return If(TypeOf Me Is FnIsNumeric, 0L, CObj(DBNull.Value))
        Return Run(a)
    End Function
    Protected MustOverride Function Run(a() As Object) As Object
End Class

<SqliteFunction(Name:="CONCAT", Arguments:=-1, FuncType:=FunctionType.Scalar)>
Public Class FnConcat
    Inherits Fn
    Protected Overrides Function Run(a() As Object) As Object
        Return String.Concat(a.Where(Function(x) TypeOf x IsNot DBNull).Select(Function(x) TSql.Txt(x)))
    End Function
End Class

<SqliteFunction(Name:="ISNUMERIC", Arguments:=1, FuncType:=FunctionType.Scalar)>
Public Class FnIsNumeric
    Inherits Fn
    Protected Overrides Function Run(a() As Object) As Object
        ' Only a string can give 0, and it passes as digits with an optional sign, decimal point
        ' and surrounding spaces. SQL Server also gives 1 for forms such as '1e5', '$5' or
        ' '1,000'.
        Return If(TypeOf a(0) Is String AndAlso Not Regex.IsMatch(CStr(a(0)), "^\s*[-+]?(\d+\.?\d*|\.\d+)\s*$"), 0L, 1L)
    End Function
End Class

' T-SQL SUBSTRING: positions before 1 count towards the length (SUBSTRING(x, 0, n) gives n - 1 characters).
<SqliteFunction(Name:="SUBSTRING", Arguments:=3, FuncType:=FunctionType.Scalar)>
Public Class FnSubstring
    Inherits Fn
    Protected Overrides Function Run(a() As Object) As Object
        ' A negative length gives an empty string here, whereas SQL Server fails with error 537.
        ' For SUBSTRING('abcd', 3, 5), b = 3 and e = min(3 + 5, 5) = 5, so the result is 'cd'.
        Dim s = TSql.Txt(a(0)), b = Math.Max(TSql.Num(a(1)), 1), e = Math.Min(TSql.Num(a(1)) + Math.Max(TSql.Num(a(2)), 0), s.Length + 1)
        Return If(e <= b, "", s.Substring(CInt(b) - 1, CInt(e - b)))
    End Function
End Class
