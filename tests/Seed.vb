''' <summary>
''' Rows that most tests share: the company constants, two branches with one brand-105 register
''' each (and a register of another brand), the till server's copies of them and a customer group.
''' </summary>
Public Module Seed
    Public Const AdminCode As String = "89119012"

    Public Sub Base()
        Db.Insert("SQL", "FIRMASABITLERI", "AD,TERAZITARTIMBAYRAGI1,TERAZITARTIMBAYRAGI2,TERAZITARTIMBAYRAGI3,TERAZITUTARBAYRAGI,TERAZIADETBAYRAGI,STOK_FIYAT_AD_VARSAYILAN,VERGI_DAIRESI,VERGI_NUMARASI,MERSIS_NO,WEB",
                  "Garvi Gıda", "27", "28", "29,30", "25", "26", 1, "Kadıköy", "1234567890", "0123456789", "garvi.test")
        Db.Insert("SQL", "LOKASYON", "ID,AD,KT_SUBE_NO", 1, "Merkez Mağaza", "1")
        Db.Insert("SQL", "LOKASYON", "ID,AD,KT_SUBE_NO", 2, "Şube Kadıköy", "2")
        Db.Insert("SQL", "MARKET_KASA_TERAZI", "KASA_NO,DOSYA_YOLU,BK_KASA_AD,TR_LOKASYON,MARKET_KASA_TERAZI_MARKALARI", 1, "K001", "Kasa 1", 1, 105)
        Db.Insert("SQL", "MARKET_KASA_TERAZI", "KASA_NO,DOSYA_YOLU,BK_KASA_AD,TR_LOKASYON,MARKET_KASA_TERAZI_MARKALARI", 2, "K002", "Kasa 2", 2, 105)
        Db.Insert("SQL", "MARKET_KASA_TERAZI", "KASA_NO,DOSYA_YOLU,BK_KASA_AD,TR_LOKASYON,MARKET_KASA_TERAZI_MARKALARI", 9, "T009", "Terazi", 1, 7)
        Db.Insert("SQL", "CARI_GRUP", "ID,AD,USTID", 10, "Yemek Firmaları", 0)
        Db.Insert("SQL", "CARI_GRUP", "ID,AD,USTID", 11, "Alt Grup", 10)
        ' K002 first, so that its SERVERCASHREGISTERID (1) differs from its place in the sorted list.
        Db.Insert("INTERKASA", "SERVER_CASHREGISTER", "CASHREGISTERNO,REGISTERCODE", 2, "K002")
        Db.Insert("INTERKASA", "SERVER_CASHREGISTER", "CASHREGISTERNO,REGISTERCODE", 1, "K001")
        Db.Insert("INTERKASA", "SERVER_CASHREGISTER", "CASHREGISTERNO,REGISTERCODE", 9, "T009")
    End Sub

    ''' <summary>
    ''' Two products: Elma (unit ADET, priced in both branches, discount 10+5, changed 15 January
    ''' 2026) and Armut (unit KG, a scale barcode, no price, changed in 2025).
    ''' </summary>
    Public Sub Products()
        Db.Insert("SQL", "STOK_VERGI", "ID,AD,KDV_PAREKENDE,KASA_DEPARTMAN_NO", 1, "KDV 8", 8, 2)
        Db.Insert("SQL", "STOK_VERGI", "ID,AD,KDV_PAREKENDE,KASA_DEPARTMAN_NO", 2, "KDV 18", 18, 3)
        Db.Insert("SQL", "STOK_BIRIM", "ID,AD,KARKAS_BIRIM", 1, "ADET", False)
        Db.Insert("SQL", "STOK_BIRIM", "ID,AD,KARKAS_BIRIM", 2, "KG", False)
        Db.Insert("SQL", "STOK_BIRIM", "ID,AD,KARKAS_BIRIM", 3, "KOLI", True)
        Db.Insert("SQL", "STOK", "ID,AD,STOK_VERGI,PROMASYON_DISI,ISKONTO,AKTIF,DEGISTIRME_TARIHI,KISAYOL", 200, "Elma", 1, 0, "10+5", True, #2026-01-15 10:00#, False)
        Db.Insert("SQL", "STOK", "ID,AD,STOK_VERGI,PROMASYON_DISI,ISKONTO,AKTIF,DEGISTIRME_TARIHI,KISAYOL", 201, "Armut", 2, 1, Nothing, True, #2025-05-01#, False)
        Db.Insert("SQL", "STOK_STOK_BIRIM", "ID,STOK,STOK_BIRIM", 300, 200, 1)
        Db.Insert("SQL", "STOK_STOK_BIRIM", "ID,STOK,STOK_BIRIM", 301, 201, 2)
        Db.Insert("SQL", "STOK_BARKOD", "ID,STOK_STOK_BIRIM,BARKOD", 400, 300, "8690001")
        Db.Insert("SQL", "STOK_BARKOD", "ID,STOK_STOK_BIRIM,BARKOD", 401, 301, "2790002")
        Db.Insert("SQL", "STOK_FIYAT", "STOK_STOK_BIRIM,SUBE_NO,FIYAT", 300, 1, 12.5D)
        Db.Insert("SQL", "STOK_FIYAT", "STOK_STOK_BIRIM,SUBE_NO,FIYAT", 300, 2, 13.25D)
    End Sub

    ''' <summary>A customer with a card number and one without, both in group 10.</summary>
    Public Sub Customers()
        Db.Insert("SQL", "CARI", "ID,AD,CARI_GRUP,TAHSILAT_CARISI,ISKONTO,VERGI_NUMARASI,VERGI_DAIRESI,EMAIL", 100, "Ayşe Yılmaz", 10, True, "5", "1111111111", "Moda", "ayse@test")
        Db.Insert("SQL", "CARI_PERAKENDE", "CARI,KARTNO", 100, "5001")
        Db.Insert("SQL", "CARI_ADRES", "CARI,ADRES,ILCE,IL,TELEFON,TELEFON_CEP", 100, "Bahariye Cd. 1", "Kadıköy", "İstanbul", "2160000000", "5320000000")
        Db.Insert("SQL", "CARI", "ID,AD,CARI_GRUP,TAHSILAT_CARISI,ISKONTO,VERGI_NUMARASI", 101, "Kartsız Müşteri", 10, True, "0", "2222222222")
        Db.Insert("SQL", "CARI_PERAKENDE", "CARI,KARTNO", 101, "")
        Db.Insert("SQL", "CARI_ADRES", "CARI,ADRES", 101, "Yok")
    End Sub

    ''' <summary>Opens the main window, types the admin code and ticks the given grid rows.</summary>
    Public Function MainWithTicks(ParamArray rowHandles() As Integer) As Form1
        Dim f = Ui.OpenMain()
        Ui.Part(Of TextBox)(f, "TextBox1").Text = AdminCode
        Dim grd = Ui.Part(Of DevExpress.XtraGrid.Views.Grid.GridView)(f, "GRD")
        For Each h In rowHandles
            grd.SelectRow(h)
        Next
        Return f
    End Function

    ''' <summary>SERVERCASHREGISTERID of a register code.</summary>
    Public Function RegisterId(code As String) As Integer
        Return CInt(Db.Scalar("INTERKASA", "SELECT SERVERCASHREGISTERID FROM SERVER_CASHREGISTER WHERE REGISTERCODE=@p0", code))
    End Function

    ''' <summary>The SERVER_MESSAGE rows as "register id:code:status", in id order.</summary>
    Public Function Messages() As String()
        Return Db.Lines("INTERKASA", "SELECT SERVERCASHREGISTERID,CODE,STATUS FROM SERVER_MESSAGE ORDER BY SERVERMESSAGEID")
    End Function
End Module
