Option Compare Text
Imports System.Data.SqlClient
Imports System.Configuration
Imports System.Security.Cryptography
Imports System.Text
Imports DevExpress.Utils.Menu
''' <summary>
''' Copies master data read through dbl.DT_data (tax groups, units, products, customers, cashiers,
''' menus, program settings) into the POS_* and SERVER_* tables reached by the INTERKASA connection
''' string. It then adds one SERVER_MESSAGE row per register, carrying a code for the data set that
''' was sent. Most public methods follow the same path: read the source rows, open InterConnection,
''' do every write in one transaction, commit or roll back, close in Finally, and return "1" on
''' success or the exception text on failure.
''' </summary>
Public Class DosyaOlustur
    ''' <summary>
    ''' Shared by nearly every method. Each method opens it, runs its transaction and closes it in
    ''' Finally, so two uses must never overlap, because opening a connection that is already open
    ''' throws. guncelle, MesajGonder, BirimGonder, DepartmanGonder, FirmaEkle and KrediTusuGonder
    ''' open it themselves, and every call site in this class calls them while it is closed.
    ''' DT_data_Inter declares its own local connection instead.
    ''' </summary>
    Dim InterConnection As New SqlConnection(ConfigurationManager.ConnectionStrings("INTERKASA").ConnectionString)
    ''' <summary>
    ''' Scale barcode prefixes from FIRMASABITLERI. UrunGonder and TekUrunGonder compare the first
    ''' two barcode characters against flags 1 to 3 to set Tart. ProgramDosyasiGonder writes them to
    ''' POS_TERAZI with Tip "G", and it splits flag 3 on commas there.
    ''' </summary>
    Dim _TERAZITARTIMBAYRAGI1 As String
    Dim _TERAZITARTIMBAYRAGI2 As String
    Dim _TERAZITARTIMBAYRAGI3 As String
    ''' <summary>
    ''' Written to POS_TERAZI with Tip "T"; the adet flag below goes in with Tip "A".
    ''' </summary>
    Dim _TERAZITUTARBAYRAGI As String
    Dim _TERAZIADETBAYRAGI As String
    ''' <summary>
    ''' Company identity values loaded once by the constructor and copied into every POS_PROGRAM row
    ''' by ProgramDosyasiGonder.
    ''' </summary>
    Dim VERGI_DAIRESI As String
    Dim VERGI_NUMARASI As String
    Dim MERSIS_NO As String
    Dim WEB As String
    ''' <summary>
    ''' Every read of the source tables in this class goes through its DT_data(sql, tableName),
    ''' which returns a DataTable. The writes go to InterConnection.
    ''' </summary>
    Dim dbl As New dal
    ''' <summary>
    ''' Starts as "1". The constructor replaces it with the id of the existing SERVER_COMPANY row,
    ''' or with the id FirmaEkle returns after inserting one. Almost every POS row written here
    ''' carries it. In ProgramDosyasiGonder a parameter of the same name hides it.
    ''' </summary>
    Dim SERVERCOMPANYID As String = "1"
    ''' <summary>
    ''' Maps a unit name (STOK_BIRIM.AD as read) to the Birim_No that BirimGonder gave it. Only
    ''' BirimGonder fills it, so the product methods call BirimGonder before they look anything up.
    ''' Hashtable string keys are case-sensitive, and a missing key returns Nothing, which VB string
    ''' comparison treats as equal to "". UrunGonder relies on that for its fallbacks.
    ''' </summary>
    Dim hstblBirimler As Hashtable = New Hashtable
    ''' <summary>
    ''' Reads the first FIRMASABITLERI row. An empty table throws here, and so does a DBNull in any
    ''' of the columns assigned to a String. It then makes sure a SERVER_COMPANY row exists and
    ''' takes its id.
    ''' </summary>
    Public Sub New()
        Using dt As DataTable = dbl.DT_data("SELECT AD,TERAZITARTIMBAYRAGI1, TERAZITARTIMBAYRAGI2, TERAZITARTIMBAYRAGI3, TERAZITUTARBAYRAGI, TERAZIADETBAYRAGI,STOK_FIYAT_AD_VARSAYILAN,VERGI_DAIRESI,VERGI_NUMARASI,MERSIS_NO,WEB FROM FIRMASABITLERI", "FIRMASABITLERI")
            _TERAZITARTIMBAYRAGI1 = dt.Rows(0)("TERAZITARTIMBAYRAGI1")
            _TERAZITARTIMBAYRAGI2 = dt.Rows(0)("TERAZITARTIMBAYRAGI2")
            _TERAZITARTIMBAYRAGI3 = dt.Rows(0)("TERAZITARTIMBAYRAGI3")
            _TERAZITUTARBAYRAGI = dt.Rows(0)("TERAZITUTARBAYRAGI")
            _TERAZIADETBAYRAGI = dt.Rows(0)("TERAZIADETBAYRAGI")

            VERGI_DAIRESI = dt.Rows(0)("VERGI_DAIRESI")
            VERGI_NUMARASI = dt.Rows(0)("VERGI_NUMARASI")
            MERSIS_NO = dt.Rows(0)("MERSIS_NO")
            WEB = dt.Rows(0)("WEB")

            ' DT_data_Inter returns Nothing on any error, so the check below treats a failed read
            ' the same as an empty table.
            Dim dt1 As DataTable = DT_data_Inter("SELECT SERVERCOMPANYID,TAXOFFICE FROM SERVER_COMPANY", "SERVER_COMPANY")
            If IsNothing(dt1) = False AndAlso dt1.Rows.Count > 0 Then
                ' An existing company row with no tax office gets the tax office and number from
                ' FIRMASABITLERI. Single quotes are doubled because the values are joined into SQL
                ' literals, and the UPDATE has no WHERE, so every SERVER_COMPANY row receives
                ' them.
                If IsDBNull(dt1.Rows(0)("TAXOFFICE")) = True Then
                    guncelle("UPDATE SERVER_COMPANY SET TAXOFFICE='" & Replace(dt.Rows(0)("VERGI_DAIRESI").ToString, "'", "''") & "',TAXNO='" & Replace(dt.Rows(0)("VERGI_NUMARASI").ToString, "'", "''") & "'")
                End If
                ' When several company rows exist, only the first one returned supplies the id.
                SERVERCOMPANYID = dt1.Rows(0)("SERVERCOMPANYID")
            Else
                ' FirmaEkle returns the new identity as text on success and the exception text on
                ' failure, so IsNumeric tells the two apart. For example, "7" sets SERVERCOMPANYID
                ' to "7", while an error message is shown in a box and the id stays "1".
                Dim firmaAd As String = dt.Rows(0)("AD")
                Dim firmaSonuc As String = FirmaEkle(firmaAd, VERGI_DAIRESI, VERGI_NUMARASI)
                If IsNumeric(firmaSonuc) Then SERVERCOMPANYID = CInt(firmaSonuc) Else MsgBox(firmaSonuc)

            End If
        End Using

    End Sub
    ''' <summary>
    ''' Copies e-invoice users whose tax id matches some CARI.VERGI_NUMARASI into POS_CARI_EFAT,
    ''' using the name for both Ad_Soyad and Alias. All inserts share one transaction, so one
    ''' failing row rolls back all of them. The table is not cleared first, so repeated calls add
    ''' the rows again. Message 274 is queued for every entry of kasaId whatever the outcome.
    ''' </summary>
    Public Function EFaturaKullanicilari(ByVal kasaId As ArrayList) As String
        Dim sonuc As String = "1"
        ' With SQL Server SUBSTRING, start position 0 lies before the first character, so at most
        ' 149 characters come back. The comma join returns one row per matching CARI, so a tax
        ' number shared by several customers is inserted several times.
        Using dt As DataTable = dbl.DT_data("SELECT SUBSTRING(F.NAME,0, 150) AS NAME,F.TAXID_PERSONELID  FROM EFATURA_KULLANICI_LISTESI F,CARI C WHERE F.TAXID_PERSONELID=C.VERGI_NUMARASI", "EFATURA_KULLANICI_LISTESI")
            InterConnection.Open()
            Dim transaction As SqlTransaction = InterConnection.BeginTransaction
            Try

                For i = 0 To dt.Rows.Count - 1
                    Dim sql As String = "INSERT INTO POS_CARI_EFAT(Vergi_No,Ad_Soyad,Alias) VALUES(@Vergi_No,@Ad_Soyad,@Alias)"
                    Dim cmd As New SqlCommand(sql, InterConnection, transaction)
                    cmd.Parameters.AddWithValue("@Vergi_No", dt.Rows(i)("TAXID_PERSONELID"))
                    cmd.Parameters.AddWithValue("@Ad_Soyad", dt.Rows(i)("NAME"))
                    cmd.Parameters.AddWithValue("@Alias", dt.Rows(i)("NAME"))

                    cmd.ExecuteNonQuery()

                Next
                ' Commits only after every row went in; any exception jumps to the Catch, which
                ' undoes them all.
                transaction.Commit()

            Catch ex As Exception
                transaction.Rollback()
                sonuc = ex.Message.ToString
            Finally
                InterConnection.Close()
            End Try
        End Using
        ' Queued after the connection is closed, because MesajGonder opens InterConnection itself
        ' for each register.
        MesajGonder(274, kasaId)
        Return sonuc
    End Function
    ''' <summary>
    ''' Rebuilds POS_YEMEK_CEKI_KARTI_FIRMALARI from the collection customers (TAHSILAT_CARISI=1) of
    ''' the given CARI_GRUP that have a non-empty card number. cariGrup is joined into the SQL with
    ''' its quotes doubled. The delete runs on its own connection before the transaction, so it
    ''' stays in effect even when the inserts roll back.
    ''' </summary>
    Public Function YemekFirmasiGonder(ByVal cariGrup As String, kasaId As ArrayList) As String
        Dim sonuc As String = "1"
        Dim sql As String = "SELECT C.ID,C.AD,P.KARTNO FROM CARI C,CARI_PERAKENDE P WHERE C.ID=P.CARI AND P.KARTNO <> '' AND C.TAHSILAT_CARISI=1 AND C.CARI_GRUP='" & Replace(cariGrup, "'", "''") & "'"

        Using dt As DataTable = dbl.DT_data(sql, "CARI")
            ' DT_data_Inter runs the DELETE through a data adapter on a separate connection; its
            ' result is ignored.
            DT_data_Inter("DELETE FROM POS_YEMEK_CEKI_KARTI_FIRMALARI", "SIL")
            InterConnection.Open()
            Dim transaction As SqlTransaction = InterConnection.BeginTransaction
            Try

                For i = 0 To dt.Rows.Count - 1
                    Dim kmt As String = "INSERT INTO POS_YEMEK_CEKI_KARTI_FIRMALARI(Firma_No,Firma,Satir1,Satir2,Kayit_Tarihi,SERVERCOMPANYID) VALUES(@Firma_No,@Firma,@Satir1,@Satir2,@Kayit_Tarihi,@SERVERCOMPANYID)"
                    Dim cmd As New SqlCommand(kmt, InterConnection, transaction)
                    ' The card number must convert to Int32. A value such as "12AB" throws, and
                    ' the whole batch rolls back.
                    cmd.Parameters.AddWithValue("@Firma_No", CInt(dt.Rows(i)("KARTNO")))
                    ' Firma takes the first 50 characters of the name, and both Satir lines take
                    ' the first 42. Mid returns the whole string when it is shorter.
                    cmd.Parameters.AddWithValue("@Firma", Mid(dt.Rows(i)("AD").ToString, 1, 50))
                    cmd.Parameters.AddWithValue("@Satir1", Mid(dt.Rows(i)("AD").ToString, 1, 42))
                    cmd.Parameters.AddWithValue("@Satir2", Mid(dt.Rows(i)("AD").ToString, 1, 42))
                    cmd.Parameters.AddWithValue("@Kayit_Tarihi", Now)
                    cmd.Parameters.AddWithValue("@SERVERCOMPANYID", SERVERCOMPANYID)

                    cmd.ExecuteNonQuery()

                Next
                transaction.Commit()

            Catch ex As Exception
                transaction.Rollback()
                sonuc = ex.Message.ToString
            Finally
                InterConnection.Close()
            End Try
        End Using
        MesajGonder(282, kasaId)
        Return sonuc
    End Function
    ''' <summary>
    ''' Rebuilds the VAT groups and departments: each distinct KDV_PAREKENDE rate becomes a
    ''' POS_VERGI_GRUP row, and each STOK_VERGI row becomes a POS_VERGI row pointing at its rate's
    ''' group. Both TRUNCATEs run inside the transaction, so a rollback also restores the old rows.
    ''' Errors are shown in a message box as well as returned. No register message is sent here.
    ''' </summary>
    Public Function DepartmanGonder(ByVal kasaId As ArrayList) As String
        Dim sonuc As String = "1"

        ' Rate-to-group map: the key is the KDV_PAREKENDE value as read, the value is the Grup_No
        ' given to it below.
        Dim hstblOranlar As New Hashtable
        InterConnection.Open()
        Dim transaction As SqlTransaction = InterConnection.BeginTransaction
        Using dt As DataTable = dbl.DT_data("SELECT ID,AD,KDV_PAREKENDE,KASA_DEPARTMAN_NO FROM STOK_VERGI", "STOK_VERGI")
            Try
                Dim cmdsl As New SqlCommand("TRUNCATE TABLE POS_VERGI", InterConnection, transaction)
                cmdsl.ExecuteNonQuery()
                Dim cmd1 As New SqlCommand("TRUNCATE TABLE POS_VERGI_GRUP", InterConnection, transaction)
                cmd1.ExecuteNonQuery()

                ' GROUP BY has no ORDER BY, so group numbers follow the order the server returns.
                ' If that order is 1, 8, 18, those rates get Grup_No 1, 2 and 3.
                Using dtGrup As DataTable = dbl.DT_data("SELECT KDV_PAREKENDE FROM STOK_VERGI GROUP BY KDV_PAREKENDE", "STOK_VERGI")

                    For i = 0 To dtGrup.Rows.Count - 1

                        Dim kmt As String = "INSERT INTO POS_VERGI_GRUP(Grup_No,Oran) VALUES(@Grup_No,@Oran)"
                        Dim cmd As New SqlCommand(kmt, InterConnection, transaction)
                        cmd.Parameters.AddWithValue("@Grup_No", i + 1)
                        ' CInt rounds a fractional rate to the nearest integer (ties go to the
                        ' even one) before it is stored as Oran.
                        cmd.Parameters.AddWithValue("@Oran", CInt(dtGrup.Rows(i)("KDV_PAREKENDE")))
                        cmd.ExecuteNonQuery()

                        ' GROUP BY yields each rate once, so this Add meets no duplicate key.
                        hstblOranlar.Add(dtGrup.Rows(i)("KDV_PAREKENDE"), i + 1)
                    Next

                    For i = 0 To dt.Rows.Count - 1
                        Dim kmt As String = "INSERT INTO POS_VERGI(Dep_No,Oran,Ad,Gida,Gida_Disi,Gecersiz,Gecerlilik,SERVERCOMPANYID,Grup_No) VALUES(@Dep_No,@Oran,@Ad,@Gida,@Gida_Disi,@Gecersiz,@Gecerlilik,@SERVERCOMPANYID,@Grup_No)"
                        Dim cmd As New SqlCommand(kmt, InterConnection, transaction)
                        ' Dep_No is the STOK_VERGI row's KASA_DEPARTMAN_NO, sent as text.
                        cmd.Parameters.AddWithValue("@Dep_No", dt.Rows(i)("KASA_DEPARTMAN_NO").ToString)
                        cmd.Parameters.AddWithValue("@Oran", CInt(dt.Rows(i)("KDV_PAREKENDE").ToString))
                        cmd.Parameters.AddWithValue("@Ad", Mid(dt.Rows(i)("AD").ToString, 1, 20))
                        ' The same fixed Gida, Gida_Disi, Gecersiz and Gecerlilik values are
                        ' written for every department.
                        cmd.Parameters.AddWithValue("@Gida", 1)
                        cmd.Parameters.AddWithValue("@Gida_Disi", 0)
                        cmd.Parameters.AddWithValue("@Gecersiz", 0)
                        cmd.Parameters.AddWithValue("@Gecerlilik", 1)
                        cmd.Parameters.AddWithValue("@SERVERCOMPANYID", SERVERCOMPANYID)
                        ' Looks up the group number assigned above for this row's rate; both sides
                        ' use the same KDV_PAREKENDE column, so the keys match.
                        cmd.Parameters.AddWithValue("@Grup_No", CInt(hstblOranlar(dt.Rows(i)("KDV_PAREKENDE"))))
                        cmd.ExecuteNonQuery()
                        ' Leaves the loop after the row at index 11, so at most the first 12
                        ' STOK_VERGI rows become POS_VERGI rows.
                        If i = 11 Then
                            Exit For
                        End If
                    Next
                    transaction.Commit()
                End Using
            Catch ex As Exception
                transaction.Rollback()
                sonuc = ex.Message.ToString
                MsgBox(sonuc)
            Finally
                InterConnection.Close()
            End Try

        End Using


        Return sonuc
    End Function
    ''' <summary>
    ''' Clears POS_BIRIM through guncelle (committed on its own), then inserts every unit whose
    ''' KARKAS_BIRIM is null or 0, numbered by position. It refills hstblBirimler as it goes.
    ''' Callers ignore the returned string, so product pushes go on even if this fails.
    ''' </summary>
    Private Function BirimGonder() As String
        guncelle("TRUNCATE TABLE POS_BIRIM")
        Dim sonuc As String = "1"
        hstblBirimler.Clear()
        Using dt As DataTable = dbl.DT_data("SELECT ID,AD FROM STOK_BIRIM WHERE ISNULL(KARKAS_BIRIM,0)=0", "STOK_BIRIM")
            InterConnection.Open()
            Dim transaction As SqlTransaction = InterConnection.BeginTransaction
            Try
                ' Birim_No is the row position plus 1. For example, the third unit read gets 3, so
                ' the numbers change whenever the source order or contents change.
                For i = 0 To dt.Rows.Count - 1
                    Dim kmt As String = "INSERT INTO POS_BIRIM(Birim_No,Birim,Alt_Birim,Kayit_Tarihi,SERVERCOMPANYID) VALUES(@Birim_No,@Birim,@Alt_Birim,@Kayit_Tarihi,@SERVERCOMPANYID)"
                    Dim cmd As New SqlCommand(kmt, InterConnection, transaction)
                    cmd.Parameters.AddWithValue("@Birim_No", i + 1)
                    ' POS_BIRIM stores only 10 characters, but the map below is keyed by the full
                    ' AD.
                    cmd.Parameters.AddWithValue("@Birim", Mid(dt.Rows(i)("AD").ToString, 1, 10))
                    cmd.Parameters.AddWithValue("@Alt_Birim", 0)
                    cmd.Parameters.AddWithValue("@Kayit_Tarihi", Now)
                    cmd.Parameters.AddWithValue("@SERVERCOMPANYID", SERVERCOMPANYID)
                    cmd.ExecuteNonQuery()
                    ' For duplicate names the first position wins. If two rows named alike sit at
                    ' indexes 0 and 3, POS_BIRIM gets 1 and 4, but the map keeps 1. Entries added
                    ' before a failure remain in the map after a rollback.
                    If hstblBirimler.ContainsKey(dt.Rows(i)("AD")) = False Then hstblBirimler.Add(dt.Rows(i)("AD"), i + 1)
                Next
                transaction.Commit()

            Catch ex As Exception
                transaction.Rollback()
                sonuc = ex.Message.ToString
                MsgBox(sonuc)
            Finally
                InterConnection.Close()
            End Try
        End Using

        Return sonuc

    End Function
    ''' <summary>
    ''' Turns a chained discount text such as "10+5" into one effective percentage. A running
    ''' multiplier starts at 100 and is scaled by (100 - rate) / 100 for each "+" part. For "10+5"
    ''' that is 100 × 0.90 = 90, then 90 × 0.95 = 85.5, so 14.5 is returned. Non-numeric parts are
    ''' skipped. A part of 100 or more gives 100 or more (for example "150" gives 150), which
    ''' UrunGonder resets to 0.
    ''' </summary>
    Public Function IskontoHesapla(IskMetin As String) As Decimal
        ' Parsing uses the Turkish culture, whose decimal separator is a comma.
        Dim ciCulture As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("TR")
        If IskMetin.Trim = "" Then Return 0
        If IskMetin.Trim = "0" Then Return 0
        Dim iskOranlari() As String = IskMetin.Split("+")
        If iskOranlari.Length = 0 Then Return 0
        Dim CarpanDeger As Decimal = 100
        For Each m As String In iskOranlari
            ' A dot is swapped for the culture's separator first, so "2.5" is read as 2,5, a
            ' two-and-a-half percent rate.
            If IsNumeric(m.Replace(".", ciCulture.NumberFormat.NumberDecimalSeparator)) Then
                Dim oran As Decimal = Convert.ToDecimal(m.Replace(".", ciCulture.NumberFormat.NumberDecimalSeparator), ciCulture)
                CarpanDeger *= (100 - oran) / 100
            End If
        Next
        Return 100 - CarpanDeger
    End Function
    ''' <summary>
    ''' Full product push. It rebuilds POS_URUN, POS_URUNFIYAT and POS_BARKOD from the rows of the
    ''' MARKET_KASA_RENVILIN procedure, as multi-row INSERT texts flushed every 500 products inside
    ''' one transaction. There is one price INSERT buffer per branch number in LOKASYON. Each
    ''' product's price for a branch is read from the result column named after that branch.
    ''' Products without a price are logged to listbox but still inserted. The result is "2" when
    ''' everything committed but a price was missing, "1" on full success, or the error text.
    ''' </summary>
    Public Function UrunGonder(kasaId As ArrayList, kasalarSicilNo As ArrayList, ByRef listbox As ListBox) As String
        Dim EklendiMi As Integer = 0
        Dim sp_Adi As String = "MARKET_KASA_RENVILIN"
        ' Distinct numeric branch numbers greater than 0. Each one must also be a column name in
        ' the procedure result. When there are none, prices come from column "1" and are stored
        ' with Sube_No 1.
        Dim dtSube As DataTable = dbl.DT_data("SELECT DISTINCT KT_SUBE_NO FROM LOKASYON WHERE ISNUMERIC(KT_SUBE_NO)=1 AND KT_SUBE_NO>0", "LOKASYON")
        Dim subeSayisi As Integer = 1
        If dtSube.Rows.Count > 0 Then
            subeSayisi = dtSube.Rows.Count
        End If
        ' One text buffer per branch, with at least one element. Three branches give indexes 0 to
        ' 2, and each index lines up with the same row of dtSube.
        Dim fiyatSqlleri(subeSayisi - 1) As String


        ' Barcodes already emitted. The first row for a barcode wins, and later rows with the same
        ' barcode are skipped.
        Dim dubleBarkodlar As New Hashtable
        Dim hstblBirimKod As New Hashtable
        Dim hstblDepartmanlar As New Hashtable

        Dim sonuc As String = "1"
        Dim dtBirimler As DataTable = dbl.DT_data("SELECT ID,AD FROM STOK_BIRIM WHERE ISNULL(KARKAS_BIRIM,0)=0", "STOK_BIRIM")
        Dim dtVergiler As DataTable = dbl.DT_data("SELECT ID,KASA_DEPARTMAN_NO FROM STOK_VERGI", "STOK_VERGI")
        For i As Integer = 0 To dtBirimler.Rows.Count - 1
            Try
                hstblBirimKod.Add(dtBirimler.Rows(i)("AD").ToString, dtBirimler.Rows(i)("ID").ToString)
            Catch ex As Exception
                'Birim Ad unique olmasına rağmen unique yapılmıyor, yanlış tanımlama yapılmışsa birden fazla aynı kod olabilir    
            End Try

        Next
        ' Maps STOK_VERGI.ID to KASA_DEPARTMAN_NO. Duplicate ids are skipped silently. The map
        ' supplies Dep_No and Toptan_Dep.
        For i As Integer = 0 To dtVergiler.Rows.Count - 1
            Try
                hstblDepartmanlar.Add(dtVergiler.Rows(i)("ID"), dtVergiler.Rows(i)("KASA_DEPARTMAN_NO"))
            Catch ex As Exception
            End Try
        Next
        Dim kmt As String = "EXEC " & sp_Adi
        ' Columns read from each result row: BARKOD, RowId, AD, STOK_VERGI, STOK_BIRIM,
        ' PROMASYON_DISI, ISKONTO, and the price columns named "1" or by branch number.
        Dim dt As DataTable = dbl.DT_data(kmt, "MARKET_KASA_RENVILIN")
        ' Runs and commits the unit push, and refills hstblBirimler, before InterConnection is
        ' opened here. Its own open and close would clash with an open connection.
        BirimGonder()
        InterConnection.Open()
        Dim transaction As SqlTransaction = InterConnection.BeginTransaction()

        Dim urunSql As String = ""
        Dim urunFiyatSql As String = "INSERT INTO POS_URUNFIYAT(URUNID,Stok_Kodu,Sube_No,Fiyat_No,Fiyat,Toptan_Fiyat,Kayit_Tarihi,SERVERCOMPANYID,Birim_No) VALUES "
        Try
            ' The TRUNCATEs run inside the transaction, so a rollback brings the previous product,
            ' price and barcode rows back.
            Call New SqlCommand("TRUNCATE TABLE POS_URUN", InterConnection, transaction).ExecuteNonQuery()
            Call New SqlCommand("TRUNCATE TABLE POS_URUNFIYAT", InterConnection, transaction).ExecuteNonQuery()
            Call New SqlCommand("TRUNCATE TABLE POS_BARKOD", InterConnection, transaction).ExecuteNonQuery()
            Dim gonderildiSayac As Integer = 0
            urunSql = ""
            Dim barkodSql As String = ""
            For i As Integer = 0 To dt.Rows.Count - 1
                ' The duplicate check comes before the numeric check, and only barcodes that pass
                ' both are recorded. A text barcode such as "ABC123" is never emitted.
                If dubleBarkodlar.Contains(dt.Rows(i)("BARKOD").ToString) = True Then
                    Continue For
                End If
                If IsNumeric(dt.Rows(i)("BARKOD").ToString) = False Then
                    Continue For
                End If
                dubleBarkodlar.Add(dt.Rows(i)("BARKOD").ToString, dt.Rows(i)("BARKOD").ToString)

                ' Uses the row index, not a count of accepted rows, so skipped rows leave gaps. If
                ' rows 0 and 2 are accepted, their URUNID values are 1 and 3.
                Dim Urun_No As Integer = i + 1
                Dim stok_kodu As String = dt.Rows(i)("BARKOD")
                Dim PLUNO As String = dt.Rows(i)("RowId").ToString
                ' Quotes become spaces because the name goes straight into a quoted SQL literal.
                Dim Urun_Adi As String = Mid(dt.Rows(i)("AD").ToString, 1, 60).Replace("'", " ")
                Dim Dep_No As String = hstblDepartmanlar(dt.Rows(i)("STOK_VERGI"))
                Dim Birim As String = Mid(dt.Rows(i)("STOK_BIRIM").ToString, 1, 10)
                Dim Tart As Integer = 0

                ' Option Compare Text makes this comparison case-insensitive. With flag "27", a
                ' barcode starting with "27" gets Tart = 1; every other barcode gets 0.
                Select Case Mid(dt.Rows(i)("BARKOD").ToString, 1, 2)
                    Case _TERAZITARTIMBAYRAGI1, _TERAZITARTIMBAYRAGI2, _TERAZITARTIMBAYRAGI3
                        Tart = 1
                End Select
                Dim Fiyat_No As Integer = 1
                Dim Toptan_Dep As String = hstblDepartmanlar(dt.Rows(i)("STOK_VERGI"))
                ' PROMASYON_DISI must convert to Integer. A DBNull here throws, and the whole push
                ' rolls back.
                Dim Promosuz As Integer = dt.Rows(i)("PROMASYON_DISI")
                Dim Puansiz As Integer = 0
                Dim Gecerlilik As Integer = 1
                Dim iskonto As String = ""
                If IsDBNull(dt.Rows(i)("ISKONTO")) = False Then
                    iskonto = dt.Rows(i)("ISKONTO").ToString
                End If
                ' ISKONTO "10+5" gives 14.5. A result of 100 or more, such as from "100", is
                ' replaced by 0.
                Dim Ind_Oran As Decimal = IskontoHesapla(iskonto)
                If Ind_Oran >= 100 Then
                    Ind_Oran = 0
                End If
                ' Stays the unquoted word null, so the column receives SQL NULL when there is no
                ' discount and 1 when there is one.
                Dim Ind_Flag = "null"
                If Ind_Oran > 0 Then
                    Ind_Flag = "1"
                End If
                Dim Secim_Flags As Integer = 0
                ' A unit of "P" (any case, because of Option Compare Text) sets Secim_Flags to 1
                ' in both the product and barcode rows.
                If Birim = "P" Then
                    Secim_Flags = 1
                End If
                ' Exact, case-sensitive lookup of the unit name. A miss gives Nothing, which
                ' equals "" in the tests below. A unit such as "kg" matches "Kg" under Option
                ' Compare Text and then takes the number stored under "KG". Any other miss falls
                ' back to "ADET", then to "Adet".
                Dim Birim_No As String = hstblBirimler(dt.Rows(i)("STOK_BIRIM"))
                If Birim_No = "" AndAlso dt.Rows(i)("STOK_BIRIM") = "Kg" Then
                    Birim_No = hstblBirimler("KG")
                End If
                If Birim_No = "" Then
                    Birim_No = hstblBirimler("ADET")
                    If Birim_No = "" Then
                        Birim_No = hstblBirimler("Adet")
                    End If
                End If

                ' Same timestamp text, to the minute, for this product's rows; it is placed inside
                ' quotes in the SQL.
                Dim Kayit_Tarihi As String = Now.ToString("yyyy-MM-dd HH:mm")
                Dim BarkodItem As String = dt.Rows(i)("BARKOD")

                ' At the start of each batch the product and barcode texts get their INSERT
                ' headers again. Every price buffer is reset to the bare header, so an exact match
                ' with urunFiyatSql later means that branch got no rows in this batch.
                If gonderildiSayac = 0 Then
                    urunSql = "INSERT INTO POS_URUN(URUNID,Stok_Kodu,PLUNO,Urun_Adi,Dep_No,Birim,Tart,Fiyat_No,Toptan_Dep,Promosuz,Puansiz,Gecerlilik,Ind_Flag ,Ind_Oran,Birim_No,Secim_Flags,SERVERCOMPANYID,Kayit_Tarihi,MaksIndOran) VALUES "
                    barkodSql = "INSERT INTO POS_BARKOD(Barkod,Stok_Kodu,Tart,Birim_No,Kayit_Tarihi,SERVERCOMPANYID,Secim_Flags) VALUES "
                    If dtSube.Rows.Count = 0 Then
                        fiyatSqlleri(0) = urunFiyatSql
                    Else
                        For kolon = 0 To dtSube.Rows.Count - 1
                            fiyatSqlleri(kolon) = urunFiyatSql
                        Next
                    End If

                End If

                ' Each product adds "(...)," and the trailing comma is cut off at flush time. The
                ' decimal text has any comma changed to a dot so SQL reads it as one number.
                ' MaksIndOran is always 100.
                urunSql = urunSql & "(" & Urun_No & ",'" & stok_kodu & "'," & PLUNO & ",'" & Urun_Adi & "'," & Dep_No & ",'" & Birim & "'," & Tart & "," & Fiyat_No & "," & Toptan_Dep & "," & Promosuz & "," & Puansiz & "," & Gecerlilik & "," & Ind_Flag & "," & Ind_Oran.ToString("#0.#0").Replace(",", ".") & "," & Birim_No & "," & Secim_Flags & "," & SERVERCOMPANYID & ",'" & Kayit_Tarihi & "',100),"
                barkodSql = barkodSql & "('" & BarkodItem & "','" & stok_kodu & "'," & Tart & "," & Birim_No & ",'" & Kayit_Tarihi & "'," & SERVERCOMPANYID & "," & Secim_Flags & "),"

                ' With no branches, the price comes from column "1". A DBNull is not Nothing, so
                ' it reaches the Decimal conversion, throws, and is logged like a missing price.
                If dtSube.Rows.Count = 0 Then
                    Dim Fiyat As Decimal = 0
                    Try
                        Fiyat = IIf(IsNothing(dt.Rows(i)("1")) = True, 0, dt.Rows(i)("1"))
                        ' A zero price is thrown on purpose so the Catch logs the product and sets
                        ' EklendiMi. The product and barcode rows are still sent, with no price
                        ' row.
                        If Fiyat = 0 Then
                            Throw New ArgumentException("Fiyat yok", "FIYATYOK")
                        End If

                        ' Fiyat and Toptan_Fiyat get the same value, with the decimal separator
                        ' forced to a dot, under Sube_No 1 and Fiyat_No 1.
                        Dim FiyatMetin As String = Fiyat.ToString("#0.#000000").Replace(",", ".")
                        fiyatSqlleri(0) = fiyatSqlleri(0) & "(" & Urun_No & ",'" & stok_kodu & "',1,1," & FiyatMetin & "," & FiyatMetin & " ,'" & Kayit_Tarihi & "'," & SERVERCOMPANYID & "," & Birim_No & "),"
                    Catch ex As Exception
                        listbox.Items.Add(DateTime.Now.ToString("dd-MM-yyyy HH:mm") & " : Fiyatsız ürün. " & Urun_Adi & "-" & Birim)
                        EklendiMi = 1
                    End Try
                Else
                    ' Reads the column named after each branch, so branch 3 reads column "3".
                    ' DBNull becomes 0 and is logged. A branch with no such column makes the
                    ' DataRow indexer throw an ArgumentException, which is also caught and logged
                    ' as an unpriced product.
                    For kolon = 0 To dtSube.Rows.Count - 1

                        Dim fiyat As Decimal = 0
                        Try
                            fiyat = IIf(IsDBNull(dt.Rows(i)(dtSube.Rows(kolon)("KT_SUBE_NO").ToString)) = True, 0, dt.Rows(i)(dtSube.Rows(kolon)("KT_SUBE_NO").ToString))
                            If fiyat = 0 Then
                                Throw New ArgumentException("Parameter cannot be null", "original")
                            End If
                            Dim fiyatMetin As String = fiyat.ToString("#0.#000000").Replace(",", ".")
                            fiyatSqlleri(kolon) = fiyatSqlleri(kolon) & "(" & Urun_No & ",'" & stok_kodu & "'," & dtSube.Rows(kolon)("KT_SUBE_NO") & ",1," & fiyatMetin & "," & fiyatMetin & " ,'" & Kayit_Tarihi & "'," & SERVERCOMPANYID & "," & Birim_No & "),"
                        Catch ex As Exception
                            listbox.Items.Add(DateTime.Now.ToString("dd-MM-yyyy HH:mm") & " : Fiyatsız ürün - " & Urun_Adi & "-" & Birim)
                            EklendiMi = 1
                        End Try
                    Next
                End If

                ' Flushes every 500 accepted products, which keeps each multi-row VALUES list
                ' under SQL Server's limit of 1000 rows. Order: trailing commas cut, product rows,
                ' barcode rows, then each non-empty price buffer. CommandTimeout 0 means no time
                ' limit.
                gonderildiSayac += 1
                If gonderildiSayac = 500 Then
                    urunSql = urunSql.Substring(0, urunSql.Length - 1)
                    barkodSql = barkodSql.Substring(0, barkodSql.Length - 1)
                    Dim urunInsert As New SqlCommand(urunSql, InterConnection, transaction)
                    Dim barkodInsert As New SqlCommand(barkodSql, InterConnection, transaction)

                    urunInsert.CommandTimeout = 0
                    barkodInsert.CommandTimeout = 0

                    urunInsert.ExecuteNonQuery()
                    barkodInsert.ExecuteNonQuery()
                    For d As Integer = 0 To fiyatSqlleri.Count - 1
                        ' A buffer still equal to the header means no product in this batch had a
                        ' price for that branch; running it would leave an INSERT with no VALUES
                        ' rows.
                        If fiyatSqlleri(d).Equals(urunFiyatSql) Then
                            Continue For
                        End If

                        fiyatSqlleri(d) = fiyatSqlleri(d).Substring(0, fiyatSqlleri(d).Length - 1)
                        Dim cmd As New SqlCommand(fiyatSqlleri(d), InterConnection, transaction)
                        cmd.CommandTimeout = 0
                        cmd.ExecuteNonQuery()
                    Next

                    ' Clearing urunSql tells the code after the loop that nothing is pending. With
                    ' exactly 500 products everything is flushed here, and the block after the
                    ' loop is skipped.
                    urunSql = ""
                    barkodSql = ""
                    gonderildiSayac = 0
                End If
            Next
            ' Sends the last partial batch. With 1234 products, two batches of 500 go out in the
            ' loop and 234 go out here.
            If urunSql.Equals("") = False Then
                urunSql = urunSql.Substring(0, urunSql.Length - 1)
                barkodSql = barkodSql.Substring(0, barkodSql.Length - 1)
                Dim urunInsert As New SqlCommand(urunSql, InterConnection, transaction)
                Dim barkodInsert As New SqlCommand(barkodSql, InterConnection, transaction)
                urunInsert.CommandTimeout = 0
                barkodInsert.CommandTimeout = 0
                urunInsert.ExecuteNonQuery()
                barkodInsert.ExecuteNonQuery()
                For d As Integer = 0 To fiyatSqlleri.Count - 1
                    If fiyatSqlleri(d).Equals(urunFiyatSql) Then
                        Continue For
                    End If
                    fiyatSqlleri(d) = fiyatSqlleri(d).Substring(0, fiyatSqlleri(d).Length - 1)
                    Dim cmd As New SqlCommand(fiyatSqlleri(d), InterConnection, transaction)
                    cmd.CommandTimeout = 0
                    cmd.ExecuteNonQuery()
                Next

            End If

            transaction.Commit()

        Catch ex As Exception
            ' Any failure undoes all three tables, shows the last product SQL text in a message
            ' box, and returns the error.
            transaction.Rollback()
            MessageBox.Show(urunSql)
            sonuc = ex.Message.ToString
        Finally
            InterConnection.Close()
        End Try

        InterConnection.Close()
        ' Queues message 7 for each register whether the push succeeded or not.
        MesajGonder(7, kasaId)

        If sonuc = "1" Then
            listbox.Items.Add("Gönderim başarıyla tamamlandı.")
        End If
        ' The Integer 2 is converted to the String "2", which tells the caller the data committed
        ' but at least one price was missing.
        If sonuc = "1" AndAlso EklendiMi = 1 Then
            Return 2
        Else
            Return sonuc
        End If

    End Function
    ''' <summary>
    ''' Rebuilds POS_ETIKET from each register's POS_MENU: menu details are matched to a register
    ''' whose PC_AD.AD equals its SicilNo. Every key goes under the one group, ID 1, named "Etiket".
    ''' kasaId must run parallel to SicilNo, since kasaId(i) is the register for SicilNo(i). Both
    ''' tables are cleared by guncelle, and those clears are committed before the transaction
    ''' starts.
    ''' </summary>
    Friend Function SendFastButtonsFromErp12PosMenu(ByVal SicilNo As ArrayList, kasaId As ArrayList) As String
        Dim Kasa As New ArrayList
        Dim sonuc As String = "1"
        guncelle("TRUNCATE TABLE POS_ETIKET_GRUP")
        guncelle("TRUNCATE TABLE POS_ETIKET")
        InterConnection.Open()
        Dim transaction As SqlTransaction = InterConnection.BeginTransaction
        Try
            Dim sql As String = "INSERT INTO POS_ETIKET_GRUP(ID,Grup_Adi,Grup_Sira) VALUES(@ID,@Grup_Adi,@Grup_Sira)"
            Dim cmd As New SqlCommand(sql, InterConnection, transaction)
            cmd.Parameters.AddWithValue("@ID", 1)
            cmd.Parameters.AddWithValue("@Grup_Adi", "Etiket")
            cmd.Parameters.AddWithValue("@Grup_Sira", 1)
            cmd.ExecuteNonQuery()
            For i = 0 To SicilNo.Count - 1

                ' Tus_No comes from ROW_NUMBER over the detail ID, so keys are numbered 1, 2, 3 …
                ' per register in detail order. The register name is joined into the SQL with its
                ' quotes doubled.
                Dim dt As DataTable = dbl.DT_data("SELECT ROW_NUMBER() OVER (ORDER BY D.ID) AS ID, D.FK_STOK_BARKOD_HM AS FK_STOK_BARKOD FROM POS_MENU M INNER JOIN POS_MENU_DETAY D ON M.ID=D.POS_MENU INNER JOIN PC_AD P ON P.ID=M.PC_AD WHERE P.AD='" + Replace(SicilNo(i), "'", "''") + "' ORDER BY D.ID", "POS_MENU")
                If dt Is Nothing = False Then
                    For j = 0 To dt.Rows.Count - 1
                        sql = "INSERT INTO POS_ETIKET(SERVERCOMPANYID,Grup_ID,Tus_No,Barkod,Sube_No,Sicil_No) VALUES(@SERVERCOMPANYID,@Grup_ID,@Tus_No,@Barkod,@Sube_No,@Sicil_No)"
                        cmd = New SqlCommand(sql, InterConnection, transaction)
                        cmd.Parameters.AddWithValue("@SERVERCOMPANYID", SERVERCOMPANYID)
                        cmd.Parameters.AddWithValue("@Grup_ID", 1)
                        cmd.Parameters.AddWithValue("@Tus_No", dt.Rows(j)("ID").ToString)
                        cmd.Parameters.AddWithValue("@Barkod", dt.Rows(j)("FK_STOK_BARKOD").ToString)
                        cmd.Parameters.AddWithValue("@Sube_No", 1)
                        cmd.Parameters.AddWithValue("@Sicil_No", SicilNo(i))
                        cmd.ExecuteNonQuery()

                        ' Collects each register that received at least one key, once, so message
                        ' 251 goes only to those.
                        If Not Kasa.Contains(kasaId(i)) Then
                            Kasa.Add(kasaId(i))
                        End If

                    Next
                End If
            Next
            transaction.Commit()
        Catch ex As Exception
            transaction.Rollback()
            sonuc = ex.Message.ToString
        Finally
            InterConnection.Close()
            ' Sent from Finally, so registers that got rows before a failure are still notified
            ' after the rollback.
            If Kasa.Count > 0 Then
                MesajGonder(251, Kasa)
            End If
        End Try
        Return sonuc
    End Function
    ''' <summary>
    ''' Pushes only the products in dtDegisenler into POS_TEKURUN, POS_TEKURUNFIYAT and
    ''' POS_TEKBARKOD. The table is expected to have the same columns as the full push plus AKTIF.
    ''' Unlike UrunGonder it uses one parameterized INSERT per row and no batching, but the same
    ''' branch-column price lookup. Message 123 and the "2" result happen only when the transaction
    ''' commits.
    ''' </summary>
    Public Function TekUrunGonder(kasaId As ArrayList, kasalarSicilNo As ArrayList, tarihli As Integer, bastar As String, bittar As String, ByRef listbox As ListBox, ByRef dtDegisenler As DataTable) As String

        Dim EklendiMi As Integer = 0


        Dim dtSube As DataTable = dbl.DT_data("SELECT DISTINCT KT_SUBE_NO FROM LOKASYON WHERE ISNUMERIC(KT_SUBE_NO)=1 AND KT_SUBE_NO>0", "LOKASYON")
        Dim subeSayisi As Integer = 1
        If dtSube.Rows.Count > 0 Then
            subeSayisi = dtSube.Rows.Count
        End If

        Dim dubleBarkodlar As New Hashtable
        Dim hstblBirimKod As New Hashtable
        Dim hstblDepartmanlar As New Hashtable

        Dim sonuc As String = "1"
        Dim dtBirimler As DataTable = dbl.DT_data("SELECT ID,AD FROM STOK_BIRIM WHERE ISNULL(KARKAS_BIRIM,0)=0", "STOK_BIRIM")
        Dim dtVergiler As DataTable = dbl.DT_data("SELECT ID,KASA_DEPARTMAN_NO FROM STOK_VERGI", "STOK_VERGI")
        For i As Integer = 0 To dtBirimler.Rows.Count - 1
            Try
                hstblBirimKod.Add(dtBirimler.Rows(i)("AD").ToString, dtBirimler.Rows(i)("ID").ToString)
            Catch ex As Exception
                'Birim Ad unique olmasına rağmen unique yapılmıyor, yanlış tanımlama yapılmışsa birden fazla aynı kod olabilir    
            End Try

        Next
        For i As Integer = 0 To dtVergiler.Rows.Count - 1
            Try
                hstblDepartmanlar.Add(dtVergiler.Rows(i)("ID"), dtVergiler.Rows(i)("KASA_DEPARTMAN_NO"))
            Catch ex As Exception
            End Try
        Next

        Dim dt As DataTable = dtDegisenler


        ' Unit numbers are rebuilt and committed before the connection is opened here, as in
        ' UrunGonder.
        BirimGonder()
        InterConnection.Open()
        Dim Barkod As String = ""
        Dim transaction As SqlTransaction = InterConnection.BeginTransaction()
        Try
            Call New SqlCommand("TRUNCATE TABLE POS_TEKURUN", InterConnection, transaction).ExecuteNonQuery()
            Call New SqlCommand("TRUNCATE TABLE POS_TEKURUNFIYAT", InterConnection, transaction).ExecuteNonQuery()
            Call New SqlCommand("TRUNCATE TABLE POS_TEKBARKOD", InterConnection, transaction).ExecuteNonQuery()
            For i As Integer = 0 To dt.Rows.Count - 1
                ' A barcode is recorded only at the end of its block, so a repeated barcode later
                ' in the table is skipped.
                If dubleBarkodlar.Contains(dt.Rows(i)("BARKOD").ToString) = False Then
                    'Ürün Tablosu
                    Dim sql As String = "INSERT INTO POS_TEKURUN(Pasif, Stok_Kodu, PLUNO, Urun_Adi, Dep_No, Birim, Tart, Fiyat_No, Toptan_Dep, Promosuz, Gecerlilik, Ind_Oran, Secim_Flags, SERVERCOMPANYID, Kayit_Tarihi) VALUES(@Pasif,@Stok_Kodu,@PLUNO,@Urun_Adi,@Dep_No,@Birim,@Tart,@Fiyat_No,@Toptan_Dep,@Promosuz,@Gecerlilik,@Ind_Oran,@Secim_Flags,@SERVERCOMPANYID,@Kayit_Tarihi);Select SCOPE_IDENTITY()"
                    Dim cmd As New SqlCommand(sql, InterConnection, transaction)
                    cmd.CommandTimeout = 0
                    ' AKTIF True becomes Pasif "0" and False becomes "1". A DBNull AKTIF fails the
                    ' Boolean conversion and rolls back the whole push.
                    cmd.Parameters.AddWithValue("@Pasif", BoolCevir(dt.Rows(i)("AKTIF")))
                    cmd.Parameters.AddWithValue("@Stok_Kodu", dt.Rows(i)("BARKOD").ToString)
                    cmd.Parameters.AddWithValue("@PLUNO", dt.Rows(i)("RowId").ToString)
                    cmd.Parameters.AddWithValue("@Urun_Adi", Mid(dt.Rows(i)("AD").ToString, 1, 60))
                    cmd.Parameters.AddWithValue("@Dep_No", hstblDepartmanlar(dt.Rows(i)("STOK_VERGI")))
                    cmd.Parameters.AddWithValue("@Birim", Mid(dt.Rows(i)("STOK_BIRIM").ToString, 1, 10))
                    Select Case Mid(dt.Rows(i)("BARKOD").ToString, 1, 2)
                        Case _TERAZITARTIMBAYRAGI1, _TERAZITARTIMBAYRAGI2, _TERAZITARTIMBAYRAGI3
                            cmd.Parameters.AddWithValue("@Tart", 1)
                        Case Else
                            cmd.Parameters.AddWithValue("@Tart", 0)
                    End Select


                    cmd.Parameters.AddWithValue("@Fiyat_No", 1)
                    cmd.Parameters.AddWithValue("@Toptan_Dep", hstblDepartmanlar(dt.Rows(i)("STOK_VERGI")))
                    cmd.Parameters.AddWithValue("@Promosuz", dt.Rows(i)("PROMASYON_DISI"))
                    cmd.Parameters.AddWithValue("@Gecerlilik", 1)
                    ' No discount is worked out on this path; Ind_Oran is always 0.
                    cmd.Parameters.AddWithValue("@Ind_Oran", 0)
                    If dt.Rows(i)("STOK_BIRIM").ToString = "P" Then
                        cmd.Parameters.AddWithValue("@Secim_Flags", 1)
                    Else
                        cmd.Parameters.AddWithValue("@Secim_Flags", 0)
                    End If
                    cmd.Parameters.AddWithValue("@Kayit_Tarihi", Now)
                    cmd.Parameters.AddWithValue("@SERVERCOMPANYID", SERVERCOMPANYID)
                    cmd.ExecuteScalar().ToString()

                    'Fiyat Tablosu
                    If dtSube.Rows.Count = 0 Then
                        Try
                            Dim fiyat As Decimal = IIf(IsDBNull(dt.Rows(i)("1")) = True, 0, dt.Rows(i)("1"))
                            ' Holds the unit, not the barcode, and that unit is what the log line
                            ' prints after the name.
                            Barkod = dt.Rows(i)("STOK_BIRIM")
                            If fiyat = 0 Then
                                Throw New ArgumentException("Fiyat yok", "FİYATYOK")
                            End If
                            Dim fiyatMetin As String = fiyat.ToString("#0.#000000").Replace(",", ".")
                            Dim sqlFiyat As String = "INSERT INTO POS_TEKURUNFIYAT(Stok_Kodu,Sube_No,Fiyat_No,Fiyat,Toptan_Fiyat,Kayit_Tarihi,SERVERCOMPANYID,Birim_No) VALUES(@Stok_Kodu,1,1,@Fiyat,@Toptan_Fiyat,@Kayit_Tarihi,@SERVERCOMPANYID,@Birim_No)"
                            Dim cmdFiyat As New SqlCommand(sqlFiyat, InterConnection, transaction)
                            cmd.CommandTimeout = 0
                            cmdFiyat.Parameters.AddWithValue("@Stok_Kodu", dt.Rows(i)("BARKOD").ToString)
                            ' The price goes as dot-formatted text, and SQL Server converts it to
                            ' the column type.
                            cmdFiyat.Parameters.AddWithValue("@Fiyat", fiyatMetin)
                            cmdFiyat.Parameters.AddWithValue("@Toptan_Fiyat", fiyatMetin)
                            cmdFiyat.Parameters.AddWithValue("@Kayit_Tarihi", Now)
                            cmdFiyat.Parameters.AddWithValue("@SERVERCOMPANYID", SERVERCOMPANYID)
                            ' Exact unit lookup with no Kg/ADET fallback, unlike UrunGonder.
                            cmdFiyat.Parameters.AddWithValue("@Birim_No", hstblBirimler(dt.Rows(i)("STOK_BIRIM")))

                            cmdFiyat.ExecuteNonQuery()

                        Catch ex As Exception
                            listbox.Items.Add(DateTime.Now.ToString("dd-MM-yyyy HH:mm") & " : Fiyatsız ürün. " & Mid(dt.Rows(i)("AD").ToString, 1, 60) & "-" & Barkod)
                            EklendiMi = 1
                        End Try
                    Else
                        For j As Integer = 0 To dtSube.Rows.Count - 1
                            Try
                                ' Same per-branch lookup as UrunGonder. A missing branch column or
                                ' a zero or DBNull price is logged, and the product row stays.
                                Dim fiyat As Decimal = IIf(IsDBNull(dt.Rows(i)(dtSube.Rows(j)("KT_SUBE_NO").ToString)) = True, 0, dt.Rows(i)(dtSube.Rows(j)("KT_SUBE_NO").ToString))
                                Barkod = dt.Rows(i)("STOK_BIRIM")
                                If fiyat = 0 Then
                                    Throw New ArgumentException("Fiyat yok", "FİYATYOK")
                                End If
                                Dim fiyatMetin As String = fiyat.ToString("#0.#000000").Replace(",", ".")

                                Dim sqlFiyat As String = "INSERT INTO POS_TEKURUNFIYAT(Stok_Kodu,Sube_No,Fiyat_No,Fiyat,Toptan_Fiyat,Kayit_Tarihi,SERVERCOMPANYID,Birim_No) VALUES(@Stok_Kodu,@Sube_No,1,@Fiyat,@Toptan_Fiyat,@Kayit_Tarihi,@SERVERCOMPANYID,@Birim_No)"
                                Dim cmdFiyat As New SqlCommand(sqlFiyat, InterConnection, transaction)
                                cmd.CommandTimeout = 0
                                cmdFiyat.Parameters.AddWithValue("@Stok_Kodu", dt.Rows(i)("BARKOD").ToString)
                                cmdFiyat.Parameters.AddWithValue("@Sube_No", dtSube.Rows(j)("KT_SUBE_NO"))
                                cmdFiyat.Parameters.AddWithValue("@Fiyat", fiyatMetin)
                                cmdFiyat.Parameters.AddWithValue("@Toptan_Fiyat", fiyatMetin)
                                cmdFiyat.Parameters.AddWithValue("@Kayit_Tarihi", Now)
                                cmdFiyat.Parameters.AddWithValue("@SERVERCOMPANYID", SERVERCOMPANYID)
                                cmdFiyat.Parameters.AddWithValue("@Birim_No", hstblBirimler(dt.Rows(i)("STOK_BIRIM")))

                                cmdFiyat.ExecuteNonQuery()

                            Catch ex As Exception
                                listbox.Items.Add(DateTime.Now.ToString("dd-MM-yyyy HH:mm") & " : Fiyatsız ürün. " & Mid(dt.Rows(i)("AD").ToString, 1, 60) & "-" & Barkod)
                                EklendiMi = 1
                            End Try
                        Next
                    End If
                    'Barkod Tablosu

                    sql = "INSERT INTO POS_TEKBARKOD(Pasif,Barkod,Stok_Kodu,Tart,Birim_No,Kayit_Tarihi,SERVERCOMPANYID,Secim_Flags) VALUES(@Pasif,@Barkod,@Stok_Kodu,@Tart,@Birim_No,@Kayit_Tarihi,@SERVERCOMPANYID,@Secim_Flags)"
                    ' Reuses cmd for the barcode row, which mirrors the product row's Pasif, Tart
                    ' and Secim_Flags.
                    cmd = New SqlCommand(sql, InterConnection, transaction)
                    cmd.CommandTimeout = 0
                    cmd.Parameters.AddWithValue("@Pasif", BoolCevir(dt.Rows(i)("AKTIF")))
                    cmd.Parameters.AddWithValue("@Barkod", dt.Rows(i)("BARKOD").ToString)
                    cmd.Parameters.AddWithValue("@Stok_Kodu", dt.Rows(i)("BARKOD").ToString)
                    Select Case Mid(dt.Rows(i)("BARKOD").ToString, 1, 2)
                        Case _TERAZITARTIMBAYRAGI1, _TERAZITARTIMBAYRAGI2, _TERAZITARTIMBAYRAGI3
                            cmd.Parameters.AddWithValue("@Tart", 1)
                        Case Else
                            cmd.Parameters.AddWithValue("@Tart", 0)
                    End Select
                    cmd.Parameters.AddWithValue("@Birim_No", hstblBirimler(dt.Rows(i)("STOK_BIRIM")))
                    cmd.Parameters.AddWithValue("@Kayit_Tarihi", Now)
                    cmd.Parameters.AddWithValue("@SERVERCOMPANYID", SERVERCOMPANYID)
                    If dt.Rows(i)("STOK_BIRIM").ToString = "P" Then
                        cmd.Parameters.AddWithValue("@Secim_Flags", 1)
                    Else
                        cmd.Parameters.AddWithValue("@Secim_Flags", 0)
                    End If

                    cmd.ExecuteNonQuery()

                    dubleBarkodlar.Add(dt.Rows(i)("BARKOD").ToString, dt.Rows(i)("BARKOD").ToString)

                End If
            Next
            transaction.Commit()

        Catch ex As Exception
            transaction.Rollback()
            sonuc = ex.Message.ToString
        Finally
            InterConnection.Close()
        End Try

        ' Nothing is queued after a rollback. After a commit, "2" signals that a price was
        ' missing.
        If sonuc = "1" Then
            MesajGonder(123, kasaId)
            If EklendiMi = 1 Then
                Return 2
            End If
        End If

        Return sonuc


    End Function
    ''' <summary>
    ''' Turns an active flag into Pasif text: True gives "0" and False gives "1".
    ''' </summary>
    Private Function BoolCevir(ByVal bool As Boolean) As String
        Try
            If bool = True Then
                Return "0"
            Else
                Return "1"
            End If
        Catch ex As Exception
            Return "0"
        End Try
    End Function

    ''' <summary>
    ''' islemTuru 0 copies the hot-menu keys that have no group into group 1, once for every
    ''' SicilNo, using the menu row ID as Tus_No. Any other value builds one group per top-level
    ''' STOK_GRUP with KISAYOL=1, ordered by SIRA, with up to 100 shortcut barcodes as keys 1..n for
    ''' every SicilNo. Both paths clear the tables with guncelle first and queue message 251 from
    ''' Finally.
    ''' </summary>
    Public Function EtiketGonder(ByVal SicilNo As ArrayList, kasaId As ArrayList, islemTuru As Integer) As String
        Dim sonuc As String = "1"
        If islemTuru = 0 Then
            guncelle("TRUNCATE TABLE POS_ETIKET_GRUP")
            guncelle("TRUNCATE TABLE POS_ETIKET")
            InterConnection.Open()
            Dim transaction As SqlTransaction = InterConnection.BeginTransaction
            Try
                Dim sql As String = "INSERT INTO POS_ETIKET_GRUP(ID,Grup_Adi,Grup_Sira) VALUES(@ID,@Grup_Adi,@Grup_Sira)"
                Dim cmd As New SqlCommand(sql, InterConnection, transaction)
                cmd.Parameters.AddWithValue("@ID", 1)
                cmd.Parameters.AddWithValue("@Grup_Adi", "Etiket")
                cmd.Parameters.AddWithValue("@Grup_Sira", 1)
                cmd.ExecuteNonQuery()
                ' Read through dbl while the transaction on InterConnection is open; that read is
                ' not part of the transaction.
                Dim dt As DataTable = dbl.DT_data("Select ID,FK_STOK_BARKOD FROM POS_HIZLI_MENU WHERE POS_HIZLI_MENU_GRUP IS NULL", "POS_HIZLI_MENU")

                For j = 0 To dt.Rows.Count - 1
                    For i = 0 To SicilNo.Count - 1
                        sql = "INSERT INTO POS_ETIKET(SERVERCOMPANYID,Grup_ID,Tus_No,Barkod,Sube_No,Sicil_No) VALUES(@SERVERCOMPANYID,@Grup_ID,@Tus_No,@Barkod,@Sube_No,@Sicil_No)"
                        cmd = New SqlCommand(sql, InterConnection, transaction)
                        cmd.Parameters.AddWithValue("@SERVERCOMPANYID", SERVERCOMPANYID)
                        cmd.Parameters.AddWithValue("@Grup_ID", 1)
                        cmd.Parameters.AddWithValue("@Tus_No", dt.Rows(j)("ID").ToString)
                        cmd.Parameters.AddWithValue("@Barkod", dt.Rows(j)("FK_STOK_BARKOD").ToString)
                        cmd.Parameters.AddWithValue("@Sube_No", 1)
                        cmd.Parameters.AddWithValue("@Sicil_No", SicilNo(i))
                        cmd.ExecuteNonQuery()
                    Next

                Next
                transaction.Commit()

            Catch ex As Exception
                transaction.Rollback()
                sonuc = ex.Message.ToString
            Finally
                InterConnection.Close()
                MesajGonder(251, kasaId)
            End Try
            Return sonuc
        End If
        guncelle("TRUNCATE TABLE POS_ETIKET_GRUP")
        guncelle("TRUNCATE TABLE POS_ETIKET")
        Dim dt1 As DataTable = dbl.DT_data("Select  ID,AD  FROM STOK_GRUP WHERE KISAYOL=1 And USTID=0 ORDER BY SIRA ASC", "STOK_GRUP")

        InterConnection.Open()
        Dim transaction1 As SqlTransaction = InterConnection.BeginTransaction
        Try


            For i = 0 To dt1.Rows.Count - 1
                Dim Sql1 As String = "INSERT INTO POS_ETIKET_GRUP(ID,Grup_Adi,Grup_Sira) VALUES(@ID,@Grup_Adi,@Grup_Sira)"
                Dim comand1 As New SqlCommand(Sql1, InterConnection, transaction1)
                comand1.Parameters.AddWithValue("@ID", i + 1)
                ' Group IDs and Grup_Sira both follow SIRA order as 1, 2, 3 …, and names keep 20
                ' characters.
                comand1.Parameters.AddWithValue("@Grup_Adi", Mid(dt1.Rows(i)("AD"), 1, 20))
                comand1.Parameters.AddWithValue("@Grup_Sira", i + 1)
                comand1.ExecuteNonQuery()
                ' TOP (100) has no ORDER BY, so which 100 barcodes are chosen, and their key
                ' numbers, depend on the order the server returns them in.
                Dim dt As DataTable = dbl.DT_data("Select TOP (100) STOK.AD, STOK_BARKOD.BARKOD FROM STOK INNER JOIN STOK_STOK_BIRIM On STOK.ID = STOK_STOK_BIRIM.STOK INNER JOIN STOK_BARKOD On STOK_STOK_BIRIM.ID = STOK_BARKOD.STOK_STOK_BIRIM WHERE STOK.KISAYOL =1 And STOK.STOK_GRUP = " + dt1.Rows(i)("ID").ToString, "STOK_BARKOD")

                For j = 0 To dt.Rows.Count - 1
                    For i1 = 0 To SicilNo.Count - 1
                        Dim sql As String = "INSERT INTO POS_ETIKET(SERVERCOMPANYID,Grup_ID,Tus_No,Barkod,Sube_No,Sicil_No) VALUES(@SERVERCOMPANYID,@Grup_ID,@Tus_No,@Barkod,@Sube_No,@Sicil_No)"
                        Dim comand As New SqlCommand(sql, InterConnection, transaction1)
                        comand.Parameters.AddWithValue("@SERVERCOMPANYID", SERVERCOMPANYID)
                        ' Links each key to the group inserted just above; Tus_No restarts at 1 in
                        ' each group.
                        comand.Parameters.AddWithValue("@Grup_ID", i + 1)
                        comand.Parameters.AddWithValue("@Tus_No", j + 1)
                        comand.Parameters.AddWithValue("@Barkod", dt.Rows(j)("BARKOD").ToString)
                        comand.Parameters.AddWithValue("@Sube_No", 1)
                        comand.Parameters.AddWithValue("@Sicil_No", SicilNo(i1))
                        comand.ExecuteNonQuery()
                    Next
                Next
            Next
            transaction1.Commit()
        Catch ex As Exception
            transaction1.Rollback()
            sonuc = ex.Message.ToString
        Finally
            InterConnection.Close()
            MesajGonder(251, kasaId)
        End Try
        Return sonuc
    End Function
    ''' <summary>
    ''' Touch-screen layout for one register. With exactly one SicilNo its groups are read;
    ''' otherwise the group query uses SICILNO '0'. Each group becomes ID i+1 with Grup_Sira 1, and
    ''' its POS_HIZLI_MENU rows become keys 1..n. Every key row gets the group position as Sube_No
    ''' and the first SicilNo as Sicil_No.
    ''' </summary>
    Public Function EtiketGonderDokunmatik(ByVal SicilNo As ArrayList, kasaId As ArrayList, islemTuru As Integer) As String
        Dim sonuc As String = "1"
        guncelle("TRUNCATE TABLE POS_ETIKET_GRUP")
        guncelle("TRUNCATE TABLE POS_ETIKET")
        Dim sicil As String = "0"
        If SicilNo.Count = 1 Then
            sicil = SicilNo(0)
        End If
        Dim dt As DataTable = dbl.DT_data("Select ID,AD FROM POS_HIZLI_MENU_GRUP WHERE SICILNO='" & Replace(sicil, "'", "''") & "'", "tablo")

        InterConnection.Open()
        Dim transaction1 As SqlTransaction = InterConnection.BeginTransaction
        Try
            For i = 0 To dt.Rows.Count - 1
                Dim Sql2 As String = "INSERT INTO POS_ETIKET_GRUP(ID,Grup_Adi,Grup_Sira) VALUES(@ID,@Grup_Adi,@Grup_Sira)"
                Dim comand1 As New SqlCommand(Sql2, InterConnection, transaction1)
                comand1.Parameters.AddWithValue("@ID", i + 1)
                comand1.Parameters.AddWithValue("@Grup_Adi", dt.Rows(i)("AD"))
                comand1.Parameters.AddWithValue("@Grup_Sira", 1)
                comand1.ExecuteNonQuery()

                ' The group ID is joined into the query as a quoted literal.
                Dim dt1 As DataTable = dbl.DT_data("SELECT * FROM POS_HIZLI_MENU WHERE POS_HIZLI_MENU_GRUP='" & dt.Rows(i)("ID") & "'", "tablo")
                For j = 0 To dt1.Rows.Count - 1
                    Dim sql As String = "INSERT INTO POS_ETIKET(SERVERCOMPANYID,Grup_ID,Tus_No,Barkod,Sube_No,Sicil_No) VALUES(@SERVERCOMPANYID,@Grup_ID,@Tus_No,@Barkod,@Sube_No,@Sicil_No)"
                    Dim comand As New SqlCommand(sql, InterConnection, transaction1)
                    comand.Parameters.AddWithValue("@SERVERCOMPANYID", SERVERCOMPANYID)
                    comand.Parameters.AddWithValue("@Grup_ID", i + 1)
                    comand.Parameters.AddWithValue("@Tus_No", j + 1)
                    comand.Parameters.AddWithValue("@Barkod", dt1.Rows(j)("FK_STOK_BARKOD").ToString)
                    comand.Parameters.AddWithValue("@Sube_No", i + 1)
                    comand.Parameters.AddWithValue("@Sicil_No", SicilNo(0))
                    comand.ExecuteNonQuery()
                Next
            Next
            transaction1.Commit()
        Catch ex As Exception
            transaction1.Rollback()
            sonuc = ex.Message.ToString
        Finally
            InterConnection.Close()
            MesajGonder(251, kasaId)
        End Try
        Return sonuc
    End Function
    ''' <summary>
    ''' Only queues message code 5 for each register and writes no table; since nothing is assigned
    ''' to the result, it returns Nothing.
    ''' </summary>
    Public Function KoordinatGonder(ByVal kasaId As ArrayList) As String
        MesajGonder(5, kasaId)
    End Function
    ''' <summary>
    ''' Rebuilds POS_CARI and POS_MUSTERIKART from customers with a non-empty retail card number.
    ''' Both tables are cleared through guncelle first, and those clears stay even if the inserts
    ''' roll back. The inner joins leave out customers missing an address row. A customer with
    ''' several address rows appears several times, and only the first row per card number is used.
    ''' Message 8 is queued from Finally.
    ''' </summary>
    Public Function CariGonder(ByVal kasaId As ArrayList) As String

        guncelle("TRUNCATE TABLE POS_CARI")
        guncelle("TRUNCATE TABLE POS_MUSTERIKART")
        Dim sonuc As String = "1"


        Dim kmt As String
        InterConnection.Open()
        Dim transaction As SqlTransaction = InterConnection.BeginTransaction()
        ' Holds the row being written so the error text can add its second column, which is AD in
        ' the SELECT order.
        Dim kontrolSatiri As DataRow
        kmt = "SELECT DISTINCT CARI.ID,CARI.AD, CARI_PERAKENDE.KARTNO, CARI.ISKONTO, CARI.STOK_FIYAT_AD, CARI.VERGI_NUMARASI, CARI.VERGI_DAIRESI, CARI.EMAIL,CARI.WEB,CARI_ADRES_W.ADRES,CARI_ADRES_W.ILCE,CARI_ADRES_W.IL,CARI_ADRES.TELEFON, CARI_ADRES.TELEFON_CEP FROM CARI_PERAKENDE INNER JOIN CARI ON CARI_PERAKENDE.CARI = CARI.ID INNER JOIN CARI_ADRES_W ON CARI.ID = CARI_ADRES_W.ID INNER JOIN CARI_ADRES ON CARI.ID = CARI_ADRES.CARI  WHERE (CARI_PERAKENDE.KARTNO <> '')"

        Using dt As DataTable = dbl.DT_data(kmt, "CARI")
            Try
                Dim eklenmisKisiler As Hashtable = New Hashtable

                For i = 0 To dt.Rows.Count - 1
                    kontrolSatiri = dt.Rows(i)
                    ' Card numbers already written; later rows with the same card are skipped.
                    If eklenmisKisiler.Contains(dt.Rows(i)("KARTNO").ToString) = True Then
                        Continue For
                    End If

                    Dim sql As String = "INSERT INTO POS_CARI(Musteri_Kodu,Firma,Musteri_Adi,Musteri_Soyad,Adres,Il,Ilce,TelNo,GSMNo,VDaire,VNo,Oran,Fiyat_No,Kayit_Tarihi,SERVERCOMPANYID,Secim_Flags, Email) VALUES(@Musteri_Kodu,@Firma,@Musteri_Adi,@Musteri_Soyad,@Adres,@Il,@Ilce,@TelNo,@GSMNo,@VDaire,@VNo,@Oran,@Fiyat_No,@Kayit_Tarihi,@SERVERCOMPANYID,@Secim_Flags, @Email)"
                    Using cmd As New SqlCommand(sql, InterConnection, transaction)
                        cmd.Parameters.AddWithValue("@Musteri_Kodu", dt.Rows(i)("KARTNO").ToString)
                        cmd.Parameters.AddWithValue("@Firma", 1)
                        ' The name is cut to 95 characters with quotes removed, and the whole name
                        ' goes to Musteri_Adi with an empty surname.
                        cmd.Parameters.AddWithValue("@Musteri_Adi", Mid(dt.Rows(i)("AD").ToString, 1, 95).Replace("'", ""))
                        cmd.Parameters.AddWithValue("@Musteri_Soyad", "")
                        cmd.Parameters.AddWithValue("@Adres", dt.Rows(i)("ADRES").ToString)
                        cmd.Parameters.AddWithValue("@Il", dt.Rows(i)("IL").ToString)
                        cmd.Parameters.AddWithValue("@Ilce", dt.Rows(i)("ILCE").ToString)
                        cmd.Parameters.AddWithValue("@TelNo", dt.Rows(i)("TELEFON").ToString)
                        cmd.Parameters.AddWithValue("@GSMNo", dt.Rows(i)("TELEFON_CEP").ToString)
                        cmd.Parameters.AddWithValue("@Email", dt.Rows(i)("EMAIL").ToString)
                        cmd.Parameters.AddWithValue("@VDaire", dt.Rows(i)("VERGI_DAIRESI").ToString)
                        cmd.Parameters.AddWithValue("@VNo", Mid(dt.Rows(i)("VERGI_NUMARASI").ToString, 1, 15))
                        cmd.Parameters.AddWithValue("@Secim_Flags", "4")
                        ' Keeps the leading numeric part of ISKONTO, trying 3, then 2, then 1
                        ' characters. "40" gives "40", and text with no leading digit gives "0".
                        If IsNumeric(Mid(dt.Rows(i)("ISKONTO").ToString, 1, 3).Trim) Then
                            cmd.Parameters.AddWithValue("@Oran", Mid(dt.Rows(i)("ISKONTO").ToString, 1, 3).Trim)
                        ElseIf IsNumeric(Mid(dt.Rows(i)("ISKONTO").ToString, 1, 2)) Then
                            cmd.Parameters.AddWithValue("@Oran", Mid(dt.Rows(i)("ISKONTO").ToString, 1, 2).Trim)
                        ElseIf IsNumeric(Mid(dt.Rows(i)("ISKONTO").ToString, 1, 1)) Then
                            cmd.Parameters.AddWithValue("@Oran", Mid(dt.Rows(i)("ISKONTO").ToString, 1, 1).Trim)
                        Else
                            cmd.Parameters.AddWithValue("@Oran", "0")
                        End If
                        cmd.Parameters.AddWithValue("@Fiyat_No", "1")
                        cmd.Parameters.AddWithValue("@Kayit_Tarihi", Now)
                        cmd.Parameters.AddWithValue("@SERVERCOMPANYID", SERVERCOMPANYID)
                        cmd.ExecuteNonQuery()

                    End Using

                    ' The card number serves as both the card number and the customer code,
                    ' matching Musteri_Kodu above.
                    Dim kmt1 As String = "INSERT INTO POS_MUSTERIKART(Musteri_Kart_No,Musteri_Kodu,Kayit_Tarihi,SERVERCOMPANYID) VALUES(@Musteri_Kart_No,@Musteri_Kodu,@Kayit_Tarihi,@SERVERCOMPANYID)"
                    Using cmd1 As New SqlCommand(kmt1, InterConnection, transaction)
                        cmd1.Parameters.AddWithValue("@Musteri_Kart_No", dt.Rows(i)("KARTNO").ToString)
                        cmd1.Parameters.AddWithValue("@Musteri_Kodu", dt.Rows(i)("KARTNO").ToString)
                        cmd1.Parameters.AddWithValue("@Kayit_Tarihi", Now)
                        cmd1.Parameters.AddWithValue("@SERVERCOMPANYID", SERVERCOMPANYID)
                        cmd1.ExecuteNonQuery()
                    End Using
                    eklenmisKisiler.Add(dt.Rows(i)("KARTNO").ToString, dt.Rows(i)("KARTNO").ToString)
                Next
                transaction.Commit()
            Catch ex As Exception
                transaction.Rollback()
                sonuc = ex.Message.ToString & vbNewLine & kontrolSatiri(1)
            Finally
                InterConnection.Close()
                MesajGonder(8, kasaId)
            End Try
        End Using
        Return sonuc
    End Function

    ''' <summary>
    ''' Rebuilds the cashier tables from personnel of type 3, ordered by PERSONEL_NO. Each cashier
    ''' gets a POS_KASIYER row with Hpwd (the password encrypted under a key built from a descriptor
    ''' text) and HCheck (an MD5 hex of a second descriptor that contains Hpwd). It also gets one
    ''' POS_KASIYERYETKI row per granted Y column and one POS_KASIYEROTURUM row per register in
    ''' SERVER_CASHREGISTER. The three tables are cleared by guncelle first, and message 9 is queued
    ''' from Finally.
    ''' </summary>
    Public Function KasiyerGonder(ByVal kasaId As ArrayList) As String
        guncelle("TRUNCATE TABLE POS_KASIYER")
        guncelle("TRUNCATE TABLE POS_KASIYERYETKI")
        guncelle("TRUNCATE TABLE POS_KASIYEROTURUM")
        Dim sonuc As String = "1"

        InterConnection.Open()
        Dim transaction As SqlTransaction = InterConnection.BeginTransaction()
        Try
            Using dt As DataTable = dbl.DT_data("SELECT CARI.ID,CARI.AD,POS_YETKI_GRUBU.AD AS YETKI,CARI_PERSONEL.SIFRE,CARI_PERSONEL.PERSONEL_NO,ISNULL(CARI_PERSONEL.POS_ISKONTO_UST_LIMIT,0) AS POS_ISKONTO_UST_LIMIT FROM CARI INNER JOIN CARI_PERSONEL ON CARI.ID = CARI_PERSONEL.CARI  INNER JOIN CARI_PERSONEL_TUR ON CARI_PERSONEL.CARI_PERSONEL_TUR = CARI_PERSONEL_TUR.ID  INNER JOIN POS_YETKI_GRUBU ON POS_YETKI_GRUBU.ID=CARI_PERSONEL.POS_YETKI_GRUBU WHERE CARI_PERSONEL_TUR.ID = 3 ORDER BY CARI_PERSONEL.PERSONEL_NO ASC", "CARI_PERSONEL")
                For i = 0 To dt.Rows.Count - 1
                    ' One timestamp per cashier, so Kayit_Tarihi and both descriptor texts use the
                    ' same time.
                    Dim kasiyerOlusturmaTarihi As DateTime = Now
                    Dim kmt As String = "INSERT INTO POS_KASIYER(Kasiyer_No,Ad,Sifre,Kayit_Tarihi,SERVERCOMPANYID,Anahtar,AnahtarGirisZorunlu,MaksIndOran,Hpwd,HCheck,Yetkili) VALUES(@Kasiyer_No,@Ad,@Sifre,@Kayit_Tarihi,@SERVERCOMPANYID,@Anahtar,@AnahtarGirisZorunlu,@MaksIndOran,@Hpwd,@HCheck,@Yetkili)"
                    Dim cmd As New SqlCommand(kmt, InterConnection, transaction)
                    Dim kasiyerNo As String = dt.Rows(i)("PERSONEL_NO").ToString
                    cmd.Parameters.AddWithValue("@Kasiyer_No", kasiyerNo)
                    cmd.Parameters.AddWithValue("@Ad", dt.Rows(i)("AD").ToString)
                    cmd.Parameters.AddWithValue("@Sifre", dt.Rows(i)("SIFRE").ToString)
                    cmd.Parameters.AddWithValue("@Kayit_Tarihi", kasiyerOlusturmaTarihi)
                    cmd.Parameters.AddWithValue("@SERVERCOMPANYID", SERVERCOMPANYID)
                    cmd.Parameters.AddWithValue("@Anahtar", 3)
                    cmd.Parameters.AddWithValue("@AnahtarGirisZorunlu", 0)
                    ' ISNULL in the query turns a missing limit into 0, and CInt rounds a
                    ' fractional one.
                    cmd.Parameters.AddWithValue("@MaksIndOran", CInt(dt.Rows(i)("POS_ISKONTO_UST_LIMIT")).ToString)
                    ' The permission row is found by the cashier's permission group name, joined
                    ' into the SQL with its quotes doubled.
                    Dim yetkiSiralari As DataTable = dbl.DT_data("SELECT * FROM MARKET_KASA_YETKI WHERE YETKI_KODU='" & Replace(dt.Rows(i)("YETKI").ToString, "'", "''") & "'", "POS_KASIYERYETKI")

                    ' Default permission list and Yetkili "1", used when no MARKET_KASA_YETKI row
                    ' matches.
                    Dim yetkiYapabilirMi As String = "1-2-3-4-5-6-7-8-9-11-13-14-15-16-17-18-20-22-23-24-26-27-28-29-30-31-32-33-34-36-37-38-39-40-41-42-43-44-45-46-47-48-49-50-51-52-53-54-55-56-57-58"

                    Dim yetkiKontrolBir As String = "1"
                    ' When a row exists, the list is rebuilt from Y1..Y58: Y1, Y2 and Y5 true give
                    ' "1-2-5". Yetkili drops to "0" as soon as any column outside 10, 12, 19, 21,
                    ' 25 and 35 is false or null.
                    If IsNothing(yetkiSiralari) = False AndAlso yetkiSiralari.Rows.Count > 0 Then
                        yetkiYapabilirMi = ""
                        For j As Integer = 1 To 58
                            ' A DBNull column counts as not granted.
                            Dim yetkilendirildiMi As Boolean = IIf(IsDBNull(yetkiSiralari.Rows(0)("Y" & j)) = True, 0, yetkiSiralari.Rows(0)("Y" & j))
                            If yetkilendirildiMi = True Then
                                yetkiYapabilirMi = yetkiYapabilirMi & IIf(yetkiYapabilirMi = "", "", "-") & j

                            Else
                                If j = 10 Or j = 12 Or j = 19 Or j = 21 Or j = 25 Or j = 35 Then
                                    Continue For

                                Else
                                    yetkiKontrolBir = "0"
                                End If
                            End If
                        Next
                    End If

                    ' Key text for the password: row position, name, Yetkili, timestamp to the
                    ' second, permission list. For example the second cashier, named AB, with
                    ' Yetkili 1 and list 1-2-5 gives "2-AB-1-", then the timestamp, then "-1-2-5".
                    ' The position depends on the PERSONEL_NO order, so adding a cashier can
                    ' change the keys of those after it.
                    Dim Hpwdtamami As String = (i + 1) & "-" & dt.Rows(i)("AD").ToString & "-" & yetkiKontrolBir & "-" & kasiyerOlusturmaTarihi.ToString("yyyy.MM.dd HH:mm:ss") & "-" & yetkiYapabilirMi
                    Dim Hpwd As String = EncryptData(dt.Rows(i)("SIFRE").ToString, Hpwdtamami)
                    ' HCheck covers Hpwd as well as the other fields, so changing any of them
                    ' changes the hash.
                    Dim HCheckTamami As String = (i + 1) & "-" & dt.Rows(i)("AD").ToString & "-" & Hpwd & "-" & yetkiKontrolBir & "-" & kasiyerOlusturmaTarihi.ToString("yyyy.MM.dd HH:mm:ss") & "-" & yetkiYapabilirMi
                    Dim HCheck As String = CalculateHash(HCheckTamami)

                    cmd.Parameters.AddWithValue("@Hpwd", Hpwd)
                    cmd.Parameters.AddWithValue("@HCheck", HCheck)
                    cmd.Parameters.AddWithValue("@Yetkili", yetkiKontrolBir)
                    cmd.ExecuteNonQuery()
                    ' Permission rows are written only from a matching MARKET_KASA_YETKI row. The
                    ' default list produces no POS_KASIYERYETKI rows.
                    If IsNothing(yetkiSiralari) = False AndAlso yetkiSiralari.Rows.Count > 0 Then
                    For z As Integer = 1 To 58
                        If IIf(IsDBNull(yetkiSiralari.Rows(0)("Y" & z)) = True, 0, yetkiSiralari.Rows(0)("Y" & z)) Then
                            Dim sql1 As String = "INSERT INTO POS_KASIYERYETKI(Yetki_ID,Kasiyer_No,Yetki_Kodu,Kayit_Tarihi,SERVERCOMPANYID) VALUES(@Yetki_ID,@Kasiyer_No,@Yetki_Kodu,@Kayit_Tarihi,@SERVERCOMPANYID)"
                            Dim cmd3 As New SqlCommand(sql1, InterConnection, transaction)
                            cmd3.Parameters.AddWithValue("@Kasiyer_No", kasiyerNo)
                            cmd3.Parameters.AddWithValue("@Yetki_ID", z)
                            ' Yetki_ID and Yetki_Kodu are both the Y column number.
                            cmd3.Parameters.AddWithValue("@Yetki_Kodu", z)
                            cmd3.Parameters.AddWithValue("@Kayit_Tarihi", Now)
                            cmd3.Parameters.AddWithValue("@SERVERCOMPANYID", SERVERCOMPANYID)
                            cmd3.ExecuteNonQuery()
                        End If
                    Next
                    End If

                    ' Read on a separate connection, outside the transaction, once per cashier, so
                    ' every cashier is linked to every register number found there.
                    Using dt1 As DataTable = DT_data_Inter("SELECT CASHREGISTERNO FROM SERVER_CASHREGISTER", "SERVER_CASHREGISTER")
                        For x = 0 To dt1.Rows.Count - 1
                            Dim kmt2 As String = "INSERT INTO POS_KASIYEROTURUM(Kasiyer_No,Kasa_No,Kayit_Tarihi,SERVERCOMPANYID) VALUES(@Kasiyer_No,@Kasa_No,@Kayit_Tarihi,@SERVERCOMPANYID)"
                            Dim cmd2 As New SqlCommand(kmt2, InterConnection, transaction)
                            cmd2.Parameters.AddWithValue("@Kasiyer_No", kasiyerNo)
                            cmd2.Parameters.AddWithValue("@Kasa_No", dt1.Rows(x)("CASHREGISTERNO").ToString)
                            cmd2.Parameters.AddWithValue("@Kayit_Tarihi", Now)
                            cmd2.Parameters.AddWithValue("@SERVERCOMPANYID", SERVERCOMPANYID)
                            cmd2.ExecuteNonQuery()
                        Next
                    End Using

                Next
                transaction.Commit()

            End Using
        Catch ex As Exception
            transaction.Rollback()
            sonuc = ex.Message.ToString

        Finally
            InterConnection.Close()
            MesajGonder(9, kasaId)
        End Try

        Return sonuc
    End Function
    ''' <summary>
    ''' Derives a 16-byte key from the MD5 of the UTF-8 key text and uses it as a two-key TripleDES
    ''' key. It encrypts the UTF-8 plain text in ECB mode with PKCS7 padding and returns Base64. Any
    ''' exception, including a key that TripleDES rejects, gives String.Empty and sets the optional
    ''' ByRef outputs; KasiyerGonder does not pass them.
    ''' </summary>
    Private Function EncryptData(ByVal plainText As String, ByVal sKey As String, Optional ByRef errorOccured As Boolean = False, Optional ByRef errorMessage As String = "") As String
        errorOccured = False
        errorMessage = String.Empty
        Dim encryptDataBytes As Byte() = System.Text.Encoding.UTF8.GetBytes(plainText)

        Try
            Dim md5 = New MD5CryptoServiceProvider()
            Dim keyBytes As Byte() = md5.ComputeHash(System.Text.Encoding.UTF8.GetBytes(sKey))
            md5.Clear()

            Dim tripleDES = New TripleDESCryptoServiceProvider() With {.Key = keyBytes, .Mode = CipherMode.ECB, .Padding = PaddingMode.PKCS7}
            Dim transform As ICryptoTransform = tripleDES.CreateEncryptor()

            Dim bytes As Byte() = transform.TransformFinalBlock(encryptDataBytes, 0, encryptDataBytes.Length)
            tripleDES.Clear()

            Return Convert.ToBase64String(bytes, 0, bytes.Length)
        Catch ex As System.Exception
            errorOccured = True
            errorMessage = ex.Message
            Return String.Empty
        End Try
    End Function
    ''' <summary>
    ''' Returns the MD5 of the UTF-8 text as 32 uppercase hex characters; each byte becomes two
    ''' digits, so 0x0A becomes "0A".
    ''' </summary>
    Private Function CalculateHash(ByVal values As String) As String
        ' get 16 byte md5 hash
        Dim md5 = New MD5CryptoServiceProvider()
        Dim md5bytes As Byte() = md5.ComputeHash(System.Text.Encoding.UTF8.GetBytes(values))
        md5.Clear()

        Dim result As String = ""
        result = md5bytes.Aggregate(result, Function(current, item) current & item.ToString("X2"))
        Return result
    End Function
    ''' <summary>
    ''' Sends register program settings. The MARKET_INTER_WIN_PROGRAM row for the first register
    ''' name supplies the limit, logos and messages for every register in sicilNo. It calls
    ''' DepartmanGonder, then rewrites POS_PROGRAM per register, POS_PRGEXTRA and POS_TERAZI in one
    ''' transaction, and finally KrediTusuGonder. The SERVERCOMPANYID parameter, not the field, is
    ''' used in these rows, while KrediTusuGonder uses the field.
    ''' </summary>
    Public Function ProgramDosyasiGonder(ByVal subeNo As String, ByVal sicilNo As ArrayList, SERVERCOMPANYID As String, krediTuslari As Hashtable, kasaId As ArrayList) As String
        Dim Limit As Decimal
        Dim Logo_1, Logo_2, Logo_3, Logo_4, Logo_5, Logo_6, Logo_7, Logo_8 As String
        Dim Mesaj_1, Mesaj_2, Mesaj_3, Mesaj_4, Mesaj_5, Mesaj_6 As String
        Using dt As DataTable = dbl.DT_data("SELECT * FROM MARKET_INTER_WIN_PROGRAM WHERE SICILNO='" & Replace(sicilNo(0), "'", "''") & "'", "MARKET_INTER_WIN_PROGRAM")
            ' An empty result or a DBNull in any of these columns throws here, before anything is
            ' written, and the exception reaches the caller.
            Limit = dt.Rows(0)("LIMIT")
            Logo_1 = dt.Rows(0)("L1")
            Logo_2 = dt.Rows(0)("L2")
            Logo_3 = dt.Rows(0)("L3")
            Logo_4 = dt.Rows(0)("L4")
            Logo_5 = dt.Rows(0)("L5")
            Logo_6 = dt.Rows(0)("L6")
            Logo_7 = dt.Rows(0)("L7")
            Logo_8 = dt.Rows(0)("L8")
            Mesaj_1 = dt.Rows(0)("KM1")
            Mesaj_2 = dt.Rows(0)("KM2")
            Mesaj_3 = dt.Rows(0)("KM3")
            Mesaj_4 = dt.Rows(0)("KM4")
            Mesaj_5 = dt.Rows(0)("KM5")
            Mesaj_6 = dt.Rows(0)("KM6")
        End Using

        ' Runs and commits the department push before InterConnection is opened here, because
        ' DepartmanGonder opens and closes it itself. Its result is ignored.
        DepartmanGonder(kasaId)
        InterConnection.Open()
        Dim sonuc As String = "1"
        Dim transaction As SqlTransaction = InterConnection.BeginTransaction()
        Try
            Using cmd As New SqlCommand("TRUNCATE TABLE POS_PRGEXTRA", InterConnection, transaction)
                cmd.ExecuteNonQuery()
            End Using

            Using cmd1 As New SqlCommand("TRUNCATE TABLE POS_TERAZI", InterConnection, transaction)
                cmd1.ExecuteNonQuery()
            End Using
            For i = 0 To sicilNo.Count - 1
                ' Deletes each listed register's old row before inserting, so a resend replaces
                ' it. Registers not in the list keep their POS_PROGRAM rows.
                Using cmd As New SqlCommand("DELETE FROM POS_PROGRAM WHERE Sicil_No=@Sicil_No", InterConnection, transaction)
                    cmd.Parameters.AddWithValue("@Sicil_No", sicilNo(i))
                    cmd.ExecuteNonQuery()
                End Using

                Dim sql As String = "INSERT INTO POS_PROGRAM(Limit,LOGO_1,LOGO_2,LOGO_3,LOGO_4,LOGO_5,LOGO_6,LOGO_7,LOGO_8,VDaire,VNo,Sube_No,Sicil_No,SERVERCOMPANYID,Mersis_No,Resmi_Web_Site) VALUES(@Limit,@LOGO_1,@LOGO_2,@LOGO_3,@LOGO_4,@LOGO_5,@LOGO_6,@LOGO_7,@LOGO_8,@VDaire,@VNo,@Sube_No,@Sicil_No,@SERVERCOMPANYID,@Mersis_No,@Resmi_Web_Site)"
                Using cmd As New SqlCommand(sql, InterConnection, transaction)
                    cmd.Parameters.AddWithValue("@Limit", Limit)
                    cmd.Parameters.AddWithValue("@LOGO_1", Logo_1)
                    cmd.Parameters.AddWithValue("@LOGO_2", Logo_2)
                    cmd.Parameters.AddWithValue("@LOGO_3", Logo_3)
                    cmd.Parameters.AddWithValue("@LOGO_4", Logo_4)
                    cmd.Parameters.AddWithValue("@LOGO_5", Logo_5)
                    cmd.Parameters.AddWithValue("@LOGO_6", Logo_6)
                    cmd.Parameters.AddWithValue("@LOGO_7", Logo_7)
                    cmd.Parameters.AddWithValue("@LOGO_8", Logo_8)
                    cmd.Parameters.AddWithValue("@VDaire", VERGI_DAIRESI)
                    cmd.Parameters.AddWithValue("@VNo", VERGI_NUMARASI)
                    cmd.Parameters.AddWithValue("@Sube_No", subeNo)
                    cmd.Parameters.AddWithValue("@Sicil_No", sicilNo(i))
                    cmd.Parameters.AddWithValue("@SERVERCOMPANYID", SERVERCOMPANYID)
                    cmd.Parameters.AddWithValue("@Mersis_No", MERSIS_NO)
                    cmd.Parameters.AddWithValue("@Resmi_Web_Site", WEB)
                    cmd.ExecuteNonQuery()
                End Using
            Next
            Dim sql1 As String = "INSERT INTO POS_PRGEXTRA(Mesaj_1,Mesaj_2,Mesaj_3,Mesaj_4,Mesaj_5,Mesaj_6,SERVERCOMPANYID) VALUES(@Mesaj_1,@Mesaj_2,@Mesaj_3,@Mesaj_4,@Mesaj_5,@Mesaj_6,@SERVERCOMPANYID)"
            Using cmd As New SqlCommand(sql1, InterConnection, transaction)
                cmd.Parameters.AddWithValue("@Mesaj_1", Mesaj_1)
                cmd.Parameters.AddWithValue("@Mesaj_2", Mesaj_2)
                cmd.Parameters.AddWithValue("@Mesaj_3", Mesaj_3)
                cmd.Parameters.AddWithValue("@Mesaj_4", Mesaj_4)
                cmd.Parameters.AddWithValue("@Mesaj_5", Mesaj_5)
                cmd.Parameters.AddWithValue("@Mesaj_6", Mesaj_6)
                cmd.Parameters.AddWithValue("@SERVERCOMPANYID", SERVERCOMPANYID)
                cmd.ExecuteNonQuery()
            End Using
            Dim sql2, sql3 As String
            sql2 = "INSERT INTO POS_TERAZI(Tip,Bayrak,Kod,SERVERCOMPANYID,Miktar) VALUES(@Tip,@Bayrak,@Kod,@SERVERCOMPANYID,@Miktar)"
            ' Scale flags 1 and 2 are inserted whole as Tip "G". Every POS_TERAZI row gets Kod "5"
            ' and Miktar "5".
            Using cmd As New SqlCommand(sql2, InterConnection, transaction)
                cmd.Parameters.AddWithValue("@Tip", "G")
                cmd.Parameters.AddWithValue("@Bayrak", _TERAZITARTIMBAYRAGI1)
                cmd.Parameters.AddWithValue("@Kod", "5")
                cmd.Parameters.AddWithValue("@SERVERCOMPANYID", SERVERCOMPANYID)
                cmd.Parameters.AddWithValue("@Miktar", "5")
                cmd.ExecuteNonQuery()
            End Using

            sql2 = "INSERT INTO POS_TERAZI(Tip,Bayrak,Kod,SERVERCOMPANYID,Miktar) VALUES(@Tip,@Bayrak,@Kod,@SERVERCOMPANYID,@Miktar)"
            Using cmd As New SqlCommand(sql2, InterConnection, transaction)
                cmd.Parameters.AddWithValue("@Tip", "G")
                cmd.Parameters.AddWithValue("@Bayrak", _TERAZITARTIMBAYRAGI2)
                cmd.Parameters.AddWithValue("@Kod", "5")
                cmd.Parameters.AddWithValue("@SERVERCOMPANYID", SERVERCOMPANYID)
                cmd.Parameters.AddWithValue("@Miktar", "5")
                cmd.ExecuteNonQuery()
            End Using

            ' Flag 3 is split on commas, and only two-character numeric parts are kept. "28,29,5"
            ' adds rows for 28 and 29 only.
            For Each bayrak As String In Split(_TERAZITARTIMBAYRAGI3, ",")
                If IsNumeric(bayrak) = True AndAlso bayrak.Length = 2 Then
                    sql2 = "INSERT INTO POS_TERAZI(Tip,Bayrak,Kod,SERVERCOMPANYID,Miktar) VALUES(@Tip,@Bayrak,@Kod,@SERVERCOMPANYID,@Miktar)"
                    Using cmd As New SqlCommand(sql2, InterConnection, transaction)
                        cmd.Parameters.AddWithValue("@Tip", "G")
                        cmd.Parameters.AddWithValue("@Bayrak", bayrak)
                        cmd.Parameters.AddWithValue("@Kod", "5")
                        cmd.Parameters.AddWithValue("@SERVERCOMPANYID", SERVERCOMPANYID)
                        cmd.Parameters.AddWithValue("@Miktar", "5")
                        cmd.ExecuteNonQuery()
                    End Using
                End If
            Next

            sql3 = "INSERT INTO POS_TERAZI(Tip,Bayrak,Kod,SERVERCOMPANYID,Miktar) VALUES(@Tip,@Bayrak,@Kod,@SERVERCOMPANYID,@Miktar)"
            Using cmd As New SqlCommand(sql3, InterConnection, transaction)
                cmd.Parameters.AddWithValue("@Tip", "A")
                cmd.Parameters.AddWithValue("@Bayrak", _TERAZIADETBAYRAGI)
                cmd.Parameters.AddWithValue("@Kod", "5")
                cmd.Parameters.AddWithValue("@SERVERCOMPANYID", SERVERCOMPANYID)
                cmd.Parameters.AddWithValue("@Miktar", "5")
                cmd.ExecuteNonQuery()
            End Using

            sql3 = "INSERT INTO POS_TERAZI(Tip,Bayrak,Kod,SERVERCOMPANYID,Miktar) VALUES(@Tip,@Bayrak,@Kod,@SERVERCOMPANYID,@Miktar)"
            Using cmd As New SqlCommand(sql3, InterConnection, transaction)
                cmd.Parameters.AddWithValue("@Tip", "T")
                cmd.Parameters.AddWithValue("@Bayrak", _TERAZITUTARBAYRAGI)
                cmd.Parameters.AddWithValue("@Kod", "5")
                cmd.Parameters.AddWithValue("@SERVERCOMPANYID", SERVERCOMPANYID)
                cmd.Parameters.AddWithValue("@Miktar", "5")
                cmd.ExecuteNonQuery()
            End Using
            transaction.Commit()

        Catch ex As Exception
            transaction.Rollback()
            sonuc = ex.Message.ToString
        Finally
            InterConnection.Close()
        End Try

        ' Runs after the main connection is closed. Its result replaces sonuc only when the main
        ' part succeeded, so the first error is the one returned.
        Dim krediSonuc As String = KrediTusuGonder(krediTuslari)
        If sonuc = "1" Then sonuc = krediSonuc
        MesajGonder(6, kasaId)
        Return sonuc
    End Function
    ''' <summary>
    ''' Replaces POS_KREDI with the given key-to-text pairs, with Info cut to 20 characters. A null
    ''' or empty table returns "1" and leaves POS_KREDI untouched.
    ''' </summary>
    Private Function KrediTusuGonder(ByVal krediTuslari As Hashtable) As String
        Dim sonuc As String = "1"
        Dim kmt As String

        If IsNothing(krediTuslari) = False AndAlso krediTuslari.Count > 0 Then
            InterConnection.Open()
            Dim transaction As SqlTransaction = InterConnection.BeginTransaction()

            Try
                Using cmdSil As New SqlCommand("DELETE FROM POS_KREDI", InterConnection, transaction)
                    cmdSil.ExecuteNonQuery()
                End Using
                For i As Integer = 0 To krediTuslari.Count - 1
                    kmt = "INSERT INTO POS_KREDI(Tus_No,Info,SERVERCOMPANYID,Promosuz,Fiyat_No) VALUES(@Tus_No,@Info,@SERVERCOMPANYID,@Promosuz,@Fiyat_No)"
                    Using cmd As New SqlCommand(kmt, InterConnection, transaction)
                        ' Hashtable Keys and Values enumerate in matching order, so index i picks
                        ' the same pair from both even though that order is unspecified.
                        cmd.Parameters.AddWithValue("@Tus_No", krediTuslari.Keys.Cast(Of Object)().ElementAtOrDefault(i))
                        cmd.Parameters.AddWithValue("@Info", Mid(krediTuslari.Values.Cast(Of Object)().ElementAtOrDefault(i), 1, 20))
                        cmd.Parameters.AddWithValue("@SERVERCOMPANYID", SERVERCOMPANYID)
                        cmd.Parameters.AddWithValue("@Promosuz", 0)
                        cmd.Parameters.AddWithValue("@Fiyat_No", 1)
                        cmd.ExecuteNonQuery()
                    End Using

                Next
                transaction.Commit()

            Catch ex As Exception
                transaction.Rollback()
                sonuc = ex.Message.ToString
            Finally
                InterConnection.Close()
            End Try
        End If

        Return sonuc

    End Function
    ''' <summary>
    ''' With no SERVER_COMPANY row (or a failed read), it inserts one, takes its identity, adds a
    ''' "MERKEZ" region for it and returns the id as text. Otherwise it rewrites every company row
    ''' with the given name and tax data, the same fixed flags and a new DATECREATED, and returns
    ''' "1". On failure it returns the exception text, which the constructor tells apart from an id
    ''' with IsNumeric.
    ''' </summary>
    Public Function FirmaEkle(ByVal FirmaAdi As String, ByVal VergiDairesi As String, VergiNo As String) As String
        Dim sonuc As String = "1"
        Using dt As DataTable = DT_data_Inter("SELECT * FROM SERVER_COMPANY", "SERVER_COMPANY")
            If IsNothing(dt) = True OrElse dt.Rows.Count = 0 Then
                InterConnection.Open()
                Dim Transaction As SqlTransaction = InterConnection.BeginTransaction()
                Try
                    Dim kmt As String = "INSERT INTO SERVER_COMPANY(NAME,TAXOFFICE,TAXNO,MODULEDEPENDENCY,MANAGEFROMBASE,FIXEDPRICES,DATECREATED,SESSIONIDCREATED,SESSIONIDMODIFIED,STATUS,ISDELETED,USEAFFILIATEPRICE) VALUES(@NAME,@TAXOFFICE,@TAXNO,@MODULEDEPENDENCY,@MANAGEFROMBASE,@FIXEDPRICES,@DATECREATED,@SESSIONIDCREATED,@SESSIONIDMODIFIED,@STATUS,@ISDELETED,@USEAFFILIATEPRICE);SELECT SCOPE_IDENTITY()"
                    Using cmd As New SqlCommand(kmt, InterConnection, Transaction)
                        cmd.Parameters.AddWithValue("@NAME", FirmaAdi)
                        cmd.Parameters.AddWithValue("@TAXOFFICE", VergiDairesi)
                        cmd.Parameters.AddWithValue("@TAXNO", VergiNo)
                        cmd.Parameters.AddWithValue("@MODULEDEPENDENCY", 0)
                        cmd.Parameters.AddWithValue("@MANAGEFROMBASE", 0)
                        cmd.Parameters.AddWithValue("@FIXEDPRICES", 0)
                        cmd.Parameters.AddWithValue("@DATECREATED", Now)
                        cmd.Parameters.AddWithValue("@SESSIONIDCREATED", 0)
                        cmd.Parameters.AddWithValue("@SESSIONIDMODIFIED", 3)
                        cmd.Parameters.AddWithValue("@STATUS", 1)
                        cmd.Parameters.AddWithValue("@ISDELETED", 0)
                        cmd.Parameters.AddWithValue("@USEAFFILIATEPRICE", 0)
                        ' SCOPE_IDENTITY comes back as a decimal; CStr makes, for example, 7 into
                        ' "7", which is passed as the region's company id.
                        sonuc = CStr(cmd.ExecuteScalar)
                    End Using
                    Dim kmt1 As String = "INSERT INTO SERVER_REGION(SERVERCOMPANYID,NAME,DATECREATED,SESSIONIDCREATED,STATUS,ISDELETED,REGIONNO) VALUES(@SERVERCOMPANYID,@NAME,@DATECREATED,@SESSIONIDCREATED,@STATUS,@ISDELETED,@REGIONNO)"
                    Using cmd1 As New SqlCommand(kmt1, InterConnection, Transaction)
                        cmd1.Parameters.AddWithValue("@SERVERCOMPANYID", sonuc)
                        cmd1.Parameters.AddWithValue("@NAME", "MERKEZ")
                        cmd1.Parameters.AddWithValue("@DATECREATED", Now)
                        cmd1.Parameters.AddWithValue("@SESSIONIDCREATED", "0")
                        cmd1.Parameters.AddWithValue("@STATUS", "1")
                        cmd1.Parameters.AddWithValue("@ISDELETED", "0")
                        cmd1.Parameters.AddWithValue("@REGIONNO", "1")
                        cmd1.ExecuteNonQuery()
                    End Using
                    Transaction.Commit()
                Catch ex As Exception
                    Transaction.Rollback()
                    sonuc = ex.Message.ToString
                Finally
                    InterConnection.Close()
                End Try
            Else
                InterConnection.Open()
                Dim Transaction As SqlTransaction = InterConnection.BeginTransaction()
                Try
                    Dim kmt As String = "UPDATE SERVER_COMPANY SET " &
                                        "NAME=@NAME," &
                                        "TAXOFFICE=@TAXOFFICE," &
                                        "TAXNO=@TAXNO," &
                                        "MODULEDEPENDENCY=@MODULEDEPENDENCY," &
                                        "MANAGEFROMBASE=@MANAGEFROMBASE," &
                                        "FIXEDPRICES=@FIXEDPRICES," &
                                        "DATECREATED=@DATECREATED," &
                                        "SESSIONIDCREATED=@SESSIONIDCREATED," &
                                        "SESSIONIDMODIFIED=@SESSIONIDMODIFIED," &
                                        "STATUS=@STATUS," &
                                        "ISDELETED=@ISDELETED," &
                                        "USEAFFILIATEPRICE=@USEAFFILIATEPRICE"
                    Using cmd As New SqlCommand(kmt, InterConnection, Transaction)
                        cmd.Parameters.AddWithValue("@NAME", FirmaAdi)
                        cmd.Parameters.AddWithValue("@TAXOFFICE", VergiDairesi)
                        cmd.Parameters.AddWithValue("@TAXNO", VergiNo)
                        cmd.Parameters.AddWithValue("@MODULEDEPENDENCY", 0)
                        cmd.Parameters.AddWithValue("@MANAGEFROMBASE", 0)
                        cmd.Parameters.AddWithValue("@FIXEDPRICES", 0)
                        cmd.Parameters.AddWithValue("@DATECREATED", Now)
                        cmd.Parameters.AddWithValue("@SESSIONIDCREATED", 0)
                        cmd.Parameters.AddWithValue("@SESSIONIDMODIFIED", 3)
                        cmd.Parameters.AddWithValue("@STATUS", 1)
                        cmd.Parameters.AddWithValue("@ISDELETED", 0)
                        cmd.Parameters.AddWithValue("@USEAFFILIATEPRICE", 0)
                        cmd.ExecuteNonQuery()
                    End Using
                    Transaction.Commit()
                Catch ex As Exception
                    Transaction.Rollback()
                    sonuc = ex.Message.ToString
                Finally
                    InterConnection.Close()
                End Try
            End If
        End Using
        Return sonuc
    End Function
    ''' <summary>
    ''' Registers are given as number-to-code pairs. A pair is skipped when its code already exists
    ''' as a REGISTERCODE or its number as a CASHREGISTERNO. Other pairs are inserted with fixed
    ''' settings in one transaction. Contains and ContainsValue use Equals on the boxed values, so a
    ''' matching value of a different type, such as a String against an Integer, does not count as
    ''' present.
    ''' </summary>
    Public Function KasaEkle(ByVal kasalar As Hashtable) As String
        Dim sonuc As String = "1"
        Dim kasalarKontrol As New Hashtable
        Using dt As DataTable = DT_data_Inter("SELECT CASHREGISTERNO,REGISTERCODE FROM SERVER_CASHREGISTER", "SERVER_CASHREGISTER")
            If IsNothing(dt) = False Then
                For i = 0 To dt.Rows.Count - 1
                    ' A repeated CASHREGISTERNO makes Add throw before the transaction starts, and
                    ' the exception reaches the caller.
                    kasalarKontrol.Add(dt.Rows(i)("CASHREGISTERNO"), dt.Rows(i)("REGISTERCODE"))
                Next
            End If

        End Using
        InterConnection.Open()
        Dim Transaction As SqlTransaction = InterConnection.BeginTransaction()
        Try
            ' The existing-register table is not updated inside the loop, so two new pairs with
            ' the same code in one call are both inserted.
            For i = 0 To kasalar.Count - 1
                If kasalarKontrol.ContainsValue(kasalar.Values.Cast(Of Object)().ElementAtOrDefault(i)) = True Then
                    Continue For
                End If
                If kasalarKontrol.Contains(kasalar.Keys.Cast(Of Object)().ElementAtOrDefault(i)) = True Then
                    Continue For
                End If
                Dim kmt As String = "INSERT INTO SERVER_CASHREGISTER(SERVERCOMPANYID,CASHREGISTERNO,REGISTERCODE,TYPE,SERVERAFFILIATEID,DATECREATED,DATEMODIFIED,SESSIONIDCREATED,STATUS,ISDELETED,PRECODE,SUBCODE,ISPASSIVE,AFFILIATECASHREGISTERNO) VALUES(@SERVERCOMPANYID,@CASHREGISTERNO,@REGISTERCODE,@TYPE,@SERVERAFFILIATEID,@DATECREATED,@DATEMODIFIED,@SESSIONIDCREATED,@STATUS,@ISDELETED,@PRECODE,@SUBCODE,@ISPASSIVE,@AFFILIATECASHREGISTERNO)"
                Using cmd As New SqlCommand(kmt, InterConnection, Transaction)
                    cmd.Parameters.AddWithValue("@SERVERCOMPANYID", SERVERCOMPANYID)
                    cmd.Parameters.AddWithValue("@CASHREGISTERNO", kasalar.Keys.Cast(Of Object)().ElementAtOrDefault(i))
                    cmd.Parameters.AddWithValue("@REGISTERCODE", kasalar.Values.Cast(Of Object)().ElementAtOrDefault(i))
                    cmd.Parameters.AddWithValue("@TYPE", 1)
                    cmd.Parameters.AddWithValue("@SERVERAFFILIATEID", 1)
                    cmd.Parameters.AddWithValue("@DATECREATED", Now)
                    cmd.Parameters.AddWithValue("@DATEMODIFIED", Now)
                    cmd.Parameters.AddWithValue("@SESSIONIDCREATED", 3)
                    cmd.Parameters.AddWithValue("@STATUS", 3)
                    cmd.Parameters.AddWithValue("@ISDELETED", 0)
                    cmd.Parameters.AddWithValue("@PRECODE", 10)
                    ' SUBCODE is the code from its third character on, so "AB1234" gives "1234".
                    cmd.Parameters.AddWithValue("@SUBCODE", Mid(kasalar.Values.Cast(Of Object)().ElementAtOrDefault(i), 3))
                    cmd.Parameters.AddWithValue("@ISPASSIVE", 0)
                    cmd.Parameters.AddWithValue("@AFFILIATECASHREGISTERNO", 1)
                    cmd.ExecuteNonQuery()
                End Using
            Next

            Transaction.Commit()
        Catch ex As Exception
            Transaction.Rollback()
            sonuc = ex.Message.ToString
        Finally
            InterConnection.Close()
        End Try

        Return sonuc
    End Function
    ''' <summary>
    ''' Queues one SERVER_MESSAGE row per register, each in its own transaction. The register value
    ''' is written as both SERVERCASHREGISTERID and CASHREGISTERNO. Each new id is appended to
    ''' Modul.mesajlar as ",id". A failure shows a message box, and the loop goes on with the next
    ''' register.
    ''' </summary>
    Private Sub MesajGonder(ByVal Mesajkodu As Integer, ByVal kasaNo As ArrayList)
        For i = 0 To kasaNo.Count - 1
            InterConnection.Open()
            Dim Transaction As SqlTransaction = InterConnection.BeginTransaction()
            Try
                Dim kmt As String = "INSERT INTO SERVER_MESSAGE(SERVERCASHREGISTERID,CODE,DATECREATED,SESSIONIDCREATED,STATUS,ISDELETED,CASHREGISTERNO) VALUES(@SERVERCASHREGISTERID,@CODE,@DATECREATED,@SESSIONIDCREATED,@STATUS,@ISDELETED,@CASHREGISTERNO);SELECT SCOPE_IDENTITY()"
                Using cmd As New SqlCommand(kmt, InterConnection, Transaction)
                    cmd.Parameters.AddWithValue("@SERVERCASHREGISTERID", kasaNo(i))
                    cmd.Parameters.AddWithValue("@CODE", Mesajkodu)
                    cmd.Parameters.AddWithValue("@DATECREATED", Now)
                    cmd.Parameters.AddWithValue("@SESSIONIDCREATED", 0)
                    cmd.Parameters.AddWithValue("@STATUS", 1)
                    cmd.Parameters.AddWithValue("@ISDELETED", 0)
                    cmd.Parameters.AddWithValue("@CASHREGISTERNO", kasaNo(i))
                    ' SCOPE_IDENTITY is a decimal; CInt turns it into the integer appended to the
                    ' id list.
                    Dim mesajId As Integer = CInt(cmd.ExecuteScalar())
                    Modul.mesajlar &= "," & mesajId
                End Using
                Transaction.Commit()
            Catch ex As Exception
                Transaction.Rollback()
                MsgBox(ex.Message.ToString)
            Finally
                InterConnection.Close()
            End Try
        Next
    End Sub
    ''' <summary>
    ''' Declares its own connection, hiding the field, so it does not touch the shared connection or
    ''' its transaction. Any exception returns Nothing, which callers check with IsNothing.
    ''' YemekFirmasiGonder also uses it for a DELETE and ignores the result.
    ''' </summary>
    Public Function DT_data_Inter(ByVal SQL As String, ByVal Tablo As String) As DataTable
        Try

            Using InterConnection As New SqlConnection(ConfigurationManager.ConnectionStrings("INTERKASA").ConnectionString)
                InterConnection.Open()
                Dim Komut As New SqlCommand(SQL, InterConnection)
                Dim DA As New SqlDataAdapter(Komut)
                Dim DB As New SqlCommandBuilder(DA)
                Dim DS As New DataSet
                DA.Fill(DS, Tablo)
                Return DS.Tables(Tablo)
            End Using
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Runs one statement in its own committed transaction on the shared connection. Errors go only
    ''' to a message box, so callers carry on. The TRUNCATEs it runs before a rebuild therefore stay
    ''' in effect even when the rebuild's inserts later roll back.
    ''' </summary>
    Private Sub guncelle(ByVal sql As String)
        InterConnection.Open()
        Dim Transaction As SqlTransaction = InterConnection.BeginTransaction()
        Try
            Using cmd As New SqlCommand(sql, InterConnection, Transaction)
                cmd.ExecuteNonQuery()
            End Using
            Transaction.Commit()
        Catch ex As Exception
            Transaction.Rollback()
            MsgBox(ex.Message.ToString)
        Finally
            InterConnection.Close()
        End Try
    End Sub
End Class
