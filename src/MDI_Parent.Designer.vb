Partial Class MDI_Parent
    Inherits DevComponents.DotNetBar.Office2007Form


    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MDI_Parent))
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.MenuStrip = New System.Windows.Forms.MenuStrip
        Me.FileMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuBarang = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuJenis = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCustomer = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSupplier = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.DaftarAktivaTetapToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAnggotaMaster = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuUser = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPerusahaan = New System.Windows.Forms.ToolStripMenuItem
        Me.TransaksiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TransaksiMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPOS = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPenjualanFaktur = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPembelian = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuReturJual = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuReturPembelian = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuPiutang = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHutang = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuPenggunaanStock = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPenyesuaianStock = New System.Windows.Forms.ToolStripMenuItem
        Me.ByOpMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.TransaksiAkuntansiMnu = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuKasMasuk = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuKasKeluar = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuMutasi = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuJurnalUmum = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuListTransaksi = New System.Windows.Forms.ToolStripMenuItem
        Me.KoperasiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAnggotaSimpanan = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuReport = New System.Windows.Forms.ToolStripMenuItem
        Me.LaporanMnu = New System.Windows.Forms.ToolStripMenuItem
        Me.PenjualanToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.PenjualanHeaderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PenjualanDetailToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PenjualanSumariesMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.PenjualanPerCustomerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PenjualanBerdasarkanBarangToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PenjualanPerUserToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PenjualanPerItemToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PenjualanBerdasarkanJenisToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TopSalesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PenjualanKonsinyasiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AllConsignorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PerConsignorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HistoryPembatalanTransaksiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PembelianToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.HeaderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DetailToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PerSupplierToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PerItemToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator
        Me.PiutangToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PiutangJatuhTempoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.HutangToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.HutangJatuhTempoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator
        Me.ReturPenjualanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ReturPembelianToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator
        Me.PenyesuaianToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.LRAkibatPerubahanHPPToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem
        Me.ListCustomersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CustomerDetailToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripMenuItem
        Me.ListSupplierToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SupplierDetailToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator21 = New System.Windows.Forms.ToolStripSeparator
        Me.StockToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.StockKritisToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.StockKonsinyasiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.LembarPerhitunganStockFisikToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.LaporanAkuntansiMnu = New System.Windows.Forms.ToolStripMenuItem
        Me.JurnalUmumToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.BukuBesarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.LaporanKeuanganToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuKasHarian = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolMnu = New System.Windows.Forms.ToolStripMenuItem
        Me.PencarianTransaksiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SetupAcountListMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.SetupSaldoAwal = New System.Windows.Forms.ToolStripMenuItem
        Me.AutoJurnalMnu = New System.Windows.Forms.ToolStripMenuItem
        Me.TutupBukuToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BatalTutupBukuToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator
        Me.SettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ServerSettingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DatabaseMaintenanceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BackupRestoreToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator
        Me.AktivasiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SystemInfoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.StatusBarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolBarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NormalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MaxzimizeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MinimizeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.WindowsMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.CascadeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.StretchVerticalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.StretchHorizontalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ArrangeIconsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.StatusStrip = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel4 = New System.Windows.Forms.ToolStripStatusLabel
        Me.FooterUserID = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel5 = New System.Windows.Forms.ToolStripStatusLabel
        Me.FooterUserName = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel
        Me.FooterDate = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel6 = New System.Windows.Forms.ToolStripStatusLabel
        Me.footerTime = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel7 = New System.Windows.Forms.ToolStripStatusLabel
        Me.FooterLT = New System.Windows.Forms.ToolStripStatusLabel
        Me.FooterLicence = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.footerWeb = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel9 = New System.Windows.Forms.ToolStripStatusLabel
        Me.FooterCopyRight = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Timer = New System.Windows.Forms.Timer(Me.components)
        Me.Hlp = New System.Windows.Forms.HelpProvider
        Me.Timer_Foot = New System.Windows.Forms.Timer(Me.components)
        Me.ribbonControl = New DevComponents.DotNetBar.RibbonControl
        Me.RibbonPanel2 = New DevComponents.DotNetBar.RibbonPanel
        Me.barkasir = New DevComponents.DotNetBar.RibbonBar
        Me.ButtonItem38 = New DevComponents.DotNetBar.ButtonItem
        Me.barTransaksiKoperasi = New DevComponents.DotNetBar.RibbonBar
        Me.btnSimpananAnggota = New DevComponents.DotNetBar.ButtonItem
        Me.barTransaksi = New DevComponents.DotNetBar.RibbonBar
        Me.btnPembelian = New DevComponents.DotNetBar.ButtonItem
        Me.btnPecahStock = New DevComponents.DotNetBar.ButtonItem
        Me.btnTransfer = New DevComponents.DotNetBar.ButtonItem
        Me.btnReturJual = New DevComponents.DotNetBar.ButtonItem
        Me.btnReturBeli = New DevComponents.DotNetBar.ButtonItem
        Me.btnPiutang = New DevComponents.DotNetBar.ButtonItem
        Me.btnHutang = New DevComponents.DotNetBar.ButtonItem
        Me.btnPenggunaan = New DevComponents.DotNetBar.ButtonItem
        Me.btnPenyesuaian = New DevComponents.DotNetBar.ButtonItem
        Me.barPenjualan = New DevComponents.DotNetBar.RibbonBar
        Me.btnPenjualanPOS = New DevComponents.DotNetBar.ButtonItem
        Me.btnPenjualanFaktur = New DevComponents.DotNetBar.ButtonItem
        Me.btnSalesOrder = New DevComponents.DotNetBar.ButtonItem
        Me.RibbonPanel4 = New DevComponents.DotNetBar.RibbonPanel
        Me.BarSalesReport = New DevComponents.DotNetBar.RibbonBar
        Me.btnLKas = New DevComponents.DotNetBar.ButtonItem
        Me.btnDaftarProduk = New DevComponents.DotNetBar.ButtonItem
        Me.btnLPenjualan = New DevComponents.DotNetBar.ButtonItem
        Me.btnOmzetHarian = New DevComponents.DotNetBar.ButtonItem
        Me.btnOmzetBulanan = New DevComponents.DotNetBar.ButtonItem
        Me.btnrptSO = New DevComponents.DotNetBar.ButtonItem
        Me.btnDailySales = New DevComponents.DotNetBar.ButtonItem
        Me.ButtonItem36 = New DevComponents.DotNetBar.ButtonItem
        Me.ButtonItem1 = New DevComponents.DotNetBar.ButtonItem
        Me.ButtonItem40 = New DevComponents.DotNetBar.ButtonItem
        Me.btnSalesProduk = New DevComponents.DotNetBar.ButtonItem
        Me.ButtonItem14 = New DevComponents.DotNetBar.ButtonItem
        Me.ButtonItem16 = New DevComponents.DotNetBar.ButtonItem
        Me.ButtonItem18 = New DevComponents.DotNetBar.ButtonItem
        Me.ButtonItem17 = New DevComponents.DotNetBar.ButtonItem
        Me.ButtonItem19 = New DevComponents.DotNetBar.ButtonItem
        Me.ButtonItem15 = New DevComponents.DotNetBar.ButtonItem
        Me.ButtonItem39 = New DevComponents.DotNetBar.ButtonItem
        Me.ButtonItem20 = New DevComponents.DotNetBar.ButtonItem
        Me.ButtonItem21 = New DevComponents.DotNetBar.ButtonItem
        Me.ButtonItem22 = New DevComponents.DotNetBar.ButtonItem
        Me.ButtonItem23 = New DevComponents.DotNetBar.ButtonItem
        Me.ButtonItem37 = New DevComponents.DotNetBar.ButtonItem
        Me.btnLPembelian = New DevComponents.DotNetBar.ButtonItem
        Me.ButtonItem24 = New DevComponents.DotNetBar.ButtonItem
        Me.ButtonItem25 = New DevComponents.DotNetBar.ButtonItem
        Me.ButtonItem26 = New DevComponents.DotNetBar.ButtonItem
        Me.ButtonItem27 = New DevComponents.DotNetBar.ButtonItem
        Me.btnLPiutang = New DevComponents.DotNetBar.ButtonItem
        Me.ButtonItem28 = New DevComponents.DotNetBar.ButtonItem
        Me.ButtonItem29 = New DevComponents.DotNetBar.ButtonItem
        Me.btnLHutang = New DevComponents.DotNetBar.ButtonItem
        Me.ButtonItem30 = New DevComponents.DotNetBar.ButtonItem
        Me.ButtonItem31 = New DevComponents.DotNetBar.ButtonItem
        Me.btnLReturJual = New DevComponents.DotNetBar.ButtonItem
        Me.btnLReturJual_All = New DevComponents.DotNetBar.ButtonItem
        Me.btnLReturJualSpecific = New DevComponents.DotNetBar.ButtonItem
        Me.btnLReturBeli = New DevComponents.DotNetBar.ButtonItem
        Me.btnLReturBeliAll = New DevComponents.DotNetBar.ButtonItem
        Me.btnLReturBeliSpecific = New DevComponents.DotNetBar.ButtonItem
        Me.btnLPenyesuaian = New DevComponents.DotNetBar.ButtonItem
        Me.btnPenyesuaianAll = New DevComponents.DotNetBar.ButtonItem
        Me.btnPenyesuaianSpecific = New DevComponents.DotNetBar.ButtonItem
        Me.btnLLRByHPP = New DevComponents.DotNetBar.ButtonItem
        Me.btnLCustomer = New DevComponents.DotNetBar.ButtonItem
        Me.ButtonItem32 = New DevComponents.DotNetBar.ButtonItem
        Me.ButtonItem33 = New DevComponents.DotNetBar.ButtonItem
        Me.btnLSupplier = New DevComponents.DotNetBar.ButtonItem
        Me.ButtonItem34 = New DevComponents.DotNetBar.ButtonItem
        Me.ButtonItem35 = New DevComponents.DotNetBar.ButtonItem
        Me.btnLStock = New DevComponents.DotNetBar.ButtonItem
        Me.btnStock = New DevComponents.DotNetBar.ButtonItem
        Me.btnStockPeriodic = New DevComponents.DotNetBar.ButtonItem
        Me.btnLStockKonsinyasi = New DevComponents.DotNetBar.ButtonItem
        Me.btnLStockKritis = New DevComponents.DotNetBar.ButtonItem
        Me.RibbonPanel6 = New DevComponents.DotNetBar.RibbonPanel
        Me.BarTools = New DevComponents.DotNetBar.RibbonBar
        Me.btnPencarian = New DevComponents.DotNetBar.ButtonItem
        Me.btnAccountList = New DevComponents.DotNetBar.ButtonItem
        Me.btnSaldoAwal = New DevComponents.DotNetBar.ButtonItem
        Me.btnAutoJurnal = New DevComponents.DotNetBar.ButtonItem
        Me.btnTutupBuku = New DevComponents.DotNetBar.ButtonItem
        Me.btnBatalTutupBuku = New DevComponents.DotNetBar.ButtonItem
        Me.btnSetting = New DevComponents.DotNetBar.ButtonItem
        Me.btnServerSetting = New DevComponents.DotNetBar.ButtonItem
        Me.btnMaintenance = New DevComponents.DotNetBar.ButtonItem
        Me.btnAktivasi = New DevComponents.DotNetBar.ButtonItem
        Me.btnUpdate = New DevComponents.DotNetBar.ButtonItem
        Me.ribbonPanel1 = New DevComponents.DotNetBar.RibbonPanel
        Me.BarMasterData = New DevComponents.DotNetBar.RibbonBar
        Me.btnBarang = New DevComponents.DotNetBar.ButtonItem
        Me.btnJenis = New DevComponents.DotNetBar.ButtonItem
        Me.btnDokter = New DevComponents.DotNetBar.ButtonItem
        Me.btnCustomer = New DevComponents.DotNetBar.ButtonItem
        Me.btnSupplier = New DevComponents.DotNetBar.ButtonItem
        Me.btnSalesman = New DevComponents.DotNetBar.ButtonItem
        Me.btnLokasi = New DevComponents.DotNetBar.ButtonItem
        Me.btnUser = New DevComponents.DotNetBar.ButtonItem
        Me.btnHakAkses = New DevComponents.DotNetBar.ButtonItem
        Me.btnPerusahaan = New DevComponents.DotNetBar.ButtonItem
        Me.btnAnggotaKoperasi = New DevComponents.DotNetBar.ButtonItem
        Me.RibbonPanel3 = New DevComponents.DotNetBar.RibbonPanel
        Me.BarTransaksiAkuntansi = New DevComponents.DotNetBar.RibbonBar
        Me.btnKasMasuk = New DevComponents.DotNetBar.ButtonItem
        Me.btnKasKeluar = New DevComponents.DotNetBar.ButtonItem
        Me.btnMutasi = New DevComponents.DotNetBar.ButtonItem
        Me.btnNonKas = New DevComponents.DotNetBar.ButtonItem
        Me.btnJum = New DevComponents.DotNetBar.ButtonItem
        Me.RibbonPanel5 = New DevComponents.DotNetBar.RibbonPanel
        Me.BarLaporanAkuntansi = New DevComponents.DotNetBar.RibbonBar
        Me.btnLAKas = New DevComponents.DotNetBar.ButtonItem
        Me.btnLAJUM = New DevComponents.DotNetBar.ButtonItem
        Me.btnLABB = New DevComponents.DotNetBar.ButtonItem
        Me.btnLAKeuangan = New DevComponents.DotNetBar.ButtonItem
        Me.RibbonPanel7 = New DevComponents.DotNetBar.RibbonPanel
        Me.BarLaporanKasir = New DevComponents.DotNetBar.RibbonBar
        Me.btnLKPenjualan = New DevComponents.DotNetBar.ButtonItem
        Me.btnLKKasHarian = New DevComponents.DotNetBar.ButtonItem
        Me.btnLKasirHeader = New DevComponents.DotNetBar.ButtonItem
        Me.btnLKasirHeaderDetail = New DevComponents.DotNetBar.ButtonItem
        Me.TabMasterData = New DevComponents.DotNetBar.RibbonTabItem
        Me.tabTransaksi = New DevComponents.DotNetBar.RibbonTabItem
        Me.tabTransaksiAkuntansi = New DevComponents.DotNetBar.RibbonTabItem
        Me.TabLaporan = New DevComponents.DotNetBar.RibbonTabItem
        Me.TabLaporanKasir = New DevComponents.DotNetBar.RibbonTabItem
        Me.TabLaporanAkuntansi = New DevComponents.DotNetBar.RibbonTabItem
        Me.TabTools = New DevComponents.DotNetBar.RibbonTabItem
        Me.btnHelp = New DevComponents.DotNetBar.ButtonItem
        Me.btnOSK = New DevComponents.DotNetBar.ButtonItem
        Me.btnExit = New DevComponents.DotNetBar.ButtonItem
        Me.StyleManager = New DevComponents.DotNetBar.StyleManager(Me.components)
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem13 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem14 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem15 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem16 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem17 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem18 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem19 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem20 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem21 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem22 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem23 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItem24 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem25 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItem26 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem27 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItem28 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem29 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItem30 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem31 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItem32 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem33 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem34 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem35 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem36 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem37 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItem38 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem39 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem40 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem41 = New System.Windows.Forms.ToolStripMenuItem
        Me.SP = New System.IO.Ports.SerialPort(Me.components)
        Me.btnExits = New System.Windows.Forms.Button
        Me.ItemContainer2 = New DevComponents.DotNetBar.ItemContainer
        Me.ItemContainer3 = New DevComponents.DotNetBar.ItemContainer
        Me.ButtonItem2 = New DevComponents.DotNetBar.ButtonItem
        Me.ButtonItem3 = New DevComponents.DotNetBar.ButtonItem
        Me.ButtonItem4 = New DevComponents.DotNetBar.ButtonItem
        Me.ButtonItem5 = New DevComponents.DotNetBar.ButtonItem
        Me.ButtonItem6 = New DevComponents.DotNetBar.ButtonItem
        Me.ButtonItem7 = New DevComponents.DotNetBar.ButtonItem
        Me.GalleryContainer1 = New DevComponents.DotNetBar.GalleryContainer
        Me.labelItem8 = New DevComponents.DotNetBar.LabelItem
        Me.ButtonItem8 = New DevComponents.DotNetBar.ButtonItem
        Me.ButtonItem9 = New DevComponents.DotNetBar.ButtonItem
        Me.ButtonItem10 = New DevComponents.DotNetBar.ButtonItem
        Me.ButtonItem11 = New DevComponents.DotNetBar.ButtonItem
        Me.ItemContainer4 = New DevComponents.DotNetBar.ItemContainer
        Me.ButtonItem12 = New DevComponents.DotNetBar.ButtonItem
        Me.ButtonItem13 = New DevComponents.DotNetBar.ButtonItem
        Me.Office2007StartButton1 = New DevComponents.DotNetBar.Office2007StartButton
        Me.ItemContainer1 = New DevComponents.DotNetBar.ItemContainer
        Me.BackgroundWorker = New System.ComponentModel.BackgroundWorker
        Me.MenuStrip.SuspendLayout()
        Me.StatusStrip.SuspendLayout()
        Me.ribbonControl.SuspendLayout()
        Me.RibbonPanel2.SuspendLayout()
        Me.RibbonPanel4.SuspendLayout()
        Me.RibbonPanel6.SuspendLayout()
        Me.ribbonPanel1.SuspendLayout()
        Me.RibbonPanel3.SuspendLayout()
        Me.RibbonPanel5.SuspendLayout()
        Me.RibbonPanel7.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip
        '
        Me.MenuStrip.BackColor = System.Drawing.SystemColors.Control
        Me.MenuStrip.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileMenu, Me.TransaksiToolStripMenuItem, Me.mnuReport, Me.ToolMnu, Me.HelpMenu, Me.ViewMenu, Me.WindowsMenu, Me.ExitToolStripMenuItem})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.MdiWindowListItem = Me.WindowsMenu
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.MenuStrip.ShowItemToolTips = True
        Me.MenuStrip.Size = New System.Drawing.Size(1030, 32)
        Me.MenuStrip.TabIndex = 9
        Me.MenuStrip.Text = "MenuStrip"
        Me.MenuStrip.Visible = False
        '
        'FileMenu
        '
        Me.FileMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuBarang, Me.mnuJenis, Me.mnuCustomer, Me.mnuSupplier, Me.ToolStripSeparator3, Me.DaftarAktivaTetapToolStripMenuItem, Me.mnuAnggotaMaster, Me.ToolStripSeparator4, Me.mnuUser, Me.mnuPerusahaan})
        Me.FileMenu.Image = CType(resources.GetObject("FileMenu.Image"), System.Drawing.Image)
        Me.FileMenu.ImageTransparentColor = System.Drawing.SystemColors.ActiveBorder
        Me.FileMenu.Name = "FileMenu"
        Me.FileMenu.Size = New System.Drawing.Size(106, 28)
        Me.FileMenu.Text = "&Master Data"
        '
        'mnuBarang
        '
        Me.mnuBarang.Image = CType(resources.GetObject("mnuBarang.Image"), System.Drawing.Image)
        Me.mnuBarang.ImageTransparentColor = System.Drawing.Color.Black
        Me.mnuBarang.Name = "mnuBarang"
        Me.mnuBarang.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.B), System.Windows.Forms.Keys)
        Me.mnuBarang.Size = New System.Drawing.Size(254, 22)
        Me.mnuBarang.Text = "&Barang/Jasa"
        Me.mnuBarang.ToolTipText = "Pengelolaan Data Barang"
        '
        'mnuJenis
        '
        Me.mnuJenis.Image = CType(resources.GetObject("mnuJenis.Image"), System.Drawing.Image)
        Me.mnuJenis.Name = "mnuJenis"
        Me.mnuJenis.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.J), System.Windows.Forms.Keys)
        Me.mnuJenis.Size = New System.Drawing.Size(254, 22)
        Me.mnuJenis.Text = "Jenis Barang/Jasa"
        Me.mnuJenis.ToolTipText = "Pengelolaan Jenis Barang ( Pengelompokan Barang berdasarkan Jenis)"
        '
        'mnuCustomer
        '
        Me.mnuCustomer.Image = CType(resources.GetObject("mnuCustomer.Image"), System.Drawing.Image)
        Me.mnuCustomer.Name = "mnuCustomer"
        Me.mnuCustomer.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.mnuCustomer.Size = New System.Drawing.Size(254, 22)
        Me.mnuCustomer.Text = "Customers"
        Me.mnuCustomer.ToolTipText = "Data Pelanggan"
        '
        'mnuSupplier
        '
        Me.mnuSupplier.Image = CType(resources.GetObject("mnuSupplier.Image"), System.Drawing.Image)
        Me.mnuSupplier.Name = "mnuSupplier"
        Me.mnuSupplier.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.mnuSupplier.Size = New System.Drawing.Size(254, 22)
        Me.mnuSupplier.Text = "Suppliers/Consignor"
        Me.mnuSupplier.ToolTipText = "Data Supplier"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(251, 6)
        Me.ToolStripSeparator3.Visible = False
        '
        'DaftarAktivaTetapToolStripMenuItem
        '
        Me.DaftarAktivaTetapToolStripMenuItem.Image = CType(resources.GetObject("DaftarAktivaTetapToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DaftarAktivaTetapToolStripMenuItem.Name = "DaftarAktivaTetapToolStripMenuItem"
        Me.DaftarAktivaTetapToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.DaftarAktivaTetapToolStripMenuItem.Text = "Daftar Aktiva Tetap"
        Me.DaftarAktivaTetapToolStripMenuItem.Visible = False
        '
        'mnuAnggotaMaster
        '
        Me.mnuAnggotaMaster.Image = CType(resources.GetObject("mnuAnggotaMaster.Image"), System.Drawing.Image)
        Me.mnuAnggotaMaster.Name = "mnuAnggotaMaster"
        Me.mnuAnggotaMaster.Size = New System.Drawing.Size(254, 22)
        Me.mnuAnggotaMaster.Text = "Anggota"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(251, 6)
        Me.ToolStripSeparator4.Visible = False
        '
        'mnuUser
        '
        Me.mnuUser.Image = CType(resources.GetObject("mnuUser.Image"), System.Drawing.Image)
        Me.mnuUser.Name = "mnuUser"
        Me.mnuUser.Size = New System.Drawing.Size(254, 22)
        Me.mnuUser.Text = "User"
        Me.mnuUser.ToolTipText = "Data Pengguna"
        '
        'mnuPerusahaan
        '
        Me.mnuPerusahaan.Image = CType(resources.GetObject("mnuPerusahaan.Image"), System.Drawing.Image)
        Me.mnuPerusahaan.Name = "mnuPerusahaan"
        Me.mnuPerusahaan.Size = New System.Drawing.Size(254, 22)
        Me.mnuPerusahaan.Text = "Perusahaan"
        Me.mnuPerusahaan.ToolTipText = "Data Perusahaan"
        '
        'TransaksiToolStripMenuItem
        '
        Me.TransaksiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TransaksiMenu, Me.TransaksiAkuntansiMnu, Me.KoperasiToolStripMenuItem})
        Me.TransaksiToolStripMenuItem.Image = CType(resources.GetObject("TransaksiToolStripMenuItem.Image"), System.Drawing.Image)
        Me.TransaksiToolStripMenuItem.Name = "TransaksiToolStripMenuItem"
        Me.TransaksiToolStripMenuItem.Size = New System.Drawing.Size(90, 28)
        Me.TransaksiToolStripMenuItem.Text = "Transaksi"
        '
        'TransaksiMenu
        '
        Me.TransaksiMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPOS, Me.mnuPenjualanFaktur, Me.mnuPembelian, Me.ToolStripSeparator1, Me.mnuReturJual, Me.mnuReturPembelian, Me.ToolStripSeparator2, Me.mnuPiutang, Me.mnuHutang, Me.ToolStripSeparator9, Me.mnuPenggunaanStock, Me.mnuPenyesuaianStock, Me.ByOpMenu})
        Me.TransaksiMenu.Image = CType(resources.GetObject("TransaksiMenu.Image"), System.Drawing.Image)
        Me.TransaksiMenu.Name = "TransaksiMenu"
        Me.TransaksiMenu.Size = New System.Drawing.Size(177, 22)
        Me.TransaksiMenu.Text = "&Transaksi"
        '
        'mnuPOS
        '
        Me.mnuPOS.Image = CType(resources.GetObject("mnuPOS.Image"), System.Drawing.Image)
        Me.mnuPOS.Name = "mnuPOS"
        Me.mnuPOS.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F1), System.Windows.Forms.Keys)
        Me.mnuPOS.Size = New System.Drawing.Size(252, 22)
        Me.mnuPOS.Text = "Penjualan Kasir (POS)"
        '
        'mnuPenjualanFaktur
        '
        Me.mnuPenjualanFaktur.Image = CType(resources.GetObject("mnuPenjualanFaktur.Image"), System.Drawing.Image)
        Me.mnuPenjualanFaktur.Name = "mnuPenjualanFaktur"
        Me.mnuPenjualanFaktur.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F2), System.Windows.Forms.Keys)
        Me.mnuPenjualanFaktur.Size = New System.Drawing.Size(252, 22)
        Me.mnuPenjualanFaktur.Text = "Penjualan Dengan Faktur"
        '
        'mnuPembelian
        '
        Me.mnuPembelian.Image = CType(resources.GetObject("mnuPembelian.Image"), System.Drawing.Image)
        Me.mnuPembelian.Name = "mnuPembelian"
        Me.mnuPembelian.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F3), System.Windows.Forms.Keys)
        Me.mnuPembelian.Size = New System.Drawing.Size(252, 22)
        Me.mnuPembelian.Text = "Pembelian"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(249, 6)
        '
        'mnuReturJual
        '
        Me.mnuReturJual.Image = CType(resources.GetObject("mnuReturJual.Image"), System.Drawing.Image)
        Me.mnuReturJual.Name = "mnuReturJual"
        Me.mnuReturJual.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F4), System.Windows.Forms.Keys)
        Me.mnuReturJual.Size = New System.Drawing.Size(252, 22)
        Me.mnuReturJual.Text = "Retur Penjualan"
        '
        'mnuReturPembelian
        '
        Me.mnuReturPembelian.Image = CType(resources.GetObject("mnuReturPembelian.Image"), System.Drawing.Image)
        Me.mnuReturPembelian.Name = "mnuReturPembelian"
        Me.mnuReturPembelian.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F5), System.Windows.Forms.Keys)
        Me.mnuReturPembelian.Size = New System.Drawing.Size(252, 22)
        Me.mnuReturPembelian.Text = "Retur Pembelian"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(249, 6)
        '
        'mnuPiutang
        '
        Me.mnuPiutang.Image = CType(resources.GetObject("mnuPiutang.Image"), System.Drawing.Image)
        Me.mnuPiutang.Name = "mnuPiutang"
        Me.mnuPiutang.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F6), System.Windows.Forms.Keys)
        Me.mnuPiutang.Size = New System.Drawing.Size(252, 22)
        Me.mnuPiutang.Text = "Penerimaan Piutang"
        '
        'mnuHutang
        '
        Me.mnuHutang.Image = CType(resources.GetObject("mnuHutang.Image"), System.Drawing.Image)
        Me.mnuHutang.Name = "mnuHutang"
        Me.mnuHutang.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F7), System.Windows.Forms.Keys)
        Me.mnuHutang.Size = New System.Drawing.Size(252, 22)
        Me.mnuHutang.Text = "Pembayaran Hutang"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(249, 6)
        '
        'mnuPenggunaanStock
        '
        Me.mnuPenggunaanStock.Image = CType(resources.GetObject("mnuPenggunaanStock.Image"), System.Drawing.Image)
        Me.mnuPenggunaanStock.Name = "mnuPenggunaanStock"
        Me.mnuPenggunaanStock.Size = New System.Drawing.Size(252, 22)
        Me.mnuPenggunaanStock.Text = "Penggunaan Stock"
        '
        'mnuPenyesuaianStock
        '
        Me.mnuPenyesuaianStock.Image = CType(resources.GetObject("mnuPenyesuaianStock.Image"), System.Drawing.Image)
        Me.mnuPenyesuaianStock.Name = "mnuPenyesuaianStock"
        Me.mnuPenyesuaianStock.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F8), System.Windows.Forms.Keys)
        Me.mnuPenyesuaianStock.Size = New System.Drawing.Size(252, 22)
        Me.mnuPenyesuaianStock.Text = "Penyesuaian Stock"
        '
        'ByOpMenu
        '
        Me.ByOpMenu.Enabled = False
        Me.ByOpMenu.Image = CType(resources.GetObject("ByOpMenu.Image"), System.Drawing.Image)
        Me.ByOpMenu.Name = "ByOpMenu"
        Me.ByOpMenu.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F9), System.Windows.Forms.Keys)
        Me.ByOpMenu.Size = New System.Drawing.Size(252, 22)
        Me.ByOpMenu.Text = "Biaya Operasional"
        Me.ByOpMenu.Visible = False
        '
        'TransaksiAkuntansiMnu
        '
        Me.TransaksiAkuntansiMnu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuKasMasuk, Me.mnuKasKeluar, Me.mnuMutasi, Me.mnuJurnalUmum, Me.mnuListTransaksi})
        Me.TransaksiAkuntansiMnu.Image = CType(resources.GetObject("TransaksiAkuntansiMnu.Image"), System.Drawing.Image)
        Me.TransaksiAkuntansiMnu.Name = "TransaksiAkuntansiMnu"
        Me.TransaksiAkuntansiMnu.Size = New System.Drawing.Size(177, 22)
        Me.TransaksiAkuntansiMnu.Text = "&Transaksi Akuntansi"
        '
        'mnuKasMasuk
        '
        Me.mnuKasMasuk.Image = CType(resources.GetObject("mnuKasMasuk.Image"), System.Drawing.Image)
        Me.mnuKasMasuk.Name = "mnuKasMasuk"
        Me.mnuKasMasuk.Size = New System.Drawing.Size(194, 22)
        Me.mnuKasMasuk.Text = "Kas/Bank Masuk"
        Me.mnuKasMasuk.ToolTipText = "Transaksi Penerimaan Kas/Bank" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Diluar Penjualan, Penerimaan Piutang dan Retur Pembelian"
        '
        'mnuKasKeluar
        '
        Me.mnuKasKeluar.Image = CType(resources.GetObject("mnuKasKeluar.Image"), System.Drawing.Image)
        Me.mnuKasKeluar.Name = "mnuKasKeluar"
        Me.mnuKasKeluar.Size = New System.Drawing.Size(194, 22)
        Me.mnuKasKeluar.Text = "Kas/Bank Keluar"
        Me.mnuKasKeluar.ToolTipText = "Transaksi Pengeluaran Kas/Bank " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Diluar Transaksi Pembelian, Pembayaran Hutang, dan Retur Penjuala" & _
            "n."
        '
        'mnuMutasi
        '
        Me.mnuMutasi.Image = CType(resources.GetObject("mnuMutasi.Image"), System.Drawing.Image)
        Me.mnuMutasi.Name = "mnuMutasi"
        Me.mnuMutasi.Size = New System.Drawing.Size(194, 22)
        Me.mnuMutasi.Text = "Mutasi Antar Kas/Bank"
        Me.mnuMutasi.ToolTipText = "Pemindahan Dana Antara Kas ke Bank, Bank ke Bank, atau Bank ke Kas."
        '
        'mnuJurnalUmum
        '
        Me.mnuJurnalUmum.Image = CType(resources.GetObject("mnuJurnalUmum.Image"), System.Drawing.Image)
        Me.mnuJurnalUmum.Name = "mnuJurnalUmum"
        Me.mnuJurnalUmum.Size = New System.Drawing.Size(194, 22)
        Me.mnuJurnalUmum.Text = "Non Kas"
        Me.mnuJurnalUmum.ToolTipText = "Transaksi Penjurnalan, yang tidak melewati Akun Kas Atau Bank."
        '
        'mnuListTransaksi
        '
        Me.mnuListTransaksi.Image = CType(resources.GetObject("mnuListTransaksi.Image"), System.Drawing.Image)
        Me.mnuListTransaksi.Name = "mnuListTransaksi"
        Me.mnuListTransaksi.Size = New System.Drawing.Size(194, 22)
        Me.mnuListTransaksi.Text = "List Transaksi Otomatis"
        Me.mnuListTransaksi.ToolTipText = "List Transaksi Penjurnalan  yang dijurnal secara Otomatis."
        '
        'KoperasiToolStripMenuItem
        '
        Me.KoperasiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAnggotaSimpanan})
        Me.KoperasiToolStripMenuItem.Image = CType(resources.GetObject("KoperasiToolStripMenuItem.Image"), System.Drawing.Image)
        Me.KoperasiToolStripMenuItem.Name = "KoperasiToolStripMenuItem"
        Me.KoperasiToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.KoperasiToolStripMenuItem.Text = "Koperasi"
        '
        'mnuAnggotaSimpanan
        '
        Me.mnuAnggotaSimpanan.Image = CType(resources.GetObject("mnuAnggotaSimpanan.Image"), System.Drawing.Image)
        Me.mnuAnggotaSimpanan.Name = "mnuAnggotaSimpanan"
        Me.mnuAnggotaSimpanan.Size = New System.Drawing.Size(176, 22)
        Me.mnuAnggotaSimpanan.Text = "Simpanan Anggota"
        '
        'mnuReport
        '
        Me.mnuReport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LaporanMnu, Me.LaporanAkuntansiMnu, Me.mnuKasHarian})
        Me.mnuReport.Image = CType(resources.GetObject("mnuReport.Image"), System.Drawing.Image)
        Me.mnuReport.Name = "mnuReport"
        Me.mnuReport.Size = New System.Drawing.Size(86, 28)
        Me.mnuReport.Text = "Laporan"
        '
        'LaporanMnu
        '
        Me.LaporanMnu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PenjualanToolStripMenuItem1, Me.PembelianToolStripMenuItem1, Me.ToolStripSeparator10, Me.PiutangToolStripMenuItem, Me.PiutangJatuhTempoToolStripMenuItem, Me.ToolStripSeparator5, Me.HutangToolStripMenuItem1, Me.HutangJatuhTempoToolStripMenuItem, Me.ToolStripSeparator11, Me.ReturPenjualanToolStripMenuItem, Me.ReturPembelianToolStripMenuItem, Me.ToolStripSeparator12, Me.PenyesuaianToolStripMenuItem, Me.LRAkibatPerubahanHPPToolStripMenuItem, Me.ToolStripSeparator13, Me.ToolStripMenuItem6, Me.ToolStripMenuItem7, Me.ToolStripSeparator21, Me.StockToolStripMenuItem1, Me.StockKritisToolStripMenuItem, Me.StockKonsinyasiToolStripMenuItem, Me.LembarPerhitunganStockFisikToolStripMenuItem})
        Me.LaporanMnu.Image = CType(resources.GetObject("LaporanMnu.Image"), System.Drawing.Image)
        Me.LaporanMnu.Name = "LaporanMnu"
        Me.LaporanMnu.Size = New System.Drawing.Size(173, 22)
        Me.LaporanMnu.Text = "Sales Report"
        '
        'PenjualanToolStripMenuItem1
        '
        Me.PenjualanToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PenjualanHeaderToolStripMenuItem, Me.PenjualanDetailToolStripMenuItem, Me.PenjualanSumariesMenu, Me.PenjualanPerCustomerToolStripMenuItem, Me.PenjualanBerdasarkanBarangToolStripMenuItem, Me.PenjualanPerUserToolStripMenuItem, Me.PenjualanPerItemToolStripMenuItem, Me.PenjualanBerdasarkanJenisToolStripMenuItem, Me.TopSalesToolStripMenuItem, Me.PenjualanKonsinyasiToolStripMenuItem, Me.HistoryPembatalanTransaksiToolStripMenuItem})
        Me.PenjualanToolStripMenuItem1.Name = "PenjualanToolStripMenuItem1"
        Me.PenjualanToolStripMenuItem1.Size = New System.Drawing.Size(240, 22)
        Me.PenjualanToolStripMenuItem1.Text = "Penjualan"
        Me.PenjualanToolStripMenuItem1.ToolTipText = "Laporan Penjualan per periode"
        '
        'PenjualanHeaderToolStripMenuItem
        '
        Me.PenjualanHeaderToolStripMenuItem.Name = "PenjualanHeaderToolStripMenuItem"
        Me.PenjualanHeaderToolStripMenuItem.Size = New System.Drawing.Size(250, 22)
        Me.PenjualanHeaderToolStripMenuItem.Text = "Penjualan Header"
        '
        'PenjualanDetailToolStripMenuItem
        '
        Me.PenjualanDetailToolStripMenuItem.Name = "PenjualanDetailToolStripMenuItem"
        Me.PenjualanDetailToolStripMenuItem.Size = New System.Drawing.Size(250, 22)
        Me.PenjualanDetailToolStripMenuItem.Text = "Penjualan Detail"
        Me.PenjualanDetailToolStripMenuItem.ToolTipText = "Laporan Penjuan Periodic Yang Dikelompokkan Berdasarkan Tanggal Penjualan"
        '
        'PenjualanSumariesMenu
        '
        Me.PenjualanSumariesMenu.Name = "PenjualanSumariesMenu"
        Me.PenjualanSumariesMenu.Size = New System.Drawing.Size(250, 22)
        Me.PenjualanSumariesMenu.Text = "Penjualan Sumaries"
        Me.PenjualanSumariesMenu.ToolTipText = "Laporan Penjuan Periodic Yang Dikelompokkan Berdasarkan Tanggal Penjualan"
        '
        'PenjualanPerCustomerToolStripMenuItem
        '
        Me.PenjualanPerCustomerToolStripMenuItem.Name = "PenjualanPerCustomerToolStripMenuItem"
        Me.PenjualanPerCustomerToolStripMenuItem.Size = New System.Drawing.Size(250, 22)
        Me.PenjualanPerCustomerToolStripMenuItem.Text = "Penjualan Per Customer"
        '
        'PenjualanBerdasarkanBarangToolStripMenuItem
        '
        Me.PenjualanBerdasarkanBarangToolStripMenuItem.Name = "PenjualanBerdasarkanBarangToolStripMenuItem"
        Me.PenjualanBerdasarkanBarangToolStripMenuItem.Size = New System.Drawing.Size(250, 22)
        Me.PenjualanBerdasarkanBarangToolStripMenuItem.Text = "Penjualan Detail Itemized"
        Me.PenjualanBerdasarkanBarangToolStripMenuItem.ToolTipText = "Laporan Penjuan Periodic Yang Dikelompokkan Berdasarkan Barang"
        '
        'PenjualanPerUserToolStripMenuItem
        '
        Me.PenjualanPerUserToolStripMenuItem.Name = "PenjualanPerUserToolStripMenuItem"
        Me.PenjualanPerUserToolStripMenuItem.Size = New System.Drawing.Size(250, 22)
        Me.PenjualanPerUserToolStripMenuItem.Text = "Penjualan Berdasarkan Pengguna"
        '
        'PenjualanPerItemToolStripMenuItem
        '
        Me.PenjualanPerItemToolStripMenuItem.Name = "PenjualanPerItemToolStripMenuItem"
        Me.PenjualanPerItemToolStripMenuItem.Size = New System.Drawing.Size(250, 22)
        Me.PenjualanPerItemToolStripMenuItem.Text = "Penjualan Per Item"
        Me.PenjualanPerItemToolStripMenuItem.ToolTipText = "Laporan Penjuan Periodic Barang Tertentu"
        '
        'PenjualanBerdasarkanJenisToolStripMenuItem
        '
        Me.PenjualanBerdasarkanJenisToolStripMenuItem.Name = "PenjualanBerdasarkanJenisToolStripMenuItem"
        Me.PenjualanBerdasarkanJenisToolStripMenuItem.Size = New System.Drawing.Size(250, 22)
        Me.PenjualanBerdasarkanJenisToolStripMenuItem.Text = "Penjualan Berdasarkan Jenis"
        '
        'TopSalesToolStripMenuItem
        '
        Me.TopSalesToolStripMenuItem.Name = "TopSalesToolStripMenuItem"
        Me.TopSalesToolStripMenuItem.Size = New System.Drawing.Size(250, 22)
        Me.TopSalesToolStripMenuItem.Text = "Top Sales"
        Me.TopSalesToolStripMenuItem.ToolTipText = "Laporan  Penjuan  Item Terbanyak Pada Periode Tertentu"
        '
        'PenjualanKonsinyasiToolStripMenuItem
        '
        Me.PenjualanKonsinyasiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AllConsignorToolStripMenuItem, Me.PerConsignorToolStripMenuItem})
        Me.PenjualanKonsinyasiToolStripMenuItem.Name = "PenjualanKonsinyasiToolStripMenuItem"
        Me.PenjualanKonsinyasiToolStripMenuItem.Size = New System.Drawing.Size(250, 22)
        Me.PenjualanKonsinyasiToolStripMenuItem.Text = "Penjualan Konsinyasi"
        '
        'AllConsignorToolStripMenuItem
        '
        Me.AllConsignorToolStripMenuItem.Name = "AllConsignorToolStripMenuItem"
        Me.AllConsignorToolStripMenuItem.Size = New System.Drawing.Size(149, 22)
        Me.AllConsignorToolStripMenuItem.Text = "All Consignor"
        '
        'PerConsignorToolStripMenuItem
        '
        Me.PerConsignorToolStripMenuItem.Name = "PerConsignorToolStripMenuItem"
        Me.PerConsignorToolStripMenuItem.Size = New System.Drawing.Size(149, 22)
        Me.PerConsignorToolStripMenuItem.Text = "Per Consignor"
        '
        'HistoryPembatalanTransaksiToolStripMenuItem
        '
        Me.HistoryPembatalanTransaksiToolStripMenuItem.Name = "HistoryPembatalanTransaksiToolStripMenuItem"
        Me.HistoryPembatalanTransaksiToolStripMenuItem.Size = New System.Drawing.Size(250, 22)
        Me.HistoryPembatalanTransaksiToolStripMenuItem.Text = "History Pembatalan Transaksi"
        '
        'PembelianToolStripMenuItem1
        '
        Me.PembelianToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HeaderToolStripMenuItem, Me.DetailToolStripMenuItem, Me.PerSupplierToolStripMenuItem, Me.PerItemToolStripMenuItem})
        Me.PembelianToolStripMenuItem1.Name = "PembelianToolStripMenuItem1"
        Me.PembelianToolStripMenuItem1.Size = New System.Drawing.Size(240, 22)
        Me.PembelianToolStripMenuItem1.Text = "Pembelian"
        Me.PembelianToolStripMenuItem1.ToolTipText = "Laporan Pembelian per periode"
        '
        'HeaderToolStripMenuItem
        '
        Me.HeaderToolStripMenuItem.Name = "HeaderToolStripMenuItem"
        Me.HeaderToolStripMenuItem.Size = New System.Drawing.Size(137, 22)
        Me.HeaderToolStripMenuItem.Text = "Header"
        '
        'DetailToolStripMenuItem
        '
        Me.DetailToolStripMenuItem.Name = "DetailToolStripMenuItem"
        Me.DetailToolStripMenuItem.Size = New System.Drawing.Size(137, 22)
        Me.DetailToolStripMenuItem.Text = "Detail"
        '
        'PerSupplierToolStripMenuItem
        '
        Me.PerSupplierToolStripMenuItem.Name = "PerSupplierToolStripMenuItem"
        Me.PerSupplierToolStripMenuItem.Size = New System.Drawing.Size(137, 22)
        Me.PerSupplierToolStripMenuItem.Text = "Per Supplier"
        '
        'PerItemToolStripMenuItem
        '
        Me.PerItemToolStripMenuItem.Name = "PerItemToolStripMenuItem"
        Me.PerItemToolStripMenuItem.Size = New System.Drawing.Size(137, 22)
        Me.PerItemToolStripMenuItem.Text = "Per Item"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(237, 6)
        '
        'PiutangToolStripMenuItem
        '
        Me.PiutangToolStripMenuItem.Name = "PiutangToolStripMenuItem"
        Me.PiutangToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.PiutangToolStripMenuItem.Text = "Penerimaan Piutang"
        Me.PiutangToolStripMenuItem.ToolTipText = "Laporan penerimaan Piutang per periode"
        '
        'PiutangJatuhTempoToolStripMenuItem
        '
        Me.PiutangJatuhTempoToolStripMenuItem.Name = "PiutangJatuhTempoToolStripMenuItem"
        Me.PiutangJatuhTempoToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.PiutangJatuhTempoToolStripMenuItem.Text = "Piutang Jatuh Tempo"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(237, 6)
        '
        'HutangToolStripMenuItem1
        '
        Me.HutangToolStripMenuItem1.Name = "HutangToolStripMenuItem1"
        Me.HutangToolStripMenuItem1.Size = New System.Drawing.Size(240, 22)
        Me.HutangToolStripMenuItem1.Text = "Pembayaran Hutang"
        Me.HutangToolStripMenuItem1.ToolTipText = "Laporan pembayaran Hutang per periode."
        '
        'HutangJatuhTempoToolStripMenuItem
        '
        Me.HutangJatuhTempoToolStripMenuItem.Name = "HutangJatuhTempoToolStripMenuItem"
        Me.HutangJatuhTempoToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.HutangJatuhTempoToolStripMenuItem.Text = "Hutang Jatuh Tempo"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(237, 6)
        '
        'ReturPenjualanToolStripMenuItem
        '
        Me.ReturPenjualanToolStripMenuItem.Name = "ReturPenjualanToolStripMenuItem"
        Me.ReturPenjualanToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.ReturPenjualanToolStripMenuItem.Text = "Retur Penjualan"
        Me.ReturPenjualanToolStripMenuItem.ToolTipText = "Laporan Retur Penjualan"
        '
        'ReturPembelianToolStripMenuItem
        '
        Me.ReturPembelianToolStripMenuItem.Name = "ReturPembelianToolStripMenuItem"
        Me.ReturPembelianToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.ReturPembelianToolStripMenuItem.Text = "Retur Pembelian"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(237, 6)
        '
        'PenyesuaianToolStripMenuItem
        '
        Me.PenyesuaianToolStripMenuItem.Name = "PenyesuaianToolStripMenuItem"
        Me.PenyesuaianToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.PenyesuaianToolStripMenuItem.Text = "Penyesuaian Stock"
        '
        'LRAkibatPerubahanHPPToolStripMenuItem
        '
        Me.LRAkibatPerubahanHPPToolStripMenuItem.Name = "LRAkibatPerubahanHPPToolStripMenuItem"
        Me.LRAkibatPerubahanHPPToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.LRAkibatPerubahanHPPToolStripMenuItem.Text = "L/R Akibat Perubahan HPP"
        Me.LRAkibatPerubahanHPPToolStripMenuItem.ToolTipText = "Laporan Rugi Laba yang diakibatkan oleh naik atau turunnya" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Harga Pokok Barang yang tersedia dalam Stok"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(237, 6)
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ListCustomersToolStripMenuItem, Me.CustomerDetailToolStripMenuItem})
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(240, 22)
        Me.ToolStripMenuItem6.Text = "Customers"
        '
        'ListCustomersToolStripMenuItem
        '
        Me.ListCustomersToolStripMenuItem.Name = "ListCustomersToolStripMenuItem"
        Me.ListCustomersToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.ListCustomersToolStripMenuItem.Text = "List Customers"
        Me.ListCustomersToolStripMenuItem.ToolTipText = "Laporan Daftar Pelanggan"
        '
        'CustomerDetailToolStripMenuItem
        '
        Me.CustomerDetailToolStripMenuItem.Name = "CustomerDetailToolStripMenuItem"
        Me.CustomerDetailToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.CustomerDetailToolStripMenuItem.Text = "Customer Detail"
        Me.CustomerDetailToolStripMenuItem.ToolTipText = "Laporan Penlanggan secara mendetail"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ListSupplierToolStripMenuItem, Me.SupplierDetailToolStripMenuItem})
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(240, 22)
        Me.ToolStripMenuItem7.Text = "Suppliers"
        Me.ToolStripMenuItem7.ToolTipText = "Laporan Daftar Supplier"
        '
        'ListSupplierToolStripMenuItem
        '
        Me.ListSupplierToolStripMenuItem.Name = "ListSupplierToolStripMenuItem"
        Me.ListSupplierToolStripMenuItem.Size = New System.Drawing.Size(150, 22)
        Me.ListSupplierToolStripMenuItem.Text = "List Suppliers"
        Me.ListSupplierToolStripMenuItem.ToolTipText = "Laporan Daftar Supplier"
        '
        'SupplierDetailToolStripMenuItem
        '
        Me.SupplierDetailToolStripMenuItem.Name = "SupplierDetailToolStripMenuItem"
        Me.SupplierDetailToolStripMenuItem.Size = New System.Drawing.Size(150, 22)
        Me.SupplierDetailToolStripMenuItem.Text = "Supplier Detail"
        Me.SupplierDetailToolStripMenuItem.ToolTipText = "Laporan Supplier secara mendetail"
        '
        'ToolStripSeparator21
        '
        Me.ToolStripSeparator21.Name = "ToolStripSeparator21"
        Me.ToolStripSeparator21.Size = New System.Drawing.Size(237, 6)
        '
        'StockToolStripMenuItem1
        '
        Me.StockToolStripMenuItem1.Name = "StockToolStripMenuItem1"
        Me.StockToolStripMenuItem1.Size = New System.Drawing.Size(240, 22)
        Me.StockToolStripMenuItem1.Text = "Stock"
        Me.StockToolStripMenuItem1.ToolTipText = "Laporan Persediaan Barang /Stok"
        '
        'StockKritisToolStripMenuItem
        '
        Me.StockKritisToolStripMenuItem.Name = "StockKritisToolStripMenuItem"
        Me.StockKritisToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.StockKritisToolStripMenuItem.Text = "Stock Kritis"
        '
        'StockKonsinyasiToolStripMenuItem
        '
        Me.StockKonsinyasiToolStripMenuItem.Name = "StockKonsinyasiToolStripMenuItem"
        Me.StockKonsinyasiToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.StockKonsinyasiToolStripMenuItem.Text = "Stock Konsinyasi"
        '
        'LembarPerhitunganStockFisikToolStripMenuItem
        '
        Me.LembarPerhitunganStockFisikToolStripMenuItem.Name = "LembarPerhitunganStockFisikToolStripMenuItem"
        Me.LembarPerhitunganStockFisikToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.LembarPerhitunganStockFisikToolStripMenuItem.Text = "Lembar Perhitungan Stock Fisik"
        '
        'LaporanAkuntansiMnu
        '
        Me.LaporanAkuntansiMnu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.JurnalUmumToolStripMenuItem1, Me.BukuBesarToolStripMenuItem, Me.LaporanKeuanganToolStripMenuItem})
        Me.LaporanAkuntansiMnu.Image = CType(resources.GetObject("LaporanAkuntansiMnu.Image"), System.Drawing.Image)
        Me.LaporanAkuntansiMnu.Name = "LaporanAkuntansiMnu"
        Me.LaporanAkuntansiMnu.Size = New System.Drawing.Size(173, 22)
        Me.LaporanAkuntansiMnu.Text = "Laporan Akuntansi"
        '
        'JurnalUmumToolStripMenuItem1
        '
        Me.JurnalUmumToolStripMenuItem1.Image = CType(resources.GetObject("JurnalUmumToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.JurnalUmumToolStripMenuItem1.Name = "JurnalUmumToolStripMenuItem1"
        Me.JurnalUmumToolStripMenuItem1.Size = New System.Drawing.Size(173, 22)
        Me.JurnalUmumToolStripMenuItem1.Text = "Jurnal Umum"
        '
        'BukuBesarToolStripMenuItem
        '
        Me.BukuBesarToolStripMenuItem.Image = CType(resources.GetObject("BukuBesarToolStripMenuItem.Image"), System.Drawing.Image)
        Me.BukuBesarToolStripMenuItem.Name = "BukuBesarToolStripMenuItem"
        Me.BukuBesarToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.BukuBesarToolStripMenuItem.Text = "Buku Besar"
        '
        'LaporanKeuanganToolStripMenuItem
        '
        Me.LaporanKeuanganToolStripMenuItem.Image = CType(resources.GetObject("LaporanKeuanganToolStripMenuItem.Image"), System.Drawing.Image)
        Me.LaporanKeuanganToolStripMenuItem.Name = "LaporanKeuanganToolStripMenuItem"
        Me.LaporanKeuanganToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.LaporanKeuanganToolStripMenuItem.Text = "Laporan Keuangan"
        Me.LaporanKeuanganToolStripMenuItem.ToolTipText = "Menampilkan Laporan Keuangan (Neraca, Neraca Saldo, Rugi Laba)"
        '
        'mnuKasHarian
        '
        Me.mnuKasHarian.Image = CType(resources.GetObject("mnuKasHarian.Image"), System.Drawing.Image)
        Me.mnuKasHarian.Name = "mnuKasHarian"
        Me.mnuKasHarian.Size = New System.Drawing.Size(173, 22)
        Me.mnuKasHarian.Text = "Kas Harian"
        '
        'ToolMnu
        '
        Me.ToolMnu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PencarianTransaksiToolStripMenuItem, Me.SetupAcountListMenu, Me.SetupSaldoAwal, Me.AutoJurnalMnu, Me.TutupBukuToolStripMenuItem, Me.BatalTutupBukuToolStripMenuItem, Me.ToolStripSeparator17, Me.SettingsToolStripMenuItem, Me.ServerSettingToolStripMenuItem, Me.DatabaseMaintenanceToolStripMenuItem, Me.ToolStripSeparator16, Me.AktivasiToolStripMenuItem})
        Me.ToolMnu.Image = CType(resources.GetObject("ToolMnu.Image"), System.Drawing.Image)
        Me.ToolMnu.Name = "ToolMnu"
        Me.ToolMnu.Size = New System.Drawing.Size(70, 28)
        Me.ToolMnu.Text = "Tools"
        '
        'PencarianTransaksiToolStripMenuItem
        '
        Me.PencarianTransaksiToolStripMenuItem.Image = CType(resources.GetObject("PencarianTransaksiToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PencarianTransaksiToolStripMenuItem.Name = "PencarianTransaksiToolStripMenuItem"
        Me.PencarianTransaksiToolStripMenuItem.Size = New System.Drawing.Size(222, 22)
        Me.PencarianTransaksiToolStripMenuItem.Text = "Pencarian Transaksi"
        Me.PencarianTransaksiToolStripMenuItem.ToolTipText = "Untuk melacak transaksi-transaksi"
        '
        'SetupAcountListMenu
        '
        Me.SetupAcountListMenu.Image = CType(resources.GetObject("SetupAcountListMenu.Image"), System.Drawing.Image)
        Me.SetupAcountListMenu.Name = "SetupAcountListMenu"
        Me.SetupAcountListMenu.Size = New System.Drawing.Size(222, 22)
        Me.SetupAcountListMenu.Text = "Setup Account List"
        Me.SetupAcountListMenu.ToolTipText = "Pengaturan Daftar Akun"
        '
        'SetupSaldoAwal
        '
        Me.SetupSaldoAwal.Image = CType(resources.GetObject("SetupSaldoAwal.Image"), System.Drawing.Image)
        Me.SetupSaldoAwal.Name = "SetupSaldoAwal"
        Me.SetupSaldoAwal.Size = New System.Drawing.Size(222, 22)
        Me.SetupSaldoAwal.Text = "Setup Saldo Awal"
        Me.SetupSaldoAwal.ToolTipText = "Untuk menyeimbangkan salso awal dari Daftar Akun"
        '
        'AutoJurnalMnu
        '
        Me.AutoJurnalMnu.Image = CType(resources.GetObject("AutoJurnalMnu.Image"), System.Drawing.Image)
        Me.AutoJurnalMnu.Name = "AutoJurnalMnu"
        Me.AutoJurnalMnu.Size = New System.Drawing.Size(222, 22)
        Me.AutoJurnalMnu.Text = "Setup Penjurnalan Otomatis"
        Me.AutoJurnalMnu.ToolTipText = "Pengaturan akun-akun yang terhubung dan dujurnal secara otomatis."
        '
        'TutupBukuToolStripMenuItem
        '
        Me.TutupBukuToolStripMenuItem.Image = CType(resources.GetObject("TutupBukuToolStripMenuItem.Image"), System.Drawing.Image)
        Me.TutupBukuToolStripMenuItem.Name = "TutupBukuToolStripMenuItem"
        Me.TutupBukuToolStripMenuItem.Size = New System.Drawing.Size(222, 22)
        Me.TutupBukuToolStripMenuItem.Text = "Tutup Buku"
        Me.TutupBukuToolStripMenuItem.ToolTipText = "Penutupan transaksi"
        '
        'BatalTutupBukuToolStripMenuItem
        '
        Me.BatalTutupBukuToolStripMenuItem.Image = CType(resources.GetObject("BatalTutupBukuToolStripMenuItem.Image"), System.Drawing.Image)
        Me.BatalTutupBukuToolStripMenuItem.Name = "BatalTutupBukuToolStripMenuItem"
        Me.BatalTutupBukuToolStripMenuItem.Size = New System.Drawing.Size(222, 22)
        Me.BatalTutupBukuToolStripMenuItem.Text = "Batal Tutup Buku"
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        Me.ToolStripSeparator17.Size = New System.Drawing.Size(219, 6)
        '
        'SettingsToolStripMenuItem
        '
        Me.SettingsToolStripMenuItem.Image = CType(resources.GetObject("SettingsToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SettingsToolStripMenuItem.Name = "SettingsToolStripMenuItem"
        Me.SettingsToolStripMenuItem.Size = New System.Drawing.Size(222, 22)
        Me.SettingsToolStripMenuItem.Text = "Settings"
        Me.SettingsToolStripMenuItem.ToolTipText = "Pengaturan Program"
        '
        'ServerSettingToolStripMenuItem
        '
        Me.ServerSettingToolStripMenuItem.Image = CType(resources.GetObject("ServerSettingToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ServerSettingToolStripMenuItem.Name = "ServerSettingToolStripMenuItem"
        Me.ServerSettingToolStripMenuItem.Size = New System.Drawing.Size(222, 22)
        Me.ServerSettingToolStripMenuItem.Text = "Server Setting"
        '
        'DatabaseMaintenanceToolStripMenuItem
        '
        Me.DatabaseMaintenanceToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BackupRestoreToolStripMenuItem})
        Me.DatabaseMaintenanceToolStripMenuItem.Image = CType(resources.GetObject("DatabaseMaintenanceToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DatabaseMaintenanceToolStripMenuItem.Name = "DatabaseMaintenanceToolStripMenuItem"
        Me.DatabaseMaintenanceToolStripMenuItem.Size = New System.Drawing.Size(222, 22)
        Me.DatabaseMaintenanceToolStripMenuItem.Text = "Database Maintenance"
        Me.DatabaseMaintenanceToolStripMenuItem.ToolTipText = "Perawatan Database Program"
        '
        'BackupRestoreToolStripMenuItem
        '
        Me.BackupRestoreToolStripMenuItem.Image = CType(resources.GetObject("BackupRestoreToolStripMenuItem.Image"), System.Drawing.Image)
        Me.BackupRestoreToolStripMenuItem.Name = "BackupRestoreToolStripMenuItem"
        Me.BackupRestoreToolStripMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.BackupRestoreToolStripMenuItem.Text = "Backup & Restore"
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New System.Drawing.Size(219, 6)
        '
        'AktivasiToolStripMenuItem
        '
        Me.AktivasiToolStripMenuItem.Image = CType(resources.GetObject("AktivasiToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AktivasiToolStripMenuItem.Name = "AktivasiToolStripMenuItem"
        Me.AktivasiToolStripMenuItem.Size = New System.Drawing.Size(222, 22)
        Me.AktivasiToolStripMenuItem.Text = "Aktivasi"
        Me.AktivasiToolStripMenuItem.ToolTipText = "Aktivasi Program"
        '
        'HelpMenu
        '
        Me.HelpMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelp, Me.ToolStripSeparator8, Me.AboutToolStripMenuItem, Me.SystemInfoToolStripMenuItem})
        Me.HelpMenu.Image = CType(resources.GetObject("HelpMenu.Image"), System.Drawing.Image)
        Me.HelpMenu.Name = "HelpMenu"
        Me.HelpMenu.Size = New System.Drawing.Size(87, 28)
        Me.HelpMenu.Text = "Bantuan"
        '
        'mnuHelp
        '
        Me.mnuHelp.Image = CType(resources.GetObject("mnuHelp.Image"), System.Drawing.Image)
        Me.mnuHelp.ImageTransparentColor = System.Drawing.Color.Black
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(178, 22)
        Me.mnuHelp.Text = "Panduan Pengguna"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(175, 6)
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Image = CType(resources.GetObject("AboutToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.AboutToolStripMenuItem.Text = "&About ..."
        '
        'SystemInfoToolStripMenuItem
        '
        Me.SystemInfoToolStripMenuItem.Image = CType(resources.GetObject("SystemInfoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SystemInfoToolStripMenuItem.Name = "SystemInfoToolStripMenuItem"
        Me.SystemInfoToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.SystemInfoToolStripMenuItem.Text = "Drive Info"
        '
        'ViewMenu
        '
        Me.ViewMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusBarToolStripMenuItem, Me.ToolBarToolStripMenuItem, Me.NormalToolStripMenuItem, Me.MaxzimizeToolStripMenuItem, Me.MinimizeToolStripMenuItem})
        Me.ViewMenu.Image = CType(resources.GetObject("ViewMenu.Image"), System.Drawing.Image)
        Me.ViewMenu.Name = "ViewMenu"
        Me.ViewMenu.Size = New System.Drawing.Size(68, 28)
        Me.ViewMenu.Text = "&View"
        '
        'StatusBarToolStripMenuItem
        '
        Me.StatusBarToolStripMenuItem.Checked = True
        Me.StatusBarToolStripMenuItem.CheckOnClick = True
        Me.StatusBarToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.StatusBarToolStripMenuItem.Name = "StatusBarToolStripMenuItem"
        Me.StatusBarToolStripMenuItem.Size = New System.Drawing.Size(130, 22)
        Me.StatusBarToolStripMenuItem.Text = "&Status Bar"
        '
        'ToolBarToolStripMenuItem
        '
        Me.ToolBarToolStripMenuItem.Checked = True
        Me.ToolBarToolStripMenuItem.CheckOnClick = True
        Me.ToolBarToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolBarToolStripMenuItem.Name = "ToolBarToolStripMenuItem"
        Me.ToolBarToolStripMenuItem.Size = New System.Drawing.Size(130, 22)
        Me.ToolBarToolStripMenuItem.Text = "&Tool Bar"
        '
        'NormalToolStripMenuItem
        '
        Me.NormalToolStripMenuItem.Name = "NormalToolStripMenuItem"
        Me.NormalToolStripMenuItem.Size = New System.Drawing.Size(130, 22)
        Me.NormalToolStripMenuItem.Text = "Normal"
        '
        'MaxzimizeToolStripMenuItem
        '
        Me.MaxzimizeToolStripMenuItem.Name = "MaxzimizeToolStripMenuItem"
        Me.MaxzimizeToolStripMenuItem.Size = New System.Drawing.Size(130, 22)
        Me.MaxzimizeToolStripMenuItem.Text = "Maxzimize"
        '
        'MinimizeToolStripMenuItem
        '
        Me.MinimizeToolStripMenuItem.Name = "MinimizeToolStripMenuItem"
        Me.MinimizeToolStripMenuItem.Size = New System.Drawing.Size(130, 22)
        Me.MinimizeToolStripMenuItem.Text = "Minimize"
        '
        'WindowsMenu
        '
        Me.WindowsMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CascadeToolStripMenuItem, Me.StretchVerticalToolStripMenuItem, Me.StretchHorizontalToolStripMenuItem, Me.ArrangeIconsToolStripMenuItem})
        Me.WindowsMenu.Image = CType(resources.GetObject("WindowsMenu.Image"), System.Drawing.Image)
        Me.WindowsMenu.Name = "WindowsMenu"
        Me.WindowsMenu.Size = New System.Drawing.Size(92, 28)
        Me.WindowsMenu.Text = "&Windows"
        '
        'CascadeToolStripMenuItem
        '
        Me.CascadeToolStripMenuItem.Name = "CascadeToolStripMenuItem"
        Me.CascadeToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.CascadeToolStripMenuItem.Text = "&Cascade"
        '
        'StretchVerticalToolStripMenuItem
        '
        Me.StretchVerticalToolStripMenuItem.Name = "StretchVerticalToolStripMenuItem"
        Me.StretchVerticalToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.StretchVerticalToolStripMenuItem.Text = "Stretch &Vertical"
        '
        'StretchHorizontalToolStripMenuItem
        '
        Me.StretchHorizontalToolStripMenuItem.Name = "StretchHorizontalToolStripMenuItem"
        Me.StretchHorizontalToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.StretchHorizontalToolStripMenuItem.Text = "Stretch &Horizontal"
        '
        'ArrangeIconsToolStripMenuItem
        '
        Me.ArrangeIconsToolStripMenuItem.Name = "ArrangeIconsToolStripMenuItem"
        Me.ArrangeIconsToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.ArrangeIconsToolStripMenuItem.Text = "&Arrange Icons"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Image = CType(resources.GetObject("ExitToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Alt) _
                    Or System.Windows.Forms.Keys.Delete), System.Windows.Forms.Keys)
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(62, 28)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'StatusStrip
        '
        Me.StatusStrip.BackColor = System.Drawing.SystemColors.Control
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel2, Me.ToolStripStatusLabel4, Me.FooterUserID, Me.ToolStripStatusLabel5, Me.FooterUserName, Me.ToolStripStatusLabel3, Me.FooterDate, Me.ToolStripStatusLabel6, Me.footerTime, Me.ToolStripStatusLabel7, Me.FooterLT, Me.FooterLicence, Me.ToolStripStatusLabel1, Me.footerWeb, Me.ToolStripStatusLabel9, Me.FooterCopyRight})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 708)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.Size = New System.Drawing.Size(1030, 22)
        Me.StatusStrip.TabIndex = 11
        Me.StatusStrip.Text = "StatusStrip"
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(36, 17)
        Me.ToolStripStatusLabel2.Text = "User :"
        '
        'ToolStripStatusLabel4
        '
        Me.ToolStripStatusLabel4.Name = "ToolStripStatusLabel4"
        Me.ToolStripStatusLabel4.Size = New System.Drawing.Size(10, 17)
        Me.ToolStripStatusLabel4.Text = "|"
        '
        'FooterUserID
        '
        Me.FooterUserID.Name = "FooterUserID"
        Me.FooterUserID.Size = New System.Drawing.Size(41, 17)
        Me.FooterUserID.Text = "UserID"
        '
        'ToolStripStatusLabel5
        '
        Me.ToolStripStatusLabel5.Name = "ToolStripStatusLabel5"
        Me.ToolStripStatusLabel5.Size = New System.Drawing.Size(10, 17)
        Me.ToolStripStatusLabel5.Text = ":"
        '
        'FooterUserName
        '
        Me.FooterUserName.Name = "FooterUserName"
        Me.FooterUserName.Size = New System.Drawing.Size(60, 17)
        Me.FooterUserName.Text = "Username"
        '
        'ToolStripStatusLabel3
        '
        Me.ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        Me.ToolStripStatusLabel3.Size = New System.Drawing.Size(10, 17)
        Me.ToolStripStatusLabel3.Text = "|"
        '
        'FooterDate
        '
        Me.FooterDate.Name = "FooterDate"
        Me.FooterDate.Size = New System.Drawing.Size(31, 17)
        Me.FooterDate.Text = "Date"
        '
        'ToolStripStatusLabel6
        '
        Me.ToolStripStatusLabel6.Name = "ToolStripStatusLabel6"
        Me.ToolStripStatusLabel6.Size = New System.Drawing.Size(10, 17)
        Me.ToolStripStatusLabel6.Text = "|"
        '
        'footerTime
        '
        Me.footerTime.Name = "footerTime"
        Me.footerTime.Size = New System.Drawing.Size(33, 17)
        Me.footerTime.Text = "Time"
        '
        'ToolStripStatusLabel7
        '
        Me.ToolStripStatusLabel7.Name = "ToolStripStatusLabel7"
        Me.ToolStripStatusLabel7.Size = New System.Drawing.Size(10, 17)
        Me.ToolStripStatusLabel7.Text = "|"
        '
        'FooterLT
        '
        Me.FooterLT.Name = "FooterLT"
        Me.FooterLT.Size = New System.Drawing.Size(75, 17)
        Me.FooterLT.Text = "Licenced To :"
        '
        'FooterLicence
        '
        Me.FooterLicence.Name = "FooterLicence"
        Me.FooterLicence.Size = New System.Drawing.Size(39, 17)
        Me.FooterLicence.Text = "Toko Contoh"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(10, 17)
        Me.ToolStripStatusLabel1.Text = "|"
        '
        'footerWeb
        '
        Me.footerWeb.IsLink = True
        Me.footerWeb.Name = "footerWeb"
        Me.footerWeb.Size = New System.Drawing.Size(31, 17)
        Me.footerWeb.Text = "Web"
        '
        'ToolStripStatusLabel9
        '
        Me.ToolStripStatusLabel9.Name = "ToolStripStatusLabel9"
        Me.ToolStripStatusLabel9.Size = New System.Drawing.Size(10, 17)
        Me.ToolStripStatusLabel9.Text = "|"
        '
        'FooterCopyRight
        '
        Me.FooterCopyRight.Name = "FooterCopyRight"
        Me.FooterCopyRight.Size = New System.Drawing.Size(60, 17)
        Me.FooterCopyRight.Text = "Kode Mandiri"
        '
        'Timer
        '
        Me.Timer.Enabled = True
        '
        'Hlp
        '
        Me.Hlp.HelpNamespace = "D:\VS 2008\Apotek\bin\Debug\Help\Help.chm"
        '
        'Timer_Foot
        '
        Me.Timer_Foot.Enabled = True
        Me.Timer_Foot.Interval = 1500
        '
        'ribbonControl
        '
        Me.ribbonControl.BackgroundStyle.Class = ""
        Me.ribbonControl.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ribbonControl.Controls.Add(Me.RibbonPanel6)
        Me.ribbonControl.Controls.Add(Me.RibbonPanel2)
        Me.ribbonControl.Controls.Add(Me.RibbonPanel4)
        Me.ribbonControl.Controls.Add(Me.ribbonPanel1)
        Me.ribbonControl.Controls.Add(Me.RibbonPanel3)
        Me.ribbonControl.Controls.Add(Me.RibbonPanel5)
        Me.ribbonControl.Controls.Add(Me.RibbonPanel7)
        Me.ribbonControl.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ribbonControl.Dock = System.Windows.Forms.DockStyle.Top
        Me.ribbonControl.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ribbonControl.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.TabMasterData, Me.tabTransaksi, Me.tabTransaksiAkuntansi, Me.TabLaporan, Me.TabLaporanKasir, Me.TabLaporanAkuntansi, Me.TabTools, Me.btnHelp, Me.btnOSK, Me.btnExit})
        Me.ribbonControl.KeyTipsFont = New System.Drawing.Font("Tahoma", 7.0!)
        Me.ribbonControl.Location = New System.Drawing.Point(0, 0)
        Me.ribbonControl.Name = "ribbonControl"
        Me.ribbonControl.Padding = New System.Windows.Forms.Padding(0, 0, 0, 2)
        Me.ribbonControl.Size = New System.Drawing.Size(1030, 105)
        Me.ribbonControl.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ribbonControl.SystemText.MaximizeRibbonText = "&Maximize the Ribbon"
        Me.ribbonControl.SystemText.MinimizeRibbonText = "Mi&nimize the Ribbon"
        Me.ribbonControl.SystemText.QatAddItemText = "&Add to Quick Access Toolbar"
        Me.ribbonControl.SystemText.QatCustomizeMenuLabel = "<b>Customize Quick Access Toolbar</b>"
        Me.ribbonControl.SystemText.QatCustomizeText = "&Customize Quick Access Toolbar..."
        Me.ribbonControl.SystemText.QatDialogAddButton = "&Add >>"
        Me.ribbonControl.SystemText.QatDialogCancelButton = "Cancel"
        Me.ribbonControl.SystemText.QatDialogCaption = "Customize Quick Access Toolbar"
        Me.ribbonControl.SystemText.QatDialogCategoriesLabel = "&Choose commands from:"
        Me.ribbonControl.SystemText.QatDialogOkButton = "OK"
        Me.ribbonControl.SystemText.QatDialogPlacementCheckbox = "&Place Quick Access Toolbar below the Ribbon"
        Me.ribbonControl.SystemText.QatDialogRemoveButton = "&Remove"
        Me.ribbonControl.SystemText.QatPlaceAboveRibbonText = "&Place Quick Access Toolbar above the Ribbon"
        Me.ribbonControl.SystemText.QatPlaceBelowRibbonText = "&Place Quick Access Toolbar below the Ribbon"
        Me.ribbonControl.SystemText.QatRemoveItemText = "&Remove from Quick Access Toolbar"
        Me.ribbonControl.TabGroupHeight = 14
        Me.ribbonControl.TabIndex = 19
        '
        'RibbonPanel2
        '
        Me.RibbonPanel2.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.RibbonPanel2.Controls.Add(Me.barkasir)
        Me.RibbonPanel2.Controls.Add(Me.barTransaksiKoperasi)
        Me.RibbonPanel2.Controls.Add(Me.barTransaksi)
        Me.RibbonPanel2.Controls.Add(Me.barPenjualan)
        Me.RibbonPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RibbonPanel2.Location = New System.Drawing.Point(0, 26)
        Me.RibbonPanel2.Name = "RibbonPanel2"
        Me.RibbonPanel2.Padding = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.RibbonPanel2.Size = New System.Drawing.Size(1030, 77)
        Me.RibbonPanel2.Style.Class = ""
        Me.RibbonPanel2.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel2.StyleMouseDown.Class = ""
        Me.RibbonPanel2.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel2.StyleMouseOver.Class = ""
        Me.RibbonPanel2.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel2.TabIndex = 2
        Me.RibbonPanel2.Visible = False
        '
        'barkasir
        '
        Me.barkasir.AutoOverflowEnabled = True
        Me.barkasir.BackgroundMouseOverStyle.Class = ""
        Me.barkasir.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.barkasir.BackgroundStyle.Class = ""
        Me.barkasir.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.barkasir.ContainerControlProcessDialogKey = True
        Me.barkasir.Dock = System.Windows.Forms.DockStyle.Left
        Me.barkasir.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem38})
        Me.barkasir.Location = New System.Drawing.Point(856, 0)
        Me.barkasir.Name = "barkasir"
        Me.barkasir.Size = New System.Drawing.Size(86, 74)
        Me.barkasir.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.barkasir.TabIndex = 3
        Me.barkasir.TitleStyle.Class = ""
        Me.barkasir.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.barkasir.TitleStyleMouseOver.Class = ""
        Me.barkasir.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.barkasir.TitleVisible = False
        Me.barkasir.Visible = False
        '
        'ButtonItem38
        '
        Me.ButtonItem38.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ButtonItem38.Image = CType(resources.GetObject("ButtonItem38.Image"), System.Drawing.Image)
        Me.ButtonItem38.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.ButtonItem38.ImagePaddingHorizontal = 16
        Me.ButtonItem38.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.ButtonItem38.Name = "ButtonItem38"
        Me.ButtonItem38.Text = "Switch to Kasir Mode"
        '
        'barTransaksiKoperasi
        '
        Me.barTransaksiKoperasi.AutoOverflowEnabled = True
        Me.barTransaksiKoperasi.BackgroundMouseOverStyle.Class = ""
        Me.barTransaksiKoperasi.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.barTransaksiKoperasi.BackgroundStyle.Class = ""
        Me.barTransaksiKoperasi.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.barTransaksiKoperasi.ContainerControlProcessDialogKey = True
        Me.barTransaksiKoperasi.Dock = System.Windows.Forms.DockStyle.Left
        Me.barTransaksiKoperasi.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnSimpananAnggota})
        Me.barTransaksiKoperasi.Location = New System.Drawing.Point(773, 0)
        Me.barTransaksiKoperasi.Name = "barTransaksiKoperasi"
        Me.barTransaksiKoperasi.Size = New System.Drawing.Size(83, 74)
        Me.barTransaksiKoperasi.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.barTransaksiKoperasi.TabIndex = 2
        Me.barTransaksiKoperasi.TitleStyle.Class = ""
        Me.barTransaksiKoperasi.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.barTransaksiKoperasi.TitleStyleMouseOver.Class = ""
        Me.barTransaksiKoperasi.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.barTransaksiKoperasi.TitleVisible = False
        '
        'btnSimpananAnggota
        '
        Me.btnSimpananAnggota.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSimpananAnggota.Image = CType(resources.GetObject("btnSimpananAnggota.Image"), System.Drawing.Image)
        Me.btnSimpananAnggota.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.btnSimpananAnggota.ImagePaddingHorizontal = 16
        Me.btnSimpananAnggota.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnSimpananAnggota.Name = "btnSimpananAnggota"
        Me.btnSimpananAnggota.Text = "Simpanan Anggota"
        '
        'barTransaksi
        '
        Me.barTransaksi.AutoOverflowEnabled = True
        Me.barTransaksi.BackgroundMouseOverStyle.Class = ""
        Me.barTransaksi.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.barTransaksi.BackgroundStyle.Class = ""
        Me.barTransaksi.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.barTransaksi.ContainerControlProcessDialogKey = True
        Me.barTransaksi.Dock = System.Windows.Forms.DockStyle.Left
        Me.barTransaksi.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnPembelian, Me.btnPecahStock, Me.btnTransfer, Me.btnReturJual, Me.btnReturBeli, Me.btnPiutang, Me.btnHutang, Me.btnPenggunaan, Me.btnPenyesuaian})
        Me.barTransaksi.Location = New System.Drawing.Point(170, 0)
        Me.barTransaksi.Name = "barTransaksi"
        Me.barTransaksi.Size = New System.Drawing.Size(603, 74)
        Me.barTransaksi.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.barTransaksi.TabIndex = 1
        Me.barTransaksi.TitleStyle.Class = ""
        Me.barTransaksi.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.barTransaksi.TitleStyleMouseOver.Class = ""
        Me.barTransaksi.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.barTransaksi.TitleVisible = False
        '
        'btnPembelian
        '
        Me.btnPembelian.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnPembelian.Image = CType(resources.GetObject("btnPembelian.Image"), System.Drawing.Image)
        Me.btnPembelian.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.btnPembelian.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnPembelian.Name = "btnPembelian"
        Me.btnPembelian.Text = "Pembelian"
        '
        'btnPecahStock
        '
        Me.btnPecahStock.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnPecahStock.Image = CType(resources.GetObject("btnPecahStock.Image"), System.Drawing.Image)
        Me.btnPecahStock.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.btnPecahStock.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnPecahStock.Name = "btnPecahStock"
        Me.btnPecahStock.Text = "Pecah Stock"
        '
        'btnTransfer
        '
        Me.btnTransfer.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnTransfer.Image = CType(resources.GetObject("btnTransfer.Image"), System.Drawing.Image)
        Me.btnTransfer.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.btnTransfer.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnTransfer.Name = "btnTransfer"
        Me.btnTransfer.Text = "Transfer Stock"
        '
        'btnReturJual
        '
        Me.btnReturJual.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnReturJual.Image = CType(resources.GetObject("btnReturJual.Image"), System.Drawing.Image)
        Me.btnReturJual.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.btnReturJual.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnReturJual.Name = "btnReturJual"
        Me.btnReturJual.Text = "Retur Penjualan"
        '
        'btnReturBeli
        '
        Me.btnReturBeli.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnReturBeli.Image = CType(resources.GetObject("btnReturBeli.Image"), System.Drawing.Image)
        Me.btnReturBeli.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.btnReturBeli.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnReturBeli.Name = "btnReturBeli"
        Me.btnReturBeli.Text = "Retur Pembelian"
        '
        'btnPiutang
        '
        Me.btnPiutang.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnPiutang.Image = CType(resources.GetObject("btnPiutang.Image"), System.Drawing.Image)
        Me.btnPiutang.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.btnPiutang.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnPiutang.Name = "btnPiutang"
        Me.btnPiutang.Text = "Penerimaan Piutang"
        '
        'btnHutang
        '
        Me.btnHutang.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnHutang.Image = CType(resources.GetObject("btnHutang.Image"), System.Drawing.Image)
        Me.btnHutang.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.btnHutang.ImagePaddingHorizontal = 16
        Me.btnHutang.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnHutang.Name = "btnHutang"
        Me.btnHutang.Text = "Pembayaran Hutang"
        '
        'btnPenggunaan
        '
        Me.btnPenggunaan.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnPenggunaan.Image = CType(resources.GetObject("btnPenggunaan.Image"), System.Drawing.Image)
        Me.btnPenggunaan.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.btnPenggunaan.ImagePaddingHorizontal = 16
        Me.btnPenggunaan.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnPenggunaan.Name = "btnPenggunaan"
        Me.btnPenggunaan.Text = "Penggunaan Stock"
        '
        'btnPenyesuaian
        '
        Me.btnPenyesuaian.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnPenyesuaian.Image = CType(resources.GetObject("btnPenyesuaian.Image"), System.Drawing.Image)
        Me.btnPenyesuaian.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.btnPenyesuaian.ImagePaddingHorizontal = 16
        Me.btnPenyesuaian.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnPenyesuaian.Name = "btnPenyesuaian"
        Me.btnPenyesuaian.Text = "Penyesuaian Stock"
        '
        'barPenjualan
        '
        Me.barPenjualan.AutoOverflowEnabled = True
        Me.barPenjualan.BackgroundMouseOverStyle.Class = ""
        Me.barPenjualan.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.barPenjualan.BackgroundStyle.Class = ""
        Me.barPenjualan.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.barPenjualan.ContainerControlProcessDialogKey = True
        Me.barPenjualan.Dock = System.Windows.Forms.DockStyle.Left
        Me.barPenjualan.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnPenjualanPOS, Me.btnPenjualanFaktur, Me.btnSalesOrder})
        Me.barPenjualan.Location = New System.Drawing.Point(3, 0)
        Me.barPenjualan.Name = "barPenjualan"
        Me.barPenjualan.Size = New System.Drawing.Size(167, 74)
        Me.barPenjualan.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.barPenjualan.TabIndex = 0
        Me.barPenjualan.TitleStyle.Class = ""
        Me.barPenjualan.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.barPenjualan.TitleStyleMouseOver.Class = ""
        Me.barPenjualan.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.barPenjualan.TitleVisible = False
        '
        'btnPenjualanPOS
        '
        Me.btnPenjualanPOS.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnPenjualanPOS.Image = CType(resources.GetObject("btnPenjualanPOS.Image"), System.Drawing.Image)
        Me.btnPenjualanPOS.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.btnPenjualanPOS.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnPenjualanPOS.Name = "btnPenjualanPOS"
        Me.btnPenjualanPOS.Shortcuts.Add(DevComponents.DotNetBar.eShortcut.F1)
        Me.btnPenjualanPOS.Text = "POS" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "F1"
        '
        'btnPenjualanFaktur
        '
        Me.btnPenjualanFaktur.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnPenjualanFaktur.Image = CType(resources.GetObject("btnPenjualanFaktur.Image"), System.Drawing.Image)
        Me.btnPenjualanFaktur.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.btnPenjualanFaktur.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnPenjualanFaktur.Name = "btnPenjualanFaktur"
        Me.btnPenjualanFaktur.Shortcuts.Add(DevComponents.DotNetBar.eShortcut.F2)
        Me.btnPenjualanFaktur.Text = "Faktur" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "F2"
        '
        'btnSalesOrder
        '
        Me.btnSalesOrder.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSalesOrder.Image = CType(resources.GetObject("btnSalesOrder.Image"), System.Drawing.Image)
        Me.btnSalesOrder.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.btnSalesOrder.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnSalesOrder.Name = "btnSalesOrder"
        Me.btnSalesOrder.Shortcuts.Add(DevComponents.DotNetBar.eShortcut.F3)
        Me.btnSalesOrder.Text = "Sales Order" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "F3"
        '
        'RibbonPanel4
        '
        Me.RibbonPanel4.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.RibbonPanel4.Controls.Add(Me.BarSalesReport)
        Me.RibbonPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RibbonPanel4.Location = New System.Drawing.Point(0, 26)
        Me.RibbonPanel4.Name = "RibbonPanel4"
        Me.RibbonPanel4.Padding = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.RibbonPanel4.Size = New System.Drawing.Size(1030, 77)
        Me.RibbonPanel4.Style.Class = ""
        Me.RibbonPanel4.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel4.StyleMouseDown.Class = ""
        Me.RibbonPanel4.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel4.StyleMouseOver.Class = ""
        Me.RibbonPanel4.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel4.TabIndex = 4
        Me.RibbonPanel4.Visible = False
        '
        'BarSalesReport
        '
        Me.BarSalesReport.AutoOverflowEnabled = True
        Me.BarSalesReport.BackgroundMouseOverStyle.Class = ""
        Me.BarSalesReport.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.BarSalesReport.BackgroundStyle.Class = ""
        Me.BarSalesReport.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.BarSalesReport.ContainerControlProcessDialogKey = True
        Me.BarSalesReport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BarSalesReport.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnLKas, Me.btnDaftarProduk, Me.btnLPenjualan, Me.btnLPembelian, Me.btnLPiutang, Me.btnLHutang, Me.btnLReturJual, Me.btnLReturBeli, Me.btnLPenyesuaian, Me.btnLLRByHPP, Me.btnLCustomer, Me.btnLSupplier, Me.btnLStock, Me.btnLStockKonsinyasi, Me.btnLStockKritis})
        Me.BarSalesReport.Location = New System.Drawing.Point(3, 0)
        Me.BarSalesReport.Name = "BarSalesReport"
        Me.BarSalesReport.Size = New System.Drawing.Size(1024, 74)
        Me.BarSalesReport.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.BarSalesReport.TabIndex = 0
        Me.BarSalesReport.TitleStyle.Class = ""
        Me.BarSalesReport.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.BarSalesReport.TitleStyleMouseOver.Class = ""
        Me.BarSalesReport.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.BarSalesReport.TitleVisible = False
        '
        'btnLKas
        '
        Me.btnLKas.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnLKas.Image = CType(resources.GetObject("btnLKas.Image"), System.Drawing.Image)
        Me.btnLKas.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.btnLKas.ImagePaddingHorizontal = 16
        Me.btnLKas.ImagePaddingVertical = 8
        Me.btnLKas.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnLKas.Name = "btnLKas"
        Me.btnLKas.Text = "Kas Harian"
        '
        'btnDaftarProduk
        '
        Me.btnDaftarProduk.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnDaftarProduk.Image = CType(resources.GetObject("btnDaftarProduk.Image"), System.Drawing.Image)
        Me.btnDaftarProduk.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.btnDaftarProduk.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnDaftarProduk.Name = "btnDaftarProduk"
        Me.btnDaftarProduk.Text = "Daftar Produk"
        '
        'btnLPenjualan
        '
        Me.btnLPenjualan.AutoExpandOnClick = True
        Me.btnLPenjualan.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnLPenjualan.Image = CType(resources.GetObject("btnLPenjualan.Image"), System.Drawing.Image)
        Me.btnLPenjualan.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.btnLPenjualan.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnLPenjualan.Name = "btnLPenjualan"
        Me.btnLPenjualan.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnOmzetHarian, Me.btnOmzetBulanan, Me.btnrptSO, Me.btnDailySales, Me.ButtonItem36, Me.ButtonItem1, Me.ButtonItem40, Me.btnSalesProduk, Me.ButtonItem14, Me.ButtonItem16, Me.ButtonItem18, Me.ButtonItem17, Me.ButtonItem19, Me.ButtonItem15, Me.ButtonItem39, Me.ButtonItem20, Me.ButtonItem21, Me.ButtonItem37})
        Me.btnLPenjualan.Text = "Penjualan"
        '
        'btnOmzetHarian
        '
        Me.btnOmzetHarian.Name = "btnOmzetHarian"
        Me.btnOmzetHarian.Text = "Grafik Omzet Harian"
        '
        'btnOmzetBulanan
        '
        Me.btnOmzetBulanan.Name = "btnOmzetBulanan"
        Me.btnOmzetBulanan.Text = "Grafik Omzet Bulanan"
        '
        'btnrptSO
        '
        Me.btnrptSO.Name = "btnrptSO"
        Me.btnrptSO.Text = "Sales Order"
        '
        'btnDailySales
        '
        Me.btnDailySales.Name = "btnDailySales"
        Me.btnDailySales.Text = "Daily Sales"
        '
        'ButtonItem36
        '
        Me.ButtonItem36.Name = "ButtonItem36"
        Me.ButtonItem36.Text = "Penjualan Sumaries"
        '
        'ButtonItem1
        '
        Me.ButtonItem1.Name = "ButtonItem1"
        Me.ButtonItem1.Text = "Penjualan Header"
        '
        'ButtonItem40
        '
        Me.ButtonItem40.Name = "ButtonItem40"
        Me.ButtonItem40.Text = "Penjualan Berdasarkan Dokter"
        '
        'btnSalesProduk
        '
        Me.btnSalesProduk.Name = "btnSalesProduk"
        Me.btnSalesProduk.Text = "Penjualan Berdasarkan Tipe Penjualan"
        Me.btnSalesProduk.Visible = False
        '
        'ButtonItem14
        '
        Me.ButtonItem14.Name = "ButtonItem14"
        Me.ButtonItem14.Text = "Penjualan Detail"
        '
        'ButtonItem16
        '
        Me.ButtonItem16.Name = "ButtonItem16"
        Me.ButtonItem16.Text = "Penjualan Detail Itemized"
        '
        'ButtonItem18
        '
        Me.ButtonItem18.Name = "ButtonItem18"
        Me.ButtonItem18.Text = "Penjualan Per Item"
        '
        'ButtonItem17
        '
        Me.ButtonItem17.Name = "ButtonItem17"
        Me.ButtonItem17.Text = "Penjualan Berdasarkan Pengguna"
        '
        'ButtonItem19
        '
        Me.ButtonItem19.Name = "ButtonItem19"
        Me.ButtonItem19.Text = "Penjualan Berdasarkan Jenis"
        '
        'ButtonItem15
        '
        Me.ButtonItem15.Name = "ButtonItem15"
        Me.ButtonItem15.Text = "Penjualan Per Customer/Member"
        '
        'ButtonItem39
        '
        Me.ButtonItem39.Name = "ButtonItem39"
        Me.ButtonItem39.Text = "Penjualan Salesman"
        '
        'ButtonItem20
        '
        Me.ButtonItem20.Name = "ButtonItem20"
        Me.ButtonItem20.Text = "Top Sales"
        '
        'ButtonItem21
        '
        Me.ButtonItem21.AutoExpandOnClick = True
        Me.ButtonItem21.Name = "ButtonItem21"
        Me.ButtonItem21.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem22, Me.ButtonItem23})
        Me.ButtonItem21.Text = "Penjualan Konsinyasi"
        '
        'ButtonItem22
        '
        Me.ButtonItem22.Name = "ButtonItem22"
        Me.ButtonItem22.Text = "All Consignor"
        '
        'ButtonItem23
        '
        Me.ButtonItem23.Name = "ButtonItem23"
        Me.ButtonItem23.Text = "Per Consignor"
        '
        'ButtonItem37
        '
        Me.ButtonItem37.Name = "ButtonItem37"
        Me.ButtonItem37.Text = "History Pembatalan Transaksi"
        '
        'btnLPembelian
        '
        Me.btnLPembelian.AutoExpandOnClick = True
        Me.btnLPembelian.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnLPembelian.Image = CType(resources.GetObject("btnLPembelian.Image"), System.Drawing.Image)
        Me.btnLPembelian.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.btnLPembelian.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnLPembelian.Name = "btnLPembelian"
        Me.btnLPembelian.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem24, Me.ButtonItem25, Me.ButtonItem26, Me.ButtonItem27})
        Me.btnLPembelian.Text = "Pembelian"
        '
        'ButtonItem24
        '
        Me.ButtonItem24.Name = "ButtonItem24"
        Me.ButtonItem24.Text = "Pembelian Header"
        '
        'ButtonItem25
        '
        Me.ButtonItem25.Name = "ButtonItem25"
        Me.ButtonItem25.Text = "Pembelian Detail"
        '
        'ButtonItem26
        '
        Me.ButtonItem26.Name = "ButtonItem26"
        Me.ButtonItem26.Text = "Pembelian Per Supplier"
        '
        'ButtonItem27
        '
        Me.ButtonItem27.Name = "ButtonItem27"
        Me.ButtonItem27.Text = "Pembelian Per Item"
        '
        'btnLPiutang
        '
        Me.btnLPiutang.AutoExpandOnClick = True
        Me.btnLPiutang.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnLPiutang.Image = CType(resources.GetObject("btnLPiutang.Image"), System.Drawing.Image)
        Me.btnLPiutang.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.btnLPiutang.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnLPiutang.Name = "btnLPiutang"
        Me.btnLPiutang.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem28, Me.ButtonItem29})
        Me.btnLPiutang.Text = "Piutang"
        '
        'ButtonItem28
        '
        Me.ButtonItem28.Name = "ButtonItem28"
        Me.ButtonItem28.Text = "Penerimaan Piutang"
        '
        'ButtonItem29
        '
        Me.ButtonItem29.Name = "ButtonItem29"
        Me.ButtonItem29.Text = "Piutang Jatuh Tempo"
        '
        'btnLHutang
        '
        Me.btnLHutang.AutoExpandOnClick = True
        Me.btnLHutang.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnLHutang.Image = CType(resources.GetObject("btnLHutang.Image"), System.Drawing.Image)
        Me.btnLHutang.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.btnLHutang.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnLHutang.Name = "btnLHutang"
        Me.btnLHutang.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem30, Me.ButtonItem31})
        Me.btnLHutang.Text = "Hutang"
        '
        'ButtonItem30
        '
        Me.ButtonItem30.Name = "ButtonItem30"
        Me.ButtonItem30.Text = "Pembayaran Hutang"
        '
        'ButtonItem31
        '
        Me.ButtonItem31.Name = "ButtonItem31"
        Me.ButtonItem31.Text = "Hutang Jatuh Tempo"
        '
        'btnLReturJual
        '
        Me.btnLReturJual.AutoExpandOnClick = True
        Me.btnLReturJual.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnLReturJual.Image = CType(resources.GetObject("btnLReturJual.Image"), System.Drawing.Image)
        Me.btnLReturJual.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.btnLReturJual.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnLReturJual.Name = "btnLReturJual"
        Me.btnLReturJual.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnLReturJual_All, Me.btnLReturJualSpecific})
        Me.btnLReturJual.Text = "Retur Penjualan"
        '
        'btnLReturJual_All
        '
        Me.btnLReturJual_All.Name = "btnLReturJual_All"
        Me.btnLReturJual_All.Text = "All Item"
        '
        'btnLReturJualSpecific
        '
        Me.btnLReturJualSpecific.Name = "btnLReturJualSpecific"
        Me.btnLReturJualSpecific.Text = "Specific Item"
        '
        'btnLReturBeli
        '
        Me.btnLReturBeli.AutoExpandOnClick = True
        Me.btnLReturBeli.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnLReturBeli.Image = CType(resources.GetObject("btnLReturBeli.Image"), System.Drawing.Image)
        Me.btnLReturBeli.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.btnLReturBeli.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnLReturBeli.Name = "btnLReturBeli"
        Me.btnLReturBeli.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnLReturBeliAll, Me.btnLReturBeliSpecific})
        Me.btnLReturBeli.Text = "Retur Pembelian"
        '
        'btnLReturBeliAll
        '
        Me.btnLReturBeliAll.Name = "btnLReturBeliAll"
        Me.btnLReturBeliAll.Text = "All Item"
        '
        'btnLReturBeliSpecific
        '
        Me.btnLReturBeliSpecific.Name = "btnLReturBeliSpecific"
        Me.btnLReturBeliSpecific.Text = "Specific Item"
        '
        'btnLPenyesuaian
        '
        Me.btnLPenyesuaian.AutoExpandOnClick = True
        Me.btnLPenyesuaian.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnLPenyesuaian.Image = CType(resources.GetObject("btnLPenyesuaian.Image"), System.Drawing.Image)
        Me.btnLPenyesuaian.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.btnLPenyesuaian.ImagePaddingHorizontal = 16
        Me.btnLPenyesuaian.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnLPenyesuaian.Name = "btnLPenyesuaian"
        Me.btnLPenyesuaian.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnPenyesuaianAll, Me.btnPenyesuaianSpecific})
        Me.btnLPenyesuaian.Text = "Penyesuaian Stock"
        '
        'btnPenyesuaianAll
        '
        Me.btnPenyesuaianAll.Name = "btnPenyesuaianAll"
        Me.btnPenyesuaianAll.Text = "All Item"
        '
        'btnPenyesuaianSpecific
        '
        Me.btnPenyesuaianSpecific.Name = "btnPenyesuaianSpecific"
        Me.btnPenyesuaianSpecific.Text = "Specific Item"
        '
        'btnLLRByHPP
        '
        Me.btnLLRByHPP.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnLLRByHPP.Image = CType(resources.GetObject("btnLLRByHPP.Image"), System.Drawing.Image)
        Me.btnLLRByHPP.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.btnLLRByHPP.ImagePaddingHorizontal = 16
        Me.btnLLRByHPP.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnLLRByHPP.Name = "btnLLRByHPP"
        Me.btnLLRByHPP.Text = "Perubahan HPP"
        '
        'btnLCustomer
        '
        Me.btnLCustomer.AutoExpandOnClick = True
        Me.btnLCustomer.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnLCustomer.Image = CType(resources.GetObject("btnLCustomer.Image"), System.Drawing.Image)
        Me.btnLCustomer.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.btnLCustomer.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnLCustomer.Name = "btnLCustomer"
        Me.btnLCustomer.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem32, Me.ButtonItem33})
        Me.btnLCustomer.Text = "Customers"
        '
        'ButtonItem32
        '
        Me.ButtonItem32.Name = "ButtonItem32"
        Me.ButtonItem32.Text = "List Customer"
        '
        'ButtonItem33
        '
        Me.ButtonItem33.Name = "ButtonItem33"
        Me.ButtonItem33.Text = "Customer Detail"
        '
        'btnLSupplier
        '
        Me.btnLSupplier.AutoExpandOnClick = True
        Me.btnLSupplier.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnLSupplier.Image = CType(resources.GetObject("btnLSupplier.Image"), System.Drawing.Image)
        Me.btnLSupplier.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.btnLSupplier.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnLSupplier.Name = "btnLSupplier"
        Me.btnLSupplier.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem34, Me.ButtonItem35})
        Me.btnLSupplier.Text = "Suppliers/Consignor"
        '
        'ButtonItem34
        '
        Me.ButtonItem34.Name = "ButtonItem34"
        Me.ButtonItem34.Text = "List Supplier"
        '
        'ButtonItem35
        '
        Me.ButtonItem35.Name = "ButtonItem35"
        Me.ButtonItem35.Text = "Supplier Detail"
        '
        'btnLStock
        '
        Me.btnLStock.AutoExpandOnClick = True
        Me.btnLStock.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnLStock.Image = CType(resources.GetObject("btnLStock.Image"), System.Drawing.Image)
        Me.btnLStock.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.btnLStock.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnLStock.Name = "btnLStock"
        Me.btnLStock.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnStock, Me.btnStockPeriodic})
        Me.btnLStock.Text = "Stock"
        '
        'btnStock
        '
        Me.btnStock.Name = "btnStock"
        Me.btnStock.Text = "Real Time Stock"
        '
        'btnStockPeriodic
        '
        Me.btnStockPeriodic.Name = "btnStockPeriodic"
        Me.btnStockPeriodic.Text = "Periodical Stock"
        '
        'btnLStockKonsinyasi
        '
        Me.btnLStockKonsinyasi.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnLStockKonsinyasi.Image = CType(resources.GetObject("btnLStockKonsinyasi.Image"), System.Drawing.Image)
        Me.btnLStockKonsinyasi.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.btnLStockKonsinyasi.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnLStockKonsinyasi.Name = "btnLStockKonsinyasi"
        Me.btnLStockKonsinyasi.Text = "Stock Konsinyasi"
        '
        'btnLStockKritis
        '
        Me.btnLStockKritis.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnLStockKritis.Image = CType(resources.GetObject("btnLStockKritis.Image"), System.Drawing.Image)
        Me.btnLStockKritis.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.btnLStockKritis.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnLStockKritis.Name = "btnLStockKritis"
        Me.btnLStockKritis.Text = "Stock Kritis"
        '
        'RibbonPanel6
        '
        Me.RibbonPanel6.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.RibbonPanel6.Controls.Add(Me.BarTools)
        Me.RibbonPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RibbonPanel6.Location = New System.Drawing.Point(0, 26)
        Me.RibbonPanel6.Name = "RibbonPanel6"
        Me.RibbonPanel6.Padding = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.RibbonPanel6.Size = New System.Drawing.Size(1030, 77)
        Me.RibbonPanel6.Style.Class = ""
        Me.RibbonPanel6.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel6.StyleMouseDown.Class = ""
        Me.RibbonPanel6.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel6.StyleMouseOver.Class = ""
        Me.RibbonPanel6.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel6.TabIndex = 6
        '
        'BarTools
        '
        Me.BarTools.AutoOverflowEnabled = True
        Me.BarTools.BackgroundMouseOverStyle.Class = ""
        Me.BarTools.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.BarTools.BackgroundStyle.Class = ""
        Me.BarTools.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.BarTools.ContainerControlProcessDialogKey = True
        Me.BarTools.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BarTools.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnPencarian, Me.btnAccountList, Me.btnSaldoAwal, Me.btnAutoJurnal, Me.btnTutupBuku, Me.btnBatalTutupBuku, Me.btnSetting, Me.btnServerSetting, Me.btnMaintenance, Me.btnAktivasi, Me.btnUpdate})
        Me.BarTools.Location = New System.Drawing.Point(3, 0)
        Me.BarTools.Name = "BarTools"
        Me.BarTools.Size = New System.Drawing.Size(1024, 74)
        Me.BarTools.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.BarTools.TabIndex = 0
        Me.BarTools.TitleStyle.Class = ""
        Me.BarTools.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.BarTools.TitleStyleMouseOver.Class = ""
        Me.BarTools.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.BarTools.TitleVisible = False
        '
        'btnPencarian
        '
        Me.btnPencarian.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnPencarian.Image = CType(resources.GetObject("btnPencarian.Image"), System.Drawing.Image)
        Me.btnPencarian.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.btnPencarian.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnPencarian.Name = "btnPencarian"
        Me.btnPencarian.Text = "Pencarian Transaksi"
        '
        'btnAccountList
        '
        Me.btnAccountList.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnAccountList.Image = CType(resources.GetObject("btnAccountList.Image"), System.Drawing.Image)
        Me.btnAccountList.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.btnAccountList.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnAccountList.Name = "btnAccountList"
        Me.btnAccountList.Text = "Account List"
        '
        'btnSaldoAwal
        '
        Me.btnSaldoAwal.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSaldoAwal.Image = CType(resources.GetObject("btnSaldoAwal.Image"), System.Drawing.Image)
        Me.btnSaldoAwal.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.btnSaldoAwal.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnSaldoAwal.Name = "btnSaldoAwal"
        Me.btnSaldoAwal.Text = "Set Saldo Awal"
        '
        'btnAutoJurnal
        '
        Me.btnAutoJurnal.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnAutoJurnal.Image = CType(resources.GetObject("btnAutoJurnal.Image"), System.Drawing.Image)
        Me.btnAutoJurnal.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.btnAutoJurnal.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnAutoJurnal.Name = "btnAutoJurnal"
        Me.btnAutoJurnal.Text = "Auto Journal"
        '
        'btnTutupBuku
        '
        Me.btnTutupBuku.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnTutupBuku.Image = CType(resources.GetObject("btnTutupBuku.Image"), System.Drawing.Image)
        Me.btnTutupBuku.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.btnTutupBuku.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnTutupBuku.Name = "btnTutupBuku"
        Me.btnTutupBuku.Text = "Tutup Buku"
        '
        'btnBatalTutupBuku
        '
        Me.btnBatalTutupBuku.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnBatalTutupBuku.Image = CType(resources.GetObject("btnBatalTutupBuku.Image"), System.Drawing.Image)
        Me.btnBatalTutupBuku.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.btnBatalTutupBuku.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnBatalTutupBuku.Name = "btnBatalTutupBuku"
        Me.btnBatalTutupBuku.Text = "Batal Tutup Buku"
        '
        'btnSetting
        '
        Me.btnSetting.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSetting.Image = CType(resources.GetObject("btnSetting.Image"), System.Drawing.Image)
        Me.btnSetting.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.btnSetting.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnSetting.Name = "btnSetting"
        Me.btnSetting.Text = "Setting"
        '
        'btnServerSetting
        '
        Me.btnServerSetting.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnServerSetting.Image = CType(resources.GetObject("btnServerSetting.Image"), System.Drawing.Image)
        Me.btnServerSetting.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.btnServerSetting.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnServerSetting.Name = "btnServerSetting"
        Me.btnServerSetting.Text = "Server Setting"
        '
        'btnMaintenance
        '
        Me.btnMaintenance.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnMaintenance.Image = CType(resources.GetObject("btnMaintenance.Image"), System.Drawing.Image)
        Me.btnMaintenance.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.btnMaintenance.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnMaintenance.Name = "btnMaintenance"
        Me.btnMaintenance.Text = "Database Maintenance"
        '
        'btnAktivasi
        '
        Me.btnAktivasi.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnAktivasi.Image = CType(resources.GetObject("btnAktivasi.Image"), System.Drawing.Image)
        Me.btnAktivasi.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.btnAktivasi.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnAktivasi.Name = "btnAktivasi"
        Me.btnAktivasi.Text = "Aktivasi"
        '
        'btnUpdate
        '
        Me.btnUpdate.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnUpdate.Image = CType(resources.GetObject("btnUpdate.Image"), System.Drawing.Image)
        Me.btnUpdate.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.btnUpdate.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Text = "Check Update"
        '
        'ribbonPanel1
        '
        Me.ribbonPanel1.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ribbonPanel1.Controls.Add(Me.BarMasterData)
        Me.ribbonPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ribbonPanel1.Location = New System.Drawing.Point(0, 26)
        Me.ribbonPanel1.Name = "ribbonPanel1"
        Me.ribbonPanel1.Padding = New System.Windows.Forms.Padding(0, 0, 0, 1)
        Me.ribbonPanel1.Size = New System.Drawing.Size(1030, 77)
        Me.ribbonPanel1.Style.Class = ""
        Me.ribbonPanel1.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ribbonPanel1.StyleMouseDown.Class = ""
        Me.ribbonPanel1.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ribbonPanel1.StyleMouseOver.Class = ""
        Me.ribbonPanel1.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ribbonPanel1.TabIndex = 1
        Me.ribbonPanel1.Visible = False
        '
        'BarMasterData
        '
        Me.BarMasterData.AutoOverflowEnabled = True
        Me.BarMasterData.BackgroundMouseOverStyle.Class = ""
        Me.BarMasterData.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.BarMasterData.BackgroundStyle.Class = ""
        Me.BarMasterData.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.BarMasterData.ContainerControlProcessDialogKey = True
        Me.BarMasterData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BarMasterData.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnBarang, Me.btnJenis, Me.btnDokter, Me.btnCustomer, Me.btnSupplier, Me.btnSalesman, Me.btnLokasi, Me.btnUser, Me.btnHakAkses, Me.btnPerusahaan, Me.btnAnggotaKoperasi})
        Me.BarMasterData.Location = New System.Drawing.Point(0, 0)
        Me.BarMasterData.Name = "BarMasterData"
        Me.BarMasterData.Size = New System.Drawing.Size(1030, 76)
        Me.BarMasterData.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.BarMasterData.TabIndex = 0
        Me.BarMasterData.TitleStyle.Class = ""
        Me.BarMasterData.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.BarMasterData.TitleStyleMouseOver.Class = ""
        Me.BarMasterData.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.BarMasterData.TitleVisible = False
        '
        'btnBarang
        '
        Me.btnBarang.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnBarang.Image = CType(resources.GetObject("btnBarang.Image"), System.Drawing.Image)
        Me.btnBarang.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.btnBarang.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnBarang.Name = "btnBarang"
        Me.btnBarang.Text = "Obat"
        '
        'btnJenis
        '
        Me.btnJenis.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnJenis.Image = CType(resources.GetObject("btnJenis.Image"), System.Drawing.Image)
        Me.btnJenis.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.btnJenis.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnJenis.Name = "btnJenis"
        Me.btnJenis.Text = "Jenis Obat"
        '
        'btnDokter
        '
        Me.btnDokter.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnDokter.Image = CType(resources.GetObject("btnDokter.Image"), System.Drawing.Image)
        Me.btnDokter.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.btnDokter.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnDokter.Name = "btnDokter"
        Me.btnDokter.Text = "Dokter"
        '
        'btnCustomer
        '
        Me.btnCustomer.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnCustomer.Image = CType(resources.GetObject("btnCustomer.Image"), System.Drawing.Image)
        Me.btnCustomer.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.btnCustomer.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnCustomer.Name = "btnCustomer"
        Me.btnCustomer.Text = "Customers/Member"
        '
        'btnSupplier
        '
        Me.btnSupplier.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSupplier.Image = CType(resources.GetObject("btnSupplier.Image"), System.Drawing.Image)
        Me.btnSupplier.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.btnSupplier.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnSupplier.Name = "btnSupplier"
        Me.btnSupplier.Text = "Suppliers/Consignor"
        '
        'btnSalesman
        '
        Me.btnSalesman.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSalesman.Image = CType(resources.GetObject("btnSalesman.Image"), System.Drawing.Image)
        Me.btnSalesman.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.btnSalesman.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnSalesman.Name = "btnSalesman"
        Me.btnSalesman.Text = "Salesman"
        '
        'btnLokasi
        '
        Me.btnLokasi.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnLokasi.Image = CType(resources.GetObject("btnLokasi.Image"), System.Drawing.Image)
        Me.btnLokasi.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.btnLokasi.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnLokasi.Name = "btnLokasi"
        Me.btnLokasi.Text = "Lokasi/Gudang"
        '
        'btnUser
        '
        Me.btnUser.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnUser.Image = CType(resources.GetObject("btnUser.Image"), System.Drawing.Image)
        Me.btnUser.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.btnUser.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnUser.Name = "btnUser"
        Me.btnUser.Text = "Users"
        '
        'btnHakAkses
        '
        Me.btnHakAkses.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnHakAkses.Image = CType(resources.GetObject("btnHakAkses.Image"), System.Drawing.Image)
        Me.btnHakAkses.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.btnHakAkses.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnHakAkses.Name = "btnHakAkses"
        Me.btnHakAkses.Text = "Hak Akses"
        '
        'btnPerusahaan
        '
        Me.btnPerusahaan.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnPerusahaan.Image = CType(resources.GetObject("btnPerusahaan.Image"), System.Drawing.Image)
        Me.btnPerusahaan.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.btnPerusahaan.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnPerusahaan.Name = "btnPerusahaan"
        Me.btnPerusahaan.Text = "Perusahaan"
        '
        'btnAnggotaKoperasi
        '
        Me.btnAnggotaKoperasi.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnAnggotaKoperasi.Image = CType(resources.GetObject("btnAnggotaKoperasi.Image"), System.Drawing.Image)
        Me.btnAnggotaKoperasi.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.btnAnggotaKoperasi.ImagePaddingHorizontal = 16
        Me.btnAnggotaKoperasi.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnAnggotaKoperasi.Name = "btnAnggotaKoperasi"
        Me.btnAnggotaKoperasi.Text = "Anggota Koperasi"
        '
        'RibbonPanel3
        '
        Me.RibbonPanel3.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.RibbonPanel3.Controls.Add(Me.BarTransaksiAkuntansi)
        Me.RibbonPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RibbonPanel3.Location = New System.Drawing.Point(0, 26)
        Me.RibbonPanel3.Name = "RibbonPanel3"
        Me.RibbonPanel3.Padding = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.RibbonPanel3.Size = New System.Drawing.Size(1030, 77)
        Me.RibbonPanel3.Style.Class = ""
        Me.RibbonPanel3.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel3.StyleMouseDown.Class = ""
        Me.RibbonPanel3.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel3.StyleMouseOver.Class = ""
        Me.RibbonPanel3.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel3.TabIndex = 3
        Me.RibbonPanel3.Visible = False
        '
        'BarTransaksiAkuntansi
        '
        Me.BarTransaksiAkuntansi.AutoOverflowEnabled = True
        Me.BarTransaksiAkuntansi.BackgroundMouseOverStyle.Class = ""
        Me.BarTransaksiAkuntansi.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.BarTransaksiAkuntansi.BackgroundStyle.Class = ""
        Me.BarTransaksiAkuntansi.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.BarTransaksiAkuntansi.ContainerControlProcessDialogKey = True
        Me.BarTransaksiAkuntansi.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BarTransaksiAkuntansi.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnKasMasuk, Me.btnKasKeluar, Me.btnMutasi, Me.btnNonKas, Me.btnJum})
        Me.BarTransaksiAkuntansi.Location = New System.Drawing.Point(3, 0)
        Me.BarTransaksiAkuntansi.Name = "BarTransaksiAkuntansi"
        Me.BarTransaksiAkuntansi.Size = New System.Drawing.Size(1024, 74)
        Me.BarTransaksiAkuntansi.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.BarTransaksiAkuntansi.TabIndex = 0
        Me.BarTransaksiAkuntansi.TitleStyle.Class = ""
        Me.BarTransaksiAkuntansi.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.BarTransaksiAkuntansi.TitleStyleMouseOver.Class = ""
        Me.BarTransaksiAkuntansi.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.BarTransaksiAkuntansi.TitleVisible = False
        '
        'btnKasMasuk
        '
        Me.btnKasMasuk.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnKasMasuk.Image = CType(resources.GetObject("btnKasMasuk.Image"), System.Drawing.Image)
        Me.btnKasMasuk.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.btnKasMasuk.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnKasMasuk.Name = "btnKasMasuk"
        Me.btnKasMasuk.Text = "Kas/Bank Masuk"
        '
        'btnKasKeluar
        '
        Me.btnKasKeluar.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnKasKeluar.Image = CType(resources.GetObject("btnKasKeluar.Image"), System.Drawing.Image)
        Me.btnKasKeluar.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.btnKasKeluar.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnKasKeluar.Name = "btnKasKeluar"
        Me.btnKasKeluar.Text = "Kas/Bank Keluar"
        '
        'btnMutasi
        '
        Me.btnMutasi.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnMutasi.Image = CType(resources.GetObject("btnMutasi.Image"), System.Drawing.Image)
        Me.btnMutasi.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.btnMutasi.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnMutasi.Name = "btnMutasi"
        Me.btnMutasi.Text = "Mutasi Kas/Bank"
        '
        'btnNonKas
        '
        Me.btnNonKas.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnNonKas.Image = CType(resources.GetObject("btnNonKas.Image"), System.Drawing.Image)
        Me.btnNonKas.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.btnNonKas.ImagePaddingHorizontal = 16
        Me.btnNonKas.ImagePaddingVertical = 8
        Me.btnNonKas.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnNonKas.Name = "btnNonKas"
        Me.btnNonKas.Text = "Non Kas"
        '
        'btnJum
        '
        Me.btnJum.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnJum.Image = CType(resources.GetObject("btnJum.Image"), System.Drawing.Image)
        Me.btnJum.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.btnJum.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnJum.Name = "btnJum"
        Me.btnJum.Text = "Jurnal Umum"
        '
        'RibbonPanel5
        '
        Me.RibbonPanel5.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.RibbonPanel5.Controls.Add(Me.BarLaporanAkuntansi)
        Me.RibbonPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RibbonPanel5.Location = New System.Drawing.Point(0, 26)
        Me.RibbonPanel5.Name = "RibbonPanel5"
        Me.RibbonPanel5.Padding = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.RibbonPanel5.Size = New System.Drawing.Size(1030, 77)
        Me.RibbonPanel5.Style.Class = ""
        Me.RibbonPanel5.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel5.StyleMouseDown.Class = ""
        Me.RibbonPanel5.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel5.StyleMouseOver.Class = ""
        Me.RibbonPanel5.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel5.TabIndex = 5
        Me.RibbonPanel5.Visible = False
        '
        'BarLaporanAkuntansi
        '
        Me.BarLaporanAkuntansi.AutoOverflowEnabled = True
        Me.BarLaporanAkuntansi.BackgroundMouseOverStyle.Class = ""
        Me.BarLaporanAkuntansi.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.BarLaporanAkuntansi.BackgroundStyle.Class = ""
        Me.BarLaporanAkuntansi.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.BarLaporanAkuntansi.ContainerControlProcessDialogKey = True
        Me.BarLaporanAkuntansi.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BarLaporanAkuntansi.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnLAKas, Me.btnLAJUM, Me.btnLABB, Me.btnLAKeuangan})
        Me.BarLaporanAkuntansi.Location = New System.Drawing.Point(3, 0)
        Me.BarLaporanAkuntansi.Name = "BarLaporanAkuntansi"
        Me.BarLaporanAkuntansi.Size = New System.Drawing.Size(1024, 74)
        Me.BarLaporanAkuntansi.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.BarLaporanAkuntansi.TabIndex = 0
        Me.BarLaporanAkuntansi.TitleStyle.Class = ""
        Me.BarLaporanAkuntansi.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.BarLaporanAkuntansi.TitleStyleMouseOver.Class = ""
        Me.BarLaporanAkuntansi.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.BarLaporanAkuntansi.TitleVisible = False
        '
        'btnLAKas
        '
        Me.btnLAKas.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnLAKas.Image = CType(resources.GetObject("btnLAKas.Image"), System.Drawing.Image)
        Me.btnLAKas.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.btnLAKas.ImagePaddingHorizontal = 16
        Me.btnLAKas.ImagePaddingVertical = 8
        Me.btnLAKas.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnLAKas.Name = "btnLAKas"
        Me.btnLAKas.Text = "Kas Harian"
        '
        'btnLAJUM
        '
        Me.btnLAJUM.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnLAJUM.Image = CType(resources.GetObject("btnLAJUM.Image"), System.Drawing.Image)
        Me.btnLAJUM.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.btnLAJUM.ImagePaddingHorizontal = 16
        Me.btnLAJUM.ImagePaddingVertical = 8
        Me.btnLAJUM.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnLAJUM.Name = "btnLAJUM"
        Me.btnLAJUM.Text = "Jurnal Umum"
        '
        'btnLABB
        '
        Me.btnLABB.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnLABB.Image = CType(resources.GetObject("btnLABB.Image"), System.Drawing.Image)
        Me.btnLABB.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.btnLABB.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnLABB.Name = "btnLABB"
        Me.btnLABB.Text = "Buku Besar"
        '
        'btnLAKeuangan
        '
        Me.btnLAKeuangan.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnLAKeuangan.Image = CType(resources.GetObject("btnLAKeuangan.Image"), System.Drawing.Image)
        Me.btnLAKeuangan.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.btnLAKeuangan.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnLAKeuangan.Name = "btnLAKeuangan"
        Me.btnLAKeuangan.Text = "Laporan Keuangan"
        '
        'RibbonPanel7
        '
        Me.RibbonPanel7.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.RibbonPanel7.Controls.Add(Me.BarLaporanKasir)
        Me.RibbonPanel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RibbonPanel7.Location = New System.Drawing.Point(0, 26)
        Me.RibbonPanel7.Name = "RibbonPanel7"
        Me.RibbonPanel7.Padding = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.RibbonPanel7.Size = New System.Drawing.Size(1030, 77)
        Me.RibbonPanel7.Style.Class = ""
        Me.RibbonPanel7.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel7.StyleMouseDown.Class = ""
        Me.RibbonPanel7.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel7.StyleMouseOver.Class = ""
        Me.RibbonPanel7.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel7.TabIndex = 7
        Me.RibbonPanel7.Visible = False
        '
        'BarLaporanKasir
        '
        Me.BarLaporanKasir.AutoOverflowEnabled = True
        Me.BarLaporanKasir.BackgroundMouseOverStyle.Class = ""
        Me.BarLaporanKasir.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.BarLaporanKasir.BackgroundStyle.Class = ""
        Me.BarLaporanKasir.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.BarLaporanKasir.ContainerControlProcessDialogKey = True
        Me.BarLaporanKasir.Dock = System.Windows.Forms.DockStyle.Left
        Me.BarLaporanKasir.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnLKPenjualan, Me.btnLKKasHarian})
        Me.BarLaporanKasir.Location = New System.Drawing.Point(3, 0)
        Me.BarLaporanKasir.Name = "BarLaporanKasir"
        Me.BarLaporanKasir.Size = New System.Drawing.Size(141, 74)
        Me.BarLaporanKasir.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.BarLaporanKasir.TabIndex = 0
        Me.BarLaporanKasir.TitleStyle.Class = ""
        Me.BarLaporanKasir.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.BarLaporanKasir.TitleStyleMouseOver.Class = ""
        Me.BarLaporanKasir.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.BarLaporanKasir.TitleVisible = False
        '
        'btnLKPenjualan
        '
        Me.btnLKPenjualan.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnLKPenjualan.Image = CType(resources.GetObject("btnLKPenjualan.Image"), System.Drawing.Image)
        Me.btnLKPenjualan.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.btnLKPenjualan.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnLKPenjualan.Name = "btnLKPenjualan"
        Me.btnLKPenjualan.Text = "Total Penjualan"
        '
        'btnLKKasHarian
        '
        Me.btnLKKasHarian.AutoExpandOnClick = True
        Me.btnLKKasHarian.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnLKKasHarian.Image = CType(resources.GetObject("btnLKKasHarian.Image"), System.Drawing.Image)
        Me.btnLKKasHarian.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.btnLKKasHarian.ImagePaddingHorizontal = 16
        Me.btnLKKasHarian.ImagePaddingVertical = 8
        Me.btnLKKasHarian.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnLKKasHarian.Name = "btnLKKasHarian"
        Me.btnLKKasHarian.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnLKasirHeader, Me.btnLKasirHeaderDetail})
        Me.btnLKKasHarian.Text = "Daftar Penjualan"
        '
        'btnLKasirHeader
        '
        Me.btnLKasirHeader.Name = "btnLKasirHeader"
        Me.btnLKasirHeader.Text = "Penjualan Header"
        '
        'btnLKasirHeaderDetail
        '
        Me.btnLKasirHeaderDetail.Name = "btnLKasirHeaderDetail"
        Me.btnLKasirHeaderDetail.Text = "Penjualan Header Detail"
        '
        'TabMasterData
        '
        Me.TabMasterData.Name = "TabMasterData"
        Me.TabMasterData.Panel = Me.ribbonPanel1
        Me.TabMasterData.Text = "Master Data"
        '
        'tabTransaksi
        '
        Me.tabTransaksi.Name = "tabTransaksi"
        Me.tabTransaksi.Panel = Me.RibbonPanel2
        Me.tabTransaksi.Text = "Transaksi"
        '
        'tabTransaksiAkuntansi
        '
        Me.tabTransaksiAkuntansi.Name = "tabTransaksiAkuntansi"
        Me.tabTransaksiAkuntansi.Panel = Me.RibbonPanel3
        Me.tabTransaksiAkuntansi.Text = "Transaksi Akuntansi"
        '
        'TabLaporan
        '
        Me.TabLaporan.Name = "TabLaporan"
        Me.TabLaporan.Panel = Me.RibbonPanel4
        Me.TabLaporan.Text = "Laporan"
        '
        'TabLaporanKasir
        '
        Me.TabLaporanKasir.Name = "TabLaporanKasir"
        Me.TabLaporanKasir.Panel = Me.RibbonPanel7
        Me.TabLaporanKasir.Text = "Laporan Kasir"
        '
        'TabLaporanAkuntansi
        '
        Me.TabLaporanAkuntansi.Name = "TabLaporanAkuntansi"
        Me.TabLaporanAkuntansi.Panel = Me.RibbonPanel5
        Me.TabLaporanAkuntansi.Text = "Laporan Akuntansi"
        '
        'TabTools
        '
        Me.TabTools.Checked = True
        Me.TabTools.Name = "TabTools"
        Me.TabTools.Panel = Me.RibbonPanel6
        Me.TabTools.Text = "Tools"
        '
        'btnHelp
        '
        Me.btnHelp.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnHelp.Image = CType(resources.GetObject("btnHelp.Image"), System.Drawing.Image)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Text = "Bantuan"
        '
        'btnOSK
        '
        Me.btnOSK.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnOSK.Image = CType(resources.GetObject("btnOSK.Image"), System.Drawing.Image)
        Me.btnOSK.ImageFixedSize = New System.Drawing.Size(16, 16)
        Me.btnOSK.Name = "btnOSK"
        Me.btnOSK.Text = "On Screen Keyboard"
        '
        'btnExit
        '
        Me.btnExit.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnExit.Image = CType(resources.GetObject("btnExit.Image"), System.Drawing.Image)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Text = "Exit"
        '
        'StyleManager
        '
        Me.StyleManager.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2007Blue
        Me.StyleManager.MetroColorParameters = New DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters(System.Drawing.Color.White, System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(26, Byte), Integer)))
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem8, Me.ToolStripMenuItem9, Me.ToolStripMenuItem10, Me.ToolStripMenuItem11, Me.ToolStripMenuItem12, Me.ToolStripMenuItem13, Me.ToolStripMenuItem14, Me.ToolStripMenuItem15, Me.ToolStripMenuItem16})
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(240, 22)
        Me.ToolStripMenuItem5.Text = "Penjualan"
        Me.ToolStripMenuItem5.ToolTipText = "Laporan Penjualan per periode"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(250, 22)
        Me.ToolStripMenuItem8.Text = "Penjualan Header"
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(250, 22)
        Me.ToolStripMenuItem9.Text = "Penjualan Detail"
        Me.ToolStripMenuItem9.ToolTipText = "Laporan Penjuan Periodic Yang Dikelompokkan Berdasarkan Tanggal Penjualan"
        '
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.Size = New System.Drawing.Size(250, 22)
        Me.ToolStripMenuItem10.Text = "Penjualan Per Customer"
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(250, 22)
        Me.ToolStripMenuItem11.Text = "Penjualan Detail Itemized"
        Me.ToolStripMenuItem11.ToolTipText = "Laporan Penjuan Periodic Yang Dikelompokkan Berdasarkan Barang"
        '
        'ToolStripMenuItem12
        '
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        Me.ToolStripMenuItem12.Size = New System.Drawing.Size(250, 22)
        Me.ToolStripMenuItem12.Text = "Penjualan Berdasarkan Pengguna"
        '
        'ToolStripMenuItem13
        '
        Me.ToolStripMenuItem13.Name = "ToolStripMenuItem13"
        Me.ToolStripMenuItem13.Size = New System.Drawing.Size(250, 22)
        Me.ToolStripMenuItem13.Text = "Penjualan Per Item"
        Me.ToolStripMenuItem13.ToolTipText = "Laporan Penjuan Periodic Barang Tertentu"
        '
        'ToolStripMenuItem14
        '
        Me.ToolStripMenuItem14.Name = "ToolStripMenuItem14"
        Me.ToolStripMenuItem14.Size = New System.Drawing.Size(250, 22)
        Me.ToolStripMenuItem14.Text = "Penjualan Berdasarkan Jenis"
        '
        'ToolStripMenuItem15
        '
        Me.ToolStripMenuItem15.Name = "ToolStripMenuItem15"
        Me.ToolStripMenuItem15.Size = New System.Drawing.Size(250, 22)
        Me.ToolStripMenuItem15.Text = "Top Sales"
        Me.ToolStripMenuItem15.ToolTipText = "Laporan  Penjuan  Item Terbanyak Pada Periode Tertentu"
        '
        'ToolStripMenuItem16
        '
        Me.ToolStripMenuItem16.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem17, Me.ToolStripMenuItem18})
        Me.ToolStripMenuItem16.Name = "ToolStripMenuItem16"
        Me.ToolStripMenuItem16.Size = New System.Drawing.Size(250, 22)
        Me.ToolStripMenuItem16.Text = "Penjualan Konsinyasi"
        '
        'ToolStripMenuItem17
        '
        Me.ToolStripMenuItem17.Name = "ToolStripMenuItem17"
        Me.ToolStripMenuItem17.Size = New System.Drawing.Size(149, 22)
        Me.ToolStripMenuItem17.Text = "All Consignor"
        '
        'ToolStripMenuItem18
        '
        Me.ToolStripMenuItem18.Name = "ToolStripMenuItem18"
        Me.ToolStripMenuItem18.Size = New System.Drawing.Size(149, 22)
        Me.ToolStripMenuItem18.Text = "Per Consignor"
        '
        'ToolStripMenuItem19
        '
        Me.ToolStripMenuItem19.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem20, Me.ToolStripMenuItem21, Me.ToolStripMenuItem22, Me.ToolStripMenuItem23})
        Me.ToolStripMenuItem19.Name = "ToolStripMenuItem19"
        Me.ToolStripMenuItem19.Size = New System.Drawing.Size(240, 22)
        Me.ToolStripMenuItem19.Text = "Pembelian"
        Me.ToolStripMenuItem19.ToolTipText = "Laporan Pembelian per periode"
        '
        'ToolStripMenuItem20
        '
        Me.ToolStripMenuItem20.Name = "ToolStripMenuItem20"
        Me.ToolStripMenuItem20.Size = New System.Drawing.Size(137, 22)
        Me.ToolStripMenuItem20.Text = "Header"
        '
        'ToolStripMenuItem21
        '
        Me.ToolStripMenuItem21.Name = "ToolStripMenuItem21"
        Me.ToolStripMenuItem21.Size = New System.Drawing.Size(137, 22)
        Me.ToolStripMenuItem21.Text = "Detail"
        '
        'ToolStripMenuItem22
        '
        Me.ToolStripMenuItem22.Name = "ToolStripMenuItem22"
        Me.ToolStripMenuItem22.Size = New System.Drawing.Size(137, 22)
        Me.ToolStripMenuItem22.Text = "Per Supplier"
        '
        'ToolStripMenuItem23
        '
        Me.ToolStripMenuItem23.Name = "ToolStripMenuItem23"
        Me.ToolStripMenuItem23.Size = New System.Drawing.Size(137, 22)
        Me.ToolStripMenuItem23.Text = "Per Item"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(237, 6)
        '
        'ToolStripMenuItem24
        '
        Me.ToolStripMenuItem24.Name = "ToolStripMenuItem24"
        Me.ToolStripMenuItem24.Size = New System.Drawing.Size(240, 22)
        Me.ToolStripMenuItem24.Text = "Penerimaan Piutang"
        Me.ToolStripMenuItem24.ToolTipText = "Laporan penerimaan Piutang per periode"
        '
        'ToolStripMenuItem25
        '
        Me.ToolStripMenuItem25.Name = "ToolStripMenuItem25"
        Me.ToolStripMenuItem25.Size = New System.Drawing.Size(240, 22)
        Me.ToolStripMenuItem25.Text = "Piutang Jatuh Tempo"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(237, 6)
        '
        'ToolStripMenuItem26
        '
        Me.ToolStripMenuItem26.Name = "ToolStripMenuItem26"
        Me.ToolStripMenuItem26.Size = New System.Drawing.Size(240, 22)
        Me.ToolStripMenuItem26.Text = "Pembayaran Hutang"
        Me.ToolStripMenuItem26.ToolTipText = "Laporan pembayaran Hutang per periode."
        '
        'ToolStripMenuItem27
        '
        Me.ToolStripMenuItem27.Name = "ToolStripMenuItem27"
        Me.ToolStripMenuItem27.Size = New System.Drawing.Size(240, 22)
        Me.ToolStripMenuItem27.Text = "Hutang Jatuh Tempo"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(237, 6)
        '
        'ToolStripMenuItem28
        '
        Me.ToolStripMenuItem28.Name = "ToolStripMenuItem28"
        Me.ToolStripMenuItem28.Size = New System.Drawing.Size(240, 22)
        Me.ToolStripMenuItem28.Text = "Retur Penjualan"
        Me.ToolStripMenuItem28.ToolTipText = "Laporan Retur Penjualan"
        '
        'ToolStripMenuItem29
        '
        Me.ToolStripMenuItem29.Name = "ToolStripMenuItem29"
        Me.ToolStripMenuItem29.Size = New System.Drawing.Size(240, 22)
        Me.ToolStripMenuItem29.Text = "Retur Pembelian"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(237, 6)
        '
        'ToolStripMenuItem30
        '
        Me.ToolStripMenuItem30.Name = "ToolStripMenuItem30"
        Me.ToolStripMenuItem30.Size = New System.Drawing.Size(240, 22)
        Me.ToolStripMenuItem30.Text = "Penyesuaian Stock"
        '
        'ToolStripMenuItem31
        '
        Me.ToolStripMenuItem31.Name = "ToolStripMenuItem31"
        Me.ToolStripMenuItem31.Size = New System.Drawing.Size(240, 22)
        Me.ToolStripMenuItem31.Text = "L/R Akibat Perubahan HPP"
        Me.ToolStripMenuItem31.ToolTipText = "Laporan Rugi Laba yang diakibatkan oleh naik atau turunnya" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Harga Pokok Barang yang tersedia dalam Stok"
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        Me.ToolStripSeparator18.Size = New System.Drawing.Size(237, 6)
        '
        'ToolStripMenuItem32
        '
        Me.ToolStripMenuItem32.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem33, Me.ToolStripMenuItem34})
        Me.ToolStripMenuItem32.Name = "ToolStripMenuItem32"
        Me.ToolStripMenuItem32.Size = New System.Drawing.Size(240, 22)
        Me.ToolStripMenuItem32.Text = "Customers"
        '
        'ToolStripMenuItem33
        '
        Me.ToolStripMenuItem33.Name = "ToolStripMenuItem33"
        Me.ToolStripMenuItem33.Size = New System.Drawing.Size(159, 22)
        Me.ToolStripMenuItem33.Text = "List Customers"
        Me.ToolStripMenuItem33.ToolTipText = "Laporan Daftar Pelanggan"
        '
        'ToolStripMenuItem34
        '
        Me.ToolStripMenuItem34.Name = "ToolStripMenuItem34"
        Me.ToolStripMenuItem34.Size = New System.Drawing.Size(159, 22)
        Me.ToolStripMenuItem34.Text = "Customer Detail"
        Me.ToolStripMenuItem34.ToolTipText = "Laporan Penlanggan secara mendetail"
        '
        'ToolStripMenuItem35
        '
        Me.ToolStripMenuItem35.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem36, Me.ToolStripMenuItem37})
        Me.ToolStripMenuItem35.Name = "ToolStripMenuItem35"
        Me.ToolStripMenuItem35.Size = New System.Drawing.Size(240, 22)
        Me.ToolStripMenuItem35.Text = "Suppliers"
        Me.ToolStripMenuItem35.ToolTipText = "Laporan Daftar Supplier"
        '
        'ToolStripMenuItem36
        '
        Me.ToolStripMenuItem36.Name = "ToolStripMenuItem36"
        Me.ToolStripMenuItem36.Size = New System.Drawing.Size(150, 22)
        Me.ToolStripMenuItem36.Text = "List Suppliers"
        Me.ToolStripMenuItem36.ToolTipText = "Laporan Daftar Supplier"
        '
        'ToolStripMenuItem37
        '
        Me.ToolStripMenuItem37.Name = "ToolStripMenuItem37"
        Me.ToolStripMenuItem37.Size = New System.Drawing.Size(150, 22)
        Me.ToolStripMenuItem37.Text = "Supplier Detail"
        Me.ToolStripMenuItem37.ToolTipText = "Laporan Supplier secara mendetail"
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        Me.ToolStripSeparator19.Size = New System.Drawing.Size(237, 6)
        '
        'ToolStripMenuItem38
        '
        Me.ToolStripMenuItem38.Name = "ToolStripMenuItem38"
        Me.ToolStripMenuItem38.Size = New System.Drawing.Size(240, 22)
        Me.ToolStripMenuItem38.Text = "Stock"
        Me.ToolStripMenuItem38.ToolTipText = "Laporan Persediaan Barang /Stok"
        '
        'ToolStripMenuItem39
        '
        Me.ToolStripMenuItem39.Name = "ToolStripMenuItem39"
        Me.ToolStripMenuItem39.Size = New System.Drawing.Size(240, 22)
        Me.ToolStripMenuItem39.Text = "Stock Kritis"
        '
        'ToolStripMenuItem40
        '
        Me.ToolStripMenuItem40.Name = "ToolStripMenuItem40"
        Me.ToolStripMenuItem40.Size = New System.Drawing.Size(240, 22)
        Me.ToolStripMenuItem40.Text = "Stock Konsinyasi"
        '
        'ToolStripMenuItem41
        '
        Me.ToolStripMenuItem41.Name = "ToolStripMenuItem41"
        Me.ToolStripMenuItem41.Size = New System.Drawing.Size(240, 22)
        Me.ToolStripMenuItem41.Text = "Lembar Perhitungan Stock Fisik"
        '
        'SP
        '
        Me.SP.PortName = "COM7"
        '
        'btnExits
        '
        Me.btnExits.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExits.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExits.Location = New System.Drawing.Point(955, 707)
        Me.btnExits.Name = "btnExits"
        Me.btnExits.Size = New System.Drawing.Size(75, 23)
        Me.btnExits.TabIndex = 21
        Me.btnExits.Text = "Exit"
        Me.btnExits.UseVisualStyleBackColor = True
        '
        'ItemContainer2
        '
        Me.ItemContainer2.BackgroundStyle.Class = "RibbonFileMenuTwoColumnContainer"
        Me.ItemContainer2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer2.ItemSpacing = 0
        Me.ItemContainer2.Name = "ItemContainer2"
        Me.ItemContainer2.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer3, Me.GalleryContainer1})
        '
        'ItemContainer3
        '
        Me.ItemContainer3.BackgroundStyle.Class = "RibbonFileMenuColumnOneContainer"
        Me.ItemContainer3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer3.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer3.MinimumSize = New System.Drawing.Size(120, 0)
        Me.ItemContainer3.Name = "ItemContainer3"
        Me.ItemContainer3.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem2, Me.ButtonItem3, Me.ButtonItem4, Me.ButtonItem5, Me.ButtonItem6, Me.ButtonItem7})
        '
        'ButtonItem2
        '
        Me.ButtonItem2.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ButtonItem2.Image = CType(resources.GetObject("ButtonItem2.Image"), System.Drawing.Image)
        Me.ButtonItem2.Name = "ButtonItem2"
        Me.ButtonItem2.SubItemsExpandWidth = 24
        Me.ButtonItem2.Text = "&New"
        '
        'ButtonItem3
        '
        Me.ButtonItem3.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ButtonItem3.Image = CType(resources.GetObject("ButtonItem3.Image"), System.Drawing.Image)
        Me.ButtonItem3.Name = "ButtonItem3"
        Me.ButtonItem3.SubItemsExpandWidth = 24
        Me.ButtonItem3.Text = "&Open..."
        '
        'ButtonItem4
        '
        Me.ButtonItem4.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ButtonItem4.Image = CType(resources.GetObject("ButtonItem4.Image"), System.Drawing.Image)
        Me.ButtonItem4.Name = "ButtonItem4"
        Me.ButtonItem4.SubItemsExpandWidth = 24
        Me.ButtonItem4.Text = "&Save..."
        '
        'ButtonItem5
        '
        Me.ButtonItem5.BeginGroup = True
        Me.ButtonItem5.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ButtonItem5.Image = CType(resources.GetObject("ButtonItem5.Image"), System.Drawing.Image)
        Me.ButtonItem5.Name = "ButtonItem5"
        Me.ButtonItem5.SubItemsExpandWidth = 24
        Me.ButtonItem5.Text = "S&hare..."
        '
        'ButtonItem6
        '
        Me.ButtonItem6.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ButtonItem6.Image = CType(resources.GetObject("ButtonItem6.Image"), System.Drawing.Image)
        Me.ButtonItem6.Name = "ButtonItem6"
        Me.ButtonItem6.SubItemsExpandWidth = 24
        Me.ButtonItem6.Text = "&Print..."
        '
        'ButtonItem7
        '
        Me.ButtonItem7.BeginGroup = True
        Me.ButtonItem7.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ButtonItem7.Image = CType(resources.GetObject("ButtonItem7.Image"), System.Drawing.Image)
        Me.ButtonItem7.Name = "ButtonItem7"
        Me.ButtonItem7.SubItemsExpandWidth = 24
        Me.ButtonItem7.Text = "&Close"
        '
        'GalleryContainer1
        '
        Me.GalleryContainer1.BackgroundStyle.Class = "RibbonFileMenuColumnTwoContainer"
        Me.GalleryContainer1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.GalleryContainer1.EnableGalleryPopup = False
        Me.GalleryContainer1.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.GalleryContainer1.MinimumSize = New System.Drawing.Size(180, 240)
        Me.GalleryContainer1.MultiLine = False
        Me.GalleryContainer1.Name = "GalleryContainer1"
        Me.GalleryContainer1.PopupUsesStandardScrollbars = False
        Me.GalleryContainer1.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.labelItem8, Me.ButtonItem8, Me.ButtonItem9, Me.ButtonItem10, Me.ButtonItem11})
        '
        'labelItem8
        '
        Me.labelItem8.BorderSide = DevComponents.DotNetBar.eBorderSide.Bottom
        Me.labelItem8.BorderType = DevComponents.DotNetBar.eBorderType.Etched
        Me.labelItem8.CanCustomize = False
        Me.labelItem8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelItem8.Name = "labelItem8"
        Me.labelItem8.PaddingBottom = 2
        Me.labelItem8.PaddingTop = 2
        Me.labelItem8.Stretch = True
        Me.labelItem8.Text = "Recent Documents"
        '
        'ButtonItem8
        '
        Me.ButtonItem8.Name = "ButtonItem8"
        Me.ButtonItem8.Text = "&1. Short News 5-7.rtf"
        '
        'ButtonItem9
        '
        Me.ButtonItem9.Name = "ButtonItem9"
        Me.ButtonItem9.Text = "&2. Prospect Email.rtf"
        '
        'ButtonItem10
        '
        Me.ButtonItem10.Name = "ButtonItem10"
        Me.ButtonItem10.Text = "&3. Customer Email.rtf"
        '
        'ButtonItem11
        '
        Me.ButtonItem11.Name = "ButtonItem11"
        Me.ButtonItem11.Text = "&4. example.rtf"
        '
        'ItemContainer4
        '
        Me.ItemContainer4.BackgroundStyle.Class = "RibbonFileMenuBottomContainer"
        Me.ItemContainer4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer4.HorizontalItemAlignment = DevComponents.DotNetBar.eHorizontalItemsAlignment.Right
        Me.ItemContainer4.Name = "ItemContainer4"
        Me.ItemContainer4.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem12, Me.ButtonItem13})
        '
        'ButtonItem12
        '
        Me.ButtonItem12.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ButtonItem12.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButtonItem12.Image = CType(resources.GetObject("ButtonItem12.Image"), System.Drawing.Image)
        Me.ButtonItem12.Name = "ButtonItem12"
        Me.ButtonItem12.SubItemsExpandWidth = 24
        Me.ButtonItem12.Text = "Opt&ions"
        '
        'ButtonItem13
        '
        Me.ButtonItem13.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ButtonItem13.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButtonItem13.Image = CType(resources.GetObject("ButtonItem13.Image"), System.Drawing.Image)
        Me.ButtonItem13.Name = "ButtonItem13"
        Me.ButtonItem13.SubItemsExpandWidth = 24
        Me.ButtonItem13.Text = "E&xit"
        '
        'Office2007StartButton1
        '
        Me.Office2007StartButton1.AutoExpandOnClick = True
        Me.Office2007StartButton1.CanCustomize = False
        Me.Office2007StartButton1.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.Office2007StartButton1.Image = CType(resources.GetObject("Office2007StartButton1.Image"), System.Drawing.Image)
        Me.Office2007StartButton1.ImageFixedSize = New System.Drawing.Size(16, 16)
        Me.Office2007StartButton1.ImagePaddingHorizontal = 0
        Me.Office2007StartButton1.ImagePaddingVertical = 0
        Me.Office2007StartButton1.Name = "Office2007StartButton1"
        Me.Office2007StartButton1.ShowSubItems = False
        Me.Office2007StartButton1.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer1})
        Me.Office2007StartButton1.Text = "&File"
        '
        'ItemContainer1
        '
        Me.ItemContainer1.BackgroundStyle.Class = "RibbonFileMenuContainer"
        Me.ItemContainer1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer1.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer1.Name = "ItemContainer1"
        Me.ItemContainer1.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer2, Me.ItemContainer4})
        '
        'MDI_Parent
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnExits
        Me.ClientSize = New System.Drawing.Size(1030, 730)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnExits)
        Me.Controls.Add(Me.ribbonControl)
        Me.Controls.Add(Me.StatusStrip)
        Me.Controls.Add(Me.MenuStrip)
        Me.DoubleBuffered = True
        Me.EnableGlass = False
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.Name = "MDI_Parent"
        Me.Text = "APOTEK"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.ribbonControl.ResumeLayout(False)
        Me.ribbonControl.PerformLayout()
        Me.RibbonPanel2.ResumeLayout(False)
        Me.RibbonPanel4.ResumeLayout(False)
        Me.RibbonPanel6.ResumeLayout(False)
        Me.ribbonPanel1.ResumeLayout(False)
        Me.RibbonPanel3.ResumeLayout(False)
        Me.RibbonPanel5.ResumeLayout(False)
        Me.RibbonPanel7.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
