Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.Grid

''' <summary>The jobs of the main window (Form1) and the rules they rest on.</summary>
<Collection("db")>
Public Class MainWindowTests
    Inherits Db

    ''' <summary>
    ''' Reads the designer's GridView named GRD. A DevExpress GridView is not a Control, so Ui.Part
    ''' finds it through its reflection property lookup rather than Controls.Find.
    ''' </summary>
    Private Shared Function Grid(f As Form) As GridView
        Return Ui.Part(Of GridView)(f, "GRD")
    End Function

    ''' <summary>
    ''' Each Fact gets a new class instance, so the Db constructor starts a fresh server and the Ui
    ''' poll for every test. Dispose closes the forms, rethrows any collected errors and puts SUBENO
    ''' back to "0".
    ''' </summary>
    <Fact>
    Public Sub Start_lists_brand_105_registers_with_their_locations_and_top_level_groups()
        Seed.Base()
        Dim f = Ui.OpenMain()
        Dim grd = Grid(f)
        ' The grid must show exactly the two registers seeded for brand 105, in this order.
        Assert.Equal(2, grd.RowCount)
        Assert.Equal({"Merkez Mağaza", "Şube Kadıköy"}, {grd.GetRowCellValue(0, "LOKASYON"), grd.GetRowCellValue(1, "LOKASYON")})
        Assert.Equal({"K001", "K002"}, {grd.GetRowCellValue(0, "REGISTERCODE"), grd.GetRowCellValue(1, "REGISTERCODE")})
        Dim groups = Ui.Part(Of LookUpEdit)(f, "LookUpEdit1")
        ' The group lookup holds only the one top-level group and preselects group 10, which later
        ' tests rely on as the chosen group.
        Assert.Equal(1, DirectCast(groups.Properties.DataSource, DataTable).Rows.Count)
        Assert.Equal(10, CInt(groups.EditValue))
    End Sub

    ''' <summary>
    ''' The guarded controls follow TextBox1 on every change of its text. CARI stays enabled
    ''' whatever is typed.
    ''' </summary>
    <Fact>
    Public Sub Admin_code_enables_the_guarded_buttons_and_other_text_disables_them()
        Seed.Base()
        Dim f = Ui.OpenMain()
        Dim guarded = {"KASA", "ETIKETTUSLARI", "KASIYER", "PROGRAMKREDI", "YEMEKCEKIFIRMALARI", "BELGEDIZAYN", "LookUpEdit1", "ETIKET_TUSLARI_DOKUNMATIK_BTN", "ETIKET_TUSLARI_POS_MENU"}
        Dim box = Ui.Part(Of TextBox)(f, "TextBox1")
        Assert.All(guarded, Sub(n) Assert.False(Ui.Part(Of Control)(f, n).Enabled, n))
        box.Text = Seed.AdminCode
        Assert.All(guarded, Sub(n) Assert.True(Ui.Part(Of Control)(f, n).Enabled, n))
        Assert.True(Ui.Part(Of Control)(f, "CARI").Enabled)
        ' Appending one character disables the controls again, so the code must match exactly, not
        ' merely as a prefix.
        box.Text = Seed.AdminCode & "0"
        Assert.All(guarded, Sub(n) Assert.False(Ui.Part(Of Control)(f, n).Enabled, n))
    End Sub

    ''' <summary>
    ''' The server is stopped first, so the window cannot read the till server when it opens.
    ''' </summary>
    <Fact>
    Public Sub Unreadable_till_server_opens_the_config_file_and_closes_the_window()
        Db.StopServer()
        Dim log = IO.Path.GetTempFileName()
        Environment.SetEnvironmentVariable("NOTEPAD_LOG", log)
        ' Putting the stubs folder first on PATH makes the window's editor launch hit the stub,
        ' which writes what it opened to the file named in NOTEPAD_LOG. The colon joins PATH
        ' entries on the mono platform these tests run on.
        Environment.SetEnvironmentVariable("PATH", IO.Path.Combine(Db.Root, "stubs") & ":" & Environment.GetEnvironmentVariable("PATH"))
        Dim f = Ui.OpenMain()
        ' WaitFor pumps messages while it polls, so the window gets time to launch the editor and
        ' close itself.
        Assert.True(Ui.WaitFor(Function() IO.File.ReadAllText(log).Contains("GarviMex.exe.config")))
        Assert.True(f.IsDisposed)
    End Sub
End Class

Partial Public Class MainWindowTests
    <Fact>
    Public Sub Subeno_limits_the_list_to_one_branch()
        Seed.Base()
        ' SUBENO is rewritten through reflection, because configuration entries are read-only at
        ' run time.
        Db.SetSubeNo("2")
        Dim grd = Grid(Ui.OpenMain())
        Assert.Equal(1, grd.RowCount)
        Assert.Equal("K002", grd.GetRowCellValue(0, "REGISTERCODE"))
    End Sub

    <Fact>
    Public Sub Ticked_rows_choose_the_registers_in_the_grid_order()
        Seed.Base()
        ' Rows 0 and 1 are ticked, so both registers must receive a message, in grid order.
        Dim f = Seed.MainWithTicks(0, 1)
        Ui.Click(f, "CARI")
        Assert.Equal({RegisterId("K001") & ":8:1", RegisterId("K002") & ":8:1"}, Seed.Messages())
        ' The Db constructor resets mesajlar to "0". After the send it must be "0" followed by
        ' each new SERVER_MESSAGE id in ascending order.
        Assert.Equal("0," & String.Join(",", Db.Lines("INTERKASA", "SELECT SERVERMESSAGEID FROM SERVER_MESSAGE ORDER BY SERVERMESSAGEID")), Modul.mesajlar)
    End Sub

    <Fact>
    Public Sub Cari_replaces_the_customers_with_cards_and_leaves_message_8()
        Seed.Base()
        Seed.Customers()
        ' The stale "eski" customer must be gone afterwards, which proves the table is replaced
        ' rather than appended to.
        Db.Insert("INTERKASA", "POS_CARI", "Musteri_Kodu", "eski")
        Dim f = Seed.MainWithTicks(1)
        Ui.Click(f, "CARI")
        Assert.Equal({"İşlem Tamamlandı."}, Ui.Messages)
        ' Db.Lines prints decimals without trailing zeros, so the rate appears as 5.
        Assert.Equal({"5001:Ayşe Yılmaz:Bahariye Cd. 1:İstanbul:5320000000:1111111111:5"}, Db.Lines("INTERKASA", "SELECT Musteri_Kodu,Musteri_Adi,Adres,Il,GSMNo,VNo,Oran FROM POS_CARI"))
        Assert.Equal("5001", Db.Scalar("INTERKASA", "SELECT Musteri_Kart_No FROM POS_MUSTERIKART"))
        Assert.Equal({RegisterId("K002") & ":8:1"}, Seed.Messages())
    End Sub

    <Fact>
    Public Sub Urun_sends_products_with_a_price_row_per_branch_and_notes_the_unpriced()
        Seed.Base()
        ' The extra ADET unit and the duplicate Elma barcode must not produce extra product or
        ' barcode rows on the till server.
        Seed.Products()
        ' A second unit named ADET and a second copy of Elma's barcode: each is sent once.
        Db.Insert("SQL", "STOK_BIRIM", "ID,AD,KARKAS_BIRIM", 4, "ADET", False)
        Db.Insert("SQL", "STOK_BARKOD", "ID,STOK_STOK_BIRIM,BARKOD", 402, 300, "8690001")
        Dim f = Seed.MainWithTicks(0)
        Ui.Click(f, "URUN")
        Assert.Equal({"İşlem Tamamlandı."}, Ui.Messages)
        ' After the send, the window switches to the log tab.
        Assert.Equal("TabPage2", Ui.Part(Of TabControl)(f, "TabControl1").SelectedTab.Name)
        Dim notes = Ui.Part(Of ListBox)(f, "gonderimloglari").Items.Cast(Of String)().ToArray()
        Assert.Equal(3, notes.Length)
        ' Armut has no price, so the log gets two unpriced notes for Armut-KG, then the success
        ' line as its last item.
        Assert.All(notes.Take(2), Sub(n) Assert.EndsWith(" : Fiyatsız ürün - Armut-KG", n))
        Assert.Equal("Gönderim başarıyla tamamlandı.", notes(2))
        Assert.Equal({"8690001:Elma:2:ADET:False:14.5:1", "2790002:Armut:3:KG:True:0:2"},
                     Db.Lines("INTERKASA", "SELECT U.Stok_Kodu,U.Urun_Adi,U.Dep_No,U.Birim,U.Tart,U.Ind_Oran,B.Birim_No FROM POS_URUN U, POS_BIRIM B WHERE U.Birim_No=B.Birim_No AND U.Birim=B.Birim ORDER BY U.URUNID"))
        ' The registration date must be the send time, within two minutes.
        Assert.InRange((Now - CDate(Db.Scalar("INTERKASA", "SELECT MIN(Kayit_Tarihi) FROM POS_URUN"))).TotalMinutes, 0, 2)
        ' Only the priced product gets rows, one for each branch number: 12.5 for branch 1 and
        ' 13.25 for branch 2.
        Assert.Equal({"8690001:1:12.5", "8690001:2:13.25"}, Db.Lines("INTERKASA", "SELECT Stok_Kodu,Sube_No,Fiyat FROM POS_URUNFIYAT ORDER BY Sube_No"))
        Assert.Equal(2, Db.Scalar("INTERKASA", "SELECT COUNT(*) FROM POS_BARKOD"))
        Assert.Equal({RegisterId("K001") & ":7:1"}, Seed.Messages())
    End Sub

    <Fact>
    Public Sub Urun_without_branch_numbers_prices_branch_1_and_stamps_notes_with_the_time()
        Seed.Base()
        Seed.Products()
        ' With every branch number emptied, prices fall back to branch 1 alone.
        Db.Exec("SQL", "UPDATE LOKASYON SET KT_SUBE_NO=''")
        Dim f = Seed.MainWithTicks(0)
        Dim before = Now
        Ui.Click(f, "URUN")
        Dim note = Ui.Part(Of ListBox)(f, "gonderimloglari").Items(0).ToString()
        ' The note is stamped dd-MM-yyyy HH:mm. Both the minute before and the minute after the
        ' click are accepted, so a minute rolling over during the send cannot fail the test.
        Assert.Contains(note, {before.ToString("dd-MM-yyyy HH:mm"), Now.ToString("dd-MM-yyyy HH:mm")}.Select(Function(t) t & " : Fiyatsız ürün. Armut-KG"))
        Assert.Equal({"8690001:1:12.5"}, Db.Lines("INTERKASA", "SELECT Stok_Kodu,Sube_No,Fiyat FROM POS_URUNFIYAT"))
    End Sub

    <Fact>
    Public Sub Urun_that_fails_leaves_the_tills_previous_products()
        Seed.Base()
        Seed.Products()
        ' A product without a tax group has no department, and its insert fails.
        Db.Insert("SQL", "STOK", "ID,AD,PROMASYON_DISI,AKTIF", 202, "Vergisiz", 0, True)
        Db.Insert("SQL", "STOK_STOK_BIRIM", "ID,STOK,STOK_BIRIM", 302, 202, 1)
        Db.Insert("SQL", "STOK_BARKOD", "ID,STOK_STOK_BIRIM,BARKOD", 402, 302, "8690003")
        ' An old product row is planted so the test can check that a failed send leaves it in
        ' place.
        Db.Insert("INTERKASA", "POS_URUN", "URUNID,Stok_Kodu", 1, "eski")
        Ui.Click(Seed.MainWithTicks(0), "URUN")
        ' Only "eski" remains, so neither Elma nor Armut was written when the send failed.
        Assert.Equal({"eski"}, Db.Lines("INTERKASA", "SELECT Stok_Kodu FROM POS_URUN"))
    End Sub

    <Fact>
    Public Sub Urun_degisenler_lists_the_changed_products_and_sends_them_only_on_onayla()
        Seed.Base()
        Seed.Products()
        Dim f = Seed.MainWithTicks(0)
        ' The date range covers January 2026, and only Elma falls inside it.
        Ui.Part(Of DateTimePicker)(f, "bastar").Value = #2026-01-01#
        Ui.Part(Of DateTimePicker)(f, "bittar").Value = #2026-01-31#
        Dim listed As String = Nothing
        ' The handler must be registered before the click, because the modal dialog blocks
        ' Ui.Click. The poll timer then runs the handler inside the dialog's own loop.
        Ui.OnShown(Of Degisenler)(Sub(d)
                                      listed = String.Join(",", d.dt.Rows.Cast(Of DataRow)().Select(Function(r) r("AD")))
                                      Ui.Click(d, "Iptal")
                                  End Sub)
        Ui.Click(f, "UrunDegisenler")
        Assert.Equal("Elma", listed)
        ' Cancelling must send nothing: no single-product rows and no message.
        Assert.Equal(0, Db.Scalar("INTERKASA", "SELECT COUNT(*) FROM POS_TEKURUN"))
        Assert.Empty(Seed.Messages())
        ' This time the handler confirms, and the second click sends the listed product with its
        ' branch prices and barcode.
        Ui.OnShown(Of Degisenler)(Sub(d) Ui.Click(d, "Onayla"))
        Ui.Click(f, "UrunDegisenler")
        Assert.Equal({"8690001:False"}, Db.Lines("INTERKASA", "SELECT Stok_Kodu,Pasif FROM POS_TEKURUN"))
        Assert.Equal({"1:12.5", "2:13.25"}, Db.Lines("INTERKASA", "SELECT Sube_No,Fiyat FROM POS_TEKURUNFIYAT ORDER BY Sube_No"))
        Assert.Equal("8690001", Db.Scalar("INTERKASA", "SELECT Barkod FROM POS_TEKBARKOD"))
        Assert.Equal({RegisterId("K001") & ":123:1"}, Seed.Messages())
    End Sub

    <Fact>
    Public Sub Kasa_ekle_adds_the_registers_the_till_server_lacks_by_number_or_code()
        Seed.Base()
        ' Three register rows are added: K003 with a new number, K005 reusing number 3, and number
        ' 4 reusing code K001. K002 keeps its number but gets a new code.
        Db.Insert("SQL", "MARKET_KASA_TERAZI", "KASA_NO,DOSYA_YOLU,TR_LOKASYON,MARKET_KASA_TERAZI_MARKALARI", 3, "K003", 1, 105)
        Db.Insert("SQL", "MARKET_KASA_TERAZI", "KASA_NO,DOSYA_YOLU,TR_LOKASYON,MARKET_KASA_TERAZI_MARKALARI", 3, "K005", 1, 105)
        Db.Insert("SQL", "MARKET_KASA_TERAZI", "KASA_NO,DOSYA_YOLU,TR_LOKASYON,MARKET_KASA_TERAZI_MARKALARI", 4, "K001", 1, 105)
        Db.Exec("SQL", "UPDATE MARKET_KASA_TERAZI SET DOSYA_YOLU='K002-YENI' WHERE KASA_NO=2")
        Dim f = Seed.MainWithTicks()
        Ui.Click(f, "KASA")
        Assert.Equal({"İşlem Tamamlandı."}, Ui.Messages)
        ' Only K003 is added. K005 is skipped because number 3 is taken, and the number 4 row
        ' because code K001 exists. K002 is not duplicated despite its changed code.
        Assert.Equal({"1:K001", "2:K002", "3:K003", "9:T009"}, Db.Lines("INTERKASA", "SELECT CASHREGISTERNO,REGISTERCODE FROM SERVER_CASHREGISTER ORDER BY CASHREGISTERNO"))
        ' The subcode is the register number padded to two digits.
        Assert.Equal("03", Db.Scalar("INTERKASA", "SELECT SUBCODE FROM SERVER_CASHREGISTER WHERE REGISTERCODE='K003'"))
        ' The main grid is reloaded after adding, so it counts the new register too.
        Assert.Equal(4, Grid(f).RowCount)
    End Sub

    <Fact>
    Public Sub E_fatura_sends_the_e_invoice_users_who_are_customers_and_leaves_message_274()
        Seed.Base()
        Seed.Customers()
        ' Only tax number 1111111111 matches a seeded customer's VNo, so the other e-invoice user
        ' must not be sent.
        Db.Insert("SQL", "EFATURA_KULLANICI_LISTESI", "TAXID_PERSONELID,NAME", "1111111111", "Ayşe Yılmaz Ltd")
        Db.Insert("SQL", "EFATURA_KULLANICI_LISTESI", "TAXID_PERSONELID,NAME", "9999999999", "Başka Firma")
        Dim f = Seed.MainWithTicks(0)
        Ui.Click(f, "EFATURA")
        Assert.Equal({"1111111111:Ayşe Yılmaz Ltd"}, Db.Lines("INTERKASA", "SELECT Vergi_No,Ad_Soyad FROM POS_CARI_EFAT"))
        Assert.Equal({RegisterId("K001") & ":274:1"}, Seed.Messages())
    End Sub

    <Fact>
    Public Sub Yemek_ceki_replaces_the_collecting_customers_of_the_chosen_group()
        Seed.Base()
        Seed.Customers()
        ' The collecting customer in group 11 must be left out, because the chosen group is the
        ' preselected 10.
        Db.Insert("SQL", "CARI", "ID,AD,CARI_GRUP,TAHSILAT_CARISI", 102, "Başka Grup", 11, True)
        Db.Insert("SQL", "CARI_PERAKENDE", "CARI,KARTNO", 102, "77")
        ' The old company row must be replaced, not kept.
        Db.Insert("INTERKASA", "POS_YEMEK_CEKI_KARTI_FIRMALARI", "Firma_No,Firma", 1, "Eski")
        Dim f = Seed.MainWithTicks(1)
        Ui.Click(f, "YEMEKCEKIFIRMALARI")
        Assert.Equal({"5001:Ayşe Yılmaz"}, Db.Lines("INTERKASA", "SELECT Firma_No,Firma FROM POS_YEMEK_CEKI_KARTI_FIRMALARI"))
        Assert.Equal({RegisterId("K002") & ":282:1"}, Seed.Messages())
    End Sub

    <Fact>
    Public Sub Pos_menu_keys_go_to_the_registers_whose_pc_has_a_menu()
        Seed.Base()
        ' Only the PC named K002 has a menu, so only that register gets keys and a message, though
        ' both rows are ticked.
        Db.Insert("SQL", "PC_AD", "ID,AD", 1, "K002")
        Db.Insert("SQL", "POS_MENU", "ID,PC_AD", 1, 1)
        Db.Insert("SQL", "POS_MENU_DETAY", "ID,POS_MENU,FK_STOK_BARKOD_HM", 5, 1, "8690001")
        Db.Insert("SQL", "POS_MENU_DETAY", "ID,POS_MENU,FK_STOK_BARKOD_HM", 6, 1, "2790002")
        Dim f = Seed.MainWithTicks(0, 1)
        Ui.Click(f, "ETIKET_TUSLARI_POS_MENU")
        ' Keys are numbered from 1 in the order of the menu detail ids.
        Assert.Equal({"1:8690001:K002", "2:2790002:K002"}, Db.Lines("INTERKASA", "SELECT Tus_No,Barkod,Sicil_No FROM POS_ETIKET ORDER BY Tus_No"))
        Assert.Equal({RegisterId("K002") & ":251:1"}, Seed.Messages())
    End Sub

    <Fact>
    Public Sub Status_grid_follows_the_registers_answers()
        Seed.Base()
        Dim f = Seed.MainWithTicks(0)
        Ui.Click(f, "EFATURA")
        Dim status = Ui.Part(Of DataGridView)(f, "DataGridView1")
        ' The cell reads an empty string while the grid has no rows, so WaitFor can poll it before
        ' the first refresh.
        Dim cell = Function(c As String) If(status.RowCount > 0, CStr(status.Rows(0).Cells(c).Value), "")
        Assert.True(Ui.WaitFor(Function() cell("Durum") = "Mesaj arka ofis tarafından bırakıldı"))
        Assert.Equal("1", cell("Kasa No"))
        ' Changing a message's status and adding a response row must turn the grid to failed, with
        ' the response text in the Hata column.
        Db.Exec("INTERKASA", "UPDATE SERVER_MESSAGE SET STATUS=4")
        Db.Insert("INTERKASA", "SERVER_RESPONSE", "SERVERMESSAGEID,RESPONSE", CInt(Db.Scalar("INTERKASA", "SELECT MAX(SERVERMESSAGEID) FROM SERVER_MESSAGE")), "Kağıt bitti")
        Assert.True(Ui.WaitFor(Function() cell("Durum") = "Mesaj başarısız" AndAlso cell("Hata") = "Kağıt bitti"))
    End Sub

    <Fact>
    Public Sub Company_record_is_made_once_and_a_missing_tax_office_filled_in()
        Seed.Base()
        ' Opening the window twice must still leave one company and one region.
        Ui.OpenMain().Close()
        Ui.OpenMain().Close()
        Assert.Equal({"Garvi Gıda:Kadıköy:1234567890"}, Db.Lines("INTERKASA", "SELECT NAME,TAXOFFICE,TAXNO FROM SERVER_COMPANY"))
        Assert.Equal({"MERKEZ"}, Db.Lines("INTERKASA", "SELECT NAME FROM SERVER_REGION"))
        ' Clearing the tax fields checks that the next opening fills them back in from the ERP.
        Db.Exec("INTERKASA", "UPDATE SERVER_COMPANY SET TAXOFFICE=NULL, TAXNO=NULL")
        Ui.OpenMain()
        Assert.Equal({"Kadıköy:1234567890"}, Db.Lines("INTERKASA", "SELECT TAXOFFICE,TAXNO FROM SERVER_COMPANY"))
    End Sub

    <Fact>
    Public Sub Iskonto_hesapla_chains_the_discounts()
        Seed.Base()
        Ui.OpenMain()
        Dim olustur As New DosyaOlustur
        ' Discounts chain: 10 then 5 gives 1 − 0.90 × 0.95 = 0.145, so 14.5. Likewise 10+2.5 gives
        ' 1 − 0.90 × 0.975 = 0.1225, so 12.25.
        Assert.Equal(14.5D, olustur.IskontoHesapla("10+5"))
        ' An unreadable part is ignored and the readable 10 stays, while a blank text yields 0.
        Assert.Equal(10D, olustur.IskontoHesapla("10+x"))
        Assert.Equal(0D, olustur.IskontoHesapla(" "))
        Assert.Equal(12.5D, olustur.IskontoHesapla("12.5"))
        Assert.Equal(12.25D, olustur.IskontoHesapla("10+2.5"))
    End Sub
End Class
