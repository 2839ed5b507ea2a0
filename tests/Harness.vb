Imports System.Configuration
Imports System.Data.SqlClient
Imports System.IO
Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Stops the last SQL Server stand-in when the tests end.</summary>
Public Class ServerFixture
    Implements IDisposable
    Public Sub Dispose() Implements IDisposable.Dispose
        Db.StopServer()
    End Sub
End Class

<CollectionDefinition("db")>
Public Class DbCollection
    Implements ICollectionFixture(Of ServerFixture)
End Class

''' <summary>
''' Starts a fresh SQL Server stand-in (own port and data folder) for each test, and gives the tests
''' parameterised access to both databases.
''' </summary>
Public Class Db
    Implements IDisposable
    Private Shared server As Process
    Private Shared data As String
    Public Shared ReadOnly Root As String = FindRoot()

    Public Sub New()
        StopServer()
        data = Path.Combine(Path.GetTempPath(), "garvimex-tests", Guid.NewGuid().ToString("N"))
        Dim psi As New ProcessStartInfo("mono", String.Format("""{0}"" --port 14334 --data ""{1}"" --sql ""{2}""",
            Path.Combine(Root, "stubs", "SqlServer", "bin", "Debug", "net48", "SqlServer.exe"), data, Path.Combine(Root, "sql"))) With {
            .UseShellExecute = False, .RedirectStandardOutput = True}
        server = Process.Start(psi)
        Dim line As String
        Do
            line = server.StandardOutput.ReadLine()
        Loop Until line Is Nothing OrElse line.StartsWith("listening")
        Assert.NotNull(line)
        Modul.mesajlar = "0"
        Modul.etiketIslemTuru = 0
        Ui.Start()
    End Sub

    Public Shared Sub StopServer()
        If server IsNot Nothing AndAlso Not server.HasExited Then server.Kill() : server.WaitForExit()
        If data IsNot Nothing AndAlso Directory.Exists(data) Then Directory.Delete(data, True)
        SqlConnection.ClearAllPools()
    End Sub

    ''' <summary>Sets SUBENO as if the config file said so.</summary>
    Public Shared Sub SetSubeNo(value As String)
        Dim setting = ConfigurationManager.ConnectionStrings("SUBENO")
        GetType(ConfigurationElement).GetFields(BindingFlags.NonPublic Or BindingFlags.Instance).
            First(Function(fi) fi.FieldType Is GetType(Boolean) AndAlso fi.Name.ToLower().Contains("readonly")).SetValue(setting, False)
        setting.ConnectionString = value
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Ui.Finish()
        SetSubeNo("0")
    End Sub

    Private Shared Function FindRoot() As String
        Dim d = AppDomain.CurrentDomain.BaseDirectory
        Do Until File.Exists(Path.Combine(d, "GarviMex.sln"))
            d = Path.GetDirectoryName(d.TrimEnd("/"c))
        Loop
        Return d
    End Function

    Private Shared Function Command(con As SqlConnection, sql As String, values() As Object) As SqlCommand
        Dim cmd As New SqlCommand(sql, con)
        For i = 0 To values.Length - 1
            cmd.Parameters.AddWithValue("@p" & i, If(values(i), DBNull.Value))
        Next
        Return cmd
    End Function

    ''' <summary>Runs one statement on "SQL" (the ERP) or "INTERKASA" with values bound as @p0, @p1, ...</summary>
    Public Shared Sub Exec(database As String, sql As String, ParamArray values() As Object)
        Using con As New SqlConnection(ConfigurationManager.ConnectionStrings(database).ConnectionString)
            con.Open()
            Command(con, sql, values).ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>Inserts one row: Insert("SQL", "LOKASYON", "ID,AD", 1, "Merkez").</summary>
    Public Shared Sub Insert(database As String, table As String, columns As String, ParamArray values() As Object)
        Exec(database, String.Format("INSERT INTO {0}({1}) VALUES({2})", table, columns,
            String.Join(",", Enumerable.Range(0, values.Length).Select(Function(i) "@p" & i))), values)
    End Sub

    Public Shared Function Rows(database As String, sql As String, ParamArray values() As Object) As DataTable
        Using con As New SqlConnection(ConfigurationManager.ConnectionStrings(database).ConnectionString)
            Dim dt As New DataTable
            Call New SqlDataAdapter(Command(con, sql, values)).Fill(dt)
            Return dt
        End Using
    End Function

    ''' <summary>Each row of a query as its values joined by ":" (decimals without trailing zeros).</summary>
    Public Shared Function Lines(database As String, sql As String, ParamArray values() As Object) As String()
        Return Rows(database, sql, values).Rows.Cast(Of DataRow)().Select(Function(r) String.Join(":", r.ItemArray.Select(
            Function(v) If(TypeOf v Is Decimal, CDec(v).ToString("0.####", Globalization.CultureInfo.InvariantCulture), Convert.ToString(v))))).ToArray()
    End Function

    Public Shared Function Scalar(database As String, sql As String, ParamArray values() As Object) As Object
        Return Rows(database, sql, values).Rows(0)(0)
    End Function
End Class

''' <summary>
''' Drives the forms as a user would: clicks buttons, acts on dialogs when they open, and closes
''' message boxes, keeping their texts.
''' </summary>
Public Class Ui
    Public Shared ReadOnly Messages As New List(Of String)
    Public Shared ReadOnly Errors As New List(Of Exception)
    Private Shared ReadOnly pending As New List(Of KeyValuePair(Of Type, Action(Of Form)))
    Private Shared ReadOnly handled As New HashSet(Of Form)
    Private Shared WithEvents poll As Timer
    Private Shared deadline As Date

    Public Shared Sub Start()
        Messages.Clear() : Errors.Clear() : pending.Clear() : handled.Clear()
        deadline = Date.Now.AddSeconds(60)
        poll = New Timer With {.Interval = 50}
        poll.Start()
    End Sub

    Public Shared Sub Finish()
        poll.Dispose()
        For Each f In Application.OpenForms.Cast(Of Form)().ToList()
            f.Close()
        Next
        Application.DoEvents()
        If Errors.Count > 0 Then Throw New AggregateException(Errors)
    End Sub

    ''' <summary>Runs act on the next form of type T once it is shown (typically a modal dialog).</summary>
    Public Shared Sub OnShown(Of T As Form)(act As Action(Of T))
        pending.Add(New KeyValuePair(Of Type, Action(Of Form))(GetType(T), Sub(f) act(DirectCast(f, T))))
    End Sub

    Private Shared Sub Poll_Tick(sender As Object, e As EventArgs) Handles poll.Tick
        If Date.Now > deadline Then
            ' A dialog that nothing answers would hang the run: close every window instead.
            Errors.Add(New TimeoutException("A window stayed open: " & String.Join(", ", Application.OpenForms.Cast(Of Form)().Select(Function(w) w.Text))))
            deadline = Date.MaxValue
            For Each w In Application.OpenForms.Cast(Of Form)().Reverse().ToList()
                w.Close()
            Next
        End If
        For Each f In Application.OpenForms.Cast(Of Form)().ToList()
            If Not f.Visible OrElse handled.Contains(f) Then Continue For
            If f.GetType().Name = "MessageBoxForm" Then
                handled.Add(f)
                Messages.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                f.Close()
            Else
                Dim i = pending.FindIndex(Function(p) p.Key Is f.GetType())
                If i < 0 Then Continue For
                handled.Add(f)
                Dim act = pending(i).Value
                pending.RemoveAt(i)
                ' Run from the dialog's own message loop, not inside this tick, so the timer can
                ' go on closing the message boxes that the action opens.
                f.BeginInvoke(New Action(Sub()
                                             Try
                                                 act(f)
                                             Catch ex As Exception
                                                 Errors.Add(ex)
                                                 f.Close()
                                             End Try
                                         End Sub))
            End If
        Next
    End Sub

    ''' <summary>Lets the program run (timers, repaints) until cond holds, for at most ten seconds.</summary>
    Public Shared Function WaitFor(cond As Func(Of Boolean)) As Boolean
        Dim limit = Date.Now.AddSeconds(10)
        Do Until cond() OrElse Date.Now > limit
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Return cond()
    End Function

    Public Shared Function OpenMain() As Form1
        Dim f As New Form1
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>A control of the form by name, or else a designer field (views, bar items).</summary>
    Public Shared Function Part(Of T)(f As Form, name As String) As T
        Dim found = f.Controls.Find(name, True)
        If found.Length > 0 Then Return DirectCast(CObj(found(0)), T)
        Return DirectCast(f.GetType().GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(f), T)
    End Function

    Public Shared Sub Click(f As Form, name As String)
        Dim item = Part(Of Object)(f, name)
        item.PerformClick()
        Application.DoEvents()
    End Sub
End Class
