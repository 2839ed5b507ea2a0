<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Program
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
        Me.L8 = New System.Windows.Forms.TextBox()
        Me.L7 = New System.Windows.Forms.TextBox()
        Me.L6 = New System.Windows.Forms.TextBox()
        Me.L5 = New System.Windows.Forms.TextBox()
        Me.L4 = New System.Windows.Forms.TextBox()
        Me.L3 = New System.Windows.Forms.TextBox()
        Me.L2 = New System.Windows.Forms.TextBox()
        Me.L1 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.LIMIT = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.MESAJ1 = New System.Windows.Forms.TextBox()
        Me.MESAJ2 = New System.Windows.Forms.TextBox()
        Me.MESAJ3 = New System.Windows.Forms.TextBox()
        Me.MESAJ4 = New System.Windows.Forms.TextBox()
        Me.MESAJ5 = New System.Windows.Forms.TextBox()
        Me.MESAJ6 = New System.Windows.Forms.TextBox()
        Me.KAYDET = New System.Windows.Forms.Button()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.TUS = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.POS = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.POSCIHAZ = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.POSCIHAZ, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel3, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1070, 751)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 35.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 65.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.L8, 1, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.L7, 1, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.L6, 1, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.L5, 1, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.L4, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.L3, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.L2, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.L1, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label7, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.Label5, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Label3, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label8, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.Label4, 0, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.Label6, 0, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.Label2, 0, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.Label9, 0, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.LIMIT, 1, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.Label10, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label11, 1, 12)
        Me.TableLayoutPanel2.Controls.Add(Me.Label12, 0, 13)
        Me.TableLayoutPanel2.Controls.Add(Me.Label13, 0, 14)
        Me.TableLayoutPanel2.Controls.Add(Me.Label15, 0, 15)
        Me.TableLayoutPanel2.Controls.Add(Me.Label14, 0, 16)
        Me.TableLayoutPanel2.Controls.Add(Me.Label16, 0, 17)
        Me.TableLayoutPanel2.Controls.Add(Me.Label17, 0, 18)
        Me.TableLayoutPanel2.Controls.Add(Me.MESAJ1, 1, 13)
        Me.TableLayoutPanel2.Controls.Add(Me.MESAJ2, 1, 14)
        Me.TableLayoutPanel2.Controls.Add(Me.MESAJ3, 1, 15)
        Me.TableLayoutPanel2.Controls.Add(Me.MESAJ4, 1, 16)
        Me.TableLayoutPanel2.Controls.Add(Me.MESAJ5, 1, 17)
        Me.TableLayoutPanel2.Controls.Add(Me.MESAJ6, 1, 18)
        Me.TableLayoutPanel2.Controls.Add(Me.KAYDET, 1, 19)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 2)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 20
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(529, 747)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'L8
        '
        Me.L8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.L8.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.L8.Location = New System.Drawing.Point(185, 240)
        Me.L8.Margin = New System.Windows.Forms.Padding(0)
        Me.L8.MaxLength = 40
        Me.L8.Name = "L8"
        Me.L8.Size = New System.Drawing.Size(344, 28)
        Me.L8.TabIndex = 16
        '
        'L7
        '
        Me.L7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.L7.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.L7.Location = New System.Drawing.Point(185, 210)
        Me.L7.Margin = New System.Windows.Forms.Padding(0)
        Me.L7.MaxLength = 40
        Me.L7.Name = "L7"
        Me.L7.Size = New System.Drawing.Size(344, 28)
        Me.L7.TabIndex = 15
        '
        'L6
        '
        Me.L6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.L6.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.L6.Location = New System.Drawing.Point(185, 180)
        Me.L6.Margin = New System.Windows.Forms.Padding(0)
        Me.L6.MaxLength = 40
        Me.L6.Name = "L6"
        Me.L6.Size = New System.Drawing.Size(344, 28)
        Me.L6.TabIndex = 14
        '
        'L5
        '
        Me.L5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.L5.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.L5.Location = New System.Drawing.Point(185, 150)
        Me.L5.Margin = New System.Windows.Forms.Padding(0)
        Me.L5.MaxLength = 40
        Me.L5.Name = "L5"
        Me.L5.Size = New System.Drawing.Size(344, 28)
        Me.L5.TabIndex = 13
        '
        'L4
        '
        Me.L4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.L4.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.L4.Location = New System.Drawing.Point(185, 120)
        Me.L4.Margin = New System.Windows.Forms.Padding(0)
        Me.L4.MaxLength = 40
        Me.L4.Name = "L4"
        Me.L4.Size = New System.Drawing.Size(344, 28)
        Me.L4.TabIndex = 12
        '
        'L3
        '
        Me.L3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.L3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.L3.Location = New System.Drawing.Point(185, 90)
        Me.L3.Margin = New System.Windows.Forms.Padding(0)
        Me.L3.MaxLength = 40
        Me.L3.Name = "L3"
        Me.L3.Size = New System.Drawing.Size(344, 28)
        Me.L3.TabIndex = 11
        '
        'L2
        '
        Me.L2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.L2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.L2.Location = New System.Drawing.Point(185, 60)
        Me.L2.Margin = New System.Windows.Forms.Padding(0)
        Me.L2.MaxLength = 40
        Me.L2.Name = "L2"
        Me.L2.Size = New System.Drawing.Size(344, 28)
        Me.L2.TabIndex = 10
        '
        'L1
        '
        Me.L1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.L1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.L1.Location = New System.Drawing.Point(185, 30)
        Me.L1.Margin = New System.Windows.Forms.Padding(0)
        Me.L1.MaxLength = 40
        Me.L1.Name = "L1"
        Me.L1.Size = New System.Drawing.Size(344, 28)
        Me.L1.TabIndex = 9
        '
        'Label7
        '
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label7.Location = New System.Drawing.Point(3, 120)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(179, 30)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "LOGO 4"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label5.Location = New System.Drawing.Point(3, 90)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(179, 30)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "LOGO 3"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.Location = New System.Drawing.Point(3, 60)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(179, 30)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "LOGO 2"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Location = New System.Drawing.Point(3, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(179, 30)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "LOGO 1"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label8.Location = New System.Drawing.Point(3, 150)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(179, 30)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "LOGO 5"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.Location = New System.Drawing.Point(3, 180)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(179, 30)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "LOGO 6"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label6.Location = New System.Drawing.Point(3, 210)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(179, 30)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "LOGO 7"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Location = New System.Drawing.Point(3, 240)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(179, 30)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "LOGO 8"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label9.Location = New System.Drawing.Point(3, 270)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(179, 30)
        Me.Label9.TabIndex = 17
        Me.Label9.Text = "LIMIT"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LIMIT
        '
        Me.LIMIT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LIMIT.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.LIMIT.Location = New System.Drawing.Point(185, 270)
        Me.LIMIT.Margin = New System.Windows.Forms.Padding(0)
        Me.LIMIT.Name = "LIMIT"
        Me.LIMIT.Size = New System.Drawing.Size(344, 28)
        Me.LIMIT.TabIndex = 18
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label10.Location = New System.Drawing.Point(188, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(338, 30)
        Me.Label10.TabIndex = 19
        Me.Label10.Text = "LOGO"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label11.Location = New System.Drawing.Point(188, 340)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(338, 30)
        Me.Label11.TabIndex = 20
        Me.Label11.Text = "MÜŞTERİ GÖSTERGESİ"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label12
        '
        Me.Label12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label12.Location = New System.Drawing.Point(3, 370)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(179, 30)
        Me.Label12.TabIndex = 21
        Me.Label12.Text = "Karşılama Mesajı 1"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label13
        '
        Me.Label13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label13.Location = New System.Drawing.Point(3, 400)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(179, 30)
        Me.Label13.TabIndex = 22
        Me.Label13.Text = "Karşılama Mesajı 2"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label15
        '
        Me.Label15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label15.Location = New System.Drawing.Point(3, 430)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(179, 30)
        Me.Label15.TabIndex = 24
        Me.Label15.Text = "Uğurlama Mesajı 1"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label14
        '
        Me.Label14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label14.Location = New System.Drawing.Point(3, 460)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(179, 30)
        Me.Label14.TabIndex = 23
        Me.Label14.Text = "Uğurlama Mesajı 2"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label16
        '
        Me.Label16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label16.Location = New System.Drawing.Point(3, 490)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(179, 30)
        Me.Label16.TabIndex = 25
        Me.Label16.Text = "Kasa Kapalı Mesajı 1"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label17
        '
        Me.Label17.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label17.Location = New System.Drawing.Point(3, 520)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(179, 30)
        Me.Label17.TabIndex = 26
        Me.Label17.Text = "Kasa Kapalı Mesajı 2"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'MESAJ1
        '
        Me.MESAJ1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MESAJ1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.MESAJ1.Location = New System.Drawing.Point(185, 370)
        Me.MESAJ1.Margin = New System.Windows.Forms.Padding(0)
        Me.MESAJ1.MaxLength = 20
        Me.MESAJ1.Name = "MESAJ1"
        Me.MESAJ1.Size = New System.Drawing.Size(344, 28)
        Me.MESAJ1.TabIndex = 27
        '
        'MESAJ2
        '
        Me.MESAJ2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MESAJ2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.MESAJ2.Location = New System.Drawing.Point(185, 400)
        Me.MESAJ2.Margin = New System.Windows.Forms.Padding(0)
        Me.MESAJ2.MaxLength = 20
        Me.MESAJ2.Name = "MESAJ2"
        Me.MESAJ2.Size = New System.Drawing.Size(344, 28)
        Me.MESAJ2.TabIndex = 27
        '
        'MESAJ3
        '
        Me.MESAJ3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MESAJ3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.MESAJ3.Location = New System.Drawing.Point(185, 430)
        Me.MESAJ3.Margin = New System.Windows.Forms.Padding(0)
        Me.MESAJ3.MaxLength = 20
        Me.MESAJ3.Name = "MESAJ3"
        Me.MESAJ3.Size = New System.Drawing.Size(344, 28)
        Me.MESAJ3.TabIndex = 27
        '
        'MESAJ4
        '
        Me.MESAJ4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MESAJ4.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.MESAJ4.Location = New System.Drawing.Point(185, 460)
        Me.MESAJ4.Margin = New System.Windows.Forms.Padding(0)
        Me.MESAJ4.MaxLength = 20
        Me.MESAJ4.Name = "MESAJ4"
        Me.MESAJ4.Size = New System.Drawing.Size(344, 28)
        Me.MESAJ4.TabIndex = 27
        '
        'MESAJ5
        '
        Me.MESAJ5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MESAJ5.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.MESAJ5.Location = New System.Drawing.Point(185, 490)
        Me.MESAJ5.Margin = New System.Windows.Forms.Padding(0)
        Me.MESAJ5.MaxLength = 20
        Me.MESAJ5.Name = "MESAJ5"
        Me.MESAJ5.Size = New System.Drawing.Size(344, 28)
        Me.MESAJ5.TabIndex = 27
        '
        'MESAJ6
        '
        Me.MESAJ6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MESAJ6.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.MESAJ6.Location = New System.Drawing.Point(185, 520)
        Me.MESAJ6.Margin = New System.Windows.Forms.Padding(0)
        Me.MESAJ6.MaxLength = 20
        Me.MESAJ6.Name = "MESAJ6"
        Me.MESAJ6.Size = New System.Drawing.Size(344, 28)
        Me.MESAJ6.TabIndex = 27
        '
        'KAYDET
        '
        Me.KAYDET.Location = New System.Drawing.Point(188, 552)
        Me.KAYDET.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.KAYDET.Name = "KAYDET"
        Me.KAYDET.Size = New System.Drawing.Size(105, 46)
        Me.KAYDET.TabIndex = 28
        Me.KAYDET.Text = "Kaydet"
        Me.KAYDET.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.GridControl1, 0, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(538, 2)
        Me.TableLayoutPanel3.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(529, 747)
        Me.TableLayoutPanel3.TabIndex = 1
        '
        'GridControl1
        '
        Me.GridControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControl1.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GridControl1.Location = New System.Drawing.Point(3, 2)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.POSCIHAZ})
        Me.GridControl1.Size = New System.Drawing.Size(523, 743)
        Me.GridControl1.TabIndex = 0
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'GridView1
        '
        Me.GridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.TUS, Me.POS})
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsView.ShowGroupPanel = False
        '
        'TUS
        '
        Me.TUS.Caption = "TUS"
        Me.TUS.FieldName = "TUS"
        Me.TUS.Name = "TUS"
        Me.TUS.OptionsColumn.AllowEdit = False
        Me.TUS.OptionsColumn.ReadOnly = True
        Me.TUS.Visible = True
        Me.TUS.VisibleIndex = 0
        Me.TUS.Width = 147
        '
        'POS
        '
        Me.POS.ColumnEdit = Me.POSCIHAZ
        Me.POS.FieldName = "POS"
        Me.POS.Name = "POS"
        Me.POS.Visible = True
        Me.POS.VisibleIndex = 1
        Me.POS.Width = 356
        '
        'POSCIHAZ
        '
        Me.POSCIHAZ.AutoHeight = False
        Me.POSCIHAZ.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.POSCIHAZ.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("AD", "AD"), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("ID", "ID", 5, DevExpress.Utils.FormatType.None, "", False, DevExpress.Utils.HorzAlignment.Default), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("LOKASYON", "LOKASYON")})
        Me.POSCIHAZ.DisplayMember = "AD"
        Me.POSCIHAZ.Name = "POSCIHAZ"
        Me.POSCIHAZ.NullText = ""
        Me.POSCIHAZ.ValueMember = "ID"
        '
        'Program
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1070, 751)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Name = "Program"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Program"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.POSCIHAZ, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents L8 As System.Windows.Forms.TextBox
    Friend WithEvents L7 As System.Windows.Forms.TextBox
    Friend WithEvents L6 As System.Windows.Forms.TextBox
    Friend WithEvents L5 As System.Windows.Forms.TextBox
    Friend WithEvents L4 As System.Windows.Forms.TextBox
    Friend WithEvents L3 As System.Windows.Forms.TextBox
    Friend WithEvents L2 As System.Windows.Forms.TextBox
    Friend WithEvents L1 As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents LIMIT As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents MESAJ1 As System.Windows.Forms.TextBox
    Friend WithEvents MESAJ2 As System.Windows.Forms.TextBox
    Friend WithEvents MESAJ3 As System.Windows.Forms.TextBox
    Friend WithEvents MESAJ4 As System.Windows.Forms.TextBox
    Friend WithEvents MESAJ5 As System.Windows.Forms.TextBox
    Friend WithEvents MESAJ6 As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents KAYDET As System.Windows.Forms.Button
    Private WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Private WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Private WithEvents TUS As DevExpress.XtraGrid.Columns.GridColumn
    Private WithEvents POS As DevExpress.XtraGrid.Columns.GridColumn
    Private WithEvents POSCIHAZ As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
End Class
