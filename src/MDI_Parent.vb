' Declares the field side of the MDI_Parent main form, a DotNetBar Office2007Form whose menus,
' status-bar labels, two timers, DotNetBar start-button items and a BackgroundWorker are held as
' Friend WithEvents fields. WithEvents lets event handlers in other parts of this partial class
' bind to these objects with Handles clauses, and reassigning a field moves those bindings to the
' new object. A declaration creates nothing, so each control field stays Nothing until an instance
' is assigned, which must happen before any handler or other form touches it. Public String fields
' let any code holding the form share a set of named values, and two private fields serve the
' form's own members.
Imports DevComponents.DotNetBar
Imports System.Drawing.Printing
Imports System.Threading
Imports Apotek.M_POS
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.OleDb
Imports System.ComponentModel
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Public Class MDI_Parent
    Inherits DevComponents.DotNetBar.Office2007Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Two separate ToolTip components are declared, this one and ToolTip1; each keeps its own
    ''' per-control text and delay settings, so changing one never affects controls registered only
    ''' with the other.
    ''' </summary>
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' The menu items below are declared as a flat list; which top-level menu each one appears
    ''' under is decided by the DropDownItems collection it is added to, not by the order of these
    ''' fields.
    ''' </summary>
    Friend WithEvents MenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents FileMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBarang As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuJenis As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCustomer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSupplier As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolMnu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SetupAcountListMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SetupSaldoAwal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AutoJurnalMnu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PencarianTransaksiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents TutupBukuToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BatalTutupBukuToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator17 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DatabaseMaintenanceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents ToolStripSeparator16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AktivasiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SystemInfoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusBarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolBarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NormalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MaxzimizeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MinimizeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WindowsMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CascadeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StretchVerticalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StretchHorizontalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ArrangeIconsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The ToolStripStatusLabel fields that follow are independent items of this StatusStrip; text
    ''' set on one never flows into a neighbour, and their left-to-right order comes from their
    ''' position in the strip's Items collection, not from the order declared here.
    ''' </summary>
    Friend WithEvents StatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel4 As System.Windows.Forms.ToolStripStatusLabel
    ''' <summary>
    ''' Friend access means any code in the same assembly that holds this MDI_Parent instance can
    ''' set the footer labels' Text directly; such updates must run on the UI thread, so a worker
    ''' thread has to marshal through Invoke first.
    ''' </summary>
    Friend WithEvents FooterUserID As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel5 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents FooterUserName As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel3 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents FooterDate As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel6 As System.Windows.Forms.ToolStripStatusLabel
    ''' <summary>
    ''' VB names are case-insensitive, so footerTime and footerWeb can also be written FooterTime
    ''' and FooterWeb, and no other member of the class may reuse either name in any casing.
    ''' </summary>
    Friend WithEvents footerTime As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel7 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents FooterLT As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents FooterLicence As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents FooterCopyRight As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' A Windows Forms timer raises Tick through the message loop on the UI thread, so its handler
    ''' may touch controls directly; it fires only while Enabled is True, and a slow handler delays
    ''' later ticks instead of overlapping them.
    ''' </summary>
    Friend WithEvents Timer As System.Windows.Forms.Timer
    Friend WithEvents mnuPiutang As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHutang As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPenyesuaianStock As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ByOpMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TransaksiAkuntansiMnu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuKasMasuk As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuKasKeluar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMutasi As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuJurnalUmum As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuListTransaksi As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KoperasiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAnggotaSimpanan As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DaftarAktivaTetapToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents footerWeb As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel9 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents mnuPenjualanFaktur As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PiutangJatuhTempoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents HutangJatuhTempoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StockKritisToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PenjualanKonsinyasiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AllConsignorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PerConsignorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StockKonsinyasiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuKasHarian As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPenggunaanStock As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PerSupplierToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PerItemToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PenjualanPerCustomerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LembarPerhitunganStockFisikToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BackupRestoreToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ServerSettingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Second, independent timer with its own Interval and Enabled state; because both timers tick
    ''' on the UI thread, their Tick handlers never run at the same moment.
    ''' </summary>
    Friend WithEvents Timer_Foot As System.Windows.Forms.Timer
    ''' <summary>
    ''' The DotNetBar objects from here on (start button, ItemContainers, GalleryContainer,
    ''' LabelItem and ButtonItems) are items rather than Windows Forms controls; they are drawn by
    ''' the container hosting them, so code reaches them through these fields or their parent's
    ''' SubItems, not through the form's Controls collection.
    ''' </summary>
    Friend WithEvents Office2007StartButton1 As DevComponents.DotNetBar.Office2007StartButton
    Friend WithEvents ItemContainer1 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents ItemContainer2 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents ItemContainer3 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents ButtonItem2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem3 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem4 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem5 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem6 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem7 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents GalleryContainer1 As DevComponents.DotNetBar.GalleryContainer
    Friend WithEvents labelItem8 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents ButtonItem8 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem9 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem10 As DevComponents.DotNetBar.ButtonItem
    ''' <summary>
    ''' Removing or renaming any WithEvents field here also requires updating every Handles clause
    ''' that names it, otherwise the class no longer compiles.
    ''' </summary>
    Friend WithEvents ToolStripMenuItem25 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem26 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem27 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem28 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem29 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem30 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem31 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator18 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem32 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem33 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem34 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem35 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem36 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem37 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator19 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem38 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem39 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem40 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem41 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' ButtonItem fields raise Click much like menu items, and one handler may list several of them
    ''' in a single Handles clause, so a change to one handler can affect more than one button.
    ''' </summary>
    Friend WithEvents btnLPenjualan As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem1 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem14 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem15 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem16 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem17 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem18 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem19 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem20 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem21 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem22 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem23 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnLPembelian As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem24 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem25 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem26 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem27 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnLPiutang As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnLHutang As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem28 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem29 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem30 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem31 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnLReturJual As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnLReturBeli As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnLPenyesuaian As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnLLRByHPP As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnLCustomer As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem32 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem33 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnLSupplier As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem34 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnSalesOrder As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnrptSO As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnHakAkses As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDaftarProduk As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnLKasirHeader As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnLKasirHeaderDetail As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnStock As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnSalesProduk As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnStockPeriodic As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnLReturJual_All As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnLReturJualSpecific As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnLReturBeliAll As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnLReturBeliSpecific As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnPenyesuaianAll As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnPenyesuaianSpecific As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDailySales As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnOmzetHarian As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnOmzetBulanan As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnSalesman As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem39 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnUpdate As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnOSK As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDokter As DevComponents.DotNetBar.ButtonItem
    ''' <summary>
    ''' DoWork runs on a thread-pool thread and must not touch the form's controls; ProgressChanged
    ''' and RunWorkerCompleted come back on the UI thread when the worker is started from it.
    ''' Calling RunWorkerAsync while IsBusy is True throws InvalidOperationException, and an
    ''' exception thrown in DoWork arrives as e.Error in RunWorkerCompleted.
    ''' </summary>
    Friend WithEvents BackgroundWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents ButtonItem40 As DevComponents.DotNetBar.ButtonItem

    ''' <summary>
    ''' These Public String fields have no initializer, so each holds Nothing until assigned; VB's =
    ''' and &lt;&gt; treat Nothing like an empty string, but calling a String member such as Trim or
    ''' Length on one throws NullReferenceException.
    ''' </summary>
    Public Kas As String

    Public Persediaan As String

    Public Piutang As String

    Public Hutang As String

    ''' <summary>
    ''' Being plain fields rather than properties, they raise no change notification and run no
    ''' validation; any code with a reference to the form may overwrite one at any time, and later
    ''' readers simply see the latest value.
    ''' </summary>
    Public Pendapatan_Penjualan As String
    Public Penjualan_Jasa As String
    Public HPP As String

    Public Biaya_Disc As String
    Public Pendapatan_Disc As String

    Public Biaya_Retur As String


    ''' <summary>
    ''' Values belong to each form instance, not to the type: a second MDI_Parent object would carry
    ''' its own independent set, so code reading these fields must hold the instance it means.
    ''' </summary>
    Public Pendapatan_HPP As String
    Public Biaya_HPP As String

    Public Pendapatan_Stok As String
    Public Biaya_Stok As String

    ''' <summary>
    ''' Nothing links these fields together; assigning one never updates another, so values that
    ''' must agree have to be set together by whichever code assigns them.
    ''' </summary>
    Public Laba_Ditahan As String
    Public SimpananPokok As String
    Public SimpananWajib As String
    Public SimpananSukarela As String

    Public PenggunaanStock As String
    Public HutangPPN As String

    ''' <summary>
    ''' Dim at class level declares Private fields, so these two are visible only inside
    ''' MDI_Parent's own partial parts; the Integer starts at 0 and the String at Nothing until code
    ''' assigns them.
    ''' </summary>
    Dim Xr As Integer
    Dim XXX As String
End Class
