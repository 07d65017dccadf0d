Partial Class Sales
    Inherits DevComponents.DotNetBar.Office2007Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Sales))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.txtGrandTotal = New System.Windows.Forms.TextBox()
        Me.txtSatuanGrosir = New System.Windows.Forms.TextBox()
        Me.txtHPP = New System.Windows.Forms.TextBox()
        Me.lblUserName = New System.Windows.Forms.Label()
        Me.lblUserID = New System.Windows.Forms.Label()
        Me.MenuStrip = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BayarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SimpanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BatalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TutupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CardPaymentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PendingTransaksiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CariPendingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GoToGridToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CariMemberToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AutoQtyOffToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReprintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ItemToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBox = New System.Windows.Forms.GroupBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtSisa = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtBayar = New System.Windows.Forms.TextBox()
        Me.txtTotal = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtTotalDisc = New System.Windows.Forms.TextBox()
        Me.grpInfo = New System.Windows.Forms.GroupBox()
        Me.txtTotalBrg = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtTotalJasa = New System.Windows.Forms.TextBox()
        Me.txtTotalHPP = New System.Windows.Forms.TextBox()
        Me.grpCustomer = New System.Windows.Forms.GroupBox()
        Me.cboHarga = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.btnCari = New System.Windows.Forms.Button()
        Me.txtAlamatCustomer = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtNama_C = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtKode_C = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnPending = New System.Windows.Forms.Button()
        Me.txtNamaBarang = New System.Windows.Forms.ComboBox()
        Me.txtKodeBarang = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtDisc2 = New System.Windows.Forms.TextBox()
        Me.btnCariBarang = New System.Windows.Forms.Button()
        Me.chkQty = New System.Windows.Forms.CheckBox()
        Me.chkDisc = New System.Windows.Forms.CheckBox()
        Me.btnBrowse = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtSatuan = New System.Windows.Forms.TextBox()
        Me.rdoPercent = New System.Windows.Forms.RadioButton()
        Me.rdoRP = New System.Windows.Forms.RadioButton()
        Me.txtDisc = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtHarga = New System.Windows.Forms.TextBox()
        Me.txtQty = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtNoFak = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Timer = New System.Windows.Forms.Timer(Me.components)
        Me.txtJurnal_ID = New System.Windows.Forms.TextBox()
        Me.lblNaper = New System.Windows.Forms.Label()
        Me.StyleManager = New DevComponents.DotNetBar.StyleManager(Me.components)
        Me.DGX = New DevComponents.DotNetBar.Controls.DataGridViewX()
        Me.lblHarga = New System.Windows.Forms.Label()
        Me.SP = New System.IO.Ports.SerialPort(Me.components)
        Me.SmallStatusStrip = New System.Windows.Forms.StatusStrip()
        Me.StripBatal = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StripMember = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StripBarang = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StripGrid = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StripCariPending = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StripPending = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StripCard = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StripCash = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StripClose = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblTime = New System.Windows.Forms.Label()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.SmallKeyLabel = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.LargeStatusStrip = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel4 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel5 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel6 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel7 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel8 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel9 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.LargeKeyLabel = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.btnFindDokter = New System.Windows.Forms.Button()
        Me.txtAlamatDokter = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtNamaDokter = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtKodeDokter = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.cboSalesType = New System.Windows.Forms.ComboBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtStock = New System.Windows.Forms.TextBox()
        Me.MenuStrip.SuspendLayout()
        Me.GroupBox.SuspendLayout()
        Me.grpInfo.SuspendLayout()
        Me.grpCustomer.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.DGX, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SmallStatusStrip.SuspendLayout()
        Me.LargeStatusStrip.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtGrandTotal
        '
        Me.txtGrandTotal.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtGrandTotal.BackColor = System.Drawing.Color.Black
        Me.txtGrandTotal.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtGrandTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 48.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGrandTotal.ForeColor = System.Drawing.Color.White
        Me.txtGrandTotal.Location = New System.Drawing.Point(0, 0)
        Me.txtGrandTotal.Name = "txtGrandTotal"
        Me.txtGrandTotal.Size = New System.Drawing.Size(1344, 73)
        Me.txtGrandTotal.TabIndex = 11
        Me.txtGrandTotal.TabStop = False
        Me.txtGrandTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSatuanGrosir
        '
        Me.txtSatuanGrosir.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSatuanGrosir.Location = New System.Drawing.Point(486, 297)
        Me.txtSatuanGrosir.Name = "txtSatuanGrosir"
        Me.txtSatuanGrosir.Size = New System.Drawing.Size(51, 24)
        Me.txtSatuanGrosir.TabIndex = 15
        Me.txtSatuanGrosir.Text = "Grosir"
        Me.txtSatuanGrosir.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtHPP
        '
        Me.txtHPP.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtHPP.Enabled = False
        Me.txtHPP.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.txtHPP.Location = New System.Drawing.Point(471, 68)
        Me.txtHPP.Name = "txtHPP"
        Me.txtHPP.Size = New System.Drawing.Size(119, 25)
        Me.txtHPP.TabIndex = 18
        Me.txtHPP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblUserName
        '
        Me.lblUserName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblUserName.BackColor = System.Drawing.Color.Transparent
        Me.lblUserName.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUserName.Location = New System.Drawing.Point(1235, 245)
        Me.lblUserName.Name = "lblUserName"
        Me.lblUserName.Size = New System.Drawing.Size(105, 18)
        Me.lblUserName.TabIndex = 21
        Me.lblUserName.Text = "User Name"
        Me.lblUserName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblUserID
        '
        Me.lblUserID.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblUserID.BackColor = System.Drawing.Color.Transparent
        Me.lblUserID.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUserID.Location = New System.Drawing.Point(1242, 215)
        Me.lblUserID.Name = "lblUserID"
        Me.lblUserID.Size = New System.Drawing.Size(98, 18)
        Me.lblUserID.TabIndex = 22
        Me.lblUserID.Text = "AD-01"
        Me.lblUserID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'MenuStrip
        '
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.ItemToolStripMenuItem})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(1344, 24)
        Me.MenuStrip.TabIndex = 117
        Me.MenuStrip.Visible = False
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BayarToolStripMenuItem, Me.SimpanToolStripMenuItem, Me.BatalToolStripMenuItem, Me.TutupToolStripMenuItem, Me.CardPaymentToolStripMenuItem, Me.PendingTransaksiToolStripMenuItem, Me.CariPendingToolStripMenuItem, Me.GoToGridToolStripMenuItem, Me.CariMemberToolStripMenuItem, Me.AutoQtyOffToolStripMenuItem, Me.ReprintToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'BayarToolStripMenuItem
        '
        Me.BayarToolStripMenuItem.Enabled = False
        Me.BayarToolStripMenuItem.Name = "BayarToolStripMenuItem"
        Me.BayarToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F12
        Me.BayarToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.BayarToolStripMenuItem.Text = "Bayar"
        '
        'SimpanToolStripMenuItem
        '
        Me.SimpanToolStripMenuItem.Enabled = False
        Me.SimpanToolStripMenuItem.Name = "SimpanToolStripMenuItem"
        Me.SimpanToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.SimpanToolStripMenuItem.Text = "Simpan"
        '
        'BatalToolStripMenuItem
        '
        Me.BatalToolStripMenuItem.Name = "BatalToolStripMenuItem"
        Me.BatalToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F2
        Me.BatalToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.BatalToolStripMenuItem.Text = "Batal"
        '
        'TutupToolStripMenuItem
        '
        Me.TutupToolStripMenuItem.Name = "TutupToolStripMenuItem"
        Me.TutupToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.TutupToolStripMenuItem.Text = "Tutup"
        '
        'CardPaymentToolStripMenuItem
        '
        Me.CardPaymentToolStripMenuItem.Name = "CardPaymentToolStripMenuItem"
        Me.CardPaymentToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F11
        Me.CardPaymentToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.CardPaymentToolStripMenuItem.Text = "Card Payment"
        '
        'PendingTransaksiToolStripMenuItem
        '
        Me.PendingTransaksiToolStripMenuItem.Name = "PendingTransaksiToolStripMenuItem"
        Me.PendingTransaksiToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F10
        Me.PendingTransaksiToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.PendingTransaksiToolStripMenuItem.Text = "Pending Transaksi"
        '
        'CariPendingToolStripMenuItem
        '
        Me.CariPendingToolStripMenuItem.Name = "CariPendingToolStripMenuItem"
        Me.CariPendingToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F9
        Me.CariPendingToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.CariPendingToolStripMenuItem.Text = "Cari Pending"
        '
        'GoToGridToolStripMenuItem
        '
        Me.GoToGridToolStripMenuItem.Name = "GoToGridToolStripMenuItem"
        Me.GoToGridToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F8
        Me.GoToGridToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.GoToGridToolStripMenuItem.Text = "Go to Grid"
        '
        'CariMemberToolStripMenuItem
        '
        Me.CariMemberToolStripMenuItem.Name = "CariMemberToolStripMenuItem"
        Me.CariMemberToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F4
        Me.CariMemberToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.CariMemberToolStripMenuItem.Text = "Cari Member"
        '
        'AutoQtyOffToolStripMenuItem
        '
        Me.AutoQtyOffToolStripMenuItem.Name = "AutoQtyOffToolStripMenuItem"
        Me.AutoQtyOffToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.AutoQtyOffToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.AutoQtyOffToolStripMenuItem.Text = "Auto Qty Off"
        '
        'ReprintToolStripMenuItem
        '
        Me.ReprintToolStripMenuItem.Name = "ReprintToolStripMenuItem"
        Me.ReprintToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F7
        Me.ReprintToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.ReprintToolStripMenuItem.Text = "Reprint"
        '
        'ItemToolStripMenuItem
        '
        Me.ItemToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DeleteToolStripMenuItem})
        Me.ItemToolStripMenuItem.Name = "ItemToolStripMenuItem"
        Me.ItemToolStripMenuItem.Size = New System.Drawing.Size(43, 20)
        Me.ItemToolStripMenuItem.Text = "Item"
        '
        'DeleteToolStripMenuItem
        '
        Me.DeleteToolStripMenuItem.Name = "DeleteToolStripMenuItem"
        Me.DeleteToolStripMenuItem.Size = New System.Drawing.Size(107, 22)
        Me.DeleteToolStripMenuItem.Text = "Delete"
        '
        'GroupBox
        '
        Me.GroupBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox.Controls.Add(Me.Label8)
        Me.GroupBox.Controls.Add(Me.txtSisa)
        Me.GroupBox.Controls.Add(Me.Label7)
        Me.GroupBox.Controls.Add(Me.txtBayar)
        Me.GroupBox.Controls.Add(Me.txtTotal)
        Me.GroupBox.Controls.Add(Me.Label9)
        Me.GroupBox.Controls.Add(Me.Label6)
        Me.GroupBox.Controls.Add(Me.txtTotalDisc)
        Me.GroupBox.Location = New System.Drawing.Point(348, 283)
        Me.GroupBox.Name = "GroupBox"
        Me.GroupBox.Size = New System.Drawing.Size(258, 133)
        Me.GroupBox.TabIndex = 122
        Me.GroupBox.TabStop = False
        Me.GroupBox.Text = "Info"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(15, 100)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(35, 20)
        Me.Label8.TabIndex = 129
        Me.Label8.Text = "Sisa"
        '
        'txtSisa
        '
        Me.txtSisa.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSisa.ForeColor = System.Drawing.Color.Black
        Me.txtSisa.Location = New System.Drawing.Point(107, 99)
        Me.txtSisa.Name = "txtSisa"
        Me.txtSisa.Size = New System.Drawing.Size(145, 27)
        Me.txtSisa.TabIndex = 128
        Me.txtSisa.TabStop = False
        Me.txtSisa.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(15, 72)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(46, 20)
        Me.Label7.TabIndex = 127
        Me.Label7.Text = "Bayar"
        '
        'txtBayar
        '
        Me.txtBayar.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBayar.ForeColor = System.Drawing.Color.Black
        Me.txtBayar.Location = New System.Drawing.Point(107, 71)
        Me.txtBayar.Name = "txtBayar"
        Me.txtBayar.Size = New System.Drawing.Size(145, 27)
        Me.txtBayar.TabIndex = 126
        Me.txtBayar.TabStop = False
        Me.txtBayar.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTotal
        '
        Me.txtTotal.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotal.Location = New System.Drawing.Point(107, 15)
        Me.txtTotal.Name = "txtTotal"
        Me.txtTotal.Size = New System.Drawing.Size(145, 27)
        Me.txtTotal.TabIndex = 125
        Me.txtTotal.TabStop = False
        Me.txtTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(15, 18)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(43, 20)
        Me.Label9.TabIndex = 124
        Me.Label9.Text = "Total"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(15, 44)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(67, 20)
        Me.Label6.TabIndex = 123
        Me.Label6.Text = "Discount"
        '
        'txtTotalDisc
        '
        Me.txtTotalDisc.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalDisc.ForeColor = System.Drawing.Color.Red
        Me.txtTotalDisc.Location = New System.Drawing.Point(107, 43)
        Me.txtTotalDisc.Name = "txtTotalDisc"
        Me.txtTotalDisc.Size = New System.Drawing.Size(145, 27)
        Me.txtTotalDisc.TabIndex = 122
        Me.txtTotalDisc.TabStop = False
        Me.txtTotalDisc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'grpInfo
        '
        Me.grpInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpInfo.BackColor = System.Drawing.Color.Transparent
        Me.grpInfo.Controls.Add(Me.txtTotalBrg)
        Me.grpInfo.Controls.Add(Me.Label19)
        Me.grpInfo.Controls.Add(Me.Label20)
        Me.grpInfo.Controls.Add(Me.txtTotalJasa)
        Me.grpInfo.Location = New System.Drawing.Point(655, 291)
        Me.grpInfo.Name = "grpInfo"
        Me.grpInfo.Size = New System.Drawing.Size(219, 70)
        Me.grpInfo.TabIndex = 140
        Me.grpInfo.TabStop = False
        Me.grpInfo.Text = "Info"
        '
        'txtTotalBrg
        '
        Me.txtTotalBrg.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalBrg.Location = New System.Drawing.Point(68, 19)
        Me.txtTotalBrg.Name = "txtTotalBrg"
        Me.txtTotalBrg.Size = New System.Drawing.Size(137, 27)
        Me.txtTotalBrg.TabIndex = 125
        Me.txtTotalBrg.TabStop = False
        Me.txtTotalBrg.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(6, 22)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(56, 20)
        Me.Label19.TabIndex = 124
        Me.Label19.Text = "Barang"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(6, 48)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(36, 20)
        Me.Label20.TabIndex = 123
        Me.Label20.Text = "Jasa"
        '
        'txtTotalJasa
        '
        Me.txtTotalJasa.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalJasa.ForeColor = System.Drawing.Color.Red
        Me.txtTotalJasa.Location = New System.Drawing.Point(68, 47)
        Me.txtTotalJasa.Name = "txtTotalJasa"
        Me.txtTotalJasa.Size = New System.Drawing.Size(137, 27)
        Me.txtTotalJasa.TabIndex = 122
        Me.txtTotalJasa.TabStop = False
        Me.txtTotalJasa.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTotalHPP
        '
        Me.txtTotalHPP.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTotalHPP.Enabled = False
        Me.txtTotalHPP.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalHPP.Location = New System.Drawing.Point(520, 352)
        Me.txtTotalHPP.MaximumSize = New System.Drawing.Size(165, 4)
        Me.txtTotalHPP.Name = "txtTotalHPP"
        Me.txtTotalHPP.Size = New System.Drawing.Size(165, 27)
        Me.txtTotalHPP.TabIndex = 136
        Me.txtTotalHPP.TabStop = False
        Me.txtTotalHPP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'grpCustomer
        '
        Me.grpCustomer.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpCustomer.BackColor = System.Drawing.Color.Transparent
        Me.grpCustomer.Controls.Add(Me.cboHarga)
        Me.grpCustomer.Controls.Add(Me.Label11)
        Me.grpCustomer.Controls.Add(Me.btnCari)
        Me.grpCustomer.Controls.Add(Me.txtAlamatCustomer)
        Me.grpCustomer.Controls.Add(Me.Label14)
        Me.grpCustomer.Controls.Add(Me.txtNama_C)
        Me.grpCustomer.Controls.Add(Me.Label15)
        Me.grpCustomer.Controls.Add(Me.txtKode_C)
        Me.grpCustomer.Controls.Add(Me.Label16)
        Me.grpCustomer.Location = New System.Drawing.Point(931, 127)
        Me.grpCustomer.Name = "grpCustomer"
        Me.grpCustomer.Size = New System.Drawing.Size(305, 137)
        Me.grpCustomer.TabIndex = 134
        Me.grpCustomer.TabStop = False
        Me.grpCustomer.Text = "Member/Pasien"
        '
        'cboHarga
        '
        Me.cboHarga.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboHarga.Enabled = False
        Me.cboHarga.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboHarga.FormattingEnabled = True
        Me.cboHarga.Location = New System.Drawing.Point(132, 102)
        Me.cboHarga.Name = "cboHarga"
        Me.cboHarga.Size = New System.Drawing.Size(164, 25)
        Me.cboHarga.TabIndex = 250
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Label11.Location = New System.Drawing.Point(14, 105)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(73, 17)
        Me.Label11.TabIndex = 249
        Me.Label11.Text = "Tipe Harga"
        '
        'btnCari
        '
        Me.btnCari.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCari.Image = CType(resources.GetObject("btnCari.Image"), System.Drawing.Image)
        Me.btnCari.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCari.Location = New System.Drawing.Point(219, 12)
        Me.btnCari.Name = "btnCari"
        Me.btnCari.Size = New System.Drawing.Size(77, 26)
        Me.btnCari.TabIndex = 135
        Me.btnCari.Text = "F4 : Cari"
        Me.btnCari.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCari.UseVisualStyleBackColor = True
        '
        'txtAlamatCustomer
        '
        Me.txtAlamatCustomer.Enabled = False
        Me.txtAlamatCustomer.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.txtAlamatCustomer.Location = New System.Drawing.Point(132, 73)
        Me.txtAlamatCustomer.Name = "txtAlamatCustomer"
        Me.txtAlamatCustomer.Size = New System.Drawing.Size(164, 25)
        Me.txtAlamatCustomer.TabIndex = 134
        Me.txtAlamatCustomer.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Label14.Location = New System.Drawing.Point(14, 76)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(48, 17)
        Me.Label14.TabIndex = 133
        Me.Label14.Text = "Alamat"
        '
        'txtNama_C
        '
        Me.txtNama_C.Enabled = False
        Me.txtNama_C.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.txtNama_C.Location = New System.Drawing.Point(132, 42)
        Me.txtNama_C.Name = "txtNama_C"
        Me.txtNama_C.Size = New System.Drawing.Size(164, 25)
        Me.txtNama_C.TabIndex = 132
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Label15.Location = New System.Drawing.Point(14, 45)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(43, 17)
        Me.Label15.TabIndex = 131
        Me.Label15.Text = "Nama"
        '
        'txtKode_C
        '
        Me.txtKode_C.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.txtKode_C.Location = New System.Drawing.Point(132, 12)
        Me.txtKode_C.MaxLength = 8
        Me.txtKode_C.Name = "txtKode_C"
        Me.txtKode_C.Size = New System.Drawing.Size(81, 25)
        Me.txtKode_C.TabIndex = 130
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Label16.Location = New System.Drawing.Point(14, 15)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(39, 17)
        Me.Label16.TabIndex = 129
        Me.Label16.Text = "Kode"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.Label21)
        Me.GroupBox2.Controls.Add(Me.txtStock)
        Me.GroupBox2.Controls.Add(Me.txtHPP)
        Me.GroupBox2.Controls.Add(Me.btnPending)
        Me.GroupBox2.Controls.Add(Me.txtNamaBarang)
        Me.GroupBox2.Controls.Add(Me.txtKodeBarang)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.txtDisc2)
        Me.GroupBox2.Controls.Add(Me.btnCariBarang)
        Me.GroupBox2.Controls.Add(Me.chkQty)
        Me.GroupBox2.Controls.Add(Me.chkDisc)
        Me.GroupBox2.Controls.Add(Me.btnBrowse)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.txtSatuan)
        Me.GroupBox2.Controls.Add(Me.rdoPercent)
        Me.GroupBox2.Controls.Add(Me.rdoRP)
        Me.GroupBox2.Controls.Add(Me.txtDisc)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.txtHarga)
        Me.GroupBox2.Controls.Add(Me.txtQty)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.txtNoFak)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Location = New System.Drawing.Point(15, 127)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(597, 136)
        Me.GroupBox2.TabIndex = 135
        Me.GroupBox2.TabStop = False
        '
        'btnPending
        '
        Me.btnPending.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPending.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPending.Location = New System.Drawing.Point(352, 8)
        Me.btnPending.Name = "btnPending"
        Me.btnPending.Size = New System.Drawing.Size(151, 26)
        Me.btnPending.TabIndex = 140
        Me.btnPending.Text = "F9 : Panggil Pending"
        Me.btnPending.UseVisualStyleBackColor = True
        '
        'txtNamaBarang
        '
        Me.txtNamaBarang.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNamaBarang.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtNamaBarang.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.txtNamaBarang.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.txtNamaBarang.FormattingEnabled = True
        Me.txtNamaBarang.Location = New System.Drawing.Point(243, 39)
        Me.txtNamaBarang.MaxDropDownItems = 20
        Me.txtNamaBarang.Name = "txtNamaBarang"
        Me.txtNamaBarang.Size = New System.Drawing.Size(260, 25)
        Me.txtNamaBarang.TabIndex = 3
        '
        'txtKodeBarang
        '
        Me.txtKodeBarang.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtKodeBarang.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.txtKodeBarang.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.txtKodeBarang.FormattingEnabled = True
        Me.txtKodeBarang.Location = New System.Drawing.Point(99, 39)
        Me.txtKodeBarang.MaxDropDownItems = 20
        Me.txtKodeBarang.Name = "txtKodeBarang"
        Me.txtKodeBarang.Size = New System.Drawing.Size(138, 25)
        Me.txtKodeBarang.TabIndex = 2
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Label10.Location = New System.Drawing.Point(161, 105)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(17, 17)
        Me.Label10.TabIndex = 138
        Me.Label10.Text = "+"
        '
        'txtDisc2
        '
        Me.txtDisc2.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.txtDisc2.Location = New System.Drawing.Point(178, 100)
        Me.txtDisc2.Name = "txtDisc2"
        Me.txtDisc2.Size = New System.Drawing.Size(58, 25)
        Me.txtDisc2.TabIndex = 137
        Me.txtDisc2.TabStop = False
        '
        'btnCariBarang
        '
        Me.btnCariBarang.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCariBarang.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCariBarang.Image = CType(resources.GetObject("btnCariBarang.Image"), System.Drawing.Image)
        Me.btnCariBarang.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCariBarang.Location = New System.Drawing.Point(509, 38)
        Me.btnCariBarang.Name = "btnCariBarang"
        Me.btnCariBarang.Size = New System.Drawing.Size(77, 26)
        Me.btnCariBarang.TabIndex = 136
        Me.btnCariBarang.Text = "F5 : Cari"
        Me.btnCariBarang.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCariBarang.UseVisualStyleBackColor = True
        '
        'chkQty
        '
        Me.chkQty.AutoSize = True
        Me.chkQty.Enabled = False
        Me.chkQty.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkQty.Location = New System.Drawing.Point(461, 102)
        Me.chkQty.Name = "chkQty"
        Me.chkQty.Size = New System.Drawing.Size(112, 17)
        Me.chkQty.TabIndex = 0
        Me.chkQty.Text = "F1 : Auto Qty = 1"
        Me.chkQty.UseVisualStyleBackColor = True
        Me.chkQty.Visible = False
        '
        'chkDisc
        '
        Me.chkDisc.AutoSize = True
        Me.chkDisc.Enabled = False
        Me.chkDisc.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDisc.Location = New System.Drawing.Point(352, 105)
        Me.chkDisc.Name = "chkDisc"
        Me.chkDisc.Size = New System.Drawing.Size(103, 17)
        Me.chkDisc.TabIndex = 1
        Me.chkDisc.Text = "Auto Discount "
        Me.chkDisc.UseVisualStyleBackColor = True
        Me.chkDisc.Visible = False
        '
        'btnBrowse
        '
        Me.btnBrowse.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBrowse.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnBrowse.Location = New System.Drawing.Point(242, 8)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(109, 26)
        Me.btnBrowse.TabIndex = 35
        Me.btnBrowse.Text = "F7 : Reprint/Edit"
        Me.btnBrowse.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Label5.Location = New System.Drawing.Point(243, 72)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(44, 17)
        Me.Label5.TabIndex = 34
        Me.Label5.Text = "Harga"
        '
        'txtSatuan
        '
        Me.txtSatuan.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.txtSatuan.Location = New System.Drawing.Point(178, 68)
        Me.txtSatuan.Name = "txtSatuan"
        Me.txtSatuan.Size = New System.Drawing.Size(58, 25)
        Me.txtSatuan.TabIndex = 33
        Me.txtSatuan.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'rdoPercent
        '
        Me.rdoPercent.AutoSize = True
        Me.rdoPercent.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoPercent.Location = New System.Drawing.Point(260, 103)
        Me.rdoPercent.Name = "rdoPercent"
        Me.rdoPercent.Size = New System.Drawing.Size(38, 20)
        Me.rdoPercent.TabIndex = 32
        Me.rdoPercent.TabStop = True
        Me.rdoPercent.Text = "%"
        Me.rdoPercent.UseVisualStyleBackColor = True
        '
        'rdoRP
        '
        Me.rdoRP.AutoSize = True
        Me.rdoRP.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoRP.Location = New System.Drawing.Point(304, 104)
        Me.rdoRP.Name = "rdoRP"
        Me.rdoRP.Size = New System.Drawing.Size(47, 20)
        Me.rdoRP.TabIndex = 31
        Me.rdoRP.TabStop = True
        Me.rdoRP.Text = "Rp."
        Me.rdoRP.UseVisualStyleBackColor = True
        '
        'txtDisc
        '
        Me.txtDisc.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.txtDisc.Location = New System.Drawing.Point(99, 100)
        Me.txtDisc.Name = "txtDisc"
        Me.txtDisc.Size = New System.Drawing.Size(58, 25)
        Me.txtDisc.TabIndex = 30
        Me.txtDisc.TabStop = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Label4.Location = New System.Drawing.Point(5, 102)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(58, 17)
        Me.Label4.TabIndex = 29
        Me.Label4.Text = "Discount"
        '
        'txtHarga
        '
        Me.txtHarga.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.txtHarga.Location = New System.Drawing.Point(293, 69)
        Me.txtHarga.Name = "txtHarga"
        Me.txtHarga.Size = New System.Drawing.Size(85, 25)
        Me.txtHarga.TabIndex = 28
        Me.txtHarga.TabStop = False
        Me.txtHarga.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtQty
        '
        Me.txtQty.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.txtQty.Location = New System.Drawing.Point(99, 69)
        Me.txtQty.Name = "txtQty"
        Me.txtQty.Size = New System.Drawing.Size(58, 25)
        Me.txtQty.TabIndex = 27
        Me.txtQty.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Label3.Location = New System.Drawing.Point(5, 72)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(28, 17)
        Me.Label3.TabIndex = 26
        Me.Label3.Text = "Qty"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Label2.Location = New System.Drawing.Point(5, 42)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 17)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "Kode Obat"
        '
        'txtNoFak
        '
        Me.txtNoFak.Enabled = False
        Me.txtNoFak.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.txtNoFak.Location = New System.Drawing.Point(99, 9)
        Me.txtNoFak.Name = "txtNoFak"
        Me.txtNoFak.Size = New System.Drawing.Size(137, 25)
        Me.txtNoFak.TabIndex = 22
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Label1.Location = New System.Drawing.Point(5, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(68, 17)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "No. Faktur"
        '
        'Timer
        '
        Me.Timer.Enabled = True
        '
        'txtJurnal_ID
        '
        Me.txtJurnal_ID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtJurnal_ID.Enabled = False
        Me.txtJurnal_ID.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtJurnal_ID.Location = New System.Drawing.Point(449, 367)
        Me.txtJurnal_ID.MaximumSize = New System.Drawing.Size(165, 4)
        Me.txtJurnal_ID.Name = "txtJurnal_ID"
        Me.txtJurnal_ID.Size = New System.Drawing.Size(165, 27)
        Me.txtJurnal_ID.TabIndex = 126
        Me.txtJurnal_ID.TabStop = False
        Me.txtJurnal_ID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblNaper
        '
        Me.lblNaper.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblNaper.BackColor = System.Drawing.Color.Transparent
        Me.lblNaper.Font = New System.Drawing.Font("Segoe UI Semibold", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNaper.Location = New System.Drawing.Point(12, 76)
        Me.lblNaper.Name = "lblNaper"
        Me.lblNaper.Size = New System.Drawing.Size(600, 48)
        Me.lblNaper.TabIndex = 137
        Me.lblNaper.Text = "NAPER"
        '
        'StyleManager
        '
        Me.StyleManager.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2007Blue
        Me.StyleManager.MetroColorParameters = New DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters(System.Drawing.Color.White, System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(26, Byte), Integer)))
        '
        'DGX
        '
        Me.DGX.AllowUserToAddRows = False
        Me.DGX.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.DGX.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DGX.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGX.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DGX.BackgroundColor = System.Drawing.Color.White
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGX.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.DGX.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGX.DefaultCellStyle = DataGridViewCellStyle3
        Me.DGX.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.DGX.GridColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(229, Byte), Integer))
        Me.DGX.Location = New System.Drawing.Point(2, 270)
        Me.DGX.Name = "DGX"
        Me.DGX.Size = New System.Drawing.Size(1342, 232)
        Me.DGX.TabIndex = 4
        '
        'lblHarga
        '
        Me.lblHarga.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblHarga.BackColor = System.Drawing.Color.Transparent
        Me.lblHarga.Font = New System.Drawing.Font("Segoe UI Semibold", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHarga.Location = New System.Drawing.Point(1125, 76)
        Me.lblHarga.Name = "lblHarga"
        Me.lblHarga.Size = New System.Drawing.Size(219, 48)
        Me.lblHarga.TabIndex = 152
        Me.lblHarga.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SP
        '
        Me.SP.PortName = "COM7"
        '
        'SmallStatusStrip
        '
        Me.SmallStatusStrip.AutoSize = False
        Me.SmallStatusStrip.BackColor = System.Drawing.Color.Transparent
        Me.SmallStatusStrip.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SmallStatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StripBatal, Me.StripMember, Me.StripBarang, Me.StripGrid, Me.StripCariPending, Me.StripPending, Me.StripCard, Me.StripCash, Me.StripClose})
        Me.SmallStatusStrip.Location = New System.Drawing.Point(0, 491)
        Me.SmallStatusStrip.Name = "SmallStatusStrip"
        Me.SmallStatusStrip.Size = New System.Drawing.Size(1344, 35)
        Me.SmallStatusStrip.TabIndex = 153
        Me.SmallStatusStrip.Text = "StatusStrip1"
        '
        'StripBatal
        '
        Me.StripBatal.BackColor = System.Drawing.Color.Transparent
        Me.StripBatal.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.StripBatal.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StripBatal.ForeColor = System.Drawing.Color.Blue
        Me.StripBatal.Margin = New System.Windows.Forms.Padding(8, 2, 0, 2)
        Me.StripBatal.Name = "StripBatal"
        Me.StripBatal.Size = New System.Drawing.Size(60, 31)
        Me.StripBatal.Text = "F2: Batal"
        '
        'StripMember
        '
        Me.StripMember.BackColor = System.Drawing.Color.Transparent
        Me.StripMember.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.StripMember.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StripMember.ForeColor = System.Drawing.Color.Blue
        Me.StripMember.Margin = New System.Windows.Forms.Padding(5, 2, 0, 2)
        Me.StripMember.Name = "StripMember"
        Me.StripMember.Size = New System.Drawing.Size(109, 31)
        Me.StripMember.Text = "F4: Cari Member"
        '
        'StripBarang
        '
        Me.StripBarang.BackColor = System.Drawing.Color.Transparent
        Me.StripBarang.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.StripBarang.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StripBarang.ForeColor = System.Drawing.Color.Blue
        Me.StripBarang.Margin = New System.Windows.Forms.Padding(5, 2, 0, 2)
        Me.StripBarang.Name = "StripBarang"
        Me.StripBarang.Size = New System.Drawing.Size(100, 31)
        Me.StripBarang.Text = "F5: Cari Barang"
        '
        'StripGrid
        '
        Me.StripGrid.BackColor = System.Drawing.Color.Transparent
        Me.StripGrid.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.StripGrid.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StripGrid.ForeColor = System.Drawing.Color.Blue
        Me.StripGrid.Margin = New System.Windows.Forms.Padding(5, 2, 0, 2)
        Me.StripGrid.Name = "StripGrid"
        Me.StripGrid.Size = New System.Drawing.Size(113, 31)
        Me.StripGrid.Text = "F8: Focus To Grid"
        '
        'StripCariPending
        '
        Me.StripCariPending.BackColor = System.Drawing.Color.Transparent
        Me.StripCariPending.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.StripCariPending.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StripCariPending.ForeColor = System.Drawing.Color.Blue
        Me.StripCariPending.Margin = New System.Windows.Forms.Padding(5, 2, 0, 2)
        Me.StripCariPending.Name = "StripCariPending"
        Me.StripCariPending.Size = New System.Drawing.Size(130, 31)
        Me.StripCariPending.Text = "F9: Panggil  Pending"
        '
        'StripPending
        '
        Me.StripPending.BackColor = System.Drawing.Color.Transparent
        Me.StripPending.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.StripPending.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StripPending.ForeColor = System.Drawing.Color.Blue
        Me.StripPending.Margin = New System.Windows.Forms.Padding(5, 2, 0, 2)
        Me.StripPending.Name = "StripPending"
        Me.StripPending.Size = New System.Drawing.Size(144, 31)
        Me.StripPending.Text = "F10: Pending Transaksi"
        '
        'StripCard
        '
        Me.StripCard.BackColor = System.Drawing.Color.Transparent
        Me.StripCard.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.StripCard.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StripCard.ForeColor = System.Drawing.Color.Blue
        Me.StripCard.Margin = New System.Windows.Forms.Padding(5, 2, 0, 2)
        Me.StripCard.Name = "StripCard"
        Me.StripCard.Size = New System.Drawing.Size(120, 31)
        Me.StripCard.Text = "F11: Card Payment"
        '
        'StripCash
        '
        Me.StripCash.BackColor = System.Drawing.Color.Transparent
        Me.StripCash.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.StripCash.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StripCash.ForeColor = System.Drawing.Color.Blue
        Me.StripCash.Margin = New System.Windows.Forms.Padding(5, 2, 0, 2)
        Me.StripCash.Name = "StripCash"
        Me.StripCash.Size = New System.Drawing.Size(120, 31)
        Me.StripCash.Text = "F12: Cash Payment"
        '
        'StripClose
        '
        Me.StripClose.BackColor = System.Drawing.Color.Transparent
        Me.StripClose.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.StripClose.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StripClose.ForeColor = System.Drawing.Color.Blue
        Me.StripClose.Margin = New System.Windows.Forms.Padding(5, 2, 0, 2)
        Me.StripClose.Name = "StripClose"
        Me.StripClose.Size = New System.Drawing.Size(71, 31)
        Me.StripClose.Text = "Esc: Tutup"
        '
        'lblTime
        '
        Me.lblTime.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTime.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTime.Location = New System.Drawing.Point(333, 505)
        Me.lblTime.Name = "lblTime"
        Me.lblTime.Size = New System.Drawing.Size(91, 21)
        Me.lblTime.TabIndex = 2
        Me.lblTime.Text = "12:00:00 AM"
        Me.lblTime.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDate
        '
        Me.lblDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblDate.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDate.Location = New System.Drawing.Point(246, 505)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(81, 21)
        Me.lblDate.TabIndex = 1
        Me.lblDate.Text = "2014-01-01"
        Me.lblDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SmallKeyLabel
        '
        Me.SmallKeyLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SmallKeyLabel.AutoSize = True
        Me.SmallKeyLabel.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SmallKeyLabel.Location = New System.Drawing.Point(5, 507)
        Me.SmallKeyLabel.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SmallKeyLabel.Name = "SmallKeyLabel"
        Me.SmallKeyLabel.Padding = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.SmallKeyLabel.Size = New System.Drawing.Size(126, 17)
        Me.SmallKeyLabel.TabIndex = 154
        Me.SmallKeyLabel.Text = "Keyboard Sortcuts :"
        Me.SmallKeyLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label12
        '
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(190, 507)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(62, 17)
        Me.Label12.TabIndex = 155
        Me.Label12.Text = "Tanggal :"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LargeStatusStrip
        '
        Me.LargeStatusStrip.AutoSize = False
        Me.LargeStatusStrip.BackColor = System.Drawing.Color.Transparent
        Me.LargeStatusStrip.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LargeStatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ToolStripStatusLabel2, Me.ToolStripStatusLabel3, Me.ToolStripStatusLabel4, Me.ToolStripStatusLabel5, Me.ToolStripStatusLabel6, Me.ToolStripStatusLabel7, Me.ToolStripStatusLabel8, Me.ToolStripStatusLabel9})
        Me.LargeStatusStrip.Location = New System.Drawing.Point(0, 526)
        Me.LargeStatusStrip.Name = "LargeStatusStrip"
        Me.LargeStatusStrip.Size = New System.Drawing.Size(1344, 35)
        Me.LargeStatusStrip.TabIndex = 156
        Me.LargeStatusStrip.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripStatusLabel1.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.ToolStripStatusLabel1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel1.ForeColor = System.Drawing.Color.Blue
        Me.ToolStripStatusLabel1.Margin = New System.Windows.Forms.Padding(30, 2, 0, 2)
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Padding = New System.Windows.Forms.Padding(35, 0, 0, 0)
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(95, 31)
        Me.ToolStripStatusLabel1.Text = "F2: Batal"
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripStatusLabel2.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.ToolStripStatusLabel2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel2.ForeColor = System.Drawing.Color.Blue
        Me.ToolStripStatusLabel2.Margin = New System.Windows.Forms.Padding(5, 2, 0, 2)
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Padding = New System.Windows.Forms.Padding(35, 0, 0, 0)
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(144, 31)
        Me.ToolStripStatusLabel2.Text = "F4: Cari Member"
        '
        'ToolStripStatusLabel3
        '
        Me.ToolStripStatusLabel3.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripStatusLabel3.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.ToolStripStatusLabel3.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel3.ForeColor = System.Drawing.Color.Blue
        Me.ToolStripStatusLabel3.Margin = New System.Windows.Forms.Padding(5, 2, 0, 2)
        Me.ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        Me.ToolStripStatusLabel3.Padding = New System.Windows.Forms.Padding(35, 0, 0, 0)
        Me.ToolStripStatusLabel3.Size = New System.Drawing.Size(135, 31)
        Me.ToolStripStatusLabel3.Text = "F5: Cari Barang"
        '
        'ToolStripStatusLabel4
        '
        Me.ToolStripStatusLabel4.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripStatusLabel4.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.ToolStripStatusLabel4.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel4.ForeColor = System.Drawing.Color.Blue
        Me.ToolStripStatusLabel4.Margin = New System.Windows.Forms.Padding(5, 2, 0, 2)
        Me.ToolStripStatusLabel4.Name = "ToolStripStatusLabel4"
        Me.ToolStripStatusLabel4.Padding = New System.Windows.Forms.Padding(35, 0, 0, 0)
        Me.ToolStripStatusLabel4.Size = New System.Drawing.Size(148, 31)
        Me.ToolStripStatusLabel4.Text = "F8: Focus To Grid"
        '
        'ToolStripStatusLabel5
        '
        Me.ToolStripStatusLabel5.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripStatusLabel5.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.ToolStripStatusLabel5.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel5.ForeColor = System.Drawing.Color.Blue
        Me.ToolStripStatusLabel5.Margin = New System.Windows.Forms.Padding(5, 2, 0, 2)
        Me.ToolStripStatusLabel5.Name = "ToolStripStatusLabel5"
        Me.ToolStripStatusLabel5.Padding = New System.Windows.Forms.Padding(35, 0, 0, 0)
        Me.ToolStripStatusLabel5.Size = New System.Drawing.Size(165, 31)
        Me.ToolStripStatusLabel5.Text = "F9: Panggil  Pending"
        '
        'ToolStripStatusLabel6
        '
        Me.ToolStripStatusLabel6.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripStatusLabel6.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.ToolStripStatusLabel6.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel6.ForeColor = System.Drawing.Color.Blue
        Me.ToolStripStatusLabel6.Margin = New System.Windows.Forms.Padding(5, 2, 0, 2)
        Me.ToolStripStatusLabel6.Name = "ToolStripStatusLabel6"
        Me.ToolStripStatusLabel6.Padding = New System.Windows.Forms.Padding(35, 0, 0, 0)
        Me.ToolStripStatusLabel6.Size = New System.Drawing.Size(179, 31)
        Me.ToolStripStatusLabel6.Text = "F10: Pending Transaksi"
        '
        'ToolStripStatusLabel7
        '
        Me.ToolStripStatusLabel7.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripStatusLabel7.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.ToolStripStatusLabel7.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel7.ForeColor = System.Drawing.Color.Blue
        Me.ToolStripStatusLabel7.Margin = New System.Windows.Forms.Padding(5, 2, 0, 2)
        Me.ToolStripStatusLabel7.Name = "ToolStripStatusLabel7"
        Me.ToolStripStatusLabel7.Padding = New System.Windows.Forms.Padding(35, 0, 0, 0)
        Me.ToolStripStatusLabel7.Size = New System.Drawing.Size(155, 31)
        Me.ToolStripStatusLabel7.Text = "F11: Card Payment"
        '
        'ToolStripStatusLabel8
        '
        Me.ToolStripStatusLabel8.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripStatusLabel8.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.ToolStripStatusLabel8.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel8.ForeColor = System.Drawing.Color.Blue
        Me.ToolStripStatusLabel8.Margin = New System.Windows.Forms.Padding(5, 2, 0, 2)
        Me.ToolStripStatusLabel8.Name = "ToolStripStatusLabel8"
        Me.ToolStripStatusLabel8.Padding = New System.Windows.Forms.Padding(35, 0, 0, 0)
        Me.ToolStripStatusLabel8.Size = New System.Drawing.Size(155, 31)
        Me.ToolStripStatusLabel8.Text = "F12: Cash Payment"
        '
        'ToolStripStatusLabel9
        '
        Me.ToolStripStatusLabel9.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripStatusLabel9.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.ToolStripStatusLabel9.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel9.ForeColor = System.Drawing.Color.Blue
        Me.ToolStripStatusLabel9.Margin = New System.Windows.Forms.Padding(5, 2, 0, 2)
        Me.ToolStripStatusLabel9.Name = "ToolStripStatusLabel9"
        Me.ToolStripStatusLabel9.Padding = New System.Windows.Forms.Padding(35, 0, 0, 0)
        Me.ToolStripStatusLabel9.Size = New System.Drawing.Size(106, 21)
        Me.ToolStripStatusLabel9.Text = "Esc: Tutup"
        '
        'LargeKeyLabel
        '
        Me.LargeKeyLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LargeKeyLabel.AutoSize = True
        Me.LargeKeyLabel.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LargeKeyLabel.Location = New System.Drawing.Point(5, 509)
        Me.LargeKeyLabel.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.LargeKeyLabel.Name = "LargeKeyLabel"
        Me.LargeKeyLabel.Padding = New System.Windows.Forms.Padding(22, 0, 0, 0)
        Me.LargeKeyLabel.Size = New System.Drawing.Size(145, 17)
        Me.LargeKeyLabel.TabIndex = 157
        Me.LargeKeyLabel.Text = "Keyboard Sortcuts :"
        Me.LargeKeyLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackColor = System.Drawing.SystemColors.Control
        Me.btnClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnClose.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.ForeColor = System.Drawing.Color.Black
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.Location = New System.Drawing.Point(1294, 133)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(47, 44)
        Me.btnClose.TabIndex = 112
        Me.btnClose.Text = "&Tutup"
        Me.btnClose.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnCancel.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.Black
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.Location = New System.Drawing.Point(1238, 133)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(50, 44)
        Me.btnCancel.TabIndex = 132
        Me.btnCancel.Text = "Batal"
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.Controls.Add(Me.btnFindDokter)
        Me.GroupBox3.Controls.Add(Me.txtAlamatDokter)
        Me.GroupBox3.Controls.Add(Me.Label18)
        Me.GroupBox3.Controls.Add(Me.txtNamaDokter)
        Me.GroupBox3.Controls.Add(Me.Label13)
        Me.GroupBox3.Controls.Add(Me.txtKodeDokter)
        Me.GroupBox3.Controls.Add(Me.Label17)
        Me.GroupBox3.Location = New System.Drawing.Point(618, 127)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(307, 137)
        Me.GroupBox3.TabIndex = 158
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Dokter"
        '
        'btnFindDokter
        '
        Me.btnFindDokter.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFindDokter.Image = CType(resources.GetObject("btnFindDokter.Image"), System.Drawing.Image)
        Me.btnFindDokter.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnFindDokter.Location = New System.Drawing.Point(177, 27)
        Me.btnFindDokter.Name = "btnFindDokter"
        Me.btnFindDokter.Size = New System.Drawing.Size(77, 26)
        Me.btnFindDokter.TabIndex = 135
        Me.btnFindDokter.Text = "F5 : Cari"
        Me.btnFindDokter.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnFindDokter.UseVisualStyleBackColor = True
        '
        'txtAlamatDokter
        '
        Me.txtAlamatDokter.Enabled = False
        Me.txtAlamatDokter.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.txtAlamatDokter.Location = New System.Drawing.Point(104, 88)
        Me.txtAlamatDokter.Name = "txtAlamatDokter"
        Me.txtAlamatDokter.Size = New System.Drawing.Size(184, 25)
        Me.txtAlamatDokter.TabIndex = 134
        Me.txtAlamatDokter.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Label18.Location = New System.Drawing.Point(6, 91)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(48, 17)
        Me.Label18.TabIndex = 133
        Me.Label18.Text = "Alamat"
        '
        'txtNamaDokter
        '
        Me.txtNamaDokter.Enabled = False
        Me.txtNamaDokter.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.txtNamaDokter.Location = New System.Drawing.Point(104, 57)
        Me.txtNamaDokter.Name = "txtNamaDokter"
        Me.txtNamaDokter.Size = New System.Drawing.Size(184, 25)
        Me.txtNamaDokter.TabIndex = 132
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Label13.Location = New System.Drawing.Point(6, 60)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(43, 17)
        Me.Label13.TabIndex = 131
        Me.Label13.Text = "Nama"
        '
        'txtKodeDokter
        '
        Me.txtKodeDokter.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.txtKodeDokter.Location = New System.Drawing.Point(104, 27)
        Me.txtKodeDokter.MaxLength = 8
        Me.txtKodeDokter.Name = "txtKodeDokter"
        Me.txtKodeDokter.Size = New System.Drawing.Size(67, 25)
        Me.txtKodeDokter.TabIndex = 130
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Label17.Location = New System.Drawing.Point(6, 30)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(82, 17)
        Me.Label17.TabIndex = 129
        Me.Label17.Text = "Kode Dokter"
        '
        'cboSalesType
        '
        Me.cboSalesType.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboSalesType.BackColor = System.Drawing.SystemColors.Window
        Me.cboSalesType.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cboSalesType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSalesType.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSalesType.FormattingEnabled = True
        Me.cboSalesType.Location = New System.Drawing.Point(627, 95)
        Me.cboSalesType.Name = "cboSalesType"
        Me.cboSalesType.Size = New System.Drawing.Size(298, 25)
        Me.cboSalesType.TabIndex = 160
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Label21.Location = New System.Drawing.Point(384, 72)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(65, 17)
        Me.Label21.TabIndex = 142
        Me.Label21.Text = "Jml. Stock"
        '
        'txtStock
        '
        Me.txtStock.Enabled = False
        Me.txtStock.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.txtStock.Location = New System.Drawing.Point(455, 68)
        Me.txtStock.Name = "txtStock"
        Me.txtStock.Size = New System.Drawing.Size(85, 25)
        Me.txtStock.TabIndex = 141
        Me.txtStock.TabStop = False
        Me.txtStock.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Sales
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(1344, 561)
        Me.ControlBox = False
        Me.Controls.Add(Me.cboSalesType)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.DGX)
        Me.Controls.Add(Me.LargeKeyLabel)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.grpInfo)
        Me.Controls.Add(Me.SmallKeyLabel)
        Me.Controls.Add(Me.SmallStatusStrip)
        Me.Controls.Add(Me.lblHarga)
        Me.Controls.Add(Me.lblNaper)
        Me.Controls.Add(Me.lblDate)
        Me.Controls.Add(Me.txtTotalHPP)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.grpCustomer)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.lblTime)
        Me.Controls.Add(Me.GroupBox)
        Me.Controls.Add(Me.lblUserID)
        Me.Controls.Add(Me.lblUserName)
        Me.Controls.Add(Me.txtSatuanGrosir)
        Me.Controls.Add(Me.txtJurnal_ID)
        Me.Controls.Add(Me.LargeStatusStrip)
        Me.Controls.Add(Me.MenuStrip)
        Me.Controls.Add(Me.txtGrandTotal)
        Me.DoubleBuffered = True
        Me.EnableGlass = False
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip
        Me.Name = "Sales"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "PENJUALAN"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.GroupBox.ResumeLayout(False)
        Me.GroupBox.PerformLayout()
        Me.grpInfo.ResumeLayout(False)
        Me.grpInfo.PerformLayout()
        Me.grpCustomer.ResumeLayout(False)
        Me.grpCustomer.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.DGX, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SmallStatusStrip.ResumeLayout(False)
        Me.SmallStatusStrip.PerformLayout()
        Me.LargeStatusStrip.ResumeLayout(False)
        Me.LargeStatusStrip.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
