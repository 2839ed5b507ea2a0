''' <summary>
''' Sets up the 32 touchscreen quick keys of one key group for the tills listed in kasalarSicilNo.
''' Loading fills the group picker and the barcode lookup, builds 32 blank slots with tabloDoldur,
''' then copies each stored POS_HIZLI_MENU row into the slot matching its ID. Picking another group
''' rebuilds the slots the same way, and saving replaces every stored row of the chosen group with
''' the slots that hold a barcode. The caller must fill kasalarSicilNo before showing the form and
''' reads donusTipi after it closes.
''' </summary>
Public Class EtiketTuslariDokunmatik

    ''' <summary>
    ''' Till serial numbers. Load reads item 0, so the list must not be empty. With more than one
    ''' till, only groups stored with SICILNO 0 are offered. The same list object is handed to the
    ''' group dialog.
    ''' </summary>
    Public kasalarSicilNo As New ArrayList
    ''' <summary>
    ''' Read by the caller after closing: the send button sets 1, the exit button sets 0, and any
    ''' other way of closing leaves the current value.
    ''' </summary>
    Public donusTipi As Integer = 0
    ''' <summary>
    ''' Opens the group dialog modally, then reruns the group query from Load so that a newly added
    ''' group appears in the picker.
    ''' </summary>
    Private Sub BarButtonItem2_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem2.ItemClick
        Dim frmEtiketGrupEkle As New EtiketGrupEkle
        frmEtiketGrupEkle.kasalarSicilNo = kasalarSicilNo
        frmEtiketGrupEkle.ShowDialog()


        Dim veri As New dal
        Dim MenuTablo As DataTable
        Dim sorgu As String = "SELECT ID,AD FROM POS_HIZLI_MENU_GRUP"
        ' Several tills share the groups stored with SICILNO 0, while a single till gets only its
        ' own groups, with quotes in its serial doubled.
        If kasalarSicilNo.Count > 1 Then
            sorgu &= " WHERE SICILNO=0"
        Else
            sorgu &= " WHERE SICILNO='" & Replace(CStr(kasalarSicilNo(0)), "'", "''") & "'"
        End If
        MenuTablo = veri.DT_data(sorgu, "DATA")
        GRUPLAR.Properties.DataSource = MenuTablo
    End Sub

    Private Sub EtiketTuslariDokunmatik_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim veri As New dal
        Dim MenuTablo As DataTable
        Dim sorgu As String = "SELECT ID,AD FROM POS_HIZLI_MENU_GRUP"
        If kasalarSicilNo.Count > 1 Then
            sorgu &= " WHERE SICILNO=0"
        Else
            sorgu &= " WHERE SICILNO='" & Replace(CStr(kasalarSicilNo(0)), "'", "''") & "'"
        End If
        MenuTablo = veri.DT_data(sorgu, "DATA")
        GRUPLAR.Properties.DataSource = MenuTablo

        Dim dt_MENU As DataTable
        ' Lookup source for the slot editor: the grid stores BARKOD and shows the product AD.
        dt_MENU = veri.DT_data("SELECT S.AD,B.BARKOD FROM STOK S,STOK_STOK_BIRIM BR,STOK_BARKOD B WHERE S.ID=BR.STOK AND BR.ID=B.STOK_STOK_BIRIM", "STOK_BARKOD")
        RpBarkod.DataSource = dt_MENU
        ' No group is selected yet, so the slots start from the rows stored under group 0.
        Dim defGRUP As String = "0"
        Dim MENUTABLO1 As DataTable = veri.DT_data("SELECT * FROM POS_HIZLI_MENU WHERE POS_HIZLI_MENU_GRUP=" & defGRUP, "STOK_HIZLI_MENU")

        ' Must come before the loop, because GetDataRow can only address rows that tabloDoldur has
        ' just created.
        tabloDoldur()

        For a = 0 To MENUTABLO1.Rows.Count - 1
            Dim indexINT As Integer
            ' Slot ID n goes to grid row n - 1, so ID 5 lands in row 4; this holds while the grid
            ' shows rows in table order. A stored ID outside 1 to 32 has no matching row.
            indexINT = MENUTABLO1.Rows(a)("ID") - 1
            GRDW.GetDataRow(indexINT)("FK_STOK_BARKOD") = MENUTABLO1.Rows(a)("FK_STOK_BARKOD")
        Next

        ' The caption names the single till's serial, or a generic title when several tills are
        ' selected.
        If kasalarSicilNo.Count > 1 Then
            Me.Text = "Seçilen Kasalar"
        Else
            Me.Text = kasalarSicilNo(0)
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds all 32 slots for the newly chosen group, so unsaved edits to the previous group are
    ''' discarded.
    ''' </summary>
    Private Sub GRUPLAR_EditValueChanged(sender As Object, e As EventArgs) Handles GRUPLAR.EditValueChanged
        Dim defGRUP As String = GRUPLAR.EditValue.ToString
        Dim veri As New dal
        Dim MENUTABLO As DataTable = veri.DT_data("SELECT * FROM POS_HIZLI_MENU WHERE POS_HIZLI_MENU_GRUP=" & defGRUP, "DATA")
        tabloDoldur()
        For t = 0 To MENUTABLO.Rows.Count - 1
            Dim indexINT As Integer
            indexINT = MENUTABLO.Rows(t)("ID") - 1
            ' The bound table keeps slot ID n in row n - 1 whatever order the user sorted the grid in.
            CType(GRD.DataSource, DataTable).Rows(indexINT)("FK_STOK_BARKOD") = MENUTABLO.Rows(t)("FK_STOK_BARKOD")
        Next
    End Sub

    ''' <summary>
    ''' Binds a new table of 32 rows, with IDs "1" to "32" as strings and empty barcodes, replacing
    ''' whatever the grid showed before. Because of this, slots with no stored row stay blank.
    ''' </summary>
    Private Sub tabloDoldur()
        Dim dt As New DataTable
        dt.Columns.Add("ID", GetType(String))
        dt.Columns.Add("FK_STOK_BARKOD", GetType(String))
        Dim dr As DataRow = dt.NewRow
        dr("ID") = "1"
        dr("FK_STOK_BARKOD") = ""
        dt.Rows.Add(dr)
        dr = dt.NewRow
        dr("ID") = "2"
        dr("FK_STOK_BARKOD") = ""
        dt.Rows.Add(dr)
        dr = dt.NewRow
        dr("ID") = "3"
        dr("FK_STOK_BARKOD") = ""
        dt.Rows.Add(dr)
        dr = dt.NewRow
        dr("ID") = "4"
        dr("FK_STOK_BARKOD") = ""
        dt.Rows.Add(dr)
        dr = dt.NewRow
        dr("ID") = "5"
        dr("FK_STOK_BARKOD") = ""
        dt.Rows.Add(dr)
        dr = dt.NewRow
        dr("ID") = "6"
        dr("FK_STOK_BARKOD") = ""
        dt.Rows.Add(dr)
        dr = dt.NewRow
        dr("ID") = "7"
        dr("FK_STOK_BARKOD") = ""
        dt.Rows.Add(dr)
        dr = dt.NewRow
        dr("ID") = "8"
        dr("FK_STOK_BARKOD") = ""
        dt.Rows.Add(dr)
        dr = dt.NewRow
        dr("ID") = "9"
        dr("FK_STOK_BARKOD") = ""
        dt.Rows.Add(dr)
        dr = dt.NewRow
        dr("ID") = "10"
        dr("FK_STOK_BARKOD") = ""
        dt.Rows.Add(dr)
        dr = dt.NewRow
        dr("ID") = "11"
        dr("FK_STOK_BARKOD") = ""
        dt.Rows.Add(dr)
        dr = dt.NewRow
        dr("ID") = "12"
        dr("FK_STOK_BARKOD") = ""
        dt.Rows.Add(dr)
        dr = dt.NewRow
        dr("ID") = "13"
        dr("FK_STOK_BARKOD") = ""
        dt.Rows.Add(dr)
        dr = dt.NewRow
        dr("ID") = "14"
        dr("FK_STOK_BARKOD") = ""
        dt.Rows.Add(dr)
        dr = dt.NewRow
        dr("ID") = "15"
        dr("FK_STOK_BARKOD") = ""
        dt.Rows.Add(dr)
        dr = dt.NewRow
        dr("ID") = "16"
        dr("FK_STOK_BARKOD") = ""
        dt.Rows.Add(dr)
        dr = dt.NewRow
        dr("ID") = "17"
        dr("FK_STOK_BARKOD") = ""
        dt.Rows.Add(dr)
        dr = dt.NewRow
        dr("ID") = "18"
        dr("FK_STOK_BARKOD") = ""
        dt.Rows.Add(dr)
        dr = dt.NewRow
        dr("ID") = "19"
        dr("FK_STOK_BARKOD") = ""
        dt.Rows.Add(dr)
        dr = dt.NewRow
        dr("ID") = "20"
        dr("FK_STOK_BARKOD") = ""
        dt.Rows.Add(dr)
        dr = dt.NewRow
        dr("ID") = "21"
        dr("FK_STOK_BARKOD") = ""
        dt.Rows.Add(dr)
        dr = dt.NewRow
        dr("ID") = "22"
        dr("FK_STOK_BARKOD") = ""
        dt.Rows.Add(dr)
        dr = dt.NewRow
        dr("ID") = "23"
        dr("FK_STOK_BARKOD") = ""
        dt.Rows.Add(dr)
        dr = dt.NewRow
        dr("ID") = "24"
        dr("FK_STOK_BARKOD") = ""
        dt.Rows.Add(dr)
        dr = dt.NewRow
        dr("ID") = "25"
        dr("FK_STOK_BARKOD") = ""
        dt.Rows.Add(dr)
        dr = dt.NewRow
        dr("ID") = "26"
        dr("FK_STOK_BARKOD") = ""
        dt.Rows.Add(dr)
        dr = dt.NewRow
        dr("ID") = "27"
        dr("FK_STOK_BARKOD") = ""
        dt.Rows.Add(dr)
        dr = dt.NewRow
        dr("ID") = "28"
        dr("FK_STOK_BARKOD") = ""
        dt.Rows.Add(dr)
        dr = dt.NewRow
        dr("ID") = "29"
        dr("FK_STOK_BARKOD") = ""
        dt.Rows.Add(dr)
        dr = dt.NewRow
        dr("ID") = "30"
        dr("FK_STOK_BARKOD") = ""
        dt.Rows.Add(dr)
        dr = dt.NewRow
        dr("ID") = "31"
        dr("FK_STOK_BARKOD") = ""
        dt.Rows.Add(dr)
        dr = dt.NewRow
        dr("ID") = "32"
        dr("FK_STOK_BARKOD") = ""
        dt.Rows.Add(dr)
        GRD.DataSource = dt
    End Sub

    ''' <summary>
    ''' Pushes the value still in the open cell editor into its data row, so the save loop reads it.
    ''' </summary>
    Private Sub GridEndUpdate()
        Me.GRDW.PostEditor()
        Me.GRDW.CloseEditor()
        Me.GRDW.UpdateCurrentRow()
    End Sub

    Private Sub BarButtonItem1_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem1.ItemClick
        GridEndUpdate()
        ' Until a group is chosen the slots are those of group 0, as loaded, and are saved there.
        Dim defGRUP As String = If(GRUPLAR.EditValue, "0").ToString
        Dim veri As New dal
        ' Saving is a full replace: every row of the group is deleted first, and only slots whose
        ' barcode is non-empty are inserted again. Clearing a slot therefore removes its key.
        veri.kaydet_Satir("DELETE FROM POS_HIZLI_MENU WHERE POS_HIZLI_MENU_GRUP=" & defGRUP)
        For i As Integer = 0 To GRDW.RowCount - 1
            Dim kod As String = GRDW.GetRowCellValue(i, "FK_STOK_BARKOD").ToString
            If kod.Length > 0 Then
                ' The slot ID and the group value go into the SQL unquoted as numbers. Only the
                ' barcode is quoted, with its quotes doubled.
                Dim sorgu As String = "INSERT INTO POS_HIZLI_MENU(ID,FK_STOK_BARKOD,POS_HIZLI_MENU_GRUP) VALUES(" + GRDW.GetRowCellValue(i, "ID") + ",'" + kod.Replace("'", "''") + "'," + defGRUP + ")"
                veri.kaydet_Satir(sorgu)
            End If
        Next
        MsgBox("Kayıt başarılı")
    End Sub

    Private Sub BarButtonItem3_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem3.ItemClick
        ' Tells the caller to send the keys to the tills, then closes.
        donusTipi = 1
        Me.Close()
    End Sub

    Private Sub BarButtonItem4_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem4.ItemClick
        ' Tells the caller not to send, then closes.
        donusTipi = 0
        Me.Close()
    End Sub

End Class
