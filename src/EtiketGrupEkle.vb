''' <summary>
''' Loads quick-menu groups into a grid and saves rows typed into the new-item row. The caller must
''' fill kasalarSicilNo before the form loads: one entry filters and titles the screen by that
''' register, while several entries show every group and save new ones with SICILNO "0".
''' </summary>
Public Class EtiketGrupEkle
    ''' <summary>
    ''' Filled by the caller; Load and save read index 0 when it does not hold several entries, so
    ''' it must not be empty.
    ''' </summary>
    Public kasalarSicilNo As New ArrayList

    Private Sub EtiketGrupEkle_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim a As New dal
        Dim tbl As DataTable = a.DT_data("SELECT DOSYA_YOLU AS AD FROM MARKET_KASA_TERAZI", "KASALAR")

        rpKasalar.DataSource = tbl

        Dim sorgu As String = "SELECT ID,SICILNO,AD FROM POS_HIZLI_MENU_GRUP"

        If kasalarSicilNo.Count = 1 Then
            ' Doubling single quotes keeps the register value inside the SQL string literal.
            sorgu += " WHERE SICILNO='" & Replace(CStr(kasalarSicilNo(0)), "'", "''") & "'"
        End If

        Dim tblGrup As DataTable = a.DT_data(sorgu, "data")
        GridControl1.DataSource = tblGrup

        If kasalarSicilNo.Count > 1 Then
            Text = "Tüm Kasalar"
        Else
            Text = kasalarSicilNo(0)
        End If
    End Sub

    ''' <summary>
    ''' Commits the cell still being edited into its bound row, so the save loop sees the last typed
    ''' text.
    ''' </summary>
    Private Sub GridEndUpdate()
        GRDW.PostEditor()
        GRDW.CloseEditor()
        GRDW.UpdateCurrentRow()
    End Sub

    Private Sub BarButtonItem1_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem1.ItemClick
        GridEndUpdate()

        Dim g As New dal

        For i As Integer = 0 To GRDW.RowCount - 1
            If Not IsNothing(GRDW.GetRowCellValue(i, "AD")) Then
                ' An empty ID marks a row added in the grid; loaded rows carry an ID and are
                ' skipped, as are rows with an empty name.
                If GRDW.GetRowCellValue(i, "ID").ToString.Length = 0 AndAlso GRDW.GetRowCellValue(i, "AD").ToString.Length > 0 Then
                    Dim sayfa As New Hashtable
                    sayfa.Add("ID", "0")

                    If kasalarSicilNo.Count > 1 Then
                        sayfa.Add("SICILNO", "0")
                    Else
                        sayfa.Add("SICILNO", kasalarSicilNo(0))
                    End If

                    sayfa.Add("AD", GRDW.GetRowCellValue(i, "AD"))
                    sayfa.Add("TABLO", "POS_HIZLI_MENU_GRUP")
                    sayfa.Add("IS", "S")

                    Dim kayit As New ArrayList
                    kayit.Add(sayfa)

                    g.Save(kayit, "POS_HIZLI_MENU_GRUP")
                End If
            End If
        Next

        Me.Close()
    End Sub

End Class
