Option Compare Text

''' <summary>
''' Lists permission group names in the combo box, shows the selected group's stored flags as
''' checkboxes, and on save replaces that group's row with the current checkbox states.
''' </summary>
Public Class KasiyerYetki


    Private Sub KasiyerYetki_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim dal As New dal
        Using dt As DataTable = dal.DT_data("SELECT AD FROM POS_YETKI_GRUBU", "TABLO")
            For i As Integer = 0 To dt.Rows.Count - 1
                yetkilerCmd.Items.Add(dt.Rows(i).Item("AD"))
            Next i
        End Using
        If yetkilerCmd.Items.Count > 0 Then
            ' Setting SelectedIndex raises SelectedIndexChanged, so the first group's rights
            ' appear as soon as the form loads.
            yetkilerCmd.SelectedIndex = 0
        End If

    End Sub

    Private Sub yetkilerCmd_SelectedIndexChanged(sender As Object, e As EventArgs) Handles yetkilerCmd.SelectedIndexChanged
        Dim dal As New dal
        ' Doubling single quotes keeps a name like O'Neil inside the SQL string literal.
        Using dt As DataTable = dal.DT_data("SELECT * FROM MARKET_KASA_YETKI WHERE YETKI_KODU='" & yetkilerCmd.Text.Replace("'", "''") & "'", "tablo")
            If dt.Rows.Count > 0 Then
                For Each ctrl As Object In TableLayoutPanel3.Controls
                    If ctrl.GetType().ToString = "System.Windows.Forms.CheckBox" Then
                        Dim var As CheckBox = DirectCast(ctrl, CheckBox)
                        ' Each checkbox name doubles as a column name, and only the first row is
                        ' read; a null column counts as 0 and leaves the box unchecked.
                        Isaretle(CInt(IIf(IsDBNull(dt.Rows(0).Item(var.Name)), 0, dt.Rows(0).Item(var.Name))), var)
                    End If
                Next ctrl
            Else
                ' When the group has no stored row, every box is cleared so the previous group's
                ' ticks do not linger.
                For Each ctrl As Object In TableLayoutPanel3.Controls
                    If ctrl.GetType().ToString = "System.Windows.Forms.CheckBox" Then
                        Dim var As CheckBox = DirectCast(ctrl, CheckBox)
                        Isaretle(0, var)
                    End If
                Next ctrl
            End If
        End Using

    End Sub

    ''' <summary>
    ''' Any non-zero value, such as 2 or -1, ticks the box.
    ''' </summary>
    Private Sub Isaretle(ByVal deger As Integer, ByRef Y As CheckBox)
        If deger = 0 Then
            Y.Checked = False
        Else
            Y.Checked = True
        End If
    End Sub

    Private Function IsaretVer(ByRef Y As CheckBox) As Integer
        If Y.Checked = True Then Return 1 Else Return 0
    End Function

    Private Sub KAYDET_Click(sender As Object, e As EventArgs) Handles KAYDET.Click
        Dim data As New Hashtable
        Dim Satirlar As ArrayList
        ' Keys are the checkbox names, matching the columns read when a group is selected.
        For Each ctrl As Object In TableLayoutPanel3.Controls
            If ctrl.GetType().ToString = "System.Windows.Forms.CheckBox" Then
                Dim var As CheckBox = DirectCast(ctrl, CheckBox)
                data.Add(var.Name, IsaretVer(var))
            End If
        Next ctrl
        data.Add("ID", "0")
        data.Add("YETKI_KODU", yetkilerCmd.Text)
        data.Add("TABLO", "MARKET_KASA_YETKI")
        data.Add("IS", "S")
        Satirlar = New ArrayList From {
            data
        }
        Dim dal As New dal
        ' The group's old row is deleted first, so the save replaces it rather than adding beside
        ' it.
        dal.kaydet_Satir("DELETE FROM MARKET_KASA_YETKI WHERE YETKI_KODU='" & yetkilerCmd.Text.Replace("'", "''") & "'")
        dal.Save(Satirlar, "MARKET_KASA_YETKI")
        MsgBox("İşlem tamamlandı.")
        Me.Close()


    End Sub
End Class
