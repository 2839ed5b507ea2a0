<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnKontrolsuzGonderim = New System.Windows.Forms.ToolStripMenuItem()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ETIKET_TUSLARI_POS_MENU = New DevExpress.XtraEditors.SimpleButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.bittime = New System.Windows.Forms.DateTimePicker()
        Me.bittar = New System.Windows.Forms.DateTimePicker()
        Me.bastime = New System.Windows.Forms.DateTimePicker()
        Me.bastar = New System.Windows.Forms.DateTimePicker()
        Me.UrunDegisenler = New DevExpress.XtraEditors.SimpleButton()
        Me.yetki = New DevExpress.XtraEditors.SimpleButton()
        Me.ETIKET_TUSLARI_DOKUNMATIK_BTN = New DevExpress.XtraEditors.SimpleButton()
        Me.BELGEDIZAYN = New DevExpress.XtraEditors.SimpleButton()
        Me.EFATURA = New DevExpress.XtraEditors.SimpleButton()
        Me.KASA = New DevExpress.XtraEditors.SimpleButton()
        Me.ETIKETTUSLARI = New DevExpress.XtraEditors.SimpleButton()
        Me.KASIYER = New DevExpress.XtraEditors.SimpleButton()
        Me.URUN = New DevExpress.XtraEditors.SimpleButton()
        Me.YEMEKCEKIFIRMALARI = New DevExpress.XtraEditors.SimpleButton()
        Me.PROGRAMKREDI = New DevExpress.XtraEditors.SimpleButton()
        Me.CARI = New DevExpress.XtraEditors.SimpleButton()
        Me.LookUpEdit1 = New DevExpress.XtraEditors.LookUpEdit()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.KASALARGRD = New DevExpress.XtraGrid.GridControl()
        Me.GRD = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.LOKASYON = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.SERVERCASHREGISTERID = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CASHREGISTERNO = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.REGISTERCODE = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.LOKASYONSICILNO = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.gonderimloglari = New System.Windows.Forms.ListBox()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.LookUpEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KASALARGRD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GRD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LOKASYONSICILNO, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnKontrolsuzGonderim})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(187, 26)
        '
        'mnKontrolsuzGonderim
        '
        Me.mnKontrolsuzGonderim.CheckOnClick = True
        Me.mnKontrolsuzGonderim.Name = "mnKontrolsuzGonderim"
        Me.mnKontrolsuzGonderim.Size = New System.Drawing.Size(186, 22)
        Me.mnKontrolsuzGonderim.Text = "Kontrolsüz Gönderim"
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(2)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(470, 669)
        Me.TabControl1.TabIndex = 1
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(2)
        Me.TabPage1.Size = New System.Drawing.Size(462, 643)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Kasa İşlemleri"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.KASALARGRD, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(2, 2)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 241.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 245.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(458, 639)
        Me.TableLayoutPanel1.TabIndex = 12
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.White
        Me.GroupBox1.Controls.Add(Me.ETIKET_TUSLARI_POS_MENU)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.bittime)
        Me.GroupBox1.Controls.Add(Me.bittar)
        Me.GroupBox1.Controls.Add(Me.bastime)
        Me.GroupBox1.Controls.Add(Me.bastar)
        Me.GroupBox1.Controls.Add(Me.UrunDegisenler)
        Me.GroupBox1.Controls.Add(Me.yetki)
        Me.GroupBox1.Controls.Add(Me.ETIKET_TUSLARI_DOKUNMATIK_BTN)
        Me.GroupBox1.Controls.Add(Me.BELGEDIZAYN)
        Me.GroupBox1.Controls.Add(Me.EFATURA)
        Me.GroupBox1.Controls.Add(Me.KASA)
        Me.GroupBox1.Controls.Add(Me.ETIKETTUSLARI)
        Me.GroupBox1.Controls.Add(Me.KASIYER)
        Me.GroupBox1.Controls.Add(Me.URUN)
        Me.GroupBox1.Controls.Add(Me.YEMEKCEKIFIRMALARI)
        Me.GroupBox1.Controls.Add(Me.PROGRAMKREDI)
        Me.GroupBox1.Controls.Add(Me.CARI)
        Me.GroupBox1.Controls.Add(Me.LookUpEdit1)
        Me.GroupBox1.Controls.Add(Me.TextBox1)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(2, 243)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(2)
        Me.GroupBox1.Size = New System.Drawing.Size(454, 241)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        '
        'ETIKET_TUSLARI_POS_MENU
        '
        Me.ETIKET_TUSLARI_POS_MENU.Location = New System.Drawing.Point(8, 204)
        Me.ETIKET_TUSLARI_POS_MENU.Name = "ETIKET_TUSLARI_POS_MENU"
        Me.ETIKET_TUSLARI_POS_MENU.Size = New System.Drawing.Size(148, 32)
        Me.ETIKET_TUSLARI_POS_MENU.TabIndex = 36
        Me.ETIKET_TUSLARI_POS_MENU.Text = "Etiket Tuşlarını ERP12 Pos " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Hızlı Menüden Al ve Gönder"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 63)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(55, 13)
        Me.Label2.TabIndex = 35
        Me.Label2.Text = "Bitiş Tarihi"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 40)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(82, 13)
        Me.Label1.TabIndex = 34
        Me.Label1.Text = "Başlangıç Tarihi"
        '
        'bittime
        '
        Me.bittime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.bittime.Location = New System.Drawing.Point(286, 59)
        Me.bittime.Margin = New System.Windows.Forms.Padding(2)
        Me.bittime.Name = "bittime"
        Me.bittime.ShowUpDown = True
        Me.bittime.Size = New System.Drawing.Size(162, 20)
        Me.bittime.TabIndex = 33
        Me.bittime.Value = New Date(2018, 12, 10, 23, 59, 59, 0)
        '
        'bittar
        '
        Me.bittar.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.bittar.Location = New System.Drawing.Point(136, 59)
        Me.bittar.Margin = New System.Windows.Forms.Padding(2)
        Me.bittar.Name = "bittar"
        Me.bittar.Size = New System.Drawing.Size(146, 20)
        Me.bittar.TabIndex = 32
        '
        'bastime
        '
        Me.bastime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.bastime.Location = New System.Drawing.Point(286, 37)
        Me.bastime.Margin = New System.Windows.Forms.Padding(2)
        Me.bastime.Name = "bastime"
        Me.bastime.ShowUpDown = True
        Me.bastime.Size = New System.Drawing.Size(162, 20)
        Me.bastime.TabIndex = 31
        Me.bastime.Value = New Date(2018, 12, 10, 0, 0, 0, 0)
        '
        'bastar
        '
        Me.bastar.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.bastar.Location = New System.Drawing.Point(136, 37)
        Me.bastar.Margin = New System.Windows.Forms.Padding(2)
        Me.bastar.Name = "bastar"
        Me.bastar.Size = New System.Drawing.Size(146, 20)
        Me.bastar.TabIndex = 29
        '
        'UrunDegisenler
        '
        Me.UrunDegisenler.Appearance.Font = New System.Drawing.Font("Tahoma", 7.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.UrunDegisenler.Appearance.Options.UseFont = True
        Me.UrunDegisenler.Location = New System.Drawing.Point(241, 89)
        Me.UrunDegisenler.Name = "UrunDegisenler"
        Me.UrunDegisenler.Size = New System.Drawing.Size(70, 32)
        Me.UrunDegisenler.TabIndex = 28
        Me.UrunDegisenler.Text = "Ürün" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Değişenler"
        '
        'yetki
        '
        Me.yetki.Location = New System.Drawing.Point(241, 127)
        Me.yetki.Name = "yetki"
        Me.yetki.Size = New System.Drawing.Size(70, 32)
        Me.yetki.TabIndex = 27
        Me.yetki.Text = "Yetki"
        '
        'ETIKET_TUSLARI_DOKUNMATIK_BTN
        '
        Me.ETIKET_TUSLARI_DOKUNMATIK_BTN.Location = New System.Drawing.Point(241, 166)
        Me.ETIKET_TUSLARI_DOKUNMATIK_BTN.Name = "ETIKET_TUSLARI_DOKUNMATIK_BTN"
        Me.ETIKET_TUSLARI_DOKUNMATIK_BTN.Size = New System.Drawing.Size(70, 32)
        Me.ETIKET_TUSLARI_DOKUNMATIK_BTN.TabIndex = 26
        Me.ETIKET_TUSLARI_DOKUNMATIK_BTN.Text = "Etiket Tuşları" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Dokunmatik"
        '
        'BELGEDIZAYN
        '
        Me.BELGEDIZAYN.Location = New System.Drawing.Point(316, 166)
        Me.BELGEDIZAYN.Name = "BELGEDIZAYN"
        Me.BELGEDIZAYN.Size = New System.Drawing.Size(130, 32)
        Me.BELGEDIZAYN.TabIndex = 25
        Me.BELGEDIZAYN.Text = "Belge Dizayn"
        '
        'EFATURA
        '
        Me.EFATURA.Location = New System.Drawing.Point(316, 89)
        Me.EFATURA.Name = "EFATURA"
        Me.EFATURA.Size = New System.Drawing.Size(130, 32)
        Me.EFATURA.TabIndex = 24
        Me.EFATURA.Text = "E-Fatura"
        '
        'KASA
        '
        Me.KASA.Location = New System.Drawing.Point(316, 127)
        Me.KASA.Name = "KASA"
        Me.KASA.Size = New System.Drawing.Size(130, 32)
        Me.KASA.TabIndex = 23
        Me.KASA.Text = "Kasa Ekle"
        '
        'ETIKETTUSLARI
        '
        Me.ETIKETTUSLARI.Location = New System.Drawing.Point(162, 166)
        Me.ETIKETTUSLARI.Name = "ETIKETTUSLARI"
        Me.ETIKETTUSLARI.Size = New System.Drawing.Size(74, 32)
        Me.ETIKETTUSLARI.TabIndex = 22
        Me.ETIKETTUSLARI.Text = "Etiket Tuşları"
        '
        'KASIYER
        '
        Me.KASIYER.Location = New System.Drawing.Point(162, 127)
        Me.KASIYER.Name = "KASIYER"
        Me.KASIYER.Size = New System.Drawing.Size(74, 32)
        Me.KASIYER.TabIndex = 21
        Me.KASIYER.Text = "Kasiyer"
        '
        'URUN
        '
        Me.URUN.Location = New System.Drawing.Point(162, 89)
        Me.URUN.Name = "URUN"
        Me.URUN.Size = New System.Drawing.Size(74, 32)
        Me.URUN.TabIndex = 20
        Me.URUN.Text = "Ürün"
        '
        'YEMEKCEKIFIRMALARI
        '
        Me.YEMEKCEKIFIRMALARI.Location = New System.Drawing.Point(8, 166)
        Me.YEMEKCEKIFIRMALARI.Name = "YEMEKCEKIFIRMALARI"
        Me.YEMEKCEKIFIRMALARI.Size = New System.Drawing.Size(148, 32)
        Me.YEMEKCEKIFIRMALARI.TabIndex = 19
        Me.YEMEKCEKIFIRMALARI.Text = "Yemek Çeki Firmaları"
        '
        'PROGRAMKREDI
        '
        Me.PROGRAMKREDI.Location = New System.Drawing.Point(8, 127)
        Me.PROGRAMKREDI.Name = "PROGRAMKREDI"
        Me.PROGRAMKREDI.Size = New System.Drawing.Size(148, 32)
        Me.PROGRAMKREDI.TabIndex = 18
        Me.PROGRAMKREDI.Text = "Program Kredi"
        '
        'CARI
        '
        Me.CARI.Location = New System.Drawing.Point(8, 89)
        Me.CARI.Name = "CARI"
        Me.CARI.Size = New System.Drawing.Size(148, 32)
        Me.CARI.TabIndex = 17
        Me.CARI.Text = "Cari"
        '
        'LookUpEdit1
        '
        Me.LookUpEdit1.Enabled = False
        Me.LookUpEdit1.Location = New System.Drawing.Point(10, 15)
        Me.LookUpEdit1.Name = "LookUpEdit1"
        Me.LookUpEdit1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.LookUpEdit1.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("ID", "ID", 20, DevExpress.Utils.FormatType.None, "", False, DevExpress.Utils.HorzAlignment.[Default]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("AD", "AD")})
        Me.LookUpEdit1.Properties.DisplayMember = "AD"
        Me.LookUpEdit1.Properties.ValueMember = "ID"
        Me.LookUpEdit1.Size = New System.Drawing.Size(122, 20)
        Me.LookUpEdit1.TabIndex = 16
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(136, 15)
        Me.TextBox1.Margin = New System.Windows.Forms.Padding(2)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TextBox1.Size = New System.Drawing.Size(311, 20)
        Me.TextBox1.TabIndex = 13
        '
        'KASALARGRD
        '
        Me.KASALARGRD.Dock = System.Windows.Forms.DockStyle.Fill
        Me.KASALARGRD.Location = New System.Drawing.Point(3, 3)
        Me.KASALARGRD.MainView = Me.GRD
        Me.KASALARGRD.Name = "KASALARGRD"
        Me.KASALARGRD.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.LOKASYONSICILNO})
        Me.KASALARGRD.Size = New System.Drawing.Size(452, 235)
        Me.KASALARGRD.TabIndex = 11
        Me.KASALARGRD.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GRD})
        '
        'GRD
        '
        Me.GRD.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.LOKASYON, Me.SERVERCASHREGISTERID, Me.CASHREGISTERNO, Me.REGISTERCODE})
        Me.GRD.GridControl = Me.KASALARGRD
        Me.GRD.Name = "GRD"
        Me.GRD.OptionsBehavior.Editable = False
        Me.GRD.OptionsSelection.MultiSelect = True
        Me.GRD.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CheckBoxRowSelect
        Me.GRD.OptionsView.ShowGroupPanel = False
        '
        'LOKASYON
        '
        Me.LOKASYON.Caption = "Lokasyon"
        Me.LOKASYON.FieldName = "LOKASYON"
        Me.LOKASYON.Name = "LOKASYON"
        Me.LOKASYON.Visible = True
        Me.LOKASYON.VisibleIndex = 2
        Me.LOKASYON.Width = 145
        '
        'SERVERCASHREGISTERID
        '
        Me.SERVERCASHREGISTERID.Caption = "Kasa ID"
        Me.SERVERCASHREGISTERID.FieldName = "SERVERCASHREGISTERID"
        Me.SERVERCASHREGISTERID.Name = "SERVERCASHREGISTERID"
        Me.SERVERCASHREGISTERID.Width = 87
        '
        'CASHREGISTERNO
        '
        Me.CASHREGISTERNO.Caption = "Kasa No"
        Me.CASHREGISTERNO.FieldName = "CASHREGISTERNO"
        Me.CASHREGISTERNO.Name = "CASHREGISTERNO"
        Me.CASHREGISTERNO.Visible = True
        Me.CASHREGISTERNO.VisibleIndex = 1
        Me.CASHREGISTERNO.Width = 73
        '
        'REGISTERCODE
        '
        Me.REGISTERCODE.Caption = "Sicil No"
        Me.REGISTERCODE.FieldName = "REGISTERCODE"
        Me.REGISTERCODE.Name = "REGISTERCODE"
        Me.REGISTERCODE.Visible = True
        Me.REGISTERCODE.VisibleIndex = 3
        Me.REGISTERCODE.Width = 312
        '
        'LOKASYONSICILNO
        '
        Me.LOKASYONSICILNO.AutoHeight = False
        Me.LOKASYONSICILNO.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.LOKASYONSICILNO.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("LOKASYON", "LOKASYON")})
        Me.LOKASYONSICILNO.DisplayMember = "LOKASYON"
        Me.LOKASYONSICILNO.Name = "LOKASYONSICILNO"
        Me.LOKASYONSICILNO.ValueMember = "SICILNO"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.DataGridView1, 0, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 489)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(452, 147)
        Me.TableLayoutPanel2.TabIndex = 12
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(2, 2)
        Me.DataGridView1.Margin = New System.Windows.Forms.Padding(2)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowTemplate.Height = 24
        Me.DataGridView1.Size = New System.Drawing.Size(448, 143)
        Me.DataGridView1.TabIndex = 10
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.gonderimloglari)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(2)
        Me.TabPage2.Size = New System.Drawing.Size(462, 643)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Gönderim Notları"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'gonderimloglari
        '
        Me.gonderimloglari.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gonderimloglari.FormattingEnabled = True
        Me.gonderimloglari.Location = New System.Drawing.Point(2, 2)
        Me.gonderimloglari.Margin = New System.Windows.Forms.Padding(2)
        Me.gonderimloglari.Name = "gonderimloglari"
        Me.gonderimloglari.Size = New System.Drawing.Size(458, 639)
        Me.gonderimloglari.TabIndex = 0
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(470, 669)
        Me.Controls.Add(Me.TabControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " RENVILIN Kasa İşlemleri - ERP12"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.LookUpEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KASALARGRD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GRD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LOKASYONSICILNO, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel2.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Timer1 As Timer
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents mnKontrolsuzGonderim As ToolStripMenuItem
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents bittime As DateTimePicker
    Friend WithEvents bittar As DateTimePicker
    Friend WithEvents bastime As DateTimePicker
    Friend WithEvents bastar As DateTimePicker
    Private WithEvents UrunDegisenler As DevExpress.XtraEditors.SimpleButton
    Private WithEvents yetki As DevExpress.XtraEditors.SimpleButton
    Private WithEvents ETIKET_TUSLARI_DOKUNMATIK_BTN As DevExpress.XtraEditors.SimpleButton
    Private WithEvents BELGEDIZAYN As DevExpress.XtraEditors.SimpleButton
    Private WithEvents EFATURA As DevExpress.XtraEditors.SimpleButton
    Private WithEvents KASA As DevExpress.XtraEditors.SimpleButton
    Private WithEvents ETIKETTUSLARI As DevExpress.XtraEditors.SimpleButton
    Private WithEvents KASIYER As DevExpress.XtraEditors.SimpleButton
    Private WithEvents URUN As DevExpress.XtraEditors.SimpleButton
    Private WithEvents YEMEKCEKIFIRMALARI As DevExpress.XtraEditors.SimpleButton
    Private WithEvents PROGRAMKREDI As DevExpress.XtraEditors.SimpleButton
    Private WithEvents CARI As DevExpress.XtraEditors.SimpleButton
    Private WithEvents LookUpEdit1 As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents TextBox1 As TextBox
    Private WithEvents KASALARGRD As DevExpress.XtraGrid.GridControl
    Private WithEvents GRD As DevExpress.XtraGrid.Views.Grid.GridView
    Private WithEvents LOKASYON As DevExpress.XtraGrid.Columns.GridColumn
    Private WithEvents SERVERCASHREGISTERID As DevExpress.XtraGrid.Columns.GridColumn
    Private WithEvents CASHREGISTERNO As DevExpress.XtraGrid.Columns.GridColumn
    Private WithEvents REGISTERCODE As DevExpress.XtraGrid.Columns.GridColumn
    Private WithEvents LOKASYONSICILNO As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents gonderimloglari As ListBox
    Private WithEvents ETIKET_TUSLARI_POS_MENU As DevExpress.XtraEditors.SimpleButton
End Class
