<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class KasiyerYetki
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.yetkilerCmd = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Y13 = New System.Windows.Forms.CheckBox()
        Me.Y58 = New System.Windows.Forms.CheckBox()
        Me.Y57 = New System.Windows.Forms.CheckBox()
        Me.Y56 = New System.Windows.Forms.CheckBox()
        Me.Y55 = New System.Windows.Forms.CheckBox()
        Me.Y54 = New System.Windows.Forms.CheckBox()
        Me.Y53 = New System.Windows.Forms.CheckBox()
        Me.Y52 = New System.Windows.Forms.CheckBox()
        Me.Y51 = New System.Windows.Forms.CheckBox()
        Me.Y50 = New System.Windows.Forms.CheckBox()
        Me.Y49 = New System.Windows.Forms.CheckBox()
        Me.Y48 = New System.Windows.Forms.CheckBox()
        Me.Y47 = New System.Windows.Forms.CheckBox()
        Me.Y46 = New System.Windows.Forms.CheckBox()
        Me.Y45 = New System.Windows.Forms.CheckBox()
        Me.Y44 = New System.Windows.Forms.CheckBox()
        Me.Y43 = New System.Windows.Forms.CheckBox()
        Me.Y42 = New System.Windows.Forms.CheckBox()
        Me.Y41 = New System.Windows.Forms.CheckBox()
        Me.Y40 = New System.Windows.Forms.CheckBox()
        Me.Y39 = New System.Windows.Forms.CheckBox()
        Me.Y38 = New System.Windows.Forms.CheckBox()
        Me.Y37 = New System.Windows.Forms.CheckBox()
        Me.Y36 = New System.Windows.Forms.CheckBox()
        Me.Y34 = New System.Windows.Forms.CheckBox()
        Me.Y33 = New System.Windows.Forms.CheckBox()
        Me.Y32 = New System.Windows.Forms.CheckBox()
        Me.Y31 = New System.Windows.Forms.CheckBox()
        Me.Y30 = New System.Windows.Forms.CheckBox()
        Me.Y29 = New System.Windows.Forms.CheckBox()
        Me.Y28 = New System.Windows.Forms.CheckBox()
        Me.Y27 = New System.Windows.Forms.CheckBox()
        Me.Y26 = New System.Windows.Forms.CheckBox()
        Me.Y24 = New System.Windows.Forms.CheckBox()
        Me.Y23 = New System.Windows.Forms.CheckBox()
        Me.Y22 = New System.Windows.Forms.CheckBox()
        Me.Y20 = New System.Windows.Forms.CheckBox()
        Me.Y18 = New System.Windows.Forms.CheckBox()
        Me.Y17 = New System.Windows.Forms.CheckBox()
        Me.Y16 = New System.Windows.Forms.CheckBox()
        Me.Y15 = New System.Windows.Forms.CheckBox()
        Me.Y14 = New System.Windows.Forms.CheckBox()
        Me.Y11 = New System.Windows.Forms.CheckBox()
        Me.Y9 = New System.Windows.Forms.CheckBox()
        Me.Y8 = New System.Windows.Forms.CheckBox()
        Me.Y7 = New System.Windows.Forms.CheckBox()
        Me.Y6 = New System.Windows.Forms.CheckBox()
        Me.Y5 = New System.Windows.Forms.CheckBox()
        Me.Y4 = New System.Windows.Forms.CheckBox()
        Me.Y3 = New System.Windows.Forms.CheckBox()
        Me.Y2 = New System.Windows.Forms.CheckBox()
        Me.Y1 = New System.Windows.Forms.CheckBox()
        Me.KAYDET = New DevExpress.XtraEditors.SimpleButton()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.SuspendLayout()
        'TableLayoutPanel1
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel3, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(615, 606)
        Me.TableLayoutPanel1.TabIndex = 0
        'TableLayoutPanel2
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 23.19508!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 76.80492!))
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.yetkilerCmd, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(615, 24)
        Me.TableLayoutPanel2.TabIndex = 0
        'Label1
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Margin = New System.Windows.Forms.Padding(0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(142, 24)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Yetki Grubu"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'yetkilerCmd
        Me.yetkilerCmd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.yetkilerCmd.FormattingEnabled = True
        Me.yetkilerCmd.Location = New System.Drawing.Point(144, 2)
        Me.yetkilerCmd.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.yetkilerCmd.Name = "yetkilerCmd"
        Me.yetkilerCmd.Size = New System.Drawing.Size(469, 21)
        Me.yetkilerCmd.TabIndex = 1
        'TableLayoutPanel3
        Me.TableLayoutPanel3.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel3.ColumnCount = 4
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 24.98607!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 24.98607!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 21.94986!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 28.07799!))
        Me.TableLayoutPanel3.Controls.Add(Me.Y13, 2, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.Y58, 3, 12)
        Me.TableLayoutPanel3.Controls.Add(Me.Y57, 2, 12)
        Me.TableLayoutPanel3.Controls.Add(Me.Y56, 1, 12)
        Me.TableLayoutPanel3.Controls.Add(Me.Y55, 0, 12)
        Me.TableLayoutPanel3.Controls.Add(Me.Y54, 3, 11)
        Me.TableLayoutPanel3.Controls.Add(Me.Y53, 2, 11)
        Me.TableLayoutPanel3.Controls.Add(Me.Y52, 1, 11)
        Me.TableLayoutPanel3.Controls.Add(Me.Y51, 0, 11)
        Me.TableLayoutPanel3.Controls.Add(Me.Y50, 3, 10)
        Me.TableLayoutPanel3.Controls.Add(Me.Y49, 2, 10)
        Me.TableLayoutPanel3.Controls.Add(Me.Y48, 1, 10)
        Me.TableLayoutPanel3.Controls.Add(Me.Y47, 0, 10)
        Me.TableLayoutPanel3.Controls.Add(Me.Y46, 3, 9)
        Me.TableLayoutPanel3.Controls.Add(Me.Y45, 2, 9)
        Me.TableLayoutPanel3.Controls.Add(Me.Y44, 1, 9)
        Me.TableLayoutPanel3.Controls.Add(Me.Y43, 0, 9)
        Me.TableLayoutPanel3.Controls.Add(Me.Y42, 3, 8)
        Me.TableLayoutPanel3.Controls.Add(Me.Y41, 2, 8)
        Me.TableLayoutPanel3.Controls.Add(Me.Y40, 1, 8)
        Me.TableLayoutPanel3.Controls.Add(Me.Y39, 0, 8)
        Me.TableLayoutPanel3.Controls.Add(Me.Y38, 3, 7)
        Me.TableLayoutPanel3.Controls.Add(Me.Y37, 2, 7)
        Me.TableLayoutPanel3.Controls.Add(Me.Y36, 1, 7)
        Me.TableLayoutPanel3.Controls.Add(Me.Y34, 0, 7)
        Me.TableLayoutPanel3.Controls.Add(Me.Y33, 3, 6)
        Me.TableLayoutPanel3.Controls.Add(Me.Y32, 2, 6)
        Me.TableLayoutPanel3.Controls.Add(Me.Y31, 1, 6)
        Me.TableLayoutPanel3.Controls.Add(Me.Y30, 0, 6)
        Me.TableLayoutPanel3.Controls.Add(Me.Y29, 3, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.Y28, 2, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.Y27, 1, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.Y26, 0, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.Y24, 3, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.Y23, 2, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.Y22, 1, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.Y20, 0, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.Y18, 3, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.Y17, 2, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.Y16, 1, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.Y15, 0, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.Y14, 3, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.Y11, 1, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.Y9, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.Y8, 3, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Y7, 2, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Y6, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Y5, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Y4, 3, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Y3, 2, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Y2, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Y1, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.KAYDET, 1, 13)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(2, 26)
        Me.TableLayoutPanel3.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 16
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(611, 578)
        Me.TableLayoutPanel3.TabIndex = 1
        'Y13
        Me.Y13.AutoSize = True
        Me.Y13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Y13.Location = New System.Drawing.Point(307, 79)
        Me.Y13.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Y13.Name = "Y13"
        Me.Y13.Size = New System.Drawing.Size(129, 33)
        Me.Y13.TabIndex = 58
        Me.Y13.Text = "X Raporu Alma"
        Me.Y13.UseVisualStyleBackColor = True
        'Y58
        Me.Y58.AutoSize = True
        Me.Y58.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Y58.Location = New System.Drawing.Point(441, 459)
        Me.Y58.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Y58.Name = "Y58"
        Me.Y58.Size = New System.Drawing.Size(167, 33)
        Me.Y58.TabIndex = 51
        Me.Y58.Text = "Artırım yetkisi "
        Me.Y58.UseVisualStyleBackColor = True
        'Y57
        Me.Y57.AutoSize = True
        Me.Y57.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Y57.Location = New System.Drawing.Point(307, 459)
        Me.Y57.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Y57.Name = "Y57"
        Me.Y57.Size = New System.Drawing.Size(129, 33)
        Me.Y57.TabIndex = 50
        Me.Y57.Text = "E-Arşiv Fatura Düzenleme yetkisi "
        Me.Y57.UseVisualStyleBackColor = True
        'Y56
        Me.Y56.AutoSize = True
        Me.Y56.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Y56.Location = New System.Drawing.Point(155, 459)
        Me.Y56.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Y56.Name = "Y56"
        Me.Y56.Size = New System.Drawing.Size(147, 33)
        Me.Y56.TabIndex = 49
        Me.Y56.Text = "E-Fatura Düzenleme yetkisi"
        Me.Y56.UseVisualStyleBackColor = True
        'Y55
        Me.Y55.AutoSize = True
        Me.Y55.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Y55.Location = New System.Drawing.Point(3, 459)
        Me.Y55.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Y55.Name = "Y55"
        Me.Y55.Size = New System.Drawing.Size(147, 33)
        Me.Y55.TabIndex = 48
        Me.Y55.Text = "Ürüne Not Girebilme yetkisi "
        Me.Y55.UseVisualStyleBackColor = True
        'Y54
        Me.Y54.AutoSize = True
        Me.Y54.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Y54.Location = New System.Drawing.Point(441, 421)
        Me.Y54.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Y54.Name = "Y54"
        Me.Y54.Size = New System.Drawing.Size(167, 33)
        Me.Y54.TabIndex = 47
        Me.Y54.Text = "Fatura düzenleme yetkisi "
        Me.Y54.UseVisualStyleBackColor = True
        'Y53
        Me.Y53.AutoSize = True
        Me.Y53.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Y53.Location = New System.Drawing.Point(307, 421)
        Me.Y53.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Y53.Name = "Y53"
        Me.Y53.Size = New System.Drawing.Size(129, 33)
        Me.Y53.TabIndex = 46
        Me.Y53.Text = "Firma Kartı ödemesi alma (Firma içi kredili satış tahsilatı) "
        Me.Y53.UseVisualStyleBackColor = True
        'Y52
        Me.Y52.AutoSize = True
        Me.Y52.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Y52.Location = New System.Drawing.Point(155, 421)
        Me.Y52.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Y52.Name = "Y52"
        Me.Y52.Size = New System.Drawing.Size(147, 33)
        Me.Y52.TabIndex = 45
        Me.Y52.Text = "Firma Taksiti ödemesi alma (Firma içi taksitli kredili satış tahsilatı) "
        Me.Y52.UseVisualStyleBackColor = True
        'Y51
        Me.Y51.AutoSize = True
        Me.Y51.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Y51.Location = New System.Drawing.Point(3, 421)
        Me.Y51.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Y51.Name = "Y51"
        Me.Y51.Size = New System.Drawing.Size(147, 33)
        Me.Y51.TabIndex = 44
        Me.Y51.Text = "Katkı payı ödemesi alma yetkisi (Eczane, YNOKC) "
        Me.Y51.UseVisualStyleBackColor = True
        'Y50
        Me.Y50.AutoSize = True
        Me.Y50.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Y50.Location = New System.Drawing.Point(441, 383)
        Me.Y50.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Y50.Name = "Y50"
        Me.Y50.Size = New System.Drawing.Size(167, 33)
        Me.Y50.TabIndex = 43
        Me.Y50.Text = "Kasiyer detay raporu alma yetkisi "
        Me.Y50.UseVisualStyleBackColor = True
        'Y49
        Me.Y49.AutoSize = True
        Me.Y49.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Y49.Location = New System.Drawing.Point(307, 383)
        Me.Y49.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Y49.Name = "Y49"
        Me.Y49.Size = New System.Drawing.Size(129, 33)
        Me.Y49.TabIndex = 42
        Me.Y49.Text = "Kasiyer ödeme raporu alma yetkisi "
        Me.Y49.UseVisualStyleBackColor = True
        'Y48
        Me.Y48.AutoSize = True
        Me.Y48.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Y48.Location = New System.Drawing.Point(155, 383)
        Me.Y48.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Y48.Name = "Y48"
        Me.Y48.Size = New System.Drawing.Size(147, 33)
        Me.Y48.TabIndex = 41
        Me.Y48.Text = "Ürün sipariş yetkisi"
        Me.Y48.UseVisualStyleBackColor = True
        'Y47
        Me.Y47.AutoSize = True
        Me.Y47.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Y47.Location = New System.Drawing.Point(3, 383)
        Me.Y47.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Y47.Name = "Y47"
        Me.Y47.Size = New System.Drawing.Size(147, 33)
        Me.Y47.TabIndex = 40
        Me.Y47.Text = "Müşteri bilgilerinin güncelleme yetkisi"
        Me.Y47.UseVisualStyleBackColor = True
        'Y46
        Me.Y46.AutoSize = True
        Me.Y46.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Y46.Location = New System.Drawing.Point(441, 345)
        Me.Y46.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Y46.Name = "Y46"
        Me.Y46.Size = New System.Drawing.Size(167, 33)
        Me.Y46.TabIndex = 39
        Me.Y46.Text = "Belge sonuna yazdırılacak notları girebilme "
        Me.Y46.UseVisualStyleBackColor = True
        'Y45
        Me.Y45.AutoSize = True
        Me.Y45.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Y45.Location = New System.Drawing.Point(307, 345)
        Me.Y45.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Y45.Name = "Y45"
        Me.Y45.Size = New System.Drawing.Size(129, 33)
        Me.Y45.TabIndex = 38
        Me.Y45.Text = "Satıcı raporlarını alma "
        Me.Y45.UseVisualStyleBackColor = True
        'Y44
        Me.Y44.AutoSize = True
        Me.Y44.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Y44.Location = New System.Drawing.Point(155, 345)
        Me.Y44.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Y44.Name = "Y44"
        Me.Y44.Size = New System.Drawing.Size(147, 33)
        Me.Y44.TabIndex = 37
        Me.Y44.Text = "Satıcı listesini görme ve listeden satıcı seçimi "
        Me.Y44.UseVisualStyleBackColor = True
        'Y43
        Me.Y43.AutoSize = True
        Me.Y43.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Y43.Location = New System.Drawing.Point(3, 345)
        Me.Y43.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Y43.Name = "Y43"
        Me.Y43.Size = New System.Drawing.Size(147, 33)
        Me.Y43.TabIndex = 36
        Me.Y43.Text = "Satıcı numarası ile satıcı seçimi "
        Me.Y43.UseVisualStyleBackColor = True
        'Y42
        Me.Y42.AutoSize = True
        Me.Y42.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Y42.Location = New System.Drawing.Point(441, 307)
        Me.Y42.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Y42.Name = "Y42"
        Me.Y42.Size = New System.Drawing.Size(167, 33)
        Me.Y42.TabIndex = 35
        Me.Y42.Text = "Faturamatik – Ödeme Bildirme (menü) işlemi "
        Me.Y42.UseVisualStyleBackColor = True
        'Y41
        Me.Y41.AutoSize = True
        Me.Y41.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Y41.Location = New System.Drawing.Point(307, 307)
        Me.Y41.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Y41.Name = "Y41"
        Me.Y41.Size = New System.Drawing.Size(129, 33)
        Me.Y41.TabIndex = 34
        Me.Y41.Text = "Faturamatik – cep lira satışı "
        Me.Y41.UseVisualStyleBackColor = True
        'Y40
        Me.Y40.AutoSize = True
        Me.Y40.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Y40.Location = New System.Drawing.Point(155, 307)
        Me.Y40.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Y40.Name = "Y40"
        Me.Y40.Size = New System.Drawing.Size(147, 33)
        Me.Y40.TabIndex = 33
        Me.Y40.Text = "Faturamatik – kredi kartı tahsilatı "
        Me.Y40.UseVisualStyleBackColor = True
        'Y39
        Me.Y39.AutoSize = True
        Me.Y39.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Y39.Location = New System.Drawing.Point(3, 307)
        Me.Y39.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Y39.Name = "Y39"
        Me.Y39.Size = New System.Drawing.Size(147, 33)
        Me.Y39.TabIndex = 32
        Me.Y39.Text = "Faturamatik – fatura tahsilatı "
        Me.Y39.UseVisualStyleBackColor = True
        'Y38
        Me.Y38.AutoSize = True
        Me.Y38.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Y38.Location = New System.Drawing.Point(441, 269)
        Me.Y38.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Y38.Name = "Y38"
        Me.Y38.Size = New System.Drawing.Size(167, 33)
        Me.Y38.TabIndex = 31
        Me.Y38.Text = "Kilitli (Kasa kilitle çık işleminin yapılması) kasaya giriş "
        Me.Y38.UseVisualStyleBackColor = True
        'Y37
        Me.Y37.AutoSize = True
        Me.Y37.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Y37.Location = New System.Drawing.Point(307, 269)
        Me.Y37.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Y37.Name = "Y37"
        Me.Y37.Size = New System.Drawing.Size(129, 33)
        Me.Y37.TabIndex = 30
        Me.Y37.Text = "Müşteri menüsü adres iptal seçimi "
        Me.Y37.UseVisualStyleBackColor = True
        'Y36
        Me.Y36.AutoSize = True
        Me.Y36.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Y36.Location = New System.Drawing.Point(155, 269)
        Me.Y36.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Y36.Name = "Y36"
        Me.Y36.Size = New System.Drawing.Size(147, 33)
        Me.Y36.TabIndex = 29
        Me.Y36.Text = "Eküden son fişi bastırma "
        Me.Y36.UseVisualStyleBackColor = True
        'Y34
        Me.Y34.AutoSize = True
        Me.Y34.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Y34.Location = New System.Drawing.Point(3, 269)
        Me.Y34.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Y34.Name = "Y34"
        Me.Y34.Size = New System.Drawing.Size(147, 33)
        Me.Y34.TabIndex = 28
        Me.Y34.Text = "Barkod ile fiyat görme "
        Me.Y34.UseVisualStyleBackColor = True
        'Y33
        Me.Y33.AutoSize = True
        Me.Y33.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Y33.Location = New System.Drawing.Point(441, 231)
        Me.Y33.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Y33.Name = "Y33"
        Me.Y33.Size = New System.Drawing.Size(167, 33)
        Me.Y33.TabIndex = 27
        Me.Y33.Text = "İrsaliye düzenleme "
        Me.Y33.UseVisualStyleBackColor = True
        'Y32
        Me.Y32.AutoSize = True
        Me.Y32.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Y32.Location = New System.Drawing.Point(307, 231)
        Me.Y32.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Y32.Name = "Y32"
        Me.Y32.Size = New System.Drawing.Size(129, 33)
        Me.Y32.TabIndex = 26
        Me.Y32.Text = "Saat değiştirme menüsü "
        Me.Y32.UseVisualStyleBackColor = True
        'Y31
        Me.Y31.AutoSize = True
        Me.Y31.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Y31.Location = New System.Drawing.Point(155, 231)
        Me.Y31.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Y31.Name = "Y31"
        Me.Y31.Size = New System.Drawing.Size(147, 33)
        Me.Y31.TabIndex = 25
        Me.Y31.Text = "Hareket aktarma menüsü "
        Me.Y31.UseVisualStyleBackColor = True
        'Y30
        Me.Y30.AutoSize = True
        Me.Y30.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Y30.Location = New System.Drawing.Point(3, 231)
        Me.Y30.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Y30.Name = "Y30"
        Me.Y30.Size = New System.Drawing.Size(147, 33)
        Me.Y30.TabIndex = 24
        Me.Y30.Text = "Serbest fiyat ile satış yapma "
        Me.Y30.UseVisualStyleBackColor = True
        'Y29
        Me.Y29.AutoSize = True
        Me.Y29.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Y29.Location = New System.Drawing.Point(441, 193)
        Me.Y29.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Y29.Name = "Y29"
        Me.Y29.Size = New System.Drawing.Size(167, 33)
        Me.Y29.TabIndex = 23
        Me.Y29.Text = "Kasa çıkış işlemi "
        Me.Y29.UseVisualStyleBackColor = True
        'Y28
        Me.Y28.AutoSize = True
        Me.Y28.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Y28.Location = New System.Drawing.Point(307, 193)
        Me.Y28.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Y28.Name = "Y28"
        Me.Y28.Size = New System.Drawing.Size(129, 33)
        Me.Y28.TabIndex = 22
        Me.Y28.Text = "Müşteri kart numarasını elle girme "
        Me.Y28.UseVisualStyleBackColor = True
        'Y27
        Me.Y27.AutoSize = True
        Me.Y27.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Y27.Location = New System.Drawing.Point(155, 193)
        Me.Y27.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Y27.Name = "Y27"
        Me.Y27.Size = New System.Drawing.Size(147, 33)
        Me.Y27.TabIndex = 21
        Me.Y27.Text = "Bağlantı – yok konumunda Z raporu alma "
        Me.Y27.UseVisualStyleBackColor = True
        'Y26
        Me.Y26.AutoSize = True
        Me.Y26.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Y26.Location = New System.Drawing.Point(3, 193)
        Me.Y26.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Y26.Name = "Y26"
        Me.Y26.Size = New System.Drawing.Size(147, 33)
        Me.Y26.TabIndex = 20
        Me.Y26.Text = "Döviz menüsü girişi "
        Me.Y26.UseVisualStyleBackColor = True
        'Y24
        Me.Y24.AutoSize = True
        Me.Y24.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Y24.Location = New System.Drawing.Point(441, 155)
        Me.Y24.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Y24.Name = "Y24"
        Me.Y24.Size = New System.Drawing.Size(167, 33)
        Me.Y24.TabIndex = 19
        Me.Y24.Text = "Adet bilgisi girme"
        Me.Y24.UseVisualStyleBackColor = True
        'Y23
        Me.Y23.AutoSize = True
        Me.Y23.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Y23.Location = New System.Drawing.Point(307, 155)
        Me.Y23.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Y23.Name = "Y23"
        Me.Y23.Size = New System.Drawing.Size(129, 33)
        Me.Y23.TabIndex = 18
        Me.Y23.Text = "Çekmece açıkken satış yapma "
        Me.Y23.UseVisualStyleBackColor = True
        'Y22
        Me.Y22.AutoSize = True
        Me.Y22.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Y22.Location = New System.Drawing.Point(155, 155)
        Me.Y22.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Y22.Name = "Y22"
        Me.Y22.Size = New System.Drawing.Size(147, 33)
        Me.Y22.TabIndex = 17
        Me.Y22.Text = "Fişi faturaya aktarma "
        Me.Y22.UseVisualStyleBackColor = True
        'Y20
        Me.Y20.AutoSize = True
        Me.Y20.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Y20.Location = New System.Drawing.Point(3, 155)
        Me.Y20.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Y20.Name = "Y20"
        Me.Y20.Size = New System.Drawing.Size(147, 33)
        Me.Y20.TabIndex = 16
        Me.Y20.Text = "Kasa giriş işlemi "
        Me.Y20.UseVisualStyleBackColor = True
        'Y18
        Me.Y18.AutoSize = True
        Me.Y18.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Y18.Location = New System.Drawing.Point(441, 117)
        Me.Y18.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Y18.Name = "Y18"
        Me.Y18.Size = New System.Drawing.Size(167, 33)
        Me.Y18.TabIndex = 15
        Me.Y18.Text = "Belgeyi beklemeye (askıya) alma "
        Me.Y18.UseVisualStyleBackColor = True
        'Y17
        Me.Y17.AutoSize = True
        Me.Y17.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Y17.Location = New System.Drawing.Point(307, 117)
        Me.Y17.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Y17.Name = "Y17"
        Me.Y17.Size = New System.Drawing.Size(129, 33)
        Me.Y17.TabIndex = 14
        Me.Y17.Text = "Düzeltme tuşunu kullanma "
        Me.Y17.UseVisualStyleBackColor = True
        'Y16
        Me.Y16.AutoSize = True
        Me.Y16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Y16.Location = New System.Drawing.Point(155, 117)
        Me.Y16.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Y16.Name = "Y16"
        Me.Y16.Size = New System.Drawing.Size(147, 33)
        Me.Y16.TabIndex = 13
        Me.Y16.Text = "Sıfır bakiyeli belge kapatma "
        Me.Y16.UseVisualStyleBackColor = True
        'Y15
        Me.Y15.AutoSize = True
        Me.Y15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Y15.Location = New System.Drawing.Point(3, 117)
        Me.Y15.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Y15.Name = "Y15"
        Me.Y15.Size = New System.Drawing.Size(147, 33)
        Me.Y15.TabIndex = 12
        Me.Y15.Text = "Mali bellek Raporu alma "
        Me.Y15.UseVisualStyleBackColor = True
        'Y14
        Me.Y14.AutoSize = True
        Me.Y14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Y14.Location = New System.Drawing.Point(441, 79)
        Me.Y14.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Y14.Name = "Y14"
        Me.Y14.Size = New System.Drawing.Size(167, 33)
        Me.Y14.TabIndex = 11
        Me.Y14.Text = "Z Raporu Alma"
        Me.Y14.UseVisualStyleBackColor = True
        'Y11
        Me.Y11.AutoSize = True
        Me.Y11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Y11.Location = New System.Drawing.Point(155, 79)
        Me.Y11.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Y11.Name = "Y11"
        Me.Y11.Size = New System.Drawing.Size(147, 33)
        Me.Y11.TabIndex = 9
        Me.Y11.Text = "Gider Pusulası Düzenleme"
        Me.Y11.UseVisualStyleBackColor = True
        'Y9
        Me.Y9.AutoSize = True
        Me.Y9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Y9.Location = New System.Drawing.Point(3, 79)
        Me.Y9.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Y9.Name = "Y9"
        Me.Y9.Size = New System.Drawing.Size(147, 33)
        Me.Y9.TabIndex = 8
        Me.Y9.Text = "Serbest Fiyatlı Ürüne Fiyat Girme"
        Me.Y9.UseVisualStyleBackColor = True
        'Y8
        Me.Y8.AutoSize = True
        Me.Y8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Y8.Location = New System.Drawing.Point(441, 41)
        Me.Y8.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Y8.Name = "Y8"
        Me.Y8.Size = New System.Drawing.Size(167, 33)
        Me.Y8.TabIndex = 7
        Me.Y8.Text = "Müşteri Listesi Açma"
        Me.Y8.UseVisualStyleBackColor = True
        'Y7
        Me.Y7.AutoSize = True
        Me.Y7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Y7.Location = New System.Drawing.Point(307, 41)
        Me.Y7.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Y7.Name = "Y7"
        Me.Y7.Size = New System.Drawing.Size(129, 33)
        Me.Y7.TabIndex = 6
        Me.Y7.Text = "Çekmece Açma"
        Me.Y7.UseVisualStyleBackColor = True
        'Y6
        Me.Y6.AutoSize = True
        Me.Y6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Y6.Location = New System.Drawing.Point(155, 41)
        Me.Y6.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Y6.Name = "Y6"
        Me.Y6.Size = New System.Drawing.Size(147, 33)
        Me.Y6.TabIndex = 5
        Me.Y6.Text = "Fiyat Gör Ekranından Satış"
        Me.Y6.UseVisualStyleBackColor = True
        'Y5
        Me.Y5.AutoSize = True
        Me.Y5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Y5.Location = New System.Drawing.Point(3, 41)
        Me.Y5.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Y5.Name = "Y5"
        Me.Y5.Size = New System.Drawing.Size(147, 33)
        Me.Y5.TabIndex = 4
        Me.Y5.Text = "Fiyat Gör Ekranı"
        Me.Y5.UseVisualStyleBackColor = True
        'Y4
        Me.Y4.AutoSize = True
        Me.Y4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Y4.Location = New System.Drawing.Point(441, 3)
        Me.Y4.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Y4.Name = "Y4"
        Me.Y4.Size = New System.Drawing.Size(167, 33)
        Me.Y4.TabIndex = 3
        Me.Y4.Text = "Belge İptali"
        Me.Y4.UseVisualStyleBackColor = True
        'Y3
        Me.Y3.AutoSize = True
        Me.Y3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Y3.Location = New System.Drawing.Point(307, 3)
        Me.Y3.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Y3.Name = "Y3"
        Me.Y3.Size = New System.Drawing.Size(129, 33)
        Me.Y3.TabIndex = 2
        Me.Y3.Text = "Ürün İptali"
        Me.Y3.UseVisualStyleBackColor = True
        'Y2
        Me.Y2.AutoSize = True
        Me.Y2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Y2.Location = New System.Drawing.Point(155, 3)
        Me.Y2.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Y2.Name = "Y2"
        Me.Y2.Size = New System.Drawing.Size(147, 33)
        Me.Y2.TabIndex = 1
        Me.Y2.Text = "Ara Toplam İndirimi"
        Me.Y2.UseVisualStyleBackColor = True
        'Y1
        Me.Y1.AutoSize = True
        Me.Y1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Y1.Location = New System.Drawing.Point(3, 3)
        Me.Y1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Y1.Name = "Y1"
        Me.Y1.Size = New System.Drawing.Size(147, 33)
        Me.Y1.TabIndex = 0
        Me.Y1.Text = "Ürün İndirimi"
        Me.Y1.UseVisualStyleBackColor = True
        'KAYDET
        Me.KAYDET.Location = New System.Drawing.Point(155, 497)
        Me.KAYDET.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.KAYDET.Name = "KAYDET"
        Me.KAYDET.Size = New System.Drawing.Size(104, 32)
        Me.KAYDET.TabIndex = 59
        Me.KAYDET.Text = "Kaydet"
        'KasiyerYetki
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(615, 606)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Name = "KasiyerYetki"
        Me.Text = "Kasiyer Yetki"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents Label1 As Label
    Friend WithEvents yetkilerCmd As ComboBox
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents Y13 As CheckBox
    Friend WithEvents Y58 As CheckBox
    Friend WithEvents Y57 As CheckBox
    Friend WithEvents Y56 As CheckBox
    Friend WithEvents Y55 As CheckBox
    Friend WithEvents Y54 As CheckBox
    Friend WithEvents Y53 As CheckBox
    Friend WithEvents Y52 As CheckBox
    Friend WithEvents Y51 As CheckBox
    Friend WithEvents Y50 As CheckBox
    Friend WithEvents Y49 As CheckBox
    Friend WithEvents Y48 As CheckBox
    Friend WithEvents Y47 As CheckBox
    Friend WithEvents Y46 As CheckBox
    Friend WithEvents Y45 As CheckBox
    Friend WithEvents Y44 As CheckBox
    Friend WithEvents Y43 As CheckBox
    Friend WithEvents Y42 As CheckBox
    Friend WithEvents Y41 As CheckBox
    Friend WithEvents Y40 As CheckBox
    Friend WithEvents Y39 As CheckBox
    Friend WithEvents Y38 As CheckBox
    Friend WithEvents Y37 As CheckBox
    Friend WithEvents Y36 As CheckBox
    Friend WithEvents Y34 As CheckBox
    Friend WithEvents Y33 As CheckBox
    Friend WithEvents Y32 As CheckBox
    Friend WithEvents Y31 As CheckBox
    Friend WithEvents Y30 As CheckBox
    Friend WithEvents Y29 As CheckBox
    Friend WithEvents Y28 As CheckBox
    Friend WithEvents Y27 As CheckBox
    Friend WithEvents Y26 As CheckBox
    Friend WithEvents Y24 As CheckBox
    Friend WithEvents Y23 As CheckBox
    Friend WithEvents Y22 As CheckBox
    Friend WithEvents Y20 As CheckBox
    Friend WithEvents Y18 As CheckBox
    Friend WithEvents Y17 As CheckBox
    Friend WithEvents Y16 As CheckBox
    Friend WithEvents Y15 As CheckBox
    Friend WithEvents Y14 As CheckBox
    Friend WithEvents Y11 As CheckBox
    Friend WithEvents Y9 As CheckBox
    Friend WithEvents Y8 As CheckBox
    Friend WithEvents Y7 As CheckBox
    Friend WithEvents Y6 As CheckBox
    Friend WithEvents Y5 As CheckBox
    Friend WithEvents Y4 As CheckBox
    Friend WithEvents Y3 As CheckBox
    Friend WithEvents Y2 As CheckBox
    Friend WithEvents Y1 As CheckBox
    Friend WithEvents KAYDET As DevExpress.XtraEditors.SimpleButton
End Class
