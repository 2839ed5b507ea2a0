Imports System.Security.Cryptography
Imports System.Text
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid

''' <summary>The jobs of the dialogs that Form1 opens, and the rules they rest on.</summary>
<Collection("db")>
Public Class DialogTests
    Inherits Db

    Private Shared Function View(f As Form, name As String) As GridView
        Return Ui.Part(Of GridView)(f, name)
    End Function

    ''' <summary>Two active terminals of a bank and an inactive one, and a stored program row for K002.</summary>
    Private Shared Sub ProgramRows()
        ' Terminals 60, 61 and 7 are active, and 62 is inactive. The stored K002 row keeps key 1
        ' at terminal 60 with the label 'Garanti/POS A', which is the bank name and the terminal
        ' name joined by a slash.
        Seed.Products()
        Db.Insert("SQL", "BANKA", "ID,AD,AKTIF", 50, "Garanti", True)
        Db.Insert("SQL", "BANKA_POS", "ID,BANKA,LOKASYON,AD,AKTIF", 60, 50, 1, "POS A", True)
        Db.Insert("SQL", "BANKA_POS", "ID,BANKA,LOKASYON,AD,AKTIF", 61, 50, 2, "POS B", True)
        Db.Insert("SQL", "BANKA_POS", "ID,BANKA,LOKASYON,AD,AKTIF", 62, 50, 2, "POS Eski", False)
        Db.Insert("SQL", "BANKA_POS", "ID,BANKA,LOKASYON,AD,AKTIF", 7, 50, 1, "POS C", True)
        Db.Exec("SQL", "INSERT INTO MARKET_INTER_WIN_PROGRAM(ID,SICILNO,LIMIT,L1,L2,L3,L4,L5,L6,L7,L8,K1,LK1,KM1,KM2,KM3,KM4,KM5,KM6) " &
                "VALUES(1000,'K002','500','Satır 1','Satır 2','Satır 3','Satır 4','Satır 5','Satır 6','Satır 7','Satır 8','60','Garanti/POS A','Hoş','geldiniz','İyi','günler','Kasa','kapalı')")
    End Sub

    <Fact>
    Public Sub Program_kredi_saves_the_register_row_and_sends_program_scale_and_credit_keys()
        Seed.Base()
        ProgramRows()
        ' Argument 0 ticks the register the assertions call K001, which has no program row of its
        ' own at this point.
        Dim f = Seed.MainWithTicks(0)
        Dim shown As String = Nothing
        ' Before any edit, the dialog is expected to show K001 in its caption, with L1 and LIMIT
        ' matching the stored K002 row but an empty POS cell in grid row 0; text fields appear
        ' while key assignments do not.
        Ui.OnShown(Of Program)(Sub(d)
                                   shown = d.Text & "|" & Ui.Part(Of TextBox)(d, "L1").Text & "|" & Ui.Part(Of TextBox)(d, "LIMIT").Text & "|" & View(d, "GridView1").GetRowCellDisplayText(0, "POS")
                                   Ui.Part(Of TextBox)(d, "LIMIT").Text = "750"
                                   ' Grid rows 0, 2 and 14 get terminals 61, 60 and 7. The
                                   ' POS_KREDI assertion expects keys 1, 3 and 15, each one more
                                   ' than its row index.
                                   View(d, "GridView1").GetDataRow(0)("POS") = "61"
                                   View(d, "GridView1").GetDataRow(2)("POS") = "60"
                                   View(d, "GridView1").GetDataRow(14)("POS") = "7"
                                   Ui.Click(d, "KAYDET")
                               End Sub)
        Ui.Click(f, "PROGRAMKREDI")
        Assert.Equal("Merkez Mağaza - K001|Satır 1|500|", shown)
        Assert.Equal({"İşlem tamamlandı."}, Ui.Messages)
        ' K1 and K3 hold the terminal IDs of rows 0 and 2. K2 stays empty because row 1 was left
        ' blank. KM1 'Hoş' is expected even though only LIMIT was typed.
        Assert.Equal({"750:Satır 1:61:Garanti/POS B:60:Garanti/POS A:::Hoş"}, Db.Lines("SQL", "SELECT LIMIT,L1,K1,LK1,K3,LK3,K2,LK2,KM1 FROM MARKET_INTER_WIN_PROGRAM WHERE SICILNO='K001'"))
        ' The POS_PROGRAM row takes LIMIT 750 and takes LOGO_8 from L8 'Satır 8'; this test sets
        ' none of the other expected columns.
        Assert.Equal({"K001:750:Satır 8:Kadıköy:0123456789:garvi.test"}, Db.Lines("INTERKASA", "SELECT Sicil_No,Limit,LOGO_8,VDaire,Mersis_No,Resmi_Web_Site FROM POS_PROGRAM"))
        Assert.Equal({"Hoş:kapalı"}, Db.Lines("INTERKASA", "SELECT Mesaj_1,Mesaj_6 FROM POS_PRGEXTRA"))
        Assert.Equal({"G:27", "G:28", "G:29", "G:30", "A:26", "T:25"}, Db.Lines("INTERKASA", "SELECT Tip,Bayrak FROM POS_TERAZI"))
        ' Terminal 7 lands on key 15 with label 'Garanti/POS C', and inactive terminal 62 appears
        ' nowhere.
        Assert.Equal({"1:Garanti/POS B", "3:Garanti/POS A", "15:Garanti/POS C"}, Db.Lines("INTERKASA", "SELECT Tus_No,Info FROM POS_KREDI ORDER BY Tus_No"))
        Assert.Equal({"1:8", "2:18"}, Db.Lines("INTERKASA", "SELECT Grup_No,Oran FROM POS_VERGI_GRUP ORDER BY Grup_No"))
        Assert.Equal({"2:8:KDV 8:1", "3:18:KDV 18:2"}, Db.Lines("INTERKASA", "SELECT Dep_No,Oran,Ad,Grup_No FROM POS_VERGI ORDER BY Dep_No"))
        ' Exactly one entry is expected, and it is for K001's register.
        Assert.Equal({RegisterId("K001") & ":6:1"}, Seed.Messages())
    End Sub

    <Fact>
    Public Sub Program_kredi_shows_a_stored_row_and_refuses_an_empty_limit()
        Seed.Base()
        ProgramRows()
        ' Index 1 ticks K002. The dialog is expected to show its stored row: MESAJ6 'kapalı' from
        ' KM6, and 'Garanti/POS A' in grid row 0 from K1 60 and LK1.
        Dim f = Seed.MainWithTicks(1)
        Dim shown As String = Nothing
        Ui.OnShown(Of Program)(Sub(d)
                                   shown = Ui.Part(Of TextBox)(d, "MESAJ6").Text & "|" & View(d, "GridView1").GetRowCellDisplayText(0, "POS")
                                   ' A LIMIT of a single space counts as empty. The save is
                                   ' refused with a message, the stored LIMIT stays '500', and
                                   ' nothing is sent.
                                   Ui.Part(Of TextBox)(d, "LIMIT").Text = " "
                                   Ui.Click(d, "KAYDET")
                                   d.Close()
                               End Sub)
        Ui.Click(f, "PROGRAMKREDI")
        Assert.Equal("kapalı|Garanti/POS A", shown)
        Assert.Equal({"LIMIT GIRILMEDI"}, Ui.Messages)
        Assert.Equal({"500"}, Db.Lines("SQL", "SELECT LIMIT FROM MARKET_INTER_WIN_PROGRAM"))
        Assert.Empty(Seed.Messages())
    End Sub

    <Fact>
    Public Sub Program_kredi_needs_exactly_one_register()
        Seed.Base()
        ' With no register ticked, the click gives the first message. The second main form has two
        ' registers ticked and gives the second message. Neither case may leave a Program dialog
        ' open.
        Dim f = Seed.MainWithTicks()
        Ui.Click(f, "PROGRAMKREDI")
        Seed.MainWithTicks(0, 1)
        ' Last() picks the form just created, because the first main form is still open.
        Ui.Click(Application.OpenForms.OfType(Of Form1)().Last(), "PROGRAMKREDI")
        Assert.Equal({"Kasa seçmelisiniz.", "Program dosyasına için tek kasa seçilebilir."}, Ui.Messages)
        Assert.False(Application.OpenForms.OfType(Of Program)().Any())
    End Sub

    ''' <summary>Two cashiers: Ali (group MUDUR, with permissions 1 and 2 stored) and Veli (group KASIYER, none stored).</summary>
    Private Shared Sub Cashiers()
        ' Veli has PERSONEL_NO 1 and Ali has 2, so ordering by that number puts Veli first. Only
        ' group MUDUR has a MARKET_KASA_YETKI row, with Y1 and Y2 set and Y3 and Y10 clear. Only
        ' Ali has a discount limit, 15.
        Db.Insert("SQL", "CARI_PERSONEL_TUR", "ID", 3)
        Db.Insert("SQL", "POS_YETKI_GRUBU", "ID,AD", 1, "MUDUR")
        Db.Insert("SQL", "POS_YETKI_GRUBU", "ID,AD", 2, "KASIYER")
        Db.Insert("SQL", "CARI", "ID,AD", 110, "Ali")
        Db.Insert("SQL", "CARI", "ID,AD", 111, "Veli")
        Db.Insert("SQL", "CARI_PERSONEL", "ID,CARI,CARI_PERSONEL_TUR,POS_YETKI_GRUBU,PERSONEL_NO,SIFRE,POS_ISKONTO_UST_LIMIT", 120, 110, 3, 1, 2, "1234", 15)
        Db.Insert("SQL", "CARI_PERSONEL", "ID,CARI,CARI_PERSONEL_TUR,POS_YETKI_GRUBU,PERSONEL_NO,SIFRE", 121, 111, 3, 2, 1, "5678")
        Db.Insert("SQL", "MARKET_KASA_YETKI", "ID,YETKI_KODU,Y1,Y2,Y3,Y10", 130, "MUDUR", True, True, False, False)
    End Sub

    <Fact>
    Public Sub Kasiyer_saves_the_order_and_sends_cashiers_permissions_and_sessions()
        Seed.Base()
        Cashiers()
        Dim f = Seed.MainWithTicks(0)
        Ui.OnShown(Of Kasiyerler)(Sub(d)
                                      ' Grid row 0 is Veli, the cashier with PERSONEL_NO 1, so the
                                      ' assertions expect Veli's password to become 1111 and Ali's
                                      ' to stay 1234.
                                      View(d, "GRDW").GetDataRow(0)("SIFRE") = "1111"
                                      Ui.Click(d, "BarButtonItem1")
                                  End Sub)
        Ui.Click(f, "KASIYER")
        Assert.Equal({"İşlem Tamamlandı."}, Ui.Messages)
        Assert.Equal({"1111", "1234"}, Db.Lines("SQL", "SELECT SIFRE FROM CARI_PERSONEL ORDER BY PERSONEL_NO"))
        ' Kasiyer_No follows PERSONEL_NO, and MaksIndOran takes POS_ISKONTO_UST_LIMIT, or 0 where
        ' that is unset. Yetkili is expected True for Veli and False for Ali.
        Assert.Equal({"1:Veli:1111:True:0", "2:Ali:1234:False:15"}, Db.Lines("INTERKASA", "SELECT Kasiyer_No,Ad,Sifre,Yetkili,MaksIndOran FROM POS_KASIYER ORDER BY Kasiyer_No"))
        ' Only Ali, cashier 2, gets permission rows: codes 1 and 2, from the set Y1 and Y2 of
        ' group MUDUR. Veli's group has no stored row, so Veli gets none.
        Assert.Equal({"2:1", "2:2"}, Db.Lines("INTERKASA", "SELECT Kasiyer_No,Yetki_Kodu FROM POS_KASIYERYETKI ORDER BY Yetki_Kodu"))
        Assert.Equal(6, Db.Scalar("INTERKASA", "SELECT COUNT(*) FROM POS_KASIYEROTURUM"))
        Assert.Equal({RegisterId("K001") & ":9:1"}, Seed.Messages())
    End Sub

    <Fact>
    Public Sub Kasiyer_permission_string_is_inside_hpwd_and_hcheck()
        Seed.Base()
        Cashiers()
        ' KasiyerGonder is called directly with an empty list, without opening any dialog.
        Call New DosyaOlustur().KasiyerGonder(New ArrayList)
        ' This permission list goes into the hash for a group with no stored flags row, as Veli's
        ' is. Ali's group yields '1-2' from its set flags Y1 and Y2.
        Dim defaults = "1-2-3-4-5-6-7-8-9-11-13-14-15-16-17-18-20-22-23-24-26-27-28-29-30-31-32-33-34-36-37-38-39-40-41-42-43-44-45-46-47-48-49-50-51-52-53-54-55-56-57-58"
        For Each r As DataRow In Db.Rows("INTERKASA", "SELECT Kasiyer_No,Ad,Sifre,Yetkili,Kayit_Tarihi,Hpwd,HCheck FROM POS_KASIYER").Rows
            ' tail joins three parts with hyphens: Yetkili as 1 or 0, the registration time as
            ' yyyy.MM.dd HH:mm:ss, and the permission list. For Ali, cashier 2, the key source
            ' reads '2-Ali-0-<time>-1-2'.
            Dim tail = If(CBool(r("Yetkili")), "1", "0") & "-" & CDate(r("Kayit_Tarihi")).ToString("yyyy.MM.dd HH:mm:ss") & "-" & If(r("Ad") = "Ali", "1-2", defaults)
            ' The 16-byte MD5 digest serves as a two-key Triple DES key in ECB mode with PKCS7
            ' padding. Decrypting the Base64 Hpwd must give back the stored password.
            Dim key As Byte() = MD5.Create().ComputeHash(Encoding.UTF8.GetBytes(r("Kasiyer_No") & "-" & r("Ad") & "-" & tail))
            Dim des As New TripleDESCryptoServiceProvider With {.Key = key, .Mode = CipherMode.ECB, .Padding = PaddingMode.PKCS7}
            Dim hpwd = Convert.FromBase64String(CStr(r("Hpwd")))
            Assert.Equal(r("Sifre"), Encoding.UTF8.GetString(des.CreateDecryptor().TransformFinalBlock(hpwd, 0, hpwd.Length)))
            ' HCheck is the MD5 of number, name, the Base64 Hpwd text and tail, written as 32
            ' upper-case hex digits, so changing any of these parts breaks the check.
            Dim check As Byte() = MD5.Create().ComputeHash(Encoding.UTF8.GetBytes(r("Kasiyer_No") & "-" & r("Ad") & "-" & r("Hpwd") & "-" & tail))
            Assert.Equal(String.Concat(check.Select(Function(b) b.ToString("X2"))), r("HCheck"))
        Next
    End Sub

    <Fact>
    Public Sub Kasiyerler_refuses_a_gap_in_the_order_or_an_empty_password()
        Seed.Base()
        Cashiers()
        Dim f = Seed.MainWithTicks(0)
        Ui.OnShown(Of Kasiyerler)(Sub(d)
                                      Dim grdw = View(d, "GRDW")
                                      ' Setting Ali, in row 1, to number 3 leaves a gap after 1,
                                      ' and BarButtonItem2 is expected to reject this with a
                                      ' message naming Ali.
                                      grdw.GetDataRow(1)("PERSONEL_NO") = 3
                                      Ui.Click(d, "BarButtonItem2")
                                      grdw.GetDataRow(1)("PERSONEL_NO") = 2
                                      ' An empty string and DBNull both count as a missing
                                      ' password. Each save attempt gives one message naming Veli,
                                      ' for three messages in all, and Veli's stored 5678 is kept.
                                      grdw.GetDataRow(0)("SIFRE") = ""
                                      Ui.Click(d, "BarButtonItem1")
                                      grdw.GetDataRow(0)("SIFRE") = DBNull.Value
                                      Ui.Click(d, "BarButtonItem1")
                                      d.Close()
                                  End Sub)
        Ui.Click(f, "KASIYER")
        Assert.Equal({"Ali", "Veli", "Veli"}.Select(Function(n) "SIRALAMA VEYA ŞİFRE HATALI" & vbCrLf & "Hatalı kasiyer : " & n), Ui.Messages)
        Assert.Equal({"5678"}, Db.Lines("SQL", "SELECT SIFRE FROM CARI_PERSONEL WHERE ID=121"))
        ' Nothing is sent after a refused save.
        Assert.Empty(Seed.Messages())
    End Sub

    <Fact>
    Public Sub Yetki_shows_a_groups_flags_and_replaces_its_row()
        Seed.Base()
        Cashiers()
        Dim f = Seed.MainWithTicks()
        Dim shown As New List(Of Boolean)
        Ui.OnShown(Of KasiyerYetki)(Sub(d)
                                        Dim box = Function(n As String) Ui.Part(Of CheckBox)(d, n)
                                        ' Group index 0 is MUDUR, shown with Y1 checked and Y3
                                        ' clear. Index 1, KASIYER, has no stored row and shows Y1
                                        ' clear.
                                        shown.AddRange({box("Y1").Checked, box("Y3").Checked})
                                        Ui.Part(Of ComboBox)(d, "yetkilerCmd").SelectedIndex = 1
                                        shown.Add(box("Y1").Checked)
                                        Ui.Part(Of ComboBox)(d, "yetkilerCmd").SelectedIndex = 0
                                        box("Y1").Checked = False
                                        box("Y5").Checked = True
                                        ' The saved MUDUR row is expected to keep Y2 True, take
                                        ' the edits to Y1 and Y5, and leave Y3 False.
                                        Ui.Click(d, "KAYDET")
                                    End Sub)
        Ui.Click(f, "yetki")
        Assert.Equal({True, False, False}, shown)
        Assert.Equal({"İşlem tamamlandı."}, Ui.Messages)
        Assert.Equal({"False:True:True:False"}, Db.Lines("SQL", "SELECT Y1,Y2,Y5,Y3 FROM MARKET_KASA_YETKI WHERE YETKI_KODU='MUDUR'"))
        ' An ID other than 130 shows that saving replaces the group's row rather than updating it
        ' in place.
        Assert.NotEqual(130, CInt(Db.Scalar("SQL", "SELECT ID FROM MARKET_KASA_YETKI")))
    End Sub

    <Fact>
    Public Sub Etiket_tuslari_saves_the_quick_menu_and_sends_it_when_hizli_menu_is_chosen()
        Seed.Base()
        Seed.Products()
        ' IDs 1 and 2 belong to no key group. ID 3 belongs to group 1000 and must stay out of this
        ' dialog.
        Db.Insert("SQL", "POS_HIZLI_MENU", "ID,FK_STOK_BARKOD", 1, "8690001")
        Db.Insert("SQL", "POS_HIZLI_MENU", "ID,FK_STOK_BARKOD", 2, "2790002")
        Db.Insert("SQL", "POS_HIZLI_MENU", "ID,FK_STOK_BARKOD,POS_HIZLI_MENU_GRUP", 3, "2790002", 1000)
        Dim f = Seed.MainWithTicks(0, 1)
        Dim shown As String = Nothing
        Ui.OnShown(Of EtiketTuslari)(Sub(d)
                                         Dim grdw = View(d, "GRDW")
                                         ' 32 grid slots are expected, with slot 0 showing the
                                         ' product name 'Elma' for barcode 8690001.
                                         shown = grdw.RowCount & ":" & grdw.GetRowCellDisplayText(0, "FK_STOK_BARKOD")
                                         ' Slot n maps to ID n+1. Clearing slot 1 is expected to
                                         ' delete ID 2, and filling slot 4 to add ID 5, while ID 3
                                         ' of group 1000 is left alone.
                                         grdw.GetDataRow(1)("FK_STOK_BARKOD") = ""
                                         grdw.GetDataRow(4)("FK_STOK_BARKOD") = "8690001"
                                         Ui.Click(d, "BarButtonItem1")
                                     End Sub)
        ' Choosing Button1 sends the stored keys under a single group named 'Etiket'.
        Ui.OnShown(Of EtiketTuru)(Sub(d) Ui.Click(d, "Button1"))
        Ui.Click(f, "ETIKETTUSLARI")
        Assert.Equal("32:Elma", shown)
        Assert.Equal({"1:8690001", "3:2790002", "5:8690001"}, Db.Lines("SQL", "SELECT ID,FK_STOK_BARKOD FROM POS_HIZLI_MENU ORDER BY ID"))
        Assert.Equal({"1:Etiket"}, Db.Lines("INTERKASA", "SELECT ID,Grup_Adi FROM POS_ETIKET_GRUP"))
        ' Each stored key goes to both ticked registers, K001 and K002, with a key number equal to
        ' its ID. ID 3 of group 1000 is not sent.
        Assert.Equal({"1:8690001:K001", "1:8690001:K002", "5:8690001:K001", "5:8690001:K002"}, Db.Lines("INTERKASA", "SELECT Tus_No,Barkod,Sicil_No FROM POS_ETIKET ORDER BY Tus_No,Sicil_No"))
        Assert.Equal({RegisterId("K001") & ":251:1", RegisterId("K002") & ":251:1"}, Seed.Messages())
    End Sub

    <Fact>
    Public Sub Etiket_tuslari_sends_the_shortcut_groups_products_or_nothing_without_kaydet()
        Seed.Base()
        Seed.Products()
        ' Only Meyve has KISAYOL set, so Gizli is expected not to be sent. Every product is moved
        ' into Meyve and flagged as a shortcut.
        Db.Insert("SQL", "STOK_GRUP", "ID,AD,USTID,KISAYOL,SIRA", 20, "Meyve", 0, True, 1)
        Db.Insert("SQL", "STOK_GRUP", "ID,AD,USTID,KISAYOL,SIRA", 21, "Gizli", 0, False, 2)
        Db.Exec("SQL", "UPDATE STOK SET STOK_GRUP=20, KISAYOL=1")
        Dim f = Seed.MainWithTicks(0)
        ' Closing without BarButtonItem1 sends nothing.
        Ui.OnShown(Of EtiketTuslari)(Sub(d) d.Close())
        Ui.Click(f, "ETIKETTUSLARI")
        Assert.Empty(Seed.Messages())
        Ui.OnShown(Of EtiketTuslari)(Sub(d) Ui.Click(d, "BarButtonItem1"))
        ' Button2 sends the shortcut groups and their products instead: group ID 1 'Meyve' with
        ' Grup_Sira taken from SIRA, and keys 1 and 2 for the two products.
        Ui.OnShown(Of EtiketTuru)(Sub(d) Ui.Click(d, "Button2"))
        Ui.Click(f, "ETIKETTUSLARI")
        Assert.Equal({"1:Meyve:1"}, Db.Lines("INTERKASA", "SELECT ID,Grup_Adi,Grup_Sira FROM POS_ETIKET_GRUP"))
        Assert.Equal({"1:1:8690001:K001", "1:2:2790002:K001"}, Db.Lines("INTERKASA", "SELECT Grup_ID,Tus_No,Barkod,Sicil_No FROM POS_ETIKET ORDER BY Tus_No"))
        Assert.Equal({RegisterId("K001") & ":251:1"}, Seed.Messages())
    End Sub

    ''' <summary>Key groups of K001, of several registers (SICILNO 0) and of K002; one key in K001's group.</summary>
    Private Shared Sub KeyGroups()
        ' SICILNO '0' marks the group offered when several registers are ticked, while K001 and
        ' K002 each own one group.
        Db.Insert("SQL", "POS_HIZLI_MENU_GRUP", "ID,SICILNO,AD", 1000, "K001", "Sıcak")
        Db.Insert("SQL", "POS_HIZLI_MENU_GRUP", "ID,SICILNO,AD", 1001, "0", "Ortak")
        Db.Insert("SQL", "POS_HIZLI_MENU_GRUP", "ID,SICILNO,AD", 1002, "K002", "Diğer")
        Db.Insert("SQL", "POS_HIZLI_MENU", "ID,FK_STOK_BARKOD,POS_HIZLI_MENU_GRUP", 1, "8690001", 1000)
    End Sub

    Private Shared Function Offered(d As EtiketTuslariDokunmatik) As String
        Dim source = DirectCast(Ui.Part(Of SearchLookUpEdit)(d, "GRUPLAR").Properties.DataSource, DataTable)
        Return d.Text & ":" & String.Join(",", source.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("AD"))))
    End Function

    <Fact>
    Public Sub Dokunmatik_edits_a_registers_group_adds_a_group_and_sends_them()
        Seed.Base()
        Seed.Products()
        KeyGroups()
        Dim f = Seed.MainWithTicks(0)
        Dim shown As New List(Of String)
        Ui.OnShown(Of EtiketTuslariDokunmatik)(Sub(d)
                                                   ' For K001 alone, only its own group Sıcak is
                                                   ' offered, not the shared group or K002's.
                                                   shown.Add(Offered(d))
                                                   Ui.Part(Of SearchLookUpEdit)(d, "GRUPLAR").EditValue = 1000
                                                   Dim grdw = View(d, "GRDW")
                                                   ' After group 1000 is chosen, slot 0 holds its key
                                                   ' 8690001. Filling slot 4 is expected to store ID 5
                                                   ' in that group.
                                                   shown.Add(CStr(grdw.GetRowCellValue(0, "FK_STOK_BARKOD")))
                                                   grdw.GetDataRow(4)("FK_STOK_BARKOD") = "2790002"
                                                   Ui.Click(d, "BarButtonItem1")
                                                   Ui.OnShown(Of EtiketGrupEkle)(Sub(g)
                                                                                     ' The new group row has null in its first two
                                                                                     ' columns and the name in the third. Once it is
                                                                                     ' saved, Sıcak and Soğuk are both offered.
                                                                                     DirectCast(Ui.Part(Of GridControl)(g, "GridControl1").DataSource, DataTable).Rows.Add(DBNull.Value, DBNull.Value, "Soğuk")
                                                                                     Ui.Click(g, "BarButtonItem1")
                                                                                 End Sub)
                                                   Ui.Click(d, "BarButtonItem2")
                                                   shown.Add(Offered(d))
                                                   ' BarButtonItem3 sends the groups renumbered 1 and 2
                                                   ' rather than with their stored IDs. Only Sıcak has
                                                   ' keys, and both are sent under Grup_ID 1.
                                                   Ui.Click(d, "BarButtonItem3")
                                               End Sub)
        Ui.Click(f, "ETIKET_TUSLARI_DOKUNMATIK_BTN")
        Assert.Equal({"K001:Sıcak", "8690001", "K001:Sıcak,Soğuk"}, shown)
        ' Saving keys gives 'Kayıt başarılı' and sending gives 'İşlem Tamamlandı.'; adding a group
        ' gives no message of its own.
        Assert.Equal({"Kayıt başarılı", "İşlem Tamamlandı."}, Ui.Messages)
        Assert.Equal({"1:8690001", "5:2790002"}, Db.Lines("SQL", "SELECT ID,FK_STOK_BARKOD FROM POS_HIZLI_MENU WHERE POS_HIZLI_MENU_GRUP=1000 ORDER BY ID"))
        Assert.Equal({"1:Sıcak", "2:Soğuk"}, Db.Lines("INTERKASA", "SELECT ID,Grup_Adi FROM POS_ETIKET_GRUP ORDER BY ID"))
        Assert.Equal({"1:1:8690001:K001", "1:2:2790002:K001"}, Db.Lines("INTERKASA", "SELECT Grup_ID,Tus_No,Barkod,Sicil_No FROM POS_ETIKET ORDER BY Tus_No"))
        Assert.Equal({RegisterId("K001") & ":251:1"}, Seed.Messages())
    End Sub

    <Fact>
    Public Sub Dokunmatik_for_several_registers_offers_the_shared_groups_and_cikis_sends_nothing()
        Seed.Base()
        KeyGroups()
        Dim f = Seed.MainWithTicks(0, 1)
        Dim shown As String = Nothing
        Ui.OnShown(Of EtiketTuslariDokunmatik)(Sub(d)
                                                   ' With two registers ticked, the caption reads
                                                   ' 'Seçilen Kasalar' and only Ortak, the SICILNO '0'
                                                   ' group, is offered. BarButtonItem4 leaves without
                                                   ' sending anything.
                                                   shown = Offered(d)
                                                   Ui.Click(d, "BarButtonItem4")
                                               End Sub)
        Ui.Click(f, "ETIKET_TUSLARI_DOKUNMATIK_BTN")
        Assert.Equal("Seçilen Kasalar:Ortak", shown)
        Assert.Empty(Seed.Messages())
    End Sub

    <Fact>
    Public Sub Dokunmatik_saves_to_group_0_until_a_group_is_chosen_and_fills_slots_by_id_in_a_sorted_grid()
        Seed.Base()
        Seed.Products()
        KeyGroups()
        Db.Insert("SQL", "POS_HIZLI_MENU", "ID,FK_STOK_BARKOD,POS_HIZLI_MENU_GRUP", 12, "2790002", 1000)
        Dim f = Seed.MainWithTicks(0)
        Dim slots As String = Nothing
        Ui.OnShown(Of EtiketTuslariDokunmatik)(Sub(d)
                                                   Dim grdw = View(d, "GRDW")
                                                   ' Before any group is chosen, a save stores slot 2
                                                   ' as ID 3 under group 0.
                                                   grdw.GetDataRow(2)("FK_STOK_BARKOD") = "8690001"
                                                   Ui.Click(d, "BarButtonItem1")
                                                   ' With the view sorted by ID and group 1000 chosen,
                                                   ' IDs 1 and 12 are expected in the slots whose ID
                                                   ' cells match. Keys are therefore placed by ID, not
                                                   ' by row position in the view.
                                                   grdw.Columns("ID").SortOrder = DevExpress.Data.ColumnSortOrder.Ascending
                                                   Ui.Part(Of SearchLookUpEdit)(d, "GRUPLAR").EditValue = 1000
                                                   slots = String.Join(",", Enumerable.Range(0, grdw.RowCount).Where(Function(h) CStr(grdw.GetRowCellValue(h, "FK_STOK_BARKOD")) <> "").
                                                       Select(Function(h) grdw.GetRowCellValue(h, "ID") & ":" & grdw.GetRowCellValue(h, "FK_STOK_BARKOD")))
                                                   Ui.Click(d, "BarButtonItem4")
                                               End Sub)
        Ui.Click(f, "ETIKET_TUSLARI_DOKUNMATIK_BTN")
        ' Only the save gives a message; BarButtonItem4 leaves without one.
        Assert.Equal({"Kayıt başarılı"}, Ui.Messages)
        Assert.Equal({"3:8690001"}, Db.Lines("SQL", "SELECT ID,FK_STOK_BARKOD FROM POS_HIZLI_MENU WHERE POS_HIZLI_MENU_GRUP=0"))
        Assert.Equal("1:8690001,12:2790002", slots)
    End Sub

    <Fact>
    Public Sub Belge_dizayn_shows_a_document_types_boxes_and_saves_them_for_every_register()
        Seed.Base()
        ' K001 has stored boxes for document types 2 and 3, and the dialog opens with K002 ticked.
        Db.Insert("INTERKASA", "POS_KOORDINAT", "Sicil_No,Tip,X1,Y1,X2,Y2,X3,Y3,Satir", "K001", 2, 10, 11, 12, 13, 14, 15, 40)
        Db.Insert("INTERKASA", "POS_KOORDINAT", "Sicil_No,Tip,X1,Y1,X2,Y2,X3,Y3,Satir", "K001", 3, 30, 31, 32, 33, 34, 35, 50)
        Dim f = Seed.MainWithTicks(1)
        Dim shown As New List(Of String)
        Ui.OnShown(Of Kordinat)(Sub(d)
                                    ' Index 0 of belgeTuru is expected to show type 2 (X1 10) and
                                    ' index 1 type 3 (X1 30, SATIR 50). Both come from K001's
                                    ' rows, since those are the only rows stored.
                                    shown.Add(Ui.Part(Of TextBox)(d, "X1").Text)
                                    Ui.Part(Of ComboBox)(d, "belgeTuru").SelectedIndex = 1
                                    shown.Add(Ui.Part(Of TextBox)(d, "X1").Text & ":" & Ui.Part(Of TextBox)(d, "SATIR").Text)
                                    Ui.Part(Of TextBox)(d, "X1").Text = "99"
                                    ' Saving writes type 3 for all three registers, K001, K002 and
                                    ' T009, and keeps the untouched fields. Type 2 is left as it
                                    ' was, and only K002's register gets an entry.
                                    Ui.Click(d, "KAYDET")
                                End Sub)
        Ui.Click(f, "BELGEDIZAYN")
        Assert.Equal({"10", "30:50"}, shown)
        Assert.Equal({"İşlem tamamlandı."}, Ui.Messages)
        Assert.Equal({"K001:99:35:50", "K002:99:35:50", "T009:99:35:50"}, Db.Lines("INTERKASA", "SELECT Sicil_No,X1,Y3,Satir FROM POS_KOORDINAT WHERE Tip=3 ORDER BY Sicil_No"))
        Assert.Equal({"K001:10"}, Db.Lines("INTERKASA", "SELECT Sicil_No,X1 FROM POS_KOORDINAT WHERE Tip=2"))
        Assert.Equal({RegisterId("K002") & ":5:1"}, Seed.Messages())
    End Sub

    <Fact>
    Public Sub Belge_dizayn_tumunu_kaydet_writes_all_four_document_types()
        Seed.Base()
        Dim f = Seed.MainWithTicks(0)
        Ui.OnShown(Of Kordinat)(Sub(d)
                                    For Each n In {"X1", "Y1", "X2", "Y2", "X3", "Y3", "SATIR"}
                                        Ui.Part(Of TextBox)(d, n).Text = "7"
                                    Next
                                    ' TUMUNUKAYDET is expected to write types 2 to 5, with three
                                    ' rows each, one per register.
                                    Ui.Click(d, "TUMUNUKAYDET")
                                End Sub)
        Ui.Click(f, "BELGEDIZAYN")
        Assert.Equal({"2:3", "3:3", "4:3", "5:3"}, Db.Lines("INTERKASA", "SELECT Tip,COUNT(*) FROM POS_KOORDINAT GROUP BY Tip ORDER BY Tip"))
    End Sub
End Class
