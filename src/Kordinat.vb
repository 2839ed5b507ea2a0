Imports System.Data
Imports System.Data.Odbc
Imports System
Imports System.Data.SqlClient
Imports System.Configuration
Imports DevExpress.XtraEditors

''' <summary>
''' Keeps one shared SQL Server connection, built from the INTERKASA connection string. Every
''' database helper below opens and closes it around its own work, so helpers must never run while
''' another has it open, because opening an already open connection throws.
''' </summary>
Public Class Kordinat
    Dim InterConnection As SqlConnection = New SqlConnection(ConfigurationManager.ConnectionStrings("INTERKASA").ConnectionString)
    Private _TERAZITARTIMBAYRAGI1 As String
    Private _TERAZITARTIMBAYRAGI2 As String
    Private _TERAZITARTIMBAYRAGI3 As String
    Private _TERAZITUTARBAYRAGI As String
    Private _TERAZIADETBAYRAGI As String
    Dim VERGI_DAIRESI As String
    Dim VERGI_NUMARASI As String
    Dim MERSIS_NO As String
    Dim WEB As String
    Private _STOK_FIYAT_AD_VARSAYILAN As Integer
    ''' <summary>
    ''' Filled on load with the register number as key and the register code as value. The register
    ''' code, not the number, is what gets written as Sicil_No when coordinates are saved.
    ''' </summary>
    Dim kasalar As New Hashtable
    Public secilenKasalar As New ArrayList
    Dim dbl As New dal
    Dim hstblLokasyon As New Hashtable
    Dim hstblDosya As New Hashtable
    ''' <summary>
    ''' Stays "1" unless ayarlar reads a row from SERVER_COMPANY, so it is also the value stored
    ''' when that table is empty or cannot be read.
    ''' </summary>
    Dim SERVERCOMPANYID As String = "1"
    Private Sub KAYDET_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KAYDET.Click
        ' Maps the list position to the stored document type: 0 (Fatura) gives 2, 1 gives 3, 2
        ' gives 4 and 3 gives 5. With nothing selected (-1), tipi stays 0 and the rows are saved
        ' under type 0.
        Dim secim As Integer = belgeTuru.SelectedIndex
        Dim tipi As Integer = 0
        If secim = 0 Then
            tipi = 2
        ElseIf secim = 1 Then
            tipi = 3
        ElseIf secim = 2 Then
            tipi = 4
        ElseIf secim = 3 Then
            tipi = 5
        End If
        ' Writes the same on-screen values for every register, each in its own transaction, so a
        ' failure on one register leaves the others saved.
        Dim sonuc As String = "1"
        For i = 0 To kasalar.Count - 1
            Dim s As String = KoordinatKaydet(kasalar.Values(i), tipi)
            If s <> "1" Then sonuc = s
        Next

        MessageBox.Show(If(sonuc = "1", "İşlem tamamlandı.", sonuc))
        Me.Close()
    End Sub


    Private Sub TUMUNUKAYDET_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TUMUNUKAYDET.Click

        ' Loops over the stored type codes 2 through 5 directly, so the current values go to all
        ' four document types and every register ends up with four rows.
        Dim sonuc As String = "1"
        For secim = 2 To 5
            For i = 0 To kasalar.Count - 1
                Dim s As String = KoordinatKaydet(kasalar.Values(i), secim)
                If s <> "1" Then sonuc = s
            Next
        Next

        MessageBox.Show(If(sonuc = "1", "İşlem tamamlandı.", sonuc))
        Me.Close()
    End Sub


    Private Sub belgeTuru_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles belgeTuru.SelectedIndexChanged
        Dim secim As Integer = belgeTuru.SelectedIndex
        Dim tipi As Integer = 0
        If secim = 0 Then
            tipi = 2
        ElseIf secim = 1 Then
            tipi = 3
        ElseIf secim = 2 Then
            tipi = 4
        ElseIf secim = 3 Then
            tipi = 5
        End If
        Dim sql As String
        ' Takes rows of this type from all registers without filtering by Sicil_No, so whichever
        ' register's row comes first fills the boxes.
        sql = " SELECT X1,Y1,X2,Y2,X3,Y3,Satir FROM POS_KOORDINAT WHERE Tip=" & tipi
        Dim tablo As DataTable = DT_data_Inter(sql, "POS_KOORDINAT")

        ' When no row exists for the chosen type, the boxes keep the values shown for the previous
        ' type, and saving then copies those values to the new type.
        If Not IsNothing(tablo) AndAlso tablo.Rows.Count > 0 Then
            X1.Text = tablo.Rows(0).Item("X1")
            Y1.Text = tablo.Rows(0).Item("Y1")
            X2.Text = tablo.Rows(0).Item("X2")
            Y2.Text = tablo.Rows(0).Item("Y2")
            X3.Text = tablo.Rows(0).Item("X3")
            Y3.Text = tablo.Rows(0).Item("Y3")
            SATIR.Text = tablo.Rows(0).Item("Satir")
        End If

    End Sub

    ''' <summary>
    ''' Reads company constants through dal and uses only the first row of FIRMASABITLERI, so the
    ''' table must have at least one row. A NULL in any of these columns makes its assignment to a
    ''' String or Integer field throw.
    ''' </summary>
    Private Sub ayarlar()
        Dim tablox As DataTable = dbl.DT_data("SELECT AD,TERAZITARTIMBAYRAGI1, TERAZITARTIMBAYRAGI2, TERAZITARTIMBAYRAGI3, TERAZITUTARBAYRAGI, TERAZIADETBAYRAGI,STOK_FIYAT_AD_VARSAYILAN,VERGI_DAIRESI,VERGI_NUMARASI,MERSIS_NO,WEB FROM FIRMASABITLERI", "FIRMASABITLERI")

        _TERAZITARTIMBAYRAGI1 = tablox.Rows(0).Item("TERAZITARTIMBAYRAGI1")
        _TERAZITARTIMBAYRAGI2 = tablox.Rows(0).Item("TERAZITARTIMBAYRAGI2")
        _TERAZITARTIMBAYRAGI3 = tablox.Rows(0).Item("TERAZITARTIMBAYRAGI3")
        _TERAZITUTARBAYRAGI = tablox.Rows(0).Item("TERAZITUTARBAYRAGI")
        _TERAZIADETBAYRAGI = tablox.Rows(0).Item("TERAZIADETBAYRAGI")
        _STOK_FIYAT_AD_VARSAYILAN = tablox.Rows(0).Item("STOK_FIYAT_AD_VARSAYILAN")
        VERGI_DAIRESI = tablox.Rows(0).Item("VERGI_DAIRESI")
        VERGI_NUMARASI = tablox.Rows(0).Item("VERGI_NUMARASI")
        MERSIS_NO = tablox.Rows(0).Item("MERSIS_NO")
        WEB = tablox.Rows(0).Item("WEB")

        Dim tablo As DataTable = DT_data_Inter("SELECT SERVERCOMPANYID,TAXOFFICE FROM SERVER_COMPANY", "SERVER_COMPANY")
        ' When the first SERVER_COMPANY row has no tax office, the name, tax office and tax number
        ' are copied from FIRMASABITLERI. The UPDATE has no WHERE clause, so every SERVER_COMPANY
        ' row receives these values.
        If Not IsNothing(tablo) AndAlso tablo.Rows.Count > 0 Then
            If IsNothing(tablo.Rows(0).Item("TAXOFFICE")) OrElse IsDBNull(tablo.Rows(0).Item("TAXOFFICE")) Then
                guncelle("UPDATE SERVER_COMPANY SET NAME=@NAME, TAXOFFICE=@TAXOFFICE,TAXNO=@TAXNO", _
                         New SqlParameter("@NAME", tablox.Rows(0).Item("AD").ToString()), _
                         New SqlParameter("@TAXOFFICE", tablox.Rows(0).Item("VERGI_DAIRESI").ToString()), _
                         New SqlParameter("@TAXNO", tablox.Rows(0).Item("VERGI_NUMARASI").ToString()))
            End If

            ' Only the first row's id is kept, and it tags every coordinate row saved afterwards.
            SERVERCOMPANYID = tablo.Rows(0).Item("SERVERCOMPANYID")
        Else
            Dim CompanyName As String = tablox.Rows(0).Item("AD")
            Dim Taxoffice As String = tablox.Rows(0).Item("VERGI_DAIRESI")
            Dim taxNo As String = tablox.Rows(0).Item("VERGI_NUMARASI")
        End If


    End Sub
    Private Sub Kordinat_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Setting the index raises SelectedIndexChanged, so the type 2 coordinates are loaded
        ' before ayarlar runs and before the register list is filled.
        belgeTuru.SelectedIndex = 0
        ayarlar()

        Dim tablo As DataTable = DT_data_Inter("SELECT CASHREGISTERNO,REGISTERCODE FROM SERVER_CASHREGISTER", "SERVER_CASHREGISTER")
        If Not IsNothing(tablo) Then
            For i = 0 To tablo.Rows.Count - 1
                ' Hashtable.Add throws on a repeated CASHREGISTERNO, which would end the load with
                ' only part of the registers added.
                kasalar.Add(tablo.Rows(i).Item("CASHREGISTERNO"), tablo.Rows(i).Item("REGISTERCODE"))
            Next
        End If
    End Sub


    ''' <summary>
    ''' Replaces one register's row for one type by deleting and then inserting inside a single
    ''' transaction, so a failed insert also rolls back the delete. Returns "1" on success or the
    ''' exception message on failure.
    ''' </summary>
    Private Function KoordinatKaydet(ByVal Sicil_No As String, ByVal Tip As Integer) As String
        Dim s As String = "1"
        InterConnection.Open()
        Dim myTrans As SqlTransaction = InterConnection.BeginTransaction()
        Try
            Dim sqlsil As New SqlCommand("DELETE FROM POS_KOORDINAT WHERE Tip=@Tip AND Sicil_No=@Sicil_No", InterConnection, myTrans)
            sqlsil.Parameters.AddWithValue("@Tip", CStr(Tip))
            sqlsil.Parameters.AddWithValue("@Sicil_No", Sicil_No)
            sqlsil.ExecuteNonQuery()
            Dim strSql As String = "INSERT INTO POS_KOORDINAT(Sicil_No,Tip,X1,Y1,X2,Y2,X3,Y3,Satir,Kayit_Tarihi,SERVERCOMPANYID) VALUES(@Sicil_No,@Tip,@X1,@Y1,@X2,@Y2,@X3,@Y3,@Satir,@Kayit_Tarihi,@SERVERCOMPANYID)"
            Dim cmd As New SqlCommand(strSql, InterConnection, myTrans)
            cmd.Parameters.AddWithValue("@Sicil_No", Sicil_No)
            cmd.Parameters.AddWithValue("@Tip", Tip)
            ' Text box contents are sent as strings, and SQL Server converts them to the column
            ' types. Text that does not convert makes the insert fail, and the transaction rolls
            ' back.
            cmd.Parameters.AddWithValue("@X1", X1.Text)
            cmd.Parameters.AddWithValue("@Y1", Y1.Text)
            cmd.Parameters.AddWithValue("@X2", X2.Text)
            cmd.Parameters.AddWithValue("@Y2", Y2.Text)
            cmd.Parameters.AddWithValue("@X3", X3.Text)
            cmd.Parameters.AddWithValue("@Y3", Y3.Text)
            cmd.Parameters.AddWithValue("@Satir", SATIR.Text)
            cmd.Parameters.AddWithValue("@Kayit_Tarihi", Now)
            cmd.Parameters.AddWithValue("@SERVERCOMPANYID", SERVERCOMPANYID)
            cmd.ExecuteNonQuery()
            myTrans.Commit()
        Catch ex As Exception
            myTrans.Rollback()
            s = ex.Message.ToString
        Finally
            InterConnection.Close()
        End Try
        Return s
    End Function

    ''' <summary>
    ''' Runs a query and returns its result table, or Nothing on any error, discarding the error
    ''' itself. The shared connection is closed in every case.
    ''' </summary>
    Function DT_data_Inter(ByVal SQL As String, ByVal Tablo As String) As DataTable
        Try
            InterConnection.Open()
            Dim cmd As New SqlCommand(SQL, InterConnection)
            Dim DataAdapt As New SqlDataAdapter(cmd)
            Dim builder As New SqlCommandBuilder(DataAdapt)
            Dim ds As New DataSet
            DataAdapt.Fill(ds, Tablo)
            DT_data_Inter = ds.Tables(Tablo)
        Catch ex As Exception
            DT_data_Inter = Nothing
        Finally
            InterConnection.Close()
        End Try

    End Function

    ''' <summary>
    ''' Runs one parameterised statement in its own transaction. Any error rolls the transaction
    ''' back and is swallowed, so callers cannot tell whether the statement applied.
    ''' </summary>
    Private Sub guncelle(ByVal sql As String, ByVal ParamArray parametreler() As SqlParameter)
        InterConnection.Open()
        Dim myTrans As SqlTransaction = InterConnection.BeginTransaction()
        Try
            Dim cmd As New SqlCommand(sql, InterConnection, myTrans)
            cmd.Parameters.AddRange(parametreler)
            cmd.ExecuteNonQuery()
            myTrans.Commit()
        Catch ex As Exception
            myTrans.Rollback()
        Finally
            InterConnection.Close()
        End Try
    End Sub


    ''' <summary>
    ''' Inserts one SERVER_MESSAGE row per entry of kasaNo, using the entry as both the register id
    ''' and the register number, with status 1 and the given message code.
    ''' </summary>
    Private Sub MesajGonderx(ByVal Mesajkodu As Integer, ByVal kasaNo As ArrayList)

        For i = 0 To kasaNo.Count - 1
            ' The connection is opened and closed for each entry and errors are swallowed per
            ' entry, so one failed insert does not stop the remaining entries.
            InterConnection.Open()
            Dim myTrans As SqlTransaction = InterConnection.BeginTransaction()
            Try
                Dim strSql As String = "INSERT INTO SERVER_MESSAGE(SERVERCASHREGISTERID,CODE,DATECREATED,SESSIONIDCREATED,STATUS,ISDELETED,CASHREGISTERNO) VALUES(@SERVERCASHREGISTERID,@CODE,@DATECREATED,@SESSIONIDCREATED,@STATUS,@ISDELETED,@CASHREGISTERNO);SELECT SCOPE_IDENTITY()"
                Dim cmd As New SqlCommand(strSql, InterConnection, myTrans)
                cmd.Parameters.AddWithValue("@SERVERCASHREGISTERID", kasaNo(i))
                cmd.Parameters.AddWithValue("@CODE", Mesajkodu)
                cmd.Parameters.AddWithValue("@DATECREATED", Now)
                cmd.Parameters.AddWithValue("@SESSIONIDCREATED", 0)
                cmd.Parameters.AddWithValue("@STATUS", 1)
                cmd.Parameters.AddWithValue("@ISDELETED", 0)
                cmd.Parameters.AddWithValue("@CASHREGISTERNO", kasaNo(i))
                Dim mesajid As Integer = cmd.ExecuteScalar()
                mesajlar = mesajlar & "," & mesajid
                myTrans.Commit()
            Catch ex As Exception
            Finally
                InterConnection.Close()
            End Try
        Next
    End Sub
End Class
