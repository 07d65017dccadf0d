<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Hak_AksesFrm
    Inherits DevComponents.DotNetBar.Office2007Form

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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboLevel = New System.Windows.Forms.ComboBox()
        Me.chkEditing = New System.Windows.Forms.CheckBox()
        Me.btnSimpan = New System.Windows.Forms.Button()
        Me.btnTutup = New System.Windows.Forms.Button()
        Me.grpMasterData = New System.Windows.Forms.GroupBox()
        Me.chkBarang = New System.Windows.Forms.CheckBox()
        Me.chkJenis = New System.Windows.Forms.CheckBox()
        Me.chkCustomer = New System.Windows.Forms.CheckBox()
        Me.chkSupplier = New System.Windows.Forms.CheckBox()
        Me.chkSalesman = New System.Windows.Forms.CheckBox()
        Me.chkLokasi = New System.Windows.Forms.CheckBox()
        Me.chkUsers = New System.Windows.Forms.CheckBox()
        Me.chkHakAkses = New System.Windows.Forms.CheckBox()
        Me.chkPerusahaan = New System.Windows.Forms.CheckBox()
        Me.grpPenjualan = New System.Windows.Forms.GroupBox()
        Me.chkPenjualanPOS = New System.Windows.Forms.CheckBox()
        Me.chkPenjualanFaktur = New System.Windows.Forms.CheckBox()
        Me.chkSalesOrder = New System.Windows.Forms.CheckBox()
        Me.grpLaporanKasir = New System.Windows.Forms.GroupBox()
        Me.chkLKPenjualan = New System.Windows.Forms.CheckBox()
        Me.chkLKKasHarian = New System.Windows.Forms.CheckBox()
        Me.grpTransaksi = New System.Windows.Forms.GroupBox()
        Me.chkPembelian = New System.Windows.Forms.CheckBox()
        Me.chkPecahStock = New System.Windows.Forms.CheckBox()
        Me.chkTransfer = New System.Windows.Forms.CheckBox()
        Me.chkReturJual = New System.Windows.Forms.CheckBox()
        Me.chkReturBeli = New System.Windows.Forms.CheckBox()
        Me.chkPiutang = New System.Windows.Forms.CheckBox()
        Me.chkHutang = New System.Windows.Forms.CheckBox()
        Me.chkPenggunaan = New System.Windows.Forms.CheckBox()
        Me.chkPenyesuaian = New System.Windows.Forms.CheckBox()
        Me.grpTransaksiAkuntansi = New System.Windows.Forms.GroupBox()
        Me.chkBKM = New System.Windows.Forms.CheckBox()
        Me.chkBKK = New System.Windows.Forms.CheckBox()
        Me.chkMUT = New System.Windows.Forms.CheckBox()
        Me.chkNonKas = New System.Windows.Forms.CheckBox()
        Me.chkJUM = New System.Windows.Forms.CheckBox()
        Me.grpLaporan = New System.Windows.Forms.GroupBox()
        Me.chkLKas = New System.Windows.Forms.CheckBox()
        Me.chkLPenjualan = New System.Windows.Forms.CheckBox()
        Me.chkLPiutang = New System.Windows.Forms.CheckBox()
        Me.chkLHutang = New System.Windows.Forms.CheckBox()
        Me.chkLReturJual = New System.Windows.Forms.CheckBox()
        Me.chkLReturBeli = New System.Windows.Forms.CheckBox()
        Me.chkLPenyesuaian = New System.Windows.Forms.CheckBox()
        Me.chkLLRByHPP = New System.Windows.Forms.CheckBox()
        Me.chkLCustomer = New System.Windows.Forms.CheckBox()
        Me.chkLSupplier = New System.Windows.Forms.CheckBox()
        Me.chkLStock = New System.Windows.Forms.CheckBox()
        Me.chkLStockKonsinyasi = New System.Windows.Forms.CheckBox()
        Me.chkLStockKritis = New System.Windows.Forms.CheckBox()
        Me.grpTools = New System.Windows.Forms.GroupBox()
        Me.chkPencarian = New System.Windows.Forms.CheckBox()
        Me.chkAccountList = New System.Windows.Forms.CheckBox()
        Me.chkSaldoAwal = New System.Windows.Forms.CheckBox()
        Me.chkAutoJurnal = New System.Windows.Forms.CheckBox()
        Me.chkTutupBuku = New System.Windows.Forms.CheckBox()
        Me.chkBatalTutupBuku = New System.Windows.Forms.CheckBox()
        Me.chkSetting = New System.Windows.Forms.CheckBox()
        Me.chkServerSetting = New System.Windows.Forms.CheckBox()
        Me.chkMaintenance = New System.Windows.Forms.CheckBox()
        Me.grpLaporanAkuntansi = New System.Windows.Forms.GroupBox()
        Me.chkLAKas = New System.Windows.Forms.CheckBox()
        Me.chkLAJUM = New System.Windows.Forms.CheckBox()
        Me.chkLABB = New System.Windows.Forms.CheckBox()
        Me.chkLAKeuangan = New System.Windows.Forms.CheckBox()
        Me.StyleManager = New DevComponents.DotNetBar.StyleManager(Me.components)
        Me.grpMasterData.SuspendLayout()
        Me.grpPenjualan.SuspendLayout()
        Me.grpLaporanKasir.SuspendLayout()
        Me.grpTransaksi.SuspendLayout()
        Me.grpTransaksiAkuntansi.SuspendLayout()
        Me.grpLaporan.SuspendLayout()
        Me.grpTools.SuspendLayout()
        Me.grpLaporanAkuntansi.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(37, 17)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Level"
        '
        'cboLevel
        '
        Me.cboLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
        Me.cboLevel.FormattingEnabled = True
        Me.cboLevel.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboLevel.Location = New System.Drawing.Point(60, 12)
        Me.cboLevel.Name = "cboLevel"
        Me.cboLevel.Size = New System.Drawing.Size(170, 25)
        Me.cboLevel.TabIndex = 2
        '
        'chkEditing
        '
        Me.chkEditing.AutoSize = True
        Me.chkEditing.BackColor = System.Drawing.Color.Transparent
        Me.chkEditing.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEditing.Location = New System.Drawing.Point(250, 14)
        Me.chkEditing.Name = "chkEditing"
        Me.chkEditing.Size = New System.Drawing.Size(220, 21)
        Me.chkEditing.TabIndex = 3
        Me.chkEditing.Text = "Editing (ubah/hapus transaksi)"
        Me.chkEditing.UseVisualStyleBackColor = True
        '
        'btnSimpan
        '
        Me.btnSimpan.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSimpan.Location = New System.Drawing.Point(668, 9)
        Me.btnSimpan.Name = "btnSimpan"
        Me.btnSimpan.Size = New System.Drawing.Size(75, 30)
        Me.btnSimpan.TabIndex = 4
        Me.btnSimpan.Text = "Simpan"
        Me.btnSimpan.UseVisualStyleBackColor = True
        '
        'btnTutup
        '
        Me.btnTutup.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnTutup.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTutup.Location = New System.Drawing.Point(749, 9)
        Me.btnTutup.Name = "btnTutup"
        Me.btnTutup.Size = New System.Drawing.Size(75, 30)
        Me.btnTutup.TabIndex = 5
        Me.btnTutup.Text = "Tutup"
        Me.btnTutup.UseVisualStyleBackColor = True
        '
        'grpMasterData
        '
        Me.grpMasterData.Controls.Add(Me.chkBarang)
        Me.grpMasterData.Controls.Add(Me.chkJenis)
        Me.grpMasterData.Controls.Add(Me.chkCustomer)
        Me.grpMasterData.Controls.Add(Me.chkSupplier)
        Me.grpMasterData.Controls.Add(Me.chkSalesman)
        Me.grpMasterData.Controls.Add(Me.chkLokasi)
        Me.grpMasterData.Controls.Add(Me.chkUsers)
        Me.grpMasterData.Controls.Add(Me.chkHakAkses)
        Me.grpMasterData.Controls.Add(Me.chkPerusahaan)
        Me.grpMasterData.BackColor = System.Drawing.Color.Transparent
        Me.grpMasterData.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpMasterData.Location = New System.Drawing.Point(12, 48)
        Me.grpMasterData.Name = "grpMasterData"
        Me.grpMasterData.Size = New System.Drawing.Size(200, 208)
        Me.grpMasterData.TabIndex = 6
        Me.grpMasterData.TabStop = False
        Me.grpMasterData.Text = "Master Data"
        '
        'chkBarang
        '
        Me.chkBarang.AutoSize = True
        Me.chkBarang.BackColor = System.Drawing.Color.Transparent
        Me.chkBarang.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBarang.Location = New System.Drawing.Point(10, 20)
        Me.chkBarang.Name = "chkBarang"
        Me.chkBarang.Size = New System.Drawing.Size(180, 21)
        Me.chkBarang.TabIndex = 7
        Me.chkBarang.Text = "Obat"
        Me.chkBarang.UseVisualStyleBackColor = True
        '
        'chkJenis
        '
        Me.chkJenis.AutoSize = True
        Me.chkJenis.BackColor = System.Drawing.Color.Transparent
        Me.chkJenis.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkJenis.Location = New System.Drawing.Point(10, 40)
        Me.chkJenis.Name = "chkJenis"
        Me.chkJenis.Size = New System.Drawing.Size(180, 21)
        Me.chkJenis.TabIndex = 8
        Me.chkJenis.Text = "Jenis Obat"
        Me.chkJenis.UseVisualStyleBackColor = True
        '
        'chkCustomer
        '
        Me.chkCustomer.AutoSize = True
        Me.chkCustomer.BackColor = System.Drawing.Color.Transparent
        Me.chkCustomer.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCustomer.Location = New System.Drawing.Point(10, 60)
        Me.chkCustomer.Name = "chkCustomer"
        Me.chkCustomer.Size = New System.Drawing.Size(180, 21)
        Me.chkCustomer.TabIndex = 9
        Me.chkCustomer.Text = "Customers/Member"
        Me.chkCustomer.UseVisualStyleBackColor = True
        '
        'chkSupplier
        '
        Me.chkSupplier.AutoSize = True
        Me.chkSupplier.BackColor = System.Drawing.Color.Transparent
        Me.chkSupplier.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSupplier.Location = New System.Drawing.Point(10, 80)
        Me.chkSupplier.Name = "chkSupplier"
        Me.chkSupplier.Size = New System.Drawing.Size(180, 21)
        Me.chkSupplier.TabIndex = 10
        Me.chkSupplier.Text = "Suppliers/Consignor"
        Me.chkSupplier.UseVisualStyleBackColor = True
        '
        'chkSalesman
        '
        Me.chkSalesman.AutoSize = True
        Me.chkSalesman.BackColor = System.Drawing.Color.Transparent
        Me.chkSalesman.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSalesman.Location = New System.Drawing.Point(10, 100)
        Me.chkSalesman.Name = "chkSalesman"
        Me.chkSalesman.Size = New System.Drawing.Size(180, 21)
        Me.chkSalesman.TabIndex = 11
        Me.chkSalesman.Text = "Salesman"
        Me.chkSalesman.UseVisualStyleBackColor = True
        '
        'chkLokasi
        '
        Me.chkLokasi.AutoSize = True
        Me.chkLokasi.BackColor = System.Drawing.Color.Transparent
        Me.chkLokasi.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLokasi.Location = New System.Drawing.Point(10, 120)
        Me.chkLokasi.Name = "chkLokasi"
        Me.chkLokasi.Size = New System.Drawing.Size(180, 21)
        Me.chkLokasi.TabIndex = 12
        Me.chkLokasi.Text = "Lokasi/Gudang"
        Me.chkLokasi.UseVisualStyleBackColor = True
        '
        'chkUsers
        '
        Me.chkUsers.AutoSize = True
        Me.chkUsers.BackColor = System.Drawing.Color.Transparent
        Me.chkUsers.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkUsers.Location = New System.Drawing.Point(10, 140)
        Me.chkUsers.Name = "chkUsers"
        Me.chkUsers.Size = New System.Drawing.Size(180, 21)
        Me.chkUsers.TabIndex = 13
        Me.chkUsers.Text = "Users"
        Me.chkUsers.UseVisualStyleBackColor = True
        '
        'chkHakAkses
        '
        Me.chkHakAkses.AutoSize = True
        Me.chkHakAkses.BackColor = System.Drawing.Color.Transparent
        Me.chkHakAkses.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkHakAkses.Location = New System.Drawing.Point(10, 160)
        Me.chkHakAkses.Name = "chkHakAkses"
        Me.chkHakAkses.Size = New System.Drawing.Size(180, 21)
        Me.chkHakAkses.TabIndex = 14
        Me.chkHakAkses.Text = "Hak Akses"
        Me.chkHakAkses.UseVisualStyleBackColor = True
        '
        'chkPerusahaan
        '
        Me.chkPerusahaan.AutoSize = True
        Me.chkPerusahaan.BackColor = System.Drawing.Color.Transparent
        Me.chkPerusahaan.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPerusahaan.Location = New System.Drawing.Point(10, 180)
        Me.chkPerusahaan.Name = "chkPerusahaan"
        Me.chkPerusahaan.Size = New System.Drawing.Size(180, 21)
        Me.chkPerusahaan.TabIndex = 15
        Me.chkPerusahaan.Text = "Perusahaan"
        Me.chkPerusahaan.UseVisualStyleBackColor = True
        '
        'grpPenjualan
        '
        Me.grpPenjualan.Controls.Add(Me.chkPenjualanPOS)
        Me.grpPenjualan.Controls.Add(Me.chkPenjualanFaktur)
        Me.grpPenjualan.Controls.Add(Me.chkSalesOrder)
        Me.grpPenjualan.BackColor = System.Drawing.Color.Transparent
        Me.grpPenjualan.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpPenjualan.Location = New System.Drawing.Point(12, 262)
        Me.grpPenjualan.Name = "grpPenjualan"
        Me.grpPenjualan.Size = New System.Drawing.Size(200, 88)
        Me.grpPenjualan.TabIndex = 16
        Me.grpPenjualan.TabStop = False
        Me.grpPenjualan.Text = "Penjualan"
        '
        'chkPenjualanPOS
        '
        Me.chkPenjualanPOS.AutoSize = True
        Me.chkPenjualanPOS.BackColor = System.Drawing.Color.Transparent
        Me.chkPenjualanPOS.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPenjualanPOS.Location = New System.Drawing.Point(10, 20)
        Me.chkPenjualanPOS.Name = "chkPenjualanPOS"
        Me.chkPenjualanPOS.Size = New System.Drawing.Size(180, 21)
        Me.chkPenjualanPOS.TabIndex = 17
        Me.chkPenjualanPOS.Text = "POS"
        Me.chkPenjualanPOS.UseVisualStyleBackColor = True
        '
        'chkPenjualanFaktur
        '
        Me.chkPenjualanFaktur.AutoSize = True
        Me.chkPenjualanFaktur.BackColor = System.Drawing.Color.Transparent
        Me.chkPenjualanFaktur.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPenjualanFaktur.Location = New System.Drawing.Point(10, 40)
        Me.chkPenjualanFaktur.Name = "chkPenjualanFaktur"
        Me.chkPenjualanFaktur.Size = New System.Drawing.Size(180, 21)
        Me.chkPenjualanFaktur.TabIndex = 18
        Me.chkPenjualanFaktur.Text = "Faktur"
        Me.chkPenjualanFaktur.UseVisualStyleBackColor = True
        '
        'chkSalesOrder
        '
        Me.chkSalesOrder.AutoSize = True
        Me.chkSalesOrder.BackColor = System.Drawing.Color.Transparent
        Me.chkSalesOrder.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSalesOrder.Location = New System.Drawing.Point(10, 60)
        Me.chkSalesOrder.Name = "chkSalesOrder"
        Me.chkSalesOrder.Size = New System.Drawing.Size(180, 21)
        Me.chkSalesOrder.TabIndex = 19
        Me.chkSalesOrder.Text = "Sales Order"
        Me.chkSalesOrder.UseVisualStyleBackColor = True
        '
        'grpLaporanKasir
        '
        Me.grpLaporanKasir.Controls.Add(Me.chkLKPenjualan)
        Me.grpLaporanKasir.Controls.Add(Me.chkLKKasHarian)
        Me.grpLaporanKasir.BackColor = System.Drawing.Color.Transparent
        Me.grpLaporanKasir.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpLaporanKasir.Location = New System.Drawing.Point(12, 356)
        Me.grpLaporanKasir.Name = "grpLaporanKasir"
        Me.grpLaporanKasir.Size = New System.Drawing.Size(200, 68)
        Me.grpLaporanKasir.TabIndex = 20
        Me.grpLaporanKasir.TabStop = False
        Me.grpLaporanKasir.Text = "Laporan Kasir"
        '
        'chkLKPenjualan
        '
        Me.chkLKPenjualan.AutoSize = True
        Me.chkLKPenjualan.BackColor = System.Drawing.Color.Transparent
        Me.chkLKPenjualan.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLKPenjualan.Location = New System.Drawing.Point(10, 20)
        Me.chkLKPenjualan.Name = "chkLKPenjualan"
        Me.chkLKPenjualan.Size = New System.Drawing.Size(180, 21)
        Me.chkLKPenjualan.TabIndex = 21
        Me.chkLKPenjualan.Text = "Total Penjualan"
        Me.chkLKPenjualan.UseVisualStyleBackColor = True
        '
        'chkLKKasHarian
        '
        Me.chkLKKasHarian.AutoSize = True
        Me.chkLKKasHarian.BackColor = System.Drawing.Color.Transparent
        Me.chkLKKasHarian.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLKKasHarian.Location = New System.Drawing.Point(10, 40)
        Me.chkLKKasHarian.Name = "chkLKKasHarian"
        Me.chkLKKasHarian.Size = New System.Drawing.Size(180, 21)
        Me.chkLKKasHarian.TabIndex = 22
        Me.chkLKKasHarian.Text = "Daftar Penjualan"
        Me.chkLKKasHarian.UseVisualStyleBackColor = True
        '
        'grpTransaksi
        '
        Me.grpTransaksi.Controls.Add(Me.chkPembelian)
        Me.grpTransaksi.Controls.Add(Me.chkPecahStock)
        Me.grpTransaksi.Controls.Add(Me.chkTransfer)
        Me.grpTransaksi.Controls.Add(Me.chkReturJual)
        Me.grpTransaksi.Controls.Add(Me.chkReturBeli)
        Me.grpTransaksi.Controls.Add(Me.chkPiutang)
        Me.grpTransaksi.Controls.Add(Me.chkHutang)
        Me.grpTransaksi.Controls.Add(Me.chkPenggunaan)
        Me.grpTransaksi.Controls.Add(Me.chkPenyesuaian)
        Me.grpTransaksi.BackColor = System.Drawing.Color.Transparent
        Me.grpTransaksi.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpTransaksi.Location = New System.Drawing.Point(218, 48)
        Me.grpTransaksi.Name = "grpTransaksi"
        Me.grpTransaksi.Size = New System.Drawing.Size(200, 208)
        Me.grpTransaksi.TabIndex = 23
        Me.grpTransaksi.TabStop = False
        Me.grpTransaksi.Text = "Transaksi"
        '
        'chkPembelian
        '
        Me.chkPembelian.AutoSize = True
        Me.chkPembelian.BackColor = System.Drawing.Color.Transparent
        Me.chkPembelian.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPembelian.Location = New System.Drawing.Point(10, 20)
        Me.chkPembelian.Name = "chkPembelian"
        Me.chkPembelian.Size = New System.Drawing.Size(180, 21)
        Me.chkPembelian.TabIndex = 24
        Me.chkPembelian.Text = "Pembelian + Laporan"
        Me.chkPembelian.UseVisualStyleBackColor = True
        '
        'chkPecahStock
        '
        Me.chkPecahStock.AutoSize = True
        Me.chkPecahStock.BackColor = System.Drawing.Color.Transparent
        Me.chkPecahStock.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPecahStock.Location = New System.Drawing.Point(10, 40)
        Me.chkPecahStock.Name = "chkPecahStock"
        Me.chkPecahStock.Size = New System.Drawing.Size(180, 21)
        Me.chkPecahStock.TabIndex = 25
        Me.chkPecahStock.Text = "Pecah Stock"
        Me.chkPecahStock.UseVisualStyleBackColor = True
        '
        'chkTransfer
        '
        Me.chkTransfer.AutoSize = True
        Me.chkTransfer.BackColor = System.Drawing.Color.Transparent
        Me.chkTransfer.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTransfer.Location = New System.Drawing.Point(10, 60)
        Me.chkTransfer.Name = "chkTransfer"
        Me.chkTransfer.Size = New System.Drawing.Size(180, 21)
        Me.chkTransfer.TabIndex = 26
        Me.chkTransfer.Text = "Transfer Stock"
        Me.chkTransfer.UseVisualStyleBackColor = True
        '
        'chkReturJual
        '
        Me.chkReturJual.AutoSize = True
        Me.chkReturJual.BackColor = System.Drawing.Color.Transparent
        Me.chkReturJual.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkReturJual.Location = New System.Drawing.Point(10, 80)
        Me.chkReturJual.Name = "chkReturJual"
        Me.chkReturJual.Size = New System.Drawing.Size(180, 21)
        Me.chkReturJual.TabIndex = 27
        Me.chkReturJual.Text = "Retur Penjualan"
        Me.chkReturJual.UseVisualStyleBackColor = True
        '
        'chkReturBeli
        '
        Me.chkReturBeli.AutoSize = True
        Me.chkReturBeli.BackColor = System.Drawing.Color.Transparent
        Me.chkReturBeli.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkReturBeli.Location = New System.Drawing.Point(10, 100)
        Me.chkReturBeli.Name = "chkReturBeli"
        Me.chkReturBeli.Size = New System.Drawing.Size(180, 21)
        Me.chkReturBeli.TabIndex = 28
        Me.chkReturBeli.Text = "Retur Pembelian"
        Me.chkReturBeli.UseVisualStyleBackColor = True
        '
        'chkPiutang
        '
        Me.chkPiutang.AutoSize = True
        Me.chkPiutang.BackColor = System.Drawing.Color.Transparent
        Me.chkPiutang.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPiutang.Location = New System.Drawing.Point(10, 120)
        Me.chkPiutang.Name = "chkPiutang"
        Me.chkPiutang.Size = New System.Drawing.Size(180, 21)
        Me.chkPiutang.TabIndex = 29
        Me.chkPiutang.Text = "Penerimaan Piutang"
        Me.chkPiutang.UseVisualStyleBackColor = True
        '
        'chkHutang
        '
        Me.chkHutang.AutoSize = True
        Me.chkHutang.BackColor = System.Drawing.Color.Transparent
        Me.chkHutang.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkHutang.Location = New System.Drawing.Point(10, 140)
        Me.chkHutang.Name = "chkHutang"
        Me.chkHutang.Size = New System.Drawing.Size(180, 21)
        Me.chkHutang.TabIndex = 30
        Me.chkHutang.Text = "Pembayaran Hutang"
        Me.chkHutang.UseVisualStyleBackColor = True
        '
        'chkPenggunaan
        '
        Me.chkPenggunaan.AutoSize = True
        Me.chkPenggunaan.BackColor = System.Drawing.Color.Transparent
        Me.chkPenggunaan.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPenggunaan.Location = New System.Drawing.Point(10, 160)
        Me.chkPenggunaan.Name = "chkPenggunaan"
        Me.chkPenggunaan.Size = New System.Drawing.Size(180, 21)
        Me.chkPenggunaan.TabIndex = 31
        Me.chkPenggunaan.Text = "Penggunaan Stock"
        Me.chkPenggunaan.UseVisualStyleBackColor = True
        '
        'chkPenyesuaian
        '
        Me.chkPenyesuaian.AutoSize = True
        Me.chkPenyesuaian.BackColor = System.Drawing.Color.Transparent
        Me.chkPenyesuaian.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPenyesuaian.Location = New System.Drawing.Point(10, 180)
        Me.chkPenyesuaian.Name = "chkPenyesuaian"
        Me.chkPenyesuaian.Size = New System.Drawing.Size(180, 21)
        Me.chkPenyesuaian.TabIndex = 32
        Me.chkPenyesuaian.Text = "Penyesuaian Stock"
        Me.chkPenyesuaian.UseVisualStyleBackColor = True
        '
        'grpTransaksiAkuntansi
        '
        Me.grpTransaksiAkuntansi.Controls.Add(Me.chkBKM)
        Me.grpTransaksiAkuntansi.Controls.Add(Me.chkBKK)
        Me.grpTransaksiAkuntansi.Controls.Add(Me.chkMUT)
        Me.grpTransaksiAkuntansi.Controls.Add(Me.chkNonKas)
        Me.grpTransaksiAkuntansi.Controls.Add(Me.chkJUM)
        Me.grpTransaksiAkuntansi.BackColor = System.Drawing.Color.Transparent
        Me.grpTransaksiAkuntansi.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpTransaksiAkuntansi.Location = New System.Drawing.Point(218, 262)
        Me.grpTransaksiAkuntansi.Name = "grpTransaksiAkuntansi"
        Me.grpTransaksiAkuntansi.Size = New System.Drawing.Size(200, 128)
        Me.grpTransaksiAkuntansi.TabIndex = 33
        Me.grpTransaksiAkuntansi.TabStop = False
        Me.grpTransaksiAkuntansi.Text = "Transaksi Akuntansi"
        '
        'chkBKM
        '
        Me.chkBKM.AutoSize = True
        Me.chkBKM.BackColor = System.Drawing.Color.Transparent
        Me.chkBKM.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBKM.Location = New System.Drawing.Point(10, 20)
        Me.chkBKM.Name = "chkBKM"
        Me.chkBKM.Size = New System.Drawing.Size(180, 21)
        Me.chkBKM.TabIndex = 34
        Me.chkBKM.Text = "Kas/Bank Masuk"
        Me.chkBKM.UseVisualStyleBackColor = True
        '
        'chkBKK
        '
        Me.chkBKK.AutoSize = True
        Me.chkBKK.BackColor = System.Drawing.Color.Transparent
        Me.chkBKK.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBKK.Location = New System.Drawing.Point(10, 40)
        Me.chkBKK.Name = "chkBKK"
        Me.chkBKK.Size = New System.Drawing.Size(180, 21)
        Me.chkBKK.TabIndex = 35
        Me.chkBKK.Text = "Kas/Bank Keluar"
        Me.chkBKK.UseVisualStyleBackColor = True
        '
        'chkMUT
        '
        Me.chkMUT.AutoSize = True
        Me.chkMUT.BackColor = System.Drawing.Color.Transparent
        Me.chkMUT.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMUT.Location = New System.Drawing.Point(10, 60)
        Me.chkMUT.Name = "chkMUT"
        Me.chkMUT.Size = New System.Drawing.Size(180, 21)
        Me.chkMUT.TabIndex = 36
        Me.chkMUT.Text = "Mutasi Kas/Bank"
        Me.chkMUT.UseVisualStyleBackColor = True
        '
        'chkNonKas
        '
        Me.chkNonKas.AutoSize = True
        Me.chkNonKas.BackColor = System.Drawing.Color.Transparent
        Me.chkNonKas.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkNonKas.Location = New System.Drawing.Point(10, 80)
        Me.chkNonKas.Name = "chkNonKas"
        Me.chkNonKas.Size = New System.Drawing.Size(180, 21)
        Me.chkNonKas.TabIndex = 37
        Me.chkNonKas.Text = "Non Kas"
        Me.chkNonKas.UseVisualStyleBackColor = True
        '
        'chkJUM
        '
        Me.chkJUM.AutoSize = True
        Me.chkJUM.BackColor = System.Drawing.Color.Transparent
        Me.chkJUM.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkJUM.Location = New System.Drawing.Point(10, 100)
        Me.chkJUM.Name = "chkJUM"
        Me.chkJUM.Size = New System.Drawing.Size(180, 21)
        Me.chkJUM.TabIndex = 38
        Me.chkJUM.Text = "Jurnal Umum"
        Me.chkJUM.UseVisualStyleBackColor = True
        '
        'grpLaporan
        '
        Me.grpLaporan.Controls.Add(Me.chkLKas)
        Me.grpLaporan.Controls.Add(Me.chkLPenjualan)
        Me.grpLaporan.Controls.Add(Me.chkLPiutang)
        Me.grpLaporan.Controls.Add(Me.chkLHutang)
        Me.grpLaporan.Controls.Add(Me.chkLReturJual)
        Me.grpLaporan.Controls.Add(Me.chkLReturBeli)
        Me.grpLaporan.Controls.Add(Me.chkLPenyesuaian)
        Me.grpLaporan.Controls.Add(Me.chkLLRByHPP)
        Me.grpLaporan.Controls.Add(Me.chkLCustomer)
        Me.grpLaporan.Controls.Add(Me.chkLSupplier)
        Me.grpLaporan.Controls.Add(Me.chkLStock)
        Me.grpLaporan.Controls.Add(Me.chkLStockKonsinyasi)
        Me.grpLaporan.Controls.Add(Me.chkLStockKritis)
        Me.grpLaporan.BackColor = System.Drawing.Color.Transparent
        Me.grpLaporan.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpLaporan.Location = New System.Drawing.Point(424, 48)
        Me.grpLaporan.Name = "grpLaporan"
        Me.grpLaporan.Size = New System.Drawing.Size(200, 288)
        Me.grpLaporan.TabIndex = 39
        Me.grpLaporan.TabStop = False
        Me.grpLaporan.Text = "Laporan"
        '
        'chkLKas
        '
        Me.chkLKas.AutoSize = True
        Me.chkLKas.BackColor = System.Drawing.Color.Transparent
        Me.chkLKas.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLKas.Location = New System.Drawing.Point(10, 20)
        Me.chkLKas.Name = "chkLKas"
        Me.chkLKas.Size = New System.Drawing.Size(180, 21)
        Me.chkLKas.TabIndex = 40
        Me.chkLKas.Text = "Kas Harian"
        Me.chkLKas.UseVisualStyleBackColor = True
        '
        'chkLPenjualan
        '
        Me.chkLPenjualan.AutoSize = True
        Me.chkLPenjualan.BackColor = System.Drawing.Color.Transparent
        Me.chkLPenjualan.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLPenjualan.Location = New System.Drawing.Point(10, 40)
        Me.chkLPenjualan.Name = "chkLPenjualan"
        Me.chkLPenjualan.Size = New System.Drawing.Size(180, 21)
        Me.chkLPenjualan.TabIndex = 41
        Me.chkLPenjualan.Text = "Penjualan"
        Me.chkLPenjualan.UseVisualStyleBackColor = True
        '
        'chkLPiutang
        '
        Me.chkLPiutang.AutoSize = True
        Me.chkLPiutang.BackColor = System.Drawing.Color.Transparent
        Me.chkLPiutang.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLPiutang.Location = New System.Drawing.Point(10, 60)
        Me.chkLPiutang.Name = "chkLPiutang"
        Me.chkLPiutang.Size = New System.Drawing.Size(180, 21)
        Me.chkLPiutang.TabIndex = 42
        Me.chkLPiutang.Text = "Piutang"
        Me.chkLPiutang.UseVisualStyleBackColor = True
        '
        'chkLHutang
        '
        Me.chkLHutang.AutoSize = True
        Me.chkLHutang.BackColor = System.Drawing.Color.Transparent
        Me.chkLHutang.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLHutang.Location = New System.Drawing.Point(10, 80)
        Me.chkLHutang.Name = "chkLHutang"
        Me.chkLHutang.Size = New System.Drawing.Size(180, 21)
        Me.chkLHutang.TabIndex = 43
        Me.chkLHutang.Text = "Hutang"
        Me.chkLHutang.UseVisualStyleBackColor = True
        '
        'chkLReturJual
        '
        Me.chkLReturJual.AutoSize = True
        Me.chkLReturJual.BackColor = System.Drawing.Color.Transparent
        Me.chkLReturJual.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLReturJual.Location = New System.Drawing.Point(10, 100)
        Me.chkLReturJual.Name = "chkLReturJual"
        Me.chkLReturJual.Size = New System.Drawing.Size(180, 21)
        Me.chkLReturJual.TabIndex = 44
        Me.chkLReturJual.Text = "Retur Penjualan"
        Me.chkLReturJual.UseVisualStyleBackColor = True
        '
        'chkLReturBeli
        '
        Me.chkLReturBeli.AutoSize = True
        Me.chkLReturBeli.BackColor = System.Drawing.Color.Transparent
        Me.chkLReturBeli.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLReturBeli.Location = New System.Drawing.Point(10, 120)
        Me.chkLReturBeli.Name = "chkLReturBeli"
        Me.chkLReturBeli.Size = New System.Drawing.Size(180, 21)
        Me.chkLReturBeli.TabIndex = 45
        Me.chkLReturBeli.Text = "Retur Pembelian"
        Me.chkLReturBeli.UseVisualStyleBackColor = True
        '
        'chkLPenyesuaian
        '
        Me.chkLPenyesuaian.AutoSize = True
        Me.chkLPenyesuaian.BackColor = System.Drawing.Color.Transparent
        Me.chkLPenyesuaian.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLPenyesuaian.Location = New System.Drawing.Point(10, 140)
        Me.chkLPenyesuaian.Name = "chkLPenyesuaian"
        Me.chkLPenyesuaian.Size = New System.Drawing.Size(180, 21)
        Me.chkLPenyesuaian.TabIndex = 46
        Me.chkLPenyesuaian.Text = "Penyesuaian Stock"
        Me.chkLPenyesuaian.UseVisualStyleBackColor = True
        '
        'chkLLRByHPP
        '
        Me.chkLLRByHPP.AutoSize = True
        Me.chkLLRByHPP.BackColor = System.Drawing.Color.Transparent
        Me.chkLLRByHPP.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLLRByHPP.Location = New System.Drawing.Point(10, 160)
        Me.chkLLRByHPP.Name = "chkLLRByHPP"
        Me.chkLLRByHPP.Size = New System.Drawing.Size(180, 21)
        Me.chkLLRByHPP.TabIndex = 47
        Me.chkLLRByHPP.Text = "Perubahan HPP"
        Me.chkLLRByHPP.UseVisualStyleBackColor = True
        '
        'chkLCustomer
        '
        Me.chkLCustomer.AutoSize = True
        Me.chkLCustomer.BackColor = System.Drawing.Color.Transparent
        Me.chkLCustomer.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLCustomer.Location = New System.Drawing.Point(10, 180)
        Me.chkLCustomer.Name = "chkLCustomer"
        Me.chkLCustomer.Size = New System.Drawing.Size(180, 21)
        Me.chkLCustomer.TabIndex = 48
        Me.chkLCustomer.Text = "Customers"
        Me.chkLCustomer.UseVisualStyleBackColor = True
        '
        'chkLSupplier
        '
        Me.chkLSupplier.AutoSize = True
        Me.chkLSupplier.BackColor = System.Drawing.Color.Transparent
        Me.chkLSupplier.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLSupplier.Location = New System.Drawing.Point(10, 200)
        Me.chkLSupplier.Name = "chkLSupplier"
        Me.chkLSupplier.Size = New System.Drawing.Size(180, 21)
        Me.chkLSupplier.TabIndex = 49
        Me.chkLSupplier.Text = "Suppliers/Consignor"
        Me.chkLSupplier.UseVisualStyleBackColor = True
        '
        'chkLStock
        '
        Me.chkLStock.AutoSize = True
        Me.chkLStock.BackColor = System.Drawing.Color.Transparent
        Me.chkLStock.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLStock.Location = New System.Drawing.Point(10, 220)
        Me.chkLStock.Name = "chkLStock"
        Me.chkLStock.Size = New System.Drawing.Size(180, 21)
        Me.chkLStock.TabIndex = 50
        Me.chkLStock.Text = "Stock"
        Me.chkLStock.UseVisualStyleBackColor = True
        '
        'chkLStockKonsinyasi
        '
        Me.chkLStockKonsinyasi.AutoSize = True
        Me.chkLStockKonsinyasi.BackColor = System.Drawing.Color.Transparent
        Me.chkLStockKonsinyasi.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLStockKonsinyasi.Location = New System.Drawing.Point(10, 240)
        Me.chkLStockKonsinyasi.Name = "chkLStockKonsinyasi"
        Me.chkLStockKonsinyasi.Size = New System.Drawing.Size(180, 21)
        Me.chkLStockKonsinyasi.TabIndex = 51
        Me.chkLStockKonsinyasi.Text = "Stock Konsinyasi"
        Me.chkLStockKonsinyasi.UseVisualStyleBackColor = True
        '
        'chkLStockKritis
        '
        Me.chkLStockKritis.AutoSize = True
        Me.chkLStockKritis.BackColor = System.Drawing.Color.Transparent
        Me.chkLStockKritis.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLStockKritis.Location = New System.Drawing.Point(10, 260)
        Me.chkLStockKritis.Name = "chkLStockKritis"
        Me.chkLStockKritis.Size = New System.Drawing.Size(180, 21)
        Me.chkLStockKritis.TabIndex = 52
        Me.chkLStockKritis.Text = "Stock Kritis"
        Me.chkLStockKritis.UseVisualStyleBackColor = True
        '
        'grpTools
        '
        Me.grpTools.Controls.Add(Me.chkPencarian)
        Me.grpTools.Controls.Add(Me.chkAccountList)
        Me.grpTools.Controls.Add(Me.chkSaldoAwal)
        Me.grpTools.Controls.Add(Me.chkAutoJurnal)
        Me.grpTools.Controls.Add(Me.chkTutupBuku)
        Me.grpTools.Controls.Add(Me.chkBatalTutupBuku)
        Me.grpTools.Controls.Add(Me.chkSetting)
        Me.grpTools.Controls.Add(Me.chkServerSetting)
        Me.grpTools.Controls.Add(Me.chkMaintenance)
        Me.grpTools.BackColor = System.Drawing.Color.Transparent
        Me.grpTools.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpTools.Location = New System.Drawing.Point(630, 48)
        Me.grpTools.Name = "grpTools"
        Me.grpTools.Size = New System.Drawing.Size(200, 208)
        Me.grpTools.TabIndex = 53
        Me.grpTools.TabStop = False
        Me.grpTools.Text = "Tools"
        '
        'chkPencarian
        '
        Me.chkPencarian.AutoSize = True
        Me.chkPencarian.BackColor = System.Drawing.Color.Transparent
        Me.chkPencarian.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPencarian.Location = New System.Drawing.Point(10, 20)
        Me.chkPencarian.Name = "chkPencarian"
        Me.chkPencarian.Size = New System.Drawing.Size(180, 21)
        Me.chkPencarian.TabIndex = 54
        Me.chkPencarian.Text = "Pencarian Transaksi"
        Me.chkPencarian.UseVisualStyleBackColor = True
        '
        'chkAccountList
        '
        Me.chkAccountList.AutoSize = True
        Me.chkAccountList.BackColor = System.Drawing.Color.Transparent
        Me.chkAccountList.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAccountList.Location = New System.Drawing.Point(10, 40)
        Me.chkAccountList.Name = "chkAccountList"
        Me.chkAccountList.Size = New System.Drawing.Size(180, 21)
        Me.chkAccountList.TabIndex = 55
        Me.chkAccountList.Text = "Account List"
        Me.chkAccountList.UseVisualStyleBackColor = True
        '
        'chkSaldoAwal
        '
        Me.chkSaldoAwal.AutoSize = True
        Me.chkSaldoAwal.BackColor = System.Drawing.Color.Transparent
        Me.chkSaldoAwal.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSaldoAwal.Location = New System.Drawing.Point(10, 60)
        Me.chkSaldoAwal.Name = "chkSaldoAwal"
        Me.chkSaldoAwal.Size = New System.Drawing.Size(180, 21)
        Me.chkSaldoAwal.TabIndex = 56
        Me.chkSaldoAwal.Text = "Set Saldo Awal"
        Me.chkSaldoAwal.UseVisualStyleBackColor = True
        '
        'chkAutoJurnal
        '
        Me.chkAutoJurnal.AutoSize = True
        Me.chkAutoJurnal.BackColor = System.Drawing.Color.Transparent
        Me.chkAutoJurnal.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAutoJurnal.Location = New System.Drawing.Point(10, 80)
        Me.chkAutoJurnal.Name = "chkAutoJurnal"
        Me.chkAutoJurnal.Size = New System.Drawing.Size(180, 21)
        Me.chkAutoJurnal.TabIndex = 57
        Me.chkAutoJurnal.Text = "Auto Journal"
        Me.chkAutoJurnal.UseVisualStyleBackColor = True
        '
        'chkTutupBuku
        '
        Me.chkTutupBuku.AutoSize = True
        Me.chkTutupBuku.BackColor = System.Drawing.Color.Transparent
        Me.chkTutupBuku.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTutupBuku.Location = New System.Drawing.Point(10, 100)
        Me.chkTutupBuku.Name = "chkTutupBuku"
        Me.chkTutupBuku.Size = New System.Drawing.Size(180, 21)
        Me.chkTutupBuku.TabIndex = 58
        Me.chkTutupBuku.Text = "Tutup Buku"
        Me.chkTutupBuku.UseVisualStyleBackColor = True
        '
        'chkBatalTutupBuku
        '
        Me.chkBatalTutupBuku.AutoSize = True
        Me.chkBatalTutupBuku.BackColor = System.Drawing.Color.Transparent
        Me.chkBatalTutupBuku.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBatalTutupBuku.Location = New System.Drawing.Point(10, 120)
        Me.chkBatalTutupBuku.Name = "chkBatalTutupBuku"
        Me.chkBatalTutupBuku.Size = New System.Drawing.Size(180, 21)
        Me.chkBatalTutupBuku.TabIndex = 59
        Me.chkBatalTutupBuku.Text = "Batal Tutup Buku"
        Me.chkBatalTutupBuku.UseVisualStyleBackColor = True
        '
        'chkSetting
        '
        Me.chkSetting.AutoSize = True
        Me.chkSetting.BackColor = System.Drawing.Color.Transparent
        Me.chkSetting.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSetting.Location = New System.Drawing.Point(10, 140)
        Me.chkSetting.Name = "chkSetting"
        Me.chkSetting.Size = New System.Drawing.Size(180, 21)
        Me.chkSetting.TabIndex = 60
        Me.chkSetting.Text = "Setting"
        Me.chkSetting.UseVisualStyleBackColor = True
        '
        'chkServerSetting
        '
        Me.chkServerSetting.AutoSize = True
        Me.chkServerSetting.BackColor = System.Drawing.Color.Transparent
        Me.chkServerSetting.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkServerSetting.Location = New System.Drawing.Point(10, 160)
        Me.chkServerSetting.Name = "chkServerSetting"
        Me.chkServerSetting.Size = New System.Drawing.Size(180, 21)
        Me.chkServerSetting.TabIndex = 61
        Me.chkServerSetting.Text = "Server Setting"
        Me.chkServerSetting.UseVisualStyleBackColor = True
        '
        'chkMaintenance
        '
        Me.chkMaintenance.AutoSize = True
        Me.chkMaintenance.BackColor = System.Drawing.Color.Transparent
        Me.chkMaintenance.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMaintenance.Location = New System.Drawing.Point(10, 180)
        Me.chkMaintenance.Name = "chkMaintenance"
        Me.chkMaintenance.Size = New System.Drawing.Size(180, 21)
        Me.chkMaintenance.TabIndex = 62
        Me.chkMaintenance.Text = "Database Maintenance"
        Me.chkMaintenance.UseVisualStyleBackColor = True
        '
        'grpLaporanAkuntansi
        '
        Me.grpLaporanAkuntansi.Controls.Add(Me.chkLAKas)
        Me.grpLaporanAkuntansi.Controls.Add(Me.chkLAJUM)
        Me.grpLaporanAkuntansi.Controls.Add(Me.chkLABB)
        Me.grpLaporanAkuntansi.Controls.Add(Me.chkLAKeuangan)
        Me.grpLaporanAkuntansi.BackColor = System.Drawing.Color.Transparent
        Me.grpLaporanAkuntansi.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpLaporanAkuntansi.Location = New System.Drawing.Point(630, 262)
        Me.grpLaporanAkuntansi.Name = "grpLaporanAkuntansi"
        Me.grpLaporanAkuntansi.Size = New System.Drawing.Size(200, 108)
        Me.grpLaporanAkuntansi.TabIndex = 63
        Me.grpLaporanAkuntansi.TabStop = False
        Me.grpLaporanAkuntansi.Text = "Laporan Akuntansi"
        '
        'chkLAKas
        '
        Me.chkLAKas.AutoSize = True
        Me.chkLAKas.BackColor = System.Drawing.Color.Transparent
        Me.chkLAKas.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLAKas.Location = New System.Drawing.Point(10, 20)
        Me.chkLAKas.Name = "chkLAKas"
        Me.chkLAKas.Size = New System.Drawing.Size(180, 21)
        Me.chkLAKas.TabIndex = 64
        Me.chkLAKas.Text = "Kas Harian"
        Me.chkLAKas.UseVisualStyleBackColor = True
        '
        'chkLAJUM
        '
        Me.chkLAJUM.AutoSize = True
        Me.chkLAJUM.BackColor = System.Drawing.Color.Transparent
        Me.chkLAJUM.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLAJUM.Location = New System.Drawing.Point(10, 40)
        Me.chkLAJUM.Name = "chkLAJUM"
        Me.chkLAJUM.Size = New System.Drawing.Size(180, 21)
        Me.chkLAJUM.TabIndex = 65
        Me.chkLAJUM.Text = "Jurnal Umum"
        Me.chkLAJUM.UseVisualStyleBackColor = True
        '
        'chkLABB
        '
        Me.chkLABB.AutoSize = True
        Me.chkLABB.BackColor = System.Drawing.Color.Transparent
        Me.chkLABB.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLABB.Location = New System.Drawing.Point(10, 60)
        Me.chkLABB.Name = "chkLABB"
        Me.chkLABB.Size = New System.Drawing.Size(180, 21)
        Me.chkLABB.TabIndex = 66
        Me.chkLABB.Text = "Buku Besar"
        Me.chkLABB.UseVisualStyleBackColor = True
        '
        'chkLAKeuangan
        '
        Me.chkLAKeuangan.AutoSize = True
        Me.chkLAKeuangan.BackColor = System.Drawing.Color.Transparent
        Me.chkLAKeuangan.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLAKeuangan.Location = New System.Drawing.Point(10, 80)
        Me.chkLAKeuangan.Name = "chkLAKeuangan"
        Me.chkLAKeuangan.Size = New System.Drawing.Size(180, 21)
        Me.chkLAKeuangan.TabIndex = 67
        Me.chkLAKeuangan.Text = "Laporan Keuangan"
        Me.chkLAKeuangan.UseVisualStyleBackColor = True
        '
        'StyleManager
        '
        Me.StyleManager.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2007Blue
        Me.StyleManager.MetroColorParameters = New DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters(System.Drawing.Color.White, System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(26, Byte), Integer)))
        '
        'Hak_AksesFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.CancelButton = Me.btnTutup
        Me.ClientSize = New System.Drawing.Size(836, 436)
        Me.Controls.Add(Me.grpLaporanAkuntansi)
        Me.Controls.Add(Me.grpTools)
        Me.Controls.Add(Me.grpLaporan)
        Me.Controls.Add(Me.grpTransaksiAkuntansi)
        Me.Controls.Add(Me.grpTransaksi)
        Me.Controls.Add(Me.grpLaporanKasir)
        Me.Controls.Add(Me.grpPenjualan)
        Me.Controls.Add(Me.grpMasterData)
        Me.Controls.Add(Me.btnTutup)
        Me.Controls.Add(Me.btnSimpan)
        Me.Controls.Add(Me.chkEditing)
        Me.Controls.Add(Me.cboLevel)
        Me.Controls.Add(Me.Label1)
        Me.DoubleBuffered = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Hak_AksesFrm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Hak Akses"
        Me.grpMasterData.ResumeLayout(False)
        Me.grpMasterData.PerformLayout()
        Me.grpPenjualan.ResumeLayout(False)
        Me.grpPenjualan.PerformLayout()
        Me.grpLaporanKasir.ResumeLayout(False)
        Me.grpLaporanKasir.PerformLayout()
        Me.grpTransaksi.ResumeLayout(False)
        Me.grpTransaksi.PerformLayout()
        Me.grpTransaksiAkuntansi.ResumeLayout(False)
        Me.grpTransaksiAkuntansi.PerformLayout()
        Me.grpLaporan.ResumeLayout(False)
        Me.grpLaporan.PerformLayout()
        Me.grpTools.ResumeLayout(False)
        Me.grpTools.PerformLayout()
        Me.grpLaporanAkuntansi.ResumeLayout(False)
        Me.grpLaporanAkuntansi.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboLevel As System.Windows.Forms.ComboBox
    Friend WithEvents chkEditing As System.Windows.Forms.CheckBox
    Friend WithEvents btnSimpan As System.Windows.Forms.Button
    Friend WithEvents btnTutup As System.Windows.Forms.Button
    Friend WithEvents grpMasterData As System.Windows.Forms.GroupBox
    Friend WithEvents chkBarang As System.Windows.Forms.CheckBox
    Friend WithEvents chkJenis As System.Windows.Forms.CheckBox
    Friend WithEvents chkCustomer As System.Windows.Forms.CheckBox
    Friend WithEvents chkSupplier As System.Windows.Forms.CheckBox
    Friend WithEvents chkSalesman As System.Windows.Forms.CheckBox
    Friend WithEvents chkLokasi As System.Windows.Forms.CheckBox
    Friend WithEvents chkUsers As System.Windows.Forms.CheckBox
    Friend WithEvents chkHakAkses As System.Windows.Forms.CheckBox
    Friend WithEvents chkPerusahaan As System.Windows.Forms.CheckBox
    Friend WithEvents grpPenjualan As System.Windows.Forms.GroupBox
    Friend WithEvents chkPenjualanPOS As System.Windows.Forms.CheckBox
    Friend WithEvents chkPenjualanFaktur As System.Windows.Forms.CheckBox
    Friend WithEvents chkSalesOrder As System.Windows.Forms.CheckBox
    Friend WithEvents grpLaporanKasir As System.Windows.Forms.GroupBox
    Friend WithEvents chkLKPenjualan As System.Windows.Forms.CheckBox
    Friend WithEvents chkLKKasHarian As System.Windows.Forms.CheckBox
    Friend WithEvents grpTransaksi As System.Windows.Forms.GroupBox
    Friend WithEvents chkPembelian As System.Windows.Forms.CheckBox
    Friend WithEvents chkPecahStock As System.Windows.Forms.CheckBox
    Friend WithEvents chkTransfer As System.Windows.Forms.CheckBox
    Friend WithEvents chkReturJual As System.Windows.Forms.CheckBox
    Friend WithEvents chkReturBeli As System.Windows.Forms.CheckBox
    Friend WithEvents chkPiutang As System.Windows.Forms.CheckBox
    Friend WithEvents chkHutang As System.Windows.Forms.CheckBox
    Friend WithEvents chkPenggunaan As System.Windows.Forms.CheckBox
    Friend WithEvents chkPenyesuaian As System.Windows.Forms.CheckBox
    Friend WithEvents grpTransaksiAkuntansi As System.Windows.Forms.GroupBox
    Friend WithEvents chkBKM As System.Windows.Forms.CheckBox
    Friend WithEvents chkBKK As System.Windows.Forms.CheckBox
    Friend WithEvents chkMUT As System.Windows.Forms.CheckBox
    Friend WithEvents chkNonKas As System.Windows.Forms.CheckBox
    Friend WithEvents chkJUM As System.Windows.Forms.CheckBox
    Friend WithEvents grpLaporan As System.Windows.Forms.GroupBox
    Friend WithEvents chkLKas As System.Windows.Forms.CheckBox
    Friend WithEvents chkLPenjualan As System.Windows.Forms.CheckBox
    Friend WithEvents chkLPiutang As System.Windows.Forms.CheckBox
    Friend WithEvents chkLHutang As System.Windows.Forms.CheckBox
    Friend WithEvents chkLReturJual As System.Windows.Forms.CheckBox
    Friend WithEvents chkLReturBeli As System.Windows.Forms.CheckBox
    Friend WithEvents chkLPenyesuaian As System.Windows.Forms.CheckBox
    Friend WithEvents chkLLRByHPP As System.Windows.Forms.CheckBox
    Friend WithEvents chkLCustomer As System.Windows.Forms.CheckBox
    Friend WithEvents chkLSupplier As System.Windows.Forms.CheckBox
    Friend WithEvents chkLStock As System.Windows.Forms.CheckBox
    Friend WithEvents chkLStockKonsinyasi As System.Windows.Forms.CheckBox
    Friend WithEvents chkLStockKritis As System.Windows.Forms.CheckBox
    Friend WithEvents grpTools As System.Windows.Forms.GroupBox
    Friend WithEvents chkPencarian As System.Windows.Forms.CheckBox
    Friend WithEvents chkAccountList As System.Windows.Forms.CheckBox
    Friend WithEvents chkSaldoAwal As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoJurnal As System.Windows.Forms.CheckBox
    Friend WithEvents chkTutupBuku As System.Windows.Forms.CheckBox
    Friend WithEvents chkBatalTutupBuku As System.Windows.Forms.CheckBox
    Friend WithEvents chkSetting As System.Windows.Forms.CheckBox
    Friend WithEvents chkServerSetting As System.Windows.Forms.CheckBox
    Friend WithEvents chkMaintenance As System.Windows.Forms.CheckBox
    Friend WithEvents grpLaporanAkuntansi As System.Windows.Forms.GroupBox
    Friend WithEvents chkLAKas As System.Windows.Forms.CheckBox
    Friend WithEvents chkLAJUM As System.Windows.Forms.CheckBox
    Friend WithEvents chkLABB As System.Windows.Forms.CheckBox
    Friend WithEvents chkLAKeuangan As System.Windows.Forms.CheckBox
    Friend WithEvents StyleManager As DevComponents.DotNetBar.StyleManager
End Class
