<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Kordinat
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Kordinat))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.belgeTuru = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.X1 = New System.Windows.Forms.TextBox()
        Me.Y1 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Y2 = New System.Windows.Forms.TextBox()
        Me.X2 = New System.Windows.Forms.TextBox()
        Me.Y3 = New System.Windows.Forms.TextBox()
        Me.X3 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.SATIR = New System.Windows.Forms.TextBox()
        Me.KAYDET = New System.Windows.Forms.Button()
        Me.TUMUNUKAYDET = New System.Windows.Forms.Button()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(12, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(541, 606)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(573, 35)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(78, 17)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Belge Türü"
        '
        'belgeTuru
        '
        Me.belgeTuru.FormattingEnabled = True
        Me.belgeTuru.Items.AddRange(New Object() {"Fatura", "İrsaliye", "Gider Pusulası", "Tahsilat Makbuzu"})
        Me.belgeTuru.Location = New System.Drawing.Point(576, 56)
        Me.belgeTuru.Name = "belgeTuru"
        Me.belgeTuru.Size = New System.Drawing.Size(216, 24)
        Me.belgeTuru.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(573, 131)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 17)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Tarih"
        '
        'X1
        '
        Me.X1.Location = New System.Drawing.Point(722, 131)
        Me.X1.Name = "X1"
        Me.X1.Size = New System.Drawing.Size(69, 22)
        Me.X1.TabIndex = 4
        '
        'Y1
        '
        Me.Y1.Location = New System.Drawing.Point(797, 131)
        Me.Y1.Name = "Y1"
        Me.Y1.Size = New System.Drawing.Size(69, 22)
        Me.Y1.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(752, 111)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(17, 17)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "X"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(823, 111)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(17, 17)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Y"
        '
        'Y2
        '
        Me.Y2.Location = New System.Drawing.Point(797, 160)
        Me.Y2.Name = "Y2"
        Me.Y2.Size = New System.Drawing.Size(69, 22)
        Me.Y2.TabIndex = 9
        '
        'X2
        '
        Me.X2.Location = New System.Drawing.Point(722, 160)
        Me.X2.Name = "X2"
        Me.X2.Size = New System.Drawing.Size(69, 22)
        Me.X2.TabIndex = 8
        '
        'Y3
        '
        Me.Y3.Location = New System.Drawing.Point(797, 188)
        Me.Y3.Name = "Y3"
        Me.Y3.Size = New System.Drawing.Size(69, 22)
        Me.Y3.TabIndex = 11
        '
        'X3
        '
        Me.X3.Location = New System.Drawing.Point(722, 188)
        Me.X3.Name = "X3"
        Me.X3.Size = New System.Drawing.Size(69, 22)
        Me.X3.TabIndex = 10
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(573, 163)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(103, 17)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "Müşteri Bilgileri"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(573, 193)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(96, 17)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "Belge Satırları"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(573, 221)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(141, 17)
        Me.Label7.TabIndex = 15
        Me.Label7.Text = "Sayfa Satır Uzunluğu"
        '
        'SATIR
        '
        Me.SATIR.Location = New System.Drawing.Point(722, 216)
        Me.SATIR.Name = "SATIR"
        Me.SATIR.Size = New System.Drawing.Size(144, 22)
        Me.SATIR.TabIndex = 14
        '
        'KAYDET
        '
        Me.KAYDET.Location = New System.Drawing.Point(609, 264)
        Me.KAYDET.Name = "KAYDET"
        Me.KAYDET.Size = New System.Drawing.Size(231, 40)
        Me.KAYDET.TabIndex = 16
        Me.KAYDET.Text = "Kaydet"
        Me.KAYDET.UseVisualStyleBackColor = True
        '
        'TUMUNUKAYDET
        '
        Me.TUMUNUKAYDET.Location = New System.Drawing.Point(609, 310)
        Me.TUMUNUKAYDET.Name = "TUMUNUKAYDET"
        Me.TUMUNUKAYDET.Size = New System.Drawing.Size(231, 40)
        Me.TUMUNUKAYDET.TabIndex = 17
        Me.TUMUNUKAYDET.Text = "Tüm belge türleri için kaydet"
        Me.TUMUNUKAYDET.UseVisualStyleBackColor = True
        '
        'Kordinat
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(876, 630)
        Me.Controls.Add(Me.TUMUNUKAYDET)
        Me.Controls.Add(Me.KAYDET)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.SATIR)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Y3)
        Me.Controls.Add(Me.X3)
        Me.Controls.Add(Me.Y2)
        Me.Controls.Add(Me.X2)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Y1)
        Me.Controls.Add(Me.X1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.belgeTuru)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Name = "Kordinat"
        Me.Text = "Kordinat"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents belgeTuru As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents X1 As System.Windows.Forms.TextBox
    Friend WithEvents Y1 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Y2 As System.Windows.Forms.TextBox
    Friend WithEvents X2 As System.Windows.Forms.TextBox
    Friend WithEvents Y3 As System.Windows.Forms.TextBox
    Friend WithEvents X3 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents SATIR As System.Windows.Forms.TextBox
    Friend WithEvents KAYDET As System.Windows.Forms.Button
    Friend WithEvents TUMUNUKAYDET As System.Windows.Forms.Button
End Class
