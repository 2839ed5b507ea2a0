Option Compare Text
Imports System.Data.SqlClient
Imports DevExpress.Utils
Imports DevExpress.Data
Imports System.Configuration
Imports System.Threading
Imports DevExpress.XtraSplashScreen
''' <summary>
''' Main form that loads the point-of-sale registers from the INTERKASA database, keeps only those
''' matched to a known location, and lets the user tick registers in the grid. Each action button
''' calls secilenKasalar first, so the two parallel lists hold the current ticks, then passes them
''' to the shared DosyaOlustur instance or to a dialog. Send methods return a string: "1" means
''' done, "2" means done with notes written to the log tab, and any other text is shown as the
''' error. The shared mesajlar list of message IDs drives the status grid that Timer1 refreshes.
''' Most action buttons stay disabled until the code box holds the expected code.
''' </summary>
Public Class Form1
    ''' <summary>
    ''' Single connection shared by every DT_data_Inter call; each query opens it and closes it
    ''' again in a Finally block, so it is never left open between calls.
    ''' </summary>
    Dim InterConnection As New SqlConnection(ConfigurationManager.ConnectionStrings("INTERKASA").ConnectionString)
    ''' <summary>
    ''' Branch number read from the SUBENO connection string entry; "0" or any non-numeric value
    ''' means no branch filter on the location query.
    ''' </summary>
    Dim SubeNo As String = "0"
    Dim secilenKasa As String
    ''' <summary>
    ''' Parallel to kasalarSicilNo: index i in both lists comes from the same selected grid row, so
    ''' callers can pair an ID with its register code.
    ''' </summary>
    Dim kasalar As New ArrayList
    Dim kasalarSicilNo As New ArrayList
    ''' <summary>
    ''' Created only at the end of a successful load; if loading fails the form closes, so no send
    ''' handler runs without it.
    ''' </summary>
    Dim olustur As DosyaOlustur
    Dim trd As Thread
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Works on a clone because the current culture can be read-only; forcing "." as the
        ' decimal separator and "," as the group separator keeps number text the same whatever the
        ' Windows regional settings are.
        Dim newCulture As System.Globalization.CultureInfo = System.Windows.Forms.Application.CurrentCulture.Clone()
        newCulture.NumberFormat.CurrencyDecimalSeparator = "."
        newCulture.NumberFormat.CurrencyGroupSeparator = ","
        newCulture.NumberFormat.NumberDecimalSeparator = "."
        newCulture.NumberFormat.NumberGroupSeparator = ","
        newCulture.NumberFormat.PercentDecimalSeparator = "."
        newCulture.NumberFormat.PercentGroupSeparator = ","
        System.Windows.Forms.Application.CurrentCulture = newCulture


        Try
            ' A missing SUBENO entry throws here; the catch falls back to "0", so every branch is
            ' shown.
            SubeNo = ConfigurationManager.ConnectionStrings("SUBENO").ConnectionString
        Catch ex As Exception
            SubeNo = "0"
        End Try

        Try


            Dim SQLSUBE As String = ""
            ' For example, SubeNo "3" adds " AND L.KT_SUBE_NO=3", while "0" or "abc" adds nothing
            ' and lists every location.
            If IsNumeric(SubeNo) Then

                If (Integer.Parse(SubeNo) > 0) Then
                    SQLSUBE = " AND L.KT_SUBE_NO=" & SubeNo
                End If
            End If

            mesajlar = "0"
            Dim dt As DataTable
            Dim dt2 As DataTable
            Dim dtCariGruplar As DataTable
            Dim tkiKasa As New dal
            ' Maps each register code (DOSYA_YOLU, aliased SICILNO) to its location name; it is
            ' used below to label and filter the INTERKASA registers.
            dt2 = tkiKasa.DT_data("Select K.DOSYA_YOLU AS SICILNO,L.AD AS LOKASYON FROM MARKET_KASA_TERAZI K,LOKASYON L WHERE K.TR_LOKASYON=L.ID AND K.MARKET_KASA_TERAZI_MARKALARI=105" & SQLSUBE, "LOKASYON")
            dtCariGruplar = tkiKasa.DT_data("SELECT ID,AD FROM CARI_GRUP WHERE USTID=0", "CARI_GRUP")
            LookUpEdit1.Properties.DataSource = dtCariGruplar
            LookUpEdit1.ItemIndex = 0
            ' REGISTERCODE is read twice so that LOKASYON starts as the register code and can be
            ' overwritten in place with the location name.
            dt = DT_data_Inter("SELECT SERVERCASHREGISTERID, CASHREGISTERNO,REGISTERCODE,REGISTERCODE AS LOKASYON FROM SERVER_CASHREGISTER", "SERVER_CASHREGISTER")
            ' DT_data_Inter returns Nothing on any database error, which is treated as a bad
            ' configuration.
            If Not IsNothing(dt) Then
                KASALARGRD.DataSource = dt
                ' Rows with no matching location are collected first and removed after the loop,
                ' because removing rows while enumerating dt.Rows would break the For Each.
                Dim tmpList As List(Of DataRow) = New List(Of DataRow)()
                For Each rw As DataRow In dt.Rows
                    Dim tmpLokasyon = dt2.Select("SICILNO='" + rw("LOKASYON") + "'")
                    If tmpLokasyon.Length > 0 Then
                        rw("LOKASYON") = tmpLokasyon(0)("LOKASYON")
                    Else
                        tmpList.Add(rw)
                    End If
                Next
                If tmpList.Count > 0 Then
                    For Each rw As DataRow In tmpList
                        dt.Rows.Remove(rw)
                    Next
                End If
                LOKASYONSICILNO.DataSource = dt2
                LOKASYON.SortOrder = ColumnSortOrder.Ascending
                olustur = New DosyaOlustur
            Else
                ' Opens the application's config file in Notepad so the connection strings can be
                ' corrected, then closes the form.
                Process.Start("notepad.exe", Application.StartupPath & "\GarviMex.exe.config")
                Me.Close()
            End If
        Catch ex As Exception
            Process.Start("notepad.exe", Application.StartupPath & "\GarviMex.exe.config")
            Me.Close()
        End Try

        ' These buttons start disabled and are unlocked only by TextBox1_TextChanged; URUN, CARI,
        ' EFATURA, yetki and UrunDegisenler are not in this list.
        KASA.Enabled = False
        ETIKETTUSLARI.Enabled = False
        KASIYER.Enabled = False
        PROGRAMKREDI.Enabled = False
        YEMEKCEKIFIRMALARI.Enabled = False
        BELGEDIZAYN.Enabled = False
        LookUpEdit1.Enabled = False
        ETIKET_TUSLARI_DOKUNMATIK_BTN.Enabled = False
        ETIKET_TUSLARI_POS_MENU.Enabled = False
    End Sub
    ''' <summary>
    ''' Rebuilds both register lists from the ticked grid rows and resets mesajlar to "0", which has
    ''' length 1, so Timer1 stops polling until a longer ID list is stored.
    ''' </summary>
    Private Sub secilenKasalar()
        kasalar.Clear()
        kasalarSicilNo.Clear()
        mesajlar = "0"
        Dim sira() As Integer
        ' GetSelectedRows returns row handles of the check-box selection; GetDataRow turns each
        ' handle into the bound DataRow.
        sira = GRD.GetSelectedRows
        For i As Integer = 0 To sira.Count - 1
            kasalar.Add(GRD.GetDataRow(sira(i)).Item("SERVERCASHREGISTERID"))
            kasalarSicilNo.Add(GRD.GetDataRow(sira(i)).Item("REGISTERCODE"))
        Next
    End Sub


    Private Sub kasaEkle_Click(sender As Object, e As EventArgs)


    End Sub

    Private Sub DepartmanEkle_Click(sender As Object, e As EventArgs)
        secilenKasalar()
        SplashScreenManager.ShowForm(GetType(WaitForm1))

        Dim donen As String = olustur.DepartmanGonder(kasalar)
        SplashScreenManager.CloseForm()

        If donen = "1" Then
            MsgBox("İşlem Tamamlandı.")
        Else
            MsgBox(donen)
        End If
    End Sub

    Private Sub KasiyerEkle_Click(sender As Object, e As EventArgs)

    End Sub
    Private Sub ProgramKredi_Click(sender As Object, e As EventArgs)
        secilenKasalar()

        SplashScreenManager.ShowForm(GetType(WaitForm1))
        Dim Prog As Program
        Prog = New Program
        Prog.kasalarSicilNo = kasalarSicilNo
        Prog.kasalar = kasalar
        Prog.ShowDialog()
        SplashScreenManager.CloseForm()
    End Sub
    ''' <summary>
    ''' Runs a query on the INTERKASA connection and returns the filled table named Tablo; any
    ''' exception yields Nothing instead of propagating.
    ''' </summary>
    Function DT_data_Inter(ByVal SQL As String, ByVal Tablo As String) As DataTable
        Try
            InterConnection.Open()
            Dim cmd As New SqlCommand(SQL, InterConnection)
            Dim Da As New SqlDataAdapter(cmd)
            Dim cb As New SqlCommandBuilder(Da)
            Dim DS As New DataSet
            Da.Fill(DS, Tablo)
            Return DS.Tables(Tablo)
        Catch ex As Exception
            Return Nothing
        Finally
            InterConnection.Close()
        End Try
    End Function
    ''' <summary>
    ''' Loops forever with a 5-second pause, reading raw message statuses for the IDs in mesajlar
    ''' and binding them to DataGridView1.
    ''' </summary>
    Private Sub ThreadTask()
        While True
            Dim SQL As String = "SELECT C.CASHREGISTERNO,C.REGISTERCODE,M.STATUS  FROM SERVER_MESSAGE M,SERVER_CASHREGISTER C WHERE M.SERVERCASHREGISTERID=C.SERVERCASHREGISTERID AND M.SERVERMESSAGEID IN (" & mesajlar & ")"
            Dim dt As DataTable = DT_data_Inter(SQL, "MESAJ")
            DataGridView1.DataSource = dt
            Thread.Sleep(5000)
        End While
    End Sub
    ''' <summary>
    ''' Runs every 1000 ms (designer setting) and polls only when mesajlar is longer than one
    ''' character, i.e. longer than the "0" set by secilenKasalar.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        If mesajlar.Length > 1 Then
            Dim dt As DataTable
            ' Translates status codes 1 to 5 into readable text; the left joins keep messages with
            ' no response or no register row, and ISNULL shows an empty error column when no
            ' response exists.
            dt = DT_data_Inter("SELECT C.CASHREGISTERNO as 'Kasa No',   CASE M.STATUS WHEN '1' THEN 'Mesaj arka ofis tarafından bırakıldı'  WHEN '2' THEN 'Mesajı kasa aldı.İşlem yapılmak üzere bekliyor.' WHEN '3' THEN 'Mesaj başarılı'  WHEN '4' THEN 'Mesaj başarısız' WHEN '5' THEN 'Mesaj arka ofiste işlendi, kasa tarafında işlem yapılmak üzere bekliyor'  ELSE ' ' END AS Durum, ISNULL(R.RESPONSE,'') as Hata  FROM SERVER_MESSAGE M LEFT JOIN SERVER_RESPONSE R ON M.SERVERMESSAGEID=R.SERVERMESSAGEID LEFT JOIN SERVER_CASHREGISTER C ON C.SERVERCASHREGISTERID=M.SERVERCASHREGISTERID  WHERE M.SERVERMESSAGEID IN(" & mesajlar & ")", "DURUM")
            DataGridView1.DataSource = dt
        End If
    End Sub

    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        ' Compared on every keystroke, so the buttons are enabled only while the text matches
        ' exactly; any other text disables them again.
        If TextBox1.Text = "89119012" Then
            KASA.Enabled = True
            ETIKETTUSLARI.Enabled = True
            KASIYER.Enabled = True
            PROGRAMKREDI.Enabled = True
            YEMEKCEKIFIRMALARI.Enabled = True
            BELGEDIZAYN.Enabled = True
            LookUpEdit1.Enabled = True
            ETIKET_TUSLARI_DOKUNMATIK_BTN.Enabled = True
            ETIKET_TUSLARI_POS_MENU.Enabled = True
        Else
            KASA.Enabled = False
            ETIKETTUSLARI.Enabled = False
            KASIYER.Enabled = False
            PROGRAMKREDI.Enabled = False
            YEMEKCEKIFIRMALARI.Enabled = False
            BELGEDIZAYN.Enabled = False
            LookUpEdit1.Enabled = False
            ETIKET_TUSLARI_DOKUNMATIK_BTN.Enabled = False
            ETIKET_TUSLARI_POS_MENU.Enabled = False
        End If
    End Sub

    Private Sub CARI_Click(sender As Object, e As EventArgs) Handles CARI.Click
        secilenKasalar()
        SplashScreenManager.ShowForm(GetType(WaitForm1))
        Dim donen As String = olustur.CariGonder(kasalar)
        SplashScreenManager.CloseForm()

        If donen = "1" Then
            MsgBox("İşlem Tamamlandı.")
        Else
            MsgBox(donen)
        End If
    End Sub


    ''' <summary>
    ''' Requires exactly one ticked register, because the Program dialog is opened for a single
    ''' register's credit file.
    ''' </summary>
    Private Sub PROGRAMKREDI_Click_1(sender As Object, e As EventArgs) Handles PROGRAMKREDI.Click
        secilenKasalar()
        If kasalarSicilNo.Count = 1 Then
            SplashScreenManager.ShowForm(GetType(WaitForm1))
            Dim Prog As Program
            Prog = New Program
            Prog.kasalarSicilNo = kasalarSicilNo
            Prog.kasalar = kasalar
            Prog.ShowDialog()
            SplashScreenManager.CloseForm()
        ElseIf kasalarSicilNo.Count > 1 Then
            MsgBox("Program dosyasına için tek kasa seçilebilir.")
        Else
            MsgBox("Kasa seçmelisiniz.")
        End If
    End Sub

    Private Sub YEMEKCEKIFIRMALARI_Click(sender As Object, e As EventArgs) Handles YEMEKCEKIFIRMALARI.Click
        secilenKasalar()
        SplashScreenManager.ShowForm(GetType(WaitForm1))
        ' EditValue is the ID of the chosen top-level CARI_GRUP row (ValueMember "ID"); Form1_Load
        ' preselects the first row.
        Dim donen As String = olustur.YemekFirmasiGonder(LookUpEdit1.EditValue.ToString, kasalar)
        SplashScreenManager.CloseForm()

        If donen = "1" Then
            MsgBox("İşlem Tamamlandı.")
        Else
            MsgBox(donen)

        End If
    End Sub


    Private Sub URUN_Click(sender As Object, e As EventArgs) Handles URUN.Click
        secilenKasalar()

        SplashScreenManager.ShowForm(GetType(WaitForm1))
        Dim sonuc As String = String.Empty
        ' Cleared before the send so the log tab shows only the notes from this run.
        gonderimloglari.Items.Clear()
        sonuc = olustur.UrunGonder(kasalar, kasalarSicilNo, gonderimloglari)
        SplashScreenManager.CloseForm()
        If sonuc = "1" Then
            MsgBox("İşlem Tamamlandı.")
        ElseIf sonuc = "2" Then
            MsgBox("İşlem Tamamlandı.")
            ' Result "2" means the send finished but wrote notes to gonderimloglari, so the log
            ' tab is brought to the front.
            TabControl1.SelectedTab = TabPage2
        Else
            MsgBox(sonuc)

        End If


    End Sub

    ''' <summary>
    ''' The Kasiyerler dialog comes first, and the send runs only when it reports durum = 1; the
    ''' register selection is read after the dialog closes.
    ''' </summary>
    Private Sub KASIYER_Click(sender As Object, e As EventArgs) Handles KASIYER.Click
        Dim tck As New Kasiyerler
        tck.ShowDialog()
        If tck.durum = 1 Then
            secilenKasalar()
            SplashScreenManager.ShowForm(GetType(WaitForm1))
            Dim donen As String = olustur.KasiyerGonder(kasalar)
            SplashScreenManager.CloseForm()

            If donen = "1" Then
                MsgBox("İşlem Tamamlandı.")
            Else
                MsgBox(donen)
            End If
        End If
    End Sub

    Private Sub ETIKETTUSLARI_Click(sender As Object, e As EventArgs) Handles ETIKETTUSLARI.Click
        Dim dgr As New EtiketTuslari
        dgr.ShowDialog()
        If dgr.donusTipi = 1 Then
            secilenKasalar()
            ' The label-source chooser sets 0 for the quick-menu keys or 1 for the products of the
            ' shortcut stock groups; closed without a choice, the quick-menu keys (0) stay.
            etiketIslemTuru = 0
            Dim tur As New EtiketTuru
            tur.ShowDialog()
            SplashScreenManager.ShowForm(GetType(WaitForm1))
            Dim donen As String = olustur.EtiketGonder(kasalarSicilNo, kasalar, etiketIslemTuru)
            SplashScreenManager.CloseForm()

            If donen = "1" Then
                MsgBox("İşlem Tamamlandı.")
            Else
                MsgBox(donen)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Ignores the grid selection: it sends every register row with the same brand filter used in
    ''' Form1_Load, keyed by KASA_NO, to KasaEkle.
    ''' </summary>
    Private Sub KASA_Click(sender As Object, e As EventArgs) Handles KASA.Click

        SplashScreenManager.ShowForm(GetType(WaitForm1))
        Dim dal As New dal
        Dim dtKasalar As DataTable = dal.DT_data("select KASA_NO,DOSYA_YOLU,BK_KASA_AD,TR_LOKASYON  FROM MARKET_KASA_TERAZI WHERE MARKET_KASA_TERAZI_MARKALARI=105", "MARKET_KASA_TERAZI_MARKALARI")
        Dim hsKasalar As New Hashtable
        For i = 0 To dtKasalar.Rows.Count - 1
            ' Of two rows with the same KASA_NO only the first is kept, as the till server holds
            ' one register per number.
            If hsKasalar.ContainsKey(dtKasalar.Rows(i)("KASA_NO")) = False Then hsKasalar.Add(dtKasalar.Rows(i)("KASA_NO"), dtKasalar.Rows(i)("DOSYA_YOLU"))
        Next
        Dim donen As String = olustur.KasaEkle(hsKasalar)
        SplashScreenManager.CloseForm()
        If donen = "1" Then
            Dim CRdt As DataTable
            ' This reload has no LOKASYON column and no branch or location filter, so after it the
            ' grid lists every register without location names until the form is loaded again.
            CRdt = DT_data_Inter("SELECT SERVERCASHREGISTERID,CASHREGISTERNO,REGISTERCODE FROM SERVER_CASHREGISTER", "SERVER_CASHREGISTER")

            KASALARGRD.DataSource = CRdt
            MsgBox("İşlem Tamamlandı.")
        Else
            MsgBox(donen)
        End If
    End Sub

    Private Sub EFATURA_Click(sender As Object, e As EventArgs) Handles EFATURA.Click
        secilenKasalar()
        SplashScreenManager.ShowForm(GetType(WaitForm1))
        Dim donen As String = olustur.EFaturaKullanicilari(kasalar)
        SplashScreenManager.CloseForm()

        If donen = "1" Then
            MsgBox("İşlem Tamamlandı.")
        Else
            MsgBox(donen)
        End If
    End Sub

    ''' <summary>
    ''' The Kordinat dialog gets the ticked register IDs, and KoordinatGonder runs after it closes
    ''' whatever the dialog's outcome; its return value is not checked.
    ''' </summary>
    Private Sub BELGEDIZAYN_Click(sender As Object, e As EventArgs) Handles BELGEDIZAYN.Click
        secilenKasalar()

        Dim dgr As New Kordinat
        dgr.secilenKasalar = kasalar
        dgr.ShowDialog()
        olustur.KoordinatGonder(kasalar)
    End Sub

    Private Sub ETIKET_TUSLARI_DOKUNMATIK_BTN_Click(sender As Object, e As EventArgs) Handles ETIKET_TUSLARI_DOKUNMATIK_BTN.Click
        secilenKasalar()
        Dim dgr As New EtiketTuslariDokunmatik
        ' The dialog gets the register codes, and the send runs only when it reports donusTipi =
        ' 1.
        dgr.kasalarSicilNo = kasalarSicilNo
        dgr.ShowDialog()
        If dgr.donusTipi = 1 Then
            etiketIslemTuru = 1
            SplashScreenManager.ShowForm(GetType(WaitForm1))
            Dim donen As String = olustur.EtiketGonderDokunmatik(kasalarSicilNo, kasalar, etiketIslemTuru)
            SplashScreenManager.CloseForm()

            If donen = "1" Then
                MsgBox("İşlem Tamamlandı.")
            Else
                MsgBox(donen)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the cashier permission dialog only; nothing is sent to registers from here.
    ''' </summary>
    Private Sub yetki_Click(sender As Object, e As EventArgs) Handles yetki.Click
        Dim tck As New KasiyerYetki
        tck.ShowDialog()
    End Sub

    Private Sub UrunDegisenler_Click(sender As Object, e As EventArgs) Handles UrunDegisenler.Click
        secilenKasalar()
        ' Builds the range from the date picker formatted as yyyy-MM-dd plus the time picker's
        ' displayed text, so the time part follows the current culture's time format.
        Dim baslangic As String = bastar.Value.ToString("yyyy-MM-dd") & " " & bastime.Text
        Dim son As String = bittar.Value.ToString("yyyy-MM-dd") & " " & bittime.Text

        Dim tck As New Degisenler
        tck.bastar = baslangic
        tck.bittar = son
        tck.ShowDialog()

        ' The Degisenler dialog returns its changed-product rows in tck.dt; they are sent only
        ' when it sets sonuc to True.
        If tck.sonuc = True Then
            SplashScreenManager.ShowForm(GetType(WaitForm1))
            Dim donen As String
            gonderimloglari.Items.Clear()
            donen = olustur.TekUrunGonder(kasalar, kasalarSicilNo, 1, baslangic, son, gonderimloglari, tck.dt)
            ' The table is disposed and the dialog's reference is cleared once the send has used
            ' it.
            tck.dt.Dispose()
            tck.dt = Nothing
            SplashScreenManager.CloseForm()

            If donen = "1" Then
                MsgBox("İşlem Tamamlandı.")
            ElseIf donen = "2" Then
                MsgBox("İşlem Tamamlandı.")
                TabControl1.SelectedTab = TabPage2
            Else
                MsgBox(donen)
            End If
        End If
    End Sub

    Private Sub ETIKET_TUSLARI_POS_MENU_Click(sender As Object, e As EventArgs) Handles ETIKET_TUSLARI_POS_MENU.Click
        secilenKasalar()
        SplashScreenManager.ShowForm(GetType(WaitForm1))
        ' Takes the label keys from the ERP12 POS fast menu and sends them to the ticked
        ' registers; unlike URUN_Click it does not clear the log list first.
        Dim sonuc As String = olustur.SendFastButtonsFromErp12PosMenu(kasalarSicilNo, kasalar)
        SplashScreenManager.CloseForm()
        If sonuc = "1" Then
            MsgBox("İşlem Tamamlandı.")
        ElseIf sonuc = "2" Then
            MsgBox("İşlem Tamamlandı.")
            TabControl1.SelectedTab = TabPage2
        Else
            MsgBox(sonuc)
        End If
    End Sub
End Class
