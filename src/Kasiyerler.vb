Imports DevExpress.XtraBars
Public Class Kasiyerler
    Public durum As Integer = 0
    Private Sub Kasiyerler_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        durum = 0
        kasiyerleriGetir()
    End Sub
    Private Sub kasiyerleriGetir()
        Dim iDAL As New dal
        Dim ikasiyerDT As DataTable = iDAL.DT_data("SELECT P.ID,C.AD,P.PERSONEL_NO,P.SIFRE FROM CARI C,CARI_PERSONEL P WHERE C.ID=P.CARI AND P.CARI_PERSONEL_TUR=3 ORDER BY P.PERSONEL_NO ASC", "PERSONEL")
        GRD.DataSource = ikasiyerDT
    End Sub

    Private Sub BarButtonItem1_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItem1.ItemClick
        GRDW.FocusedRowHandle = -1
        GRDW.SelectRow(-1)
        Dim satirHata As Boolean = False
        GRDW.ClearSorting()
        GRDW.Columns("PERSONEL_NO").SortOrder = DevExpress.Data.ColumnSortOrder.Ascending
        For i = 0 To GRDW.RowCount - 1
            Dim personelNo As Integer = Integer.Parse(GRDW.GetDataRow(i).Item("PERSONEL_NO"))
            Dim sifre As String = GRDW.GetDataRow(i).Item("SIFRE").ToString
            If (personelNo <> i + 1) Or Len(sifre) = 0 Then
                MsgBox("SIRALAMA VEYA ŞİFRE HATALI" & vbCrLf & "Hatalı kasiyer : " & GRDW.GetDataRow(i).Item("AD"))
                satirHata = True
                Exit For
            End If
        Next
        If satirHata = False Then
            For i = 0 To GRDW.RowCount - 1
                Dim ID As String = GRDW.GetDataRow(i).Item("ID")
                Dim personelNo As Integer = Integer.Parse(GRDW.GetDataRow(i).Item("PERSONEL_NO"))
                Dim sifre As String = GRDW.GetDataRow(i).Item("SIFRE")

                Dim muhtelifArray As New ArrayList
                Dim muhtelifHash As New Hashtable

                muhtelifHash.Add("ID", ID)
                muhtelifHash.Add("PERSONEL_NO", personelNo)
                muhtelifHash.Add("SIFRE", sifre)
                muhtelifHash.Add("TABLO", "CARI_PERSONEL")
                muhtelifHash.Add("IS", "S")
                muhtelifArray.Add(muhtelifHash)

                Dim iDAL As New dal
                iDAL.Save(muhtelifArray, "CARI_PERSONEL")
            Next
            durum = 1
            Me.Close()
        End If
    End Sub

    Private Sub BarButtonItem2_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItem2.ItemClick
        GRDW.FocusedRowHandle = -1
        GRDW.SelectRow(-1)
        GRDW.ClearSorting()
        GRDW.Columns("PERSONEL_NO").SortOrder = DevExpress.Data.ColumnSortOrder.Ascending
        For i = 0 To GRDW.RowCount - 1
            Dim personelNo As Integer = Integer.Parse(GRDW.GetDataRow(i).Item("PERSONEL_NO"))
            Dim sifre As String = GRDW.GetDataRow(i).Item("SIFRE").ToString
            If (personelNo <> i + 1) Or Len(sifre) = 0 Then
                MsgBox("SIRALAMA VEYA ŞİFRE HATALI" & vbCrLf & "Hatalı kasiyer : " & GRDW.GetDataRow(i).Item("AD"))
                Exit Sub
            End If
        Next

    End Sub
End Class
