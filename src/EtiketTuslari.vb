Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraGrid

''' <summary>
''' Edits the ungrouped rows of POS_HIZLI_MENU as a fixed grid of 32 keys, each holding either a
''' barcode or an empty string.
''' </summary>
Public Class EtiketTuslari
    ''' <summary>
    ''' Stays 0 if the window closes without saving and becomes 1 once the save button has written
    ''' the layout, so code that opened the form can read it afterwards to tell whether anything
    ''' changed.
    ''' </summary>
    Public donusTipi As Integer = 0
    Private Sub EtiketTuslari_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        donusTipi = 0
        Dim BAGLAN As New dal()
        Dim dtrpSTOK As DataTable
        ' Each barcode is joined through its stock unit to the product name. The lookup editor
        ' shows AD and stores BARKOD in the cell, so a product with several units or barcodes
        ' appears once per barcode.
        dtrpSTOK = BAGLAN.DT_data("SELECT S.AD,B.BARKOD FROM STOK S,STOK_STOK_BIRIM BR,STOK_BARKOD B WHERE S.ID=BR.STOK AND BR.ID=B.STOK_STOK_BIRIM", "STOK_BARKOD")
        RpBarkod.DataSource = dtrpSTOK

        Dim dt As DataTable
        ' Only the ungrouped rows, the ones that the save rewrites, are read here, and each one is
        ' placed by its ID in the loop below.
        dt = BAGLAN.DT_data("SELECT * FROM POS_HIZLI_MENU WHERE POS_HIZLI_MENU_GRUP IS NULL", "STOK_HIZLI_MENU")
        ' The 32 empty rows must be bound before the loop, because GetDataRow can only reach rows
        ' that already exist in the view.
        tabloDoldur()
        For Row As Integer = 0 To dt.Rows.Count - 1
            ' Turns a key number into a row handle while the grid still shows rows in ID order,
            ' e.g. ID 5 goes to handle 4. Stored IDs must therefore lie between 1 and 32.
            Dim satir = CInt(dt.Rows(Row).Item("ID") - 1)
            GRDW.GetDataRow(satir)("FK_STOK_BARKOD") = dt.Rows(Row).Item("FK_STOK_BARKOD")
        Next
    End Sub
    Private Sub GRD_Click(sender As Object, e As EventArgs) Handles GRD.Click
    End Sub

    ''' <summary>
    ''' Builds the blank layout: IDs "1" to "32" as strings, each with an empty barcode meaning an
    ''' unassigned key. It then replaces the grid's data source, which discards any earlier edits.
    ''' </summary>
    Private Sub tabloDoldur()
        Dim dt As New DataTable
        dt.Columns.Add("ID", GetType(String))
        dt.Columns.Add("FK_STOK_BARKOD", GetType(String))
        Dim newRow As DataRow = dt.NewRow()
        newRow.Item("ID") = "1"
        newRow.Item("FK_STOK_BARKOD") = ""
        dt.Rows.Add(newRow)
        newRow = dt.NewRow()
        newRow.Item("ID") = "2"
        newRow.Item("FK_STOK_BARKOD") = ""
        dt.Rows.Add(newRow)
        newRow = dt.NewRow()
        newRow.Item("ID") = "3"
        newRow.Item("FK_STOK_BARKOD") = ""
        dt.Rows.Add(newRow)
        newRow = dt.NewRow()
        newRow.Item("ID") = "4"
        newRow.Item("FK_STOK_BARKOD") = ""
        dt.Rows.Add(newRow)

        newRow = dt.NewRow()
        newRow.Item("ID") = "5"
        newRow.Item("FK_STOK_BARKOD") = ""
        dt.Rows.Add(newRow)
        newRow = dt.NewRow()
        newRow.Item("ID") = "6"
        newRow.Item("FK_STOK_BARKOD") = ""
        dt.Rows.Add(newRow)
        newRow = dt.NewRow()
        newRow.Item("ID") = "7"
        newRow.Item("FK_STOK_BARKOD") = ""
        dt.Rows.Add(newRow)
        newRow = dt.NewRow()
        newRow.Item("ID") = "8"
        newRow.Item("FK_STOK_BARKOD") = ""
        dt.Rows.Add(newRow)
        newRow = dt.NewRow()
        newRow.Item("ID") = "9"
        newRow.Item("FK_STOK_BARKOD") = ""
        dt.Rows.Add(newRow)
        newRow = dt.NewRow()
        newRow.Item("ID") = "10"
        newRow.Item("FK_STOK_BARKOD") = ""
        dt.Rows.Add(newRow)

        newRow = dt.NewRow()
        newRow.Item("ID") = "11"
        newRow.Item("FK_STOK_BARKOD") = ""
        dt.Rows.Add(newRow)
        newRow = dt.NewRow()
        newRow.Item("ID") = "12"
        newRow.Item("FK_STOK_BARKOD") = ""
        dt.Rows.Add(newRow)
        newRow = dt.NewRow()
        newRow.Item("ID") = "13"
        newRow.Item("FK_STOK_BARKOD") = ""
        dt.Rows.Add(newRow)
        newRow = dt.NewRow()
        newRow.Item("ID") = "14"
        newRow.Item("FK_STOK_BARKOD") = ""
        dt.Rows.Add(newRow)
        newRow = dt.NewRow()
        newRow.Item("ID") = "15"
        newRow.Item("FK_STOK_BARKOD") = ""
        dt.Rows.Add(newRow)
        newRow = dt.NewRow()
        newRow.Item("ID") = "16"
        newRow.Item("FK_STOK_BARKOD") = ""
        dt.Rows.Add(newRow)

        newRow = dt.NewRow()
        newRow.Item("ID") = "17"
        newRow.Item("FK_STOK_BARKOD") = ""
        dt.Rows.Add(newRow)
        newRow = dt.NewRow()
        newRow.Item("ID") = "18"
        newRow.Item("FK_STOK_BARKOD") = ""
        dt.Rows.Add(newRow)
        newRow = dt.NewRow()
        newRow.Item("ID") = "19"
        newRow.Item("FK_STOK_BARKOD") = ""
        dt.Rows.Add(newRow)
        newRow = dt.NewRow()
        newRow.Item("ID") = "20"
        newRow.Item("FK_STOK_BARKOD") = ""
        dt.Rows.Add(newRow)
        newRow = dt.NewRow()
        newRow.Item("ID") = "21"
        newRow.Item("FK_STOK_BARKOD") = ""
        dt.Rows.Add(newRow)
        newRow = dt.NewRow()
        newRow.Item("ID") = "22"
        newRow.Item("FK_STOK_BARKOD") = ""
        dt.Rows.Add(newRow)

        newRow = dt.NewRow()
        newRow.Item("ID") = "23"
        newRow.Item("FK_STOK_BARKOD") = ""
        dt.Rows.Add(newRow)
        newRow = dt.NewRow()
        newRow.Item("ID") = "24"
        newRow.Item("FK_STOK_BARKOD") = ""
        dt.Rows.Add(newRow)
        newRow = dt.NewRow()
        newRow.Item("ID") = "25"
        newRow.Item("FK_STOK_BARKOD") = ""
        dt.Rows.Add(newRow)
        newRow = dt.NewRow()
        newRow.Item("ID") = "26"
        newRow.Item("FK_STOK_BARKOD") = ""
        dt.Rows.Add(newRow)
        newRow = dt.NewRow()
        newRow.Item("ID") = "27"
        newRow.Item("FK_STOK_BARKOD") = ""
        dt.Rows.Add(newRow)
        newRow = dt.NewRow()
        newRow.Item("ID") = "28"
        newRow.Item("FK_STOK_BARKOD") = ""
        dt.Rows.Add(newRow)

        newRow = dt.NewRow()
        newRow.Item("ID") = "29"
        newRow.Item("FK_STOK_BARKOD") = ""
        dt.Rows.Add(newRow)
        newRow = dt.NewRow()
        newRow.Item("ID") = "30"
        newRow.Item("FK_STOK_BARKOD") = ""
        dt.Rows.Add(newRow)
        newRow = dt.NewRow()
        newRow.Item("ID") = "31"
        newRow.Item("FK_STOK_BARKOD") = ""
        dt.Rows.Add(newRow)
        newRow = dt.NewRow()
        newRow.Item("ID") = "32"
        newRow.Item("FK_STOK_BARKOD") = ""
        dt.Rows.Add(newRow)
        GRD.DataSource = dt
    End Sub

    Private Sub BarButtonItem1_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem1.ItemClick
        ' This is set before any database work, so it reads 1 even if a later statement fails.
        donusTipi = 1
        Dim BAGLAN As New dal()
        ' Only ungrouped entries are removed and rewritten, so rows belonging to a
        ' POS_HIZLI_MENU_GRUP survive every save.
        BAGLAN.kaydet_Satir("DELETE FROM POS_HIZLI_MENU WHERE POS_HIZLI_MENU_GRUP IS NULL")
        ' The ID is read from each row's own cell, so sorting the grid does not change which key a
        ' barcode is saved under.
        For i As Integer = 0 To GRDW.RowCount - 1
            ' A key with an empty barcode is skipped, which leaves no row in the table for it. On
            ' the next load that key then shows empty again.
            If (GRDW.GetRowCellValue(i, "FK_STOK_BARKOD").ToString().Length > 0) Then
                ' Val and CInt turn the string ID into a bare number, e.g. "7" becomes 7. Any
                ' quote in the barcode is doubled so that the SQL literal stays closed, e.g. O'K
                ' is written as 'O''K'.
                Dim str = "INSERT INTO POS_HIZLI_MENU(ID,FK_STOK_BARKOD) VALUES(" & CInt(Val(GRDW.GetRowCellValue(i, "ID").ToString())) & ",'" & GRDW.GetRowCellValue(i, "FK_STOK_BARKOD").ToString().Replace("'", "''") & "')"
                BAGLAN.kaydet_Satir(str)
            End If
        Next
        ' The window closes only after every insert has been attempted; donusTipi is already 1 by
        ' this point.
        Close()
    End Sub
End Class
