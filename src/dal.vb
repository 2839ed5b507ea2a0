Option Compare Text
Imports System.Data.SqlClient
Imports System.Configuration
''' <summary>
''' Wraps database access through the "SQL" connection string. The shared connection con is used by
''' Baglan, Kapat, RS_data, DT_data and DT_dataTable. Save, procedure, Degerver, Degerver_SEQUNCES,
''' Doldur, kaydet_Satir and MIKTAR_ISLE each open their own connection. Save also keeps a
''' per-instance cache of table schemas and a queue of extra statements.
''' </summary>
Public Class dal

    ''' <summary>
    ''' Maps a table name to a 1-based position in KIM_ICERIK, which holds that table's column
    ''' schema; Save adds to both together so entry n here is list item n-1.
    ''' </summary>
    Public KIM_NERDE As New Hashtable
    Public KIM_ICERIK As New ArrayList


    ''' <summary>
    ''' Set by Save to "E" on failure or to the first-processed record's ID on success, and read
    ''' back through Kayit_durumu.
    ''' </summary>
    Private error_status As String
    Private error_Message As New Text.StringBuilder
    Public con As SqlConnection
    ''' <summary>
    ''' Raw SQL strings queued by Ek_sorgual; Save runs them inside its transaction and clears the
    ''' queue only after a commit, so after a failed Save they stay queued for the next call.
    ''' </summary>
    Private Ek_sorgular As New ArrayList
    ''' <summary>
    ''' Starting at 100 makes the first Baglan call clear all pools and reset to 0; after that pools
    ''' are cleared on every 101st call.
    ''' </summary>
    Private acilanBaglantiSayisi As Integer = 100
    ''' <summary>
    ''' Probes connectivity once: the result of one Baglan call is stored inverted in _SQL_YOK_MU,
    ''' then the shared connection is closed again.
    ''' </summary>
    Public Sub New()
        _SQL_YOK_MU = Not Baglan()
        Kapat()
    End Sub
    Private _SQL_YOK_MU As Boolean = True
    Public ReadOnly Property _SQL_BAGLANTISI_YOK_MU() As Boolean
        Get
            Return _SQL_YOK_MU
        End Get
    End Property
    ''' <summary>
    ''' Only queues the statement; nothing runs until the next Save.
    ''' </summary>
    Public Sub Ek_sorgual(ByVal gelen As String)
        Me.Ek_sorgular.Add(gelen)
    End Sub

    Public ReadOnly Property Kayit_durumu() As String
        Get
            Return error_status
        End Get
    End Property

    Public ReadOnly Property Hata_Stringi() As String
        Get
            Return error_Message.ToString
        End Get
    End Property
    Public Sub sil(ByVal TABLO As String, ByVal ID As String, ByVal ALAN As String)
        Dim HT As New Hashtable
        Dim ht_liste As New ArrayList
        HT.Add("ID", ID)
        HT.Add("ALAN", ALAN)
        HT.Add("IS", "D")
        HT.Add("TABLO", TABLO)
        ht_liste.Add(HT)
        Save(ht_liste, TABLO)
    End Sub
    ''' <summary>
    ''' Each list item is a Hashtable with IS ("S" to insert or update, anything else to delete),
    ''' TABLO, ID and column values, all run in one transaction. Items are processed from last to
    ''' first. The last item's ID becomes FK, and a value of "FOREGEN_KEY" in any item is replaced
    ''' by it, so a header record goes last and its details before it.
    ''' </summary>
    Public Sub Save(ByVal sql_Dizisi As ArrayList, ByVal nerden As String)
        Dim FK As Integer = 0
        Dim HT As New Hashtable
        Dim COMM As SqlCommand
        Using conx As New SqlConnection(ConfigurationManager.ConnectionStrings("SQL").ConnectionString)
            conx.Open()
            Dim TRANS As SqlTransaction = conx.BeginTransaction
            Try
                Dim SQL As String


                For C = sql_Dizisi.Count - 1 To 0 Step -1
                    HT.Clear()
                    HT = sql_Dizisi(C)
                    SQL = ""

                    ' Empty hashtables produce no statement.
                    If HT.Count > 0 Then
                        Dim COL_NAME As String
                        Dim COL_SIZE As Integer
                        Dim DATA_TYPE As String
                        Dim VALUE As String
                        If HT("IS").ToString = "S" Then

                            ' An ID of "" or "0" means insert. The new ID is written back into the
                            ' caller's hashtable so it is bound as @ID. Degerver_SEQUNCES records
                            ' it on its own connection, outside this transaction.
                            If HT("ID").ToString = "" Or HT("ID").ToString = "0" Then
                                HT("ID") = Degerver_SEQUNCES(HT("TABLO").ToString)
                                If C = sql_Dizisi.Count - 1 Then
                                    FK = HT("ID").ToString
                                End If
                                Dim INSERT As String = "INSERT INTO " & HT("TABLO").ToString & "("
                                Dim MID_DEK As String = " VALUES ("
                                ' Column and parameter lists are built in the same pass, so they
                                ' stay aligned whatever order the Hashtable enumerates in. For
                                ' example, {IS:"S", TABLO:"T", ID:"", AD:"x"} gives INSERT INTO
                                ' T(ID,AD) VALUES (@ID,@AD), in some key order.
                                For Each KEYS As Object In HT
                                    If KEYS.key <> "IS" And KEYS.key <> "TABLO" Then
                                        INSERT = INSERT & KEYS.key & ","
                                        MID_DEK = MID_DEK & "@" & KEYS.key & ","
                                    End If

                                Next

                                ' Mid drops the trailing comma from each list before closing the
                                ' parentheses.
                                SQL = Mid(INSERT, 1, INSERT.Length - 1) & ")" & Mid(MID_DEK, 1, MID_DEK.Length - 1) & ")"

                            Else
                                ' An existing ID is updated; FK is still taken from the last item
                                ' so details can point at an existing header.
                                If C = sql_Dizisi.Count - 1 Then
                                    FK = HT("ID").ToString
                                End If

                                SQL = "UPDATE " & HT("TABLO").ToString & " SET "
                                For Each KEYS As Object In HT
                                    ' ID is left out of SET because it is used in the WHERE
                                    ' clause; comparisons are case-insensitive under Option
                                    ' Compare Text.
                                    If KEYS.key <> "ID" And KEYS.key <> "IS" And KEYS.key <> "TABLO" Then
                                        SQL = SQL & KEYS.key & "=@" & KEYS.key & ","
                                    End If

                                Next

                                SQL = Mid(SQL, 1, SQL.Length - 1) & "  WHERE ID=@ID"
                            End If
                        Else

                            SQL = "DELETE FROM " & HT("TABLO").ToString & " WHERE " & HT("ALAN").ToString & "=@ID"
                        End If

                        COMM = New SqlCommand(SQL, conx, TRANS)
                        COMM.CommandType = CommandType.Text
                        ' A table not yet cached returns Nothing from the Hashtable, which
                        ' converts to 0 here.
                        Dim KIMIM As Integer = KIM_NERDE(HT("TABLO").ToString)

                        Dim DT As DataTable
                        If KIMIM = 0 Then
                            ' The schema is read through DT_data on the shared connection, not the
                            ' transaction's. It is cached per instance, so each table is queried
                            ' once per dal object. If it fails, Save rolls back and returns with
                            ' status "E".
                            SQL = "SELECT COLUMN_NAME,ISNULL(CHARACTER_MAXIMUM_LENGTH,0) AS COLUM_SIZE ,DATA_TYPE FROM INFORMATION_SCHEMA.COLUMNS WITH (NOLOCK) WHERE TABLE_NAME ='" & Replace(HT("TABLO").ToString, "'", "''") & "'"
                            DT = DT_data(SQL, HT("TABLO").ToString)
                            If IsNothing(DT) Then
                                error_status = "E"
                                TRANS.Rollback()
                                Return
                            End If
                            ' Count+1 is taken before adding, so KIMIM-1 equals the index this
                            ' DataTable gets in KIM_ICERIK.
                            KIMIM = KIM_NERDE.Count + 1
                            KIM_NERDE.Add(HT("TABLO").ToString, KIMIM)
                            KIM_ICERIK.Add(DT)
                        Else


                            DT = KIM_ICERIK(KIMIM - 1)
                        End If


                        ' Parameters are added only for schema columns whose name is also a
                        ' hashtable key; the Hashtable lookup is case-sensitive, so key names must
                        ' match the column names exactly.
                        For I = 0 To DT.Rows.Count - 1


                            COL_NAME = DT.Rows(I)("COLUMN_NAME").ToString
                            COL_SIZE = DT.Rows(I)("COLUM_SIZE").ToString
                            DATA_TYPE = DT.Rows(I)("DATA_TYPE").ToString
                            If HT.ContainsKey(COL_NAME) = True Then
                                VALUE = HT(COL_NAME).ToString

                                ' An empty STOK_BIRIM is stored as 1.
                                If COL_NAME = "STOK_BIRIM" Then
                                    If VALUE = "" Then
                                        VALUE = 1
                                    End If
                                End If

                                If VALUE = "FOREGEN_KEY" Then
                                    VALUE = FK
                                End If
                                ' A non-numeric value for a numeric column becomes 0 before commas
                                ' are turned into dots.
                                If tip_sayisalmi(DATA_TYPE) = True Then
                                    If Not IsNumeric(VALUE) Then VALUE = 0
                                    VALUE = VALUE.Replace(",", ".")
                                Else
                                    ' Text values longer than the column are cut to COL_SIZE and
                                    ' trimmed; for example, with COL_SIZE 5, "abcdefg" becomes
                                    ' "abcde". A size of 0 (no length) or -1 (max types) skips the
                                    ' cut.
                                    If DATA_TYPE <> "date" And DATA_TYPE <> "datetime" Then
                                        If IsNumeric(COL_SIZE) Then
                                            If COL_SIZE > 0 AndAlso VALUE.Length > COL_SIZE Then VALUE = Mid(VALUE.ToString, 1, COL_SIZE).Trim
                                        End If
                                    End If

                                End If


                                If DATA_TYPE = "date" Or DATA_TYPE = "datetime" Then

                                    ' An empty date becomes the current time, is converted to a
                                    ' string and is parsed back with the current culture.
                                    If VALUE.Trim = "" Then VALUE = Now()
                                    COMM.Parameters.AddWithValue("@" & COL_NAME, DateTime.Parse(VALUE.Trim))
                                Else
                                    ' Every non-date value is bound as a trimmed string, leaving
                                    ' conversion to SQL Server.
                                    COMM.Parameters.AddWithValue("@" & COL_NAME, VALUE.Trim)
                                End If
                            End If


                        Next

                        COMM.ExecuteNonQuery()
                    End If


                Next
                ' Queued statements run after all records, so they commit or roll back together
                ' with them.
                For I = 0 To Ek_sorgular.Count - 1
                    COMM = New SqlCommand(Ek_sorgular(I).ToString, conx, TRANS)
                    COMM.CommandType = CommandType.Text
                    COMM.ExecuteNonQuery()
                Next

                TRANS.Commit()
                Ek_sorgular.Clear()
                ' FK stays 0 if the last item was empty.
                error_status = FK
            Catch ex As SqlException
                error_status = "E"

                Try
                    TRANS.Rollback()
                Catch rollbackEx As Exception
                End Try
            Finally
                conx.Close()
            End Try
        End Using


    End Sub
    ''' <summary>
    ''' Runs the stored procedure named by the PROCEDURE key and passes every other key as an
    ''' @-prefixed parameter. Keys containing TARIH are parsed as DateTime. Any exception shows a
    ''' message box, rolls back and returns False.
    ''' </summary>
    Public Function procedure(ByVal HT_X As Hashtable) As Boolean
        Using conx As New SqlConnection(ConfigurationManager.ConnectionStrings("SQL").ConnectionString)
            conx.Open()
            Dim TRANS As SqlTransaction = conx.BeginTransaction
            Try

                Dim COMM As New SqlCommand(HT_X("PROCEDURE"), conx, TRANS)

                COMM.CommandType = CommandType.StoredProcedure

                For Each KEYS As Object In HT_X
                    If InStr(KEYS.KEY, "TARIH") > 0 Then
                        COMM.Parameters.AddWithValue("@" & KEYS.KEY, DateTime.Parse(KEYS.VALUE))
                    Else
                        If KEYS.KEY.ToString.Trim <> "PROCEDURE" Then
                            COMM.Parameters.AddWithValue("@" & KEYS.KEY, KEYS.VALUE)
                        End If
                    End If


                Next
                COMM.ExecuteNonQuery()

                TRANS.Commit()
                Return True
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                TRANS.Rollback()
                Return False
            End Try
        End Using
    End Function
    ''' <summary>
    ''' Returns an open reader on the shared connection without calling Kapat, so the caller must
    ''' close it. It returns Nothing if connecting or executing fails.
    ''' </summary>
    Public Function RS_data(ByVal SQL As String) As SqlDataReader
        Dim CMD As SqlCommand

        Dim DRx As SqlDataReader
        Try
            If Baglan() = True Then


                CMD = New SqlCommand(SQL, con)
                DRx = CMD.ExecuteReader
                Return DRx
            Else
                Return Nothing

            End If
        Catch BX As Exception
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Fills a DataSet table named Tablo, closes the shared connection and returns that table.
    ''' CommandTimeout 0 removes the time limit. It returns Nothing on a failed connection or any
    ''' exception.
    ''' </summary>
    Public Function DT_data(ByVal SQL As String, ByVal Tablo As String) As DataTable
        Dim COMM As SqlCommand
        Dim DPTR As SqlDataAdapter
        Dim DBLDR As SqlCommandBuilder
        Dim DSET As DataSet
        Try
            If Baglan() = True Then


                COMM = New SqlCommand(SQL, con)
                COMM.CommandTimeout = 0
                DPTR = New SqlDataAdapter(COMM)
                DBLDR = New SqlCommandBuilder(DPTR)

                DSET = New DataSet
                DPTR.Fill(DSET, Tablo)
                Kapat()
                Return DSET.Tables(Tablo)
            Else
                Return Nothing
            End If

        Catch ex As Exception
            Kapat()
            Return Nothing
        End Try

    End Function


    ''' <summary>
    ''' Same as DT_data, but fills a standalone DataTable named Tablo.
    ''' </summary>
    Public Function DT_dataTable(ByVal SQL As String, ByVal Tablo As String) As DataTable
        Dim COMM As SqlCommand
        Dim DPTR As SqlDataAdapter
        Dim DataT As DataTable
        Try
            If Baglan() = True Then
                DataT = New DataTable(Tablo)
                COMM = New SqlCommand(SQL, con)
                COMM.CommandTimeout = 0
                DPTR = New SqlDataAdapter(COMM)
                DPTR.Fill(DataT)
                Kapat()
                Return DataT
            Else
                Return Nothing
            End If

        Catch ex As Exception
            Kapat()
            Return Nothing
        End Try

    End Function
    ''' <summary>
    ''' Returns the first column of the last row read, or "" when there are no rows. Exceptions are
    ''' swallowed: if Open fails the result is Nothing, otherwise it is whatever was assigned before
    ''' the failure.
    ''' </summary>
    Public Function Degerver(ByVal SQL As String) As String
        Using conx As New SqlConnection(ConfigurationManager.ConnectionStrings("SQL").ConnectionString)
            Try
                conx.Open()
                Degerver = ""

                Dim COMM As SqlCommand = New SqlCommand(SQL, conx)
                Dim SDRX As SqlDataReader = COMM.ExecuteReader
                If SDRX.HasRows Then
                    Do While SDRX.Read
                        Degerver = SDRX(0).ToString
                    Loop
                Else
                    Degerver = ""
                End If
                COMM.Dispose()
            Catch ex As Exception

            End Try
            conx.Close()
        End Using
    End Function
    ''' <summary>
    ''' Takes the next value of the sequence named ID and records it with the table name in SEQUNCES
    ''' through kaydet_Satir. That insert runs on another connection, and if it fails it shows a
    ''' message box and the ID is still returned.
    ''' </summary>
    Public Function Degerver_SEQUNCES(ByVal TABLO As String) As String
        Using conx As New SqlConnection(ConfigurationManager.ConnectionStrings("SQL").ConnectionString)
            Try
                conx.Open()
                Degerver_SEQUNCES = ""

                Dim COMM As SqlCommand = New SqlCommand("SELECT NEXT VALUE FOR ID", conx)
                Dim SDRX As System.Data.SqlClient.SqlDataReader = COMM.ExecuteReader
                If SDRX.HasRows Then
                    Do While SDRX.Read
                        Degerver_SEQUNCES = SDRX(0).ToString
                    Loop
                Else
                    Degerver_SEQUNCES = ""
                End If
                COMM.Dispose()

                kaydet_Satir("INSERT INTO SEQUNCES(ID,TABLO)VALUES(" & Degerver_SEQUNCES & ",'" & Replace(TABLO, "'", "''") & "')")
            Catch ex As Exception
                Throw

            End Try
            conx.Close()
        End Using
    End Function

    ''' <summary>
    ''' Select Case follows Option Compare Text, so matching is case-insensitive and "smallInt" also
    ''' matches "smallint".
    ''' </summary>
    Private Function tip_sayisalmi(ByVal gelentip As String) As Boolean
        Select Case gelentip
            Case "bigint"
                tip_sayisalmi = True
            Case "decimal", "numeric"
                tip_sayisalmi = True
            Case "float"
                tip_sayisalmi = True
            Case "int"
                tip_sayisalmi = True
            Case "money", "smallmoney"
                tip_sayisalmi = True
            Case "real"
                tip_sayisalmi = True
            Case "smallInt"
                tip_sayisalmi = True
            Case "tinyint"
                tip_sayisalmi = True
            Case "bit"
                tip_sayisalmi = True
            Case Else
                tip_sayisalmi = False
        End Select
    End Function

    ''' <summary>
    ''' Resetting the counter lets the next 100 Baglan calls open connections without clearing
    ''' pools.
    ''' </summary>
    Public Sub sqlPoolBosalt()
        SqlClient.SqlConnection.ClearAllPools()
        Me.acilanBaglantiSayisi = 0
    End Sub
    ''' <summary>
    ''' Each call replaces con with a newly opened connection. Every 100 counted opens, the next
    ''' call clears all pools first and resets the counter without incrementing it. It returns False
    ''' on any exception.
    ''' </summary>
    Public Function Baglan() As Boolean
        Try


            If Me.acilanBaglantiSayisi < 100 Then
                con = New SqlConnection(ConfigurationManager.ConnectionStrings("SQL").ConnectionString)
                con.Open()
                Me.acilanBaglantiSayisi += 1
            Else
                SqlClient.SqlConnection.ClearAllPools()
                Me.acilanBaglantiSayisi = 0
                con = New SqlConnection(ConfigurationManager.ConnectionStrings("SQL").ConnectionString)
                con.Open()
            End If

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Only an open connection is closed and released; a closed con is left assigned.
    ''' </summary>
    Public Sub Kapat()
        If con.State = ConnectionState.Open Then
            con.Close()
            con = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Adds each column of the first result row to htbl, keyed by column name. Any failure, such as
    ''' no rows or a key htbl already holds, is swallowed and can leave htbl partly filled.
    ''' </summary>
    Public Sub Doldur(ByVal SQL As String, ByRef htbl As Hashtable)
        Using conx As New SqlConnection(ConfigurationManager.ConnectionStrings("SQL").ConnectionString)
            Try

                conx.Open()
                Dim DT2 As New ArrayList

                Dim DATAPTER As SqlDataAdapter
                Dim DSET As DataSet


                DATAPTER = New SqlDataAdapter(SQL, conx)

                DSET = New DataSet
                DATAPTER.Fill(DSET)
                For I = 0 To DSET.Tables(0).Columns.Count - 1
                    DT2.Add(DSET.Tables(0).Columns(I).ColumnName)
                Next
                For I = 0 To DSET.Tables(0).Columns.Count - 1
                    htbl.Add(DT2(I).ToString, DSET.Tables(0).Rows(0)(I))
                Next


            Catch ex As Exception
            End Try

        End Using
    End Sub

    ''' <summary>
    ''' Runs one statement on its own connection; on failure it shows the message and returns False.
    ''' </summary>
    Public Function kaydet_Satir(ByVal sql As String) As Boolean

        Using conx As New SqlConnection(ConfigurationManager.ConnectionStrings("SQL").ConnectionString)
            Try
                conx.Open()
                Dim COMM As New SqlCommand(sql, conx)
                COMM.ExecuteNonQuery()
                COMM.Dispose()
                Return True
            Catch ex As Exception

                MsgBox(ex.Message.ToString)
                Return False
            End Try
        End Using
    End Function

    ''' <summary>
    ''' Calls the MIKTAR procedure for each FIS_DETAY row of the given FIS and stops at the first
    ''' failure. Rows already processed are not undone, because each call uses its own connection
    ''' with no shared transaction.
    ''' </summary>
    Public Function STOK_MIKTAR_ISLE(ByVal FIS_ID As Integer) As Boolean
        Dim SQL As String = ""



        SQL = "SELECT STOK,BARKOD,KDV_DAHILMI,FIYAT,ISKONTO_HESAP,KDV_TOPTAN,KUR,CARPAN,MIKTAR_GIRIS  FROM FIS_DETAY WITH (NOLOCK) WHERE FIS=" & FIS_ID
        Dim DT_DETAY As DataTable = DT_data(SQL, "FIS_DETAY")
        If IsNothing(DT_DETAY) Then Return False
        For I = 0 To DT_DETAY.Rows.Count - 1
            If MIKTAR_ISLE(DT_DETAY.Rows(I)) = False Then
                Return False
            End If
        Next
        Return True


    End Function

    Private Function MIKTAR_ISLE(ByVal SATIR As DataRow) As Boolean
        Using conx As New SqlConnection(ConfigurationManager.ConnectionStrings("SQL").ConnectionString)
            Try
                conx.Open()
                Using COMM As New SqlCommand("MIKTAR", conx)
                    COMM.CommandType = CommandType.StoredProcedure
                    COMM.Parameters.AddWithValue("@STOK", SATIR("STOK"))
                    COMM.Parameters.AddWithValue("@BARKOD", SATIR("BARKOD"))
                    COMM.Parameters.AddWithValue("@KDV", SATIR("KDV_DAHILMI"))
                    COMM.Parameters.AddWithValue("@FIYAT", SATIR("FIYAT"))
                    COMM.Parameters.AddWithValue("@ISKONTO_HESAP", SATIR("ISKONTO_HESAP"))
                    COMM.Parameters.AddWithValue("@KDV_TOPTAN", SATIR("KDV_TOPTAN"))
                    COMM.Parameters.AddWithValue("@KUR", SATIR("KUR"))
                    COMM.Parameters.AddWithValue("@CARPAN", SATIR("CARPAN"))
                    COMM.Parameters.AddWithValue("@MIKTAR_GIRIS", SATIR("MIKTAR_GIRIS"))
                    COMM.ExecuteNonQuery()
                End Using
                Return True
            Catch ex As Exception

                MsgBox(ex.Message.ToString)
                Return False
            End Try
        End Using
    End Function
End Class
