Imports System.IO
Imports System.Reflection
Imports Apotek

''' <summary>
''' The reports (ribbon Laporan, Laporan Kasir, Laporan Akuntansi) over sales, purchases and
''' journals in January (asked for) and February (left out).
''' </summary>
Public Class ReportTests
    ''' <summary>
    ''' January's first and last day. Every period the tests type into a form comes from these two
    ''' values, and Range and Period turn them into text by plain Date-to-String concatenation, so
    ''' the expected text follows the current culture's short date format (in en-US, "1/1/2026" and
    ''' "1/31/2026").
    ''' </summary>
    Private ReadOnly D1 As New Date(2026, 1, 1), D2 As New Date(2026, 1, 31)

    ''' <summary>
    ''' Seeds one of each record in January and a matching one in February, so each report test can
    ''' check that January is taken and February left out. Host.Fresh runs first so the inserts land
    ''' in an empty database, and Host.LogIn runs only after all rows exist.
    ''' </summary>
    Public Sub New()
        Host.Fresh()
        ' B001 has minimum stock 200, so it is the critical item, and category 1 is the one the
        ' tests call Obat; B002 has consignor '000' for the consignment stock report.
        Exec("INSERT INTO Barang (Kode,Nama,Jenis,Satuan,HPP,Harga,Harga_G,Harga_GS,Stock_A,Disc,Status,Stock_Minimum,Consignor,Stocked,BKP) VALUES " &
             "('B001','Paracetamol',1,'Strip',1000,1500,1400,1300,0,0,1,200,'',1,1),('B002','Amoxicillin',1,'Strip',2000,3000,2800,2600,0,0,1,5,'000',1,0)")
        ' The only salesman; the salesman report later filters on this name.
        Exec("INSERT INTO Salesman VALUES ('Budi',0)")
        ' Opening stock at location Gudang. For B001 this gives 100 + 10 bought in P1 − 2 sold in
        ' J1 = 108, the figure the stock tests expect.
        Exec("INSERT INTO Stock_Awal VALUES ('B001','Gudang',100),('B002','Gudang',20)")
        ' J1 is the January sale (3000, type Resep) and J2 the February sale (6000, type UPDS).
        ' The graphs sum these amounts, and the customer detail report splits them into in-period
        ' and after-period tables.
        Exec("INSERT INTO JualHead VALUES ('J1','2026-01-10','2026-01-20','000',3000,0,0,3000,'T1','Kredit',0,3000,'Budi','Resep','000')," &
             "('J2','2026-02-10','2026-03-10','000',6000,0,6000,0,'T2','Tunai',1,0,'Budi','UPDS','000')")
        ' Each detail line sells 2 units: J1 sells B001 and J2 sells B002. This is why January's
        ' sold quantity for B001 is 2 and B002's January figures stay untouched.
        Exec("INSERT INTO JualDetail VALUES ('J1',1,'2026-01-10',1,'B001',1000,1500,0,2,2000,3000,0,'01','Gudang')," &
             "('J2',1,'2026-02-10',1,'B002',2000,3000,0,2,4000,6000,0,'01','Gudang')")
        ' P1 buys in January and P2 in February, both from supplier '000'. The supplier detail
        ' report expects P1 in the period table and P2 after it.
        Exec("INSERT INTO BeliHead VALUES ('P1','2026-01-05','2026-01-25','000',10000,0,0,10000,'T3',0,10000,'',0)," &
             "('P2','2026-02-05','2026-03-05','000',10000,0,10000,0,'T4',1,0,'',0)")
        ' P1 brings 10 units of B001 and P2 brings 5 units of B002. Only P1's 10 falls in January,
        ' so it is the only purchase that counts in the periodic stock.
        Exec("INSERT INTO BeliDetail VALUES ('P1',1,'2026-01-05','B001',1000,0,10,10000,0,'01','Gudang')," &
             "('P2',1,'2026-02-05','B002',2000,0,5,10000,0,'01','Gudang')")
        ' Journal T1 is dated January and T2 February, each balanced at its sale amount.
        Exec("INSERT INTO Jurnal_Head VALUES ('T1','2026-01-10','JUM',3000,0),('T2','2026-02-10','JUM',6000,0)")
        ' Each journal debits Kas 1111011001 and credits Penjualan by the same amount. January's
        ' Kas balance is therefore 3000, and January holds exactly two journal lines.
        Exec("INSERT INTO Jurnal_Detail VALUES ('T1','2026-01-10',1,'1111011001','Kas',3000,0,'Jual',0),('T1','2026-01-10',2,'3311011001','Penjualan',0,3000,'Jual',0)," &
             "('T2','2026-02-10',1,'1111011001','Kas',6000,0,'Jual',0),('T2','2026-02-10',2,'3311011001','Penjualan',0,6000,'Jual',0)")
        Host.LogIn()
    End Sub

    ''' <summary>Clicks a ribbon item of MDI_Parent by its field name, as its ribbon entry does.</summary>
    Private Sub Pick(item As String)
        UI(Sub()
               ' Ribbon items are looked up as properties, public or not, by exact name. An
               ' unknown name makes GetProperty return Nothing, so the GetValue call throws
               ' instead of the test passing silently.
               Dim b = GetType(MDI_Parent).GetProperty(item, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(Forms.MDI_Parent)
               ' RaiseClick is not public, so it is reached through reflection with no arguments.
               ' This fires the same Click handlers a user's click would.
               b.GetType.GetMethod("RaiseClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(b, Nothing)
           End Sub)
        Pump()
    End Sub

    ''' <summary>Sets the form's period (January), clicks the button, returns the viewer's text.</summary>
    Private Function Run(form As String, button As String, Optional viewer As String = Nothing, Optional fill As Action = Nothing) As String
        ' Stays empty when the viewer form has no CR control, so callers can assert on "" for
        ' reports that never open.
        Dim shown = ""
        UI(Sub()
               Dim f = C(Forms, form)
               ' Only forms that have a dtDari picker get the period. Because this is a
               ' single-line If, setting dtSampai after the colon also runs only when dtDari
               ' exists.
               If C(f, "dtDari") IsNot Nothing Then C(f, "dtDari").Value = D1 : C(f, "dtSampai").Value = D2
               ' fill runs after the period is set, so it can override the dates or pick other
               ' filters before the button is clicked.
               If fill IsNot Nothing Then fill()
               C(f, button).PerformClick()
               ' Handles the window messages the click left queued before the viewer is read.
               Application.DoEvents()
               ' The viewer defaults to the clicked form itself. Forms that print into another
               ' window, such as Reports or Report_Accounting, must name it in viewer.
               Dim v = C(C(Forms, If(viewer, form)), "CR")
               ' v is typed Object, so ReportText is resolved late, at run time, on whatever
               ' control CR is.
               If v IsNot Nothing Then shown = v.ReportText
           End Sub)
        Return shown
    End Function

    ''' <summary>A form's control (or a form of My.Forms) by name.</summary>
    Private Function C(o As Object, name As String) As Object
        ' Searches public and non-public instance properties. An unknown name yields Nothing
        ' rather than an error, which Run relies on to tell whether a form has a period picker; a
        ' Nothing o throws.
        Dim p = o.GetType.GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Return If(p Is Nothing, Nothing, p.GetValue(o))
    End Function

    ''' <summary>The selection formula's date range for January as the forms write it.</summary>
    Private Function Range(field As String) As String
        ' For example, "{JualHead.TglFaktur}" becomes "{JualHead.TglFaktur} IN #1/1/2026# TO
        ' #1/31/2026#" under en-US.
        Return field & " IN #" & D1 & "# TO #" & D2 & "#"
    End Function

    ''' <summary>Asserts that the viewer's text holds each part; shows the text and messages if not.</summary>
    Private Sub Has(text As String, ParamArray parts() As String)
        For Each p In parts
            ' String.Contains is case-sensitive and ordinal, so the expected parts must match the
            ' forms' mixed AND/And exactly. On failure the message carries the whole report text
            ' followed by every message shown so far.
            Assert.True(text.Contains(p), p & " not in:" & vbLf & text & String.Join(vbLf, Messages))
        Next
    End Sub

    ''' <summary>Company name and the period January as the report parameters show them.</summary>
    Private Function Period() As String()
        ' The expected lines use the "Name = value" form in which report parameters appear in
        ' ReportText.
        Return {"Naper = Apotek Sehat", "Dari = " & D1, "Sampai = " & D2}
    End Function

    <Fact>
    Public Sub ProductListByCategory()
        ' Unlike Pick, ClickRibbon finds the item by its group and caption rather than by field
        ' name.
        ClickRibbon("Laporan", "Daftar Produk")
        Dim t = Run("R_Daftar_Produk", "btnRefresh", fill:=Sub()
                                                              ' Unchecking all categories and choosing Obat is
                                                              ' what makes the selection formula read
                                                              ' {Barang.Jenis}=1.
                                                              Forms.R_Daftar_Produk.chkAllJenis.Checked = False
                                                              Forms.R_Daftar_Produk.cboJenis.Text = "Obat"
                                                          End Sub)
        Has(t, "rpt_Daftar Produk.rpt", "Selection: {Barang.Jenis}=1", "Naper = Apotek Sehat", "Telpon = 021-5550001")
    End Sub

    <Fact>
    Public Sub DailyTurnoverGraphFillsOneRowADay()
        Pick("btnOmzetHarian")
        Has(Run("R_Grafik_Omzet_H", "btnGrafik"), "rptSales_Graph.rpt", "Dari = " & D1, "Sampai = " & D2)
        ' One row for each day from D1 through D2 inclusive, 31 in all.
        Assert.Equal(31, CInt(Scalar("SELECT COUNT(*) FROM Grafik_Harian")))
        ' Only J1's 3000 falls in January; J2's 6000 is dated February and stays out of the sum.
        Assert.Equal(3000D, CDec(Scalar("SELECT SUM(SubTotal) FROM Grafik_Harian")))
        ' Num is the day of the month, and J1 is dated the 10th.
        Assert.Equal(3000D, CDec(Scalar("SELECT SubTotal FROM Grafik_Harian WHERE Num = 10")))
        ' The percentage is rounded before comparing. With the seeded totals, 3000 out of 9000 is
        ' 33.33…, which rounds to 33.
        Assert.Equal(33D, Math.Round(CDec(Scalar("SELECT Persentase FROM Grafik_Harian WHERE Num = 10"))))
    End Sub

    <Fact>
    Public Sub MonthlyTurnoverGraphFillsTwelveMonths()
        Pick("btnOmzetBulanan")
        ' The monthly graph ignores the period pickers and takes its year from txtTahun.
        Has(Run("R_Grafik_Omzet_B", "btnGrafik", fill:=Sub() Forms.R_Grafik_Omzet_B.txtTahun.Text = "2026"), "rptSales_Graph_Bulanan.rpt", "2026")
        ' One row per month of the year, so here February's 6000 counts as well, unlike in the
        ' daily graph.
        Assert.Equal(12, CInt(Scalar("SELECT COUNT(*) FROM Grafik_Bulanan")))
        Assert.Equal(3000D, CDec(Scalar("SELECT SubTotal FROM Grafik_Bulanan WHERE Bulan = 1")))
        Assert.Equal(6000D, CDec(Scalar("SELECT SubTotal FROM Grafik_Bulanan WHERE Bulan = 2")))
    End Sub

    <Fact>
    Public Sub SalesOrders()
        Pick("btnrptSO")
        Has(Run("R_Sales_Order", "btnRefresh"), "rptOrder_Head_Detail.rpt", Range("{Jual_Head_Detail_Order.TglOrder}"))
    End Sub

    <Fact>
    Public Sub DailySalesOfOneDay()
        ' Showing the form copies today's sales and stock into its work tables.
        Exec("INSERT INTO JualDetail VALUES ('J3',1,@p0,1,'B001',1000,1500,0,3,3000,4500,0,'01','Gudang')", Date.Today)
        Pick("btnDailySales")
        ' J3 is the only detail line dated today, so it is the one copied into the daily table.
        Assert.Equal("J3", Scalar("SELECT NoFak FROM JualDetail_Daily"))
        ' 3 is J3's quantity.
        Assert.Equal(3D, CDec(Scalar("SELECT Jual FROM Stock_Daily_Table WHERE Kode = 'B001' AND Tanggal = @p0", Date.Today)))
        ' The opening figure excludes today's sale: 100 opening + 10 from P1 − 2 from J1 = 108,
        ' before J3's 3.
        Assert.Equal(108D, CDec(Scalar("SELECT Awal FROM Lokasi_Stock_Daily_Table WHERE Kode = 'B001' AND Lokasi = 'Gudang'")))
        ' The daily report compares TglFak for equality with the single date chosen here, not with
        ' the January range.
        Has(Run("R_Daily_Sales", "btnSales", fill:=Sub() Forms.R_Daily_Sales.dtTanggal.Value = New Date(2026, 1, 10)),
            "rptSales_Daily_Location.rpt", "{Jual_Detail.TglFak}=#" & New Date(2026, 1, 10) & "# AND {Jual_Detail.Lokasi}='Gudang'", "Naper = Apotek Sehat")
    End Sub

    <Fact>
    Public Sub SalesSummary()
        Pick("ButtonItem36")
        ' In this form the location comes before the date range in the selection formula.
        Has(Run("R_Sales_Sumaries", "btnRefresh"), "rptSales_Sumaries_Location.rpt", "{Jual_Detail.Lokasi}='Gudang' AND " & Range("{Jual_Detail.TglFak}"))
    End Sub

    <Fact>
    Public Sub SalesHeaderOfOneType()
        Pick("ButtonItem1")
        Dim t = Run("R_Sales_Head", "btnRefresh", fill:=Sub()
                                                            ' Turning off all types makes the form add the type
                                                            ' to both the formula and the Tipe parameter.
                                                            Forms.R_Sales_Head.chkAllType.Checked = False
                                                            Forms.R_Sales_Head.cboType.Text = "Resep"
                                                        End Sub)
        Has(t, "rptSales_Head.rpt", Range("{JualHead.TglFaktur}") & " AND {JualHead.Jenis}='Resep'", "Tipe = Resep")
        Has(t, Period())
    End Sub

    <Fact>
    Public Sub SalesByDoctor()
        Pick("ButtonItem40")
        Has(Run("R_Sales_Dokter", "btnRefresh"), "rptSales_Dokter_All.rpt", Range("{JualHead.TglFaktur}"))
    End Sub

    <Fact>
    Public Sub SalesDetail()
        Pick("ButtonItem14")
        ' With the type left at all, the form picks the AllType report and sends Tipe = Semua.
        Has(Run("R_Sales_Detail", "btnRefresh"), "rptSales_Detail_AllType.rpt", Range("{Jual_Detail.TglFaktur}") & " AND {Jual_Detail.Lokasi}='Gudang'", "Tipe = Semua")
    End Sub

    <Fact>
    Public Sub SalesDetailItemized()
        Pick("ButtonItem16")
        Has(Run("R_Sales_Detail_Itemized", "btnRefresh"), "rptSales_Itemized.rpt", Range("{Jual_Detail.TglFak}"))
    End Sub

    <Fact>
    Public Sub SalesmanReportCopiesThePeriod()
        Pick("ButtonItem39")
        ' Processing copies the period's sales into a work table; only J1 is dated in January.
        Run("R_Sales_Salesman", "btnProcess")
        Assert.Equal("J1", Scalar("SELECT NoFaktur FROM Salesman_JualHead"))
        Dim t = ""
        UI(Sub()
               With Forms.R_Sales_Salesman
                   ' A new period locks Preview until it is processed.
                   .dtSampai.Value = D2.AddDays(1)
                   Assert.False(.btnPreview.Enabled)
                   ' Moving back to January alone does not unlock Preview; the period has to be
                   ' processed again first.
                   .dtSampai.Value = D2
                   .btnProcess.PerformClick()
                   ' Budi is the seeded salesman and ends up in the selection formula.
                   .cboSalesman.Text = "Budi"
                   .btnPreview.PerformClick()
                   t = .CR.ReportText
               End With
           End Sub)
        Has(t, "rptSales_Salesman.rpt", "{Salesman.Salesman}='Budi'", "Naper = Apotek Sehat")
    End Sub

    ''' <summary>The per item/user/category/customer/supplier forms: a code, Enter, then Preview into Reports.</summary>
    Private Function ByCode(item As String, form As String, box As String, code As String) As String
        Pick(item)
        ' Run sets the period on form itself, then types the code into box and presses Enter as a
        ' user would. The report opens in the shared Reports viewer, so its text is read from
        ' there.
        Return Run(form, "btnPreview", "Reports", Sub()
                                                      C(C(Forms, form), box).Text = code
                                                      Press(C(C(Forms, form), box), Keys.Enter)
                                                  End Sub)
    End Function

    <Fact>
    Public Sub SalesPerItem()
        ' The mixed "AND"/"And" casing must stay as the form writes it, since Has compares
        ' case-sensitively.
        Has(ByCode("ButtonItem18", "Sales_Itemized", "txtKodeBarang", "B001"), "rptSales_Itemized.rpt", Range("{Jual_Detail.TglFak}") & " AND {Jual_Detail.Lokasi}='Gudang' And {Jual_Detail.KodeBrg}='B001'")
    End Sub

    <Fact>
    Public Sub SalesPerUser()
        Has(ByCode("ButtonItem17", "Sales_User", "txtKodeUser", "01"), "rptSales_User.rpt", Range("{Jual_Detail.TglFak}") & " And {Jual_Detail.UserID}='01'", "UserName = Admin")
        ' The header report reuses the same open form; Run sets January again before clicking.
        Dim t = Run("Sales_User", "btnHeader", "Reports")
        Has(t, "rptSales_User_Header.rpt", Range("{Jual_Detail.TglFak}"))
        Has(t, Period())
    End Sub

    <Fact>
    Public Sub SalesPerCategory()
        ' The category code "1" is turned into the name Obat in the formula.
        Has(ByCode("ButtonItem19", "Sales_Jenis", "txtKodeJenis", "1"), "rptSales_Jenis.rpt", Range("{Jual_Detail.TglFak}") & " And {Jenis.NamaJenis}='Obat'")
    End Sub

    <Fact>
    Public Sub SalesPerCustomer()
        ' The customer clause is checked as a separate part, so its place in the formula does not
        ' matter.
        Has(ByCode("ButtonItem15", "Sales_Customer", "txtKodeCustomer", "000"), "rptSales_Customer.rpt", Range("{Jual_Detail.TglFak}"), "{JualHead.Customer}='000'")
    End Sub

    <Fact>
    Public Sub TopSalesCopiesThePeriod()
        Pick("ButtonItem20")
        ' Refresh copies January's sale lines into a work table, and again only J1 qualifies.
        Run("Sales_Top", "btnRefresh")
        Assert.Equal("J1", Scalar("SELECT NoFak FROM JualDetail_Perodic"))
        Dim t = ""
        UI(Sub()
               Forms.Sales_Top.btnPreview.PerformClick()
               t = Forms.Reports.CR.ReportText
           End Sub)
        Has(t, "rptSales_Top_Qty.rpt", "Naper = Apotek Sehat")
    End Sub

    <Fact>
    Public Sub PurchasePerSupplier()
        Has(ByCode("ButtonItem26", "Purchase_Supplier", "txtKodeSupplier", "000"), "rptPurchase_Supplier.rpt", Range("{BeliHead.TglFaktur}") & " And {BeliHead.Supplier}='000'")
    End Sub

    <Fact>
    Public Sub PurchasePerItem()
        Dim t = ByCode("ButtonItem27", "Purchase_Itemized", "txtKodeBarang", "B001")
        Has(t, "rptPurchase_Itemized.rpt", Range("{Beli_Detail.TglFak}") & " And {Beli_Detail.KodeBrg}='B001'")
        Has(t, Period())
    End Sub

    <Fact>
    Public Sub SalesReturnPerItem()
        ' No return or adjustment rows are seeded here, so these three tests check only the
        ' formula and report name.
        Has(ByCode("btnLReturJualSpecific", "Sales_Return_Itemized", "txtKodeBarang", "B001"), "rptSalesReturn.rpt", Range("{ReturJual.Tanggal}") & " And {ReturJual.KodeBrg}='B001'")
    End Sub

    <Fact>
    Public Sub PurchaseReturnPerItem()
        Has(ByCode("btnLReturBeliSpecific", "Purchase_Return_Itemized", "txtKodeBarang", "B001"), "rptPurchaseReturn.rpt", Range("{ReturBeli.Tanggal}") & " AND {ReturBeli.KodeBrg}='B001'")
    End Sub

    <Fact>
    Public Sub StockAdjustmentPerItem()
        Has(ByCode("btnPenyesuaianSpecific", "Stock_Atur_Itemized", "txtKodeBarang", "B001"), "rptAturStock.rpt", Range("{AturStock.Tanggal}") & " AND {AturStock.KodeBrg}='B001'")
    End Sub

    ''' <summary>A Reports type: opened from the ribbon, January asked, Preview clicked.</summary>
    Private Function Typed(item As String, Optional kode As String = Nothing) As String
        Pick(item)
        ' txtKode is filled only when a code is given; each Pick opens the Reports form for the
        ' report type picked.
        Return Run("Reports", "btnPreview", fill:=Sub() If kode IsNot Nothing Then Forms.Reports.txtKode.Text = kode)
    End Function

    <Fact>
    Public Sub PeriodicReportsOfReports()
        Has(Typed("ButtonItem24"), "rptPurchase_Head.rpt", Range("{BeliHead.TglFaktur}"))
        Has(Typed("ButtonItem25"), "rptPurchase.rpt", Range("{Beli_Detail.TglFak}"))
        Has(Typed("ButtonItem28"), "rptPiutang.rpt", Range("{Piutang_Query.TglFaktur}"))
        Has(Typed("ButtonItem30"), "rptHutang.rpt", Range("{Hutang_Query.TglFaktur}"))
        ' The due-date reports use only the start date: unpaid invoices due on or before D1.
        Has(Typed("ButtonItem29"), "rptPiutang_JT.rpt", "{JualHead.JTempo} <= #" & D1 & "# AND {JualHead.Lunas}=False")
        Has(Typed("ButtonItem31"), "rptHutang_JT.rpt", "{BeliHead.JTempo} <= #" & D1 & "# AND {BeliHead.Lunas}=False")
        Has(Typed("btnLReturJual_All"), "rptSalesReturn.rpt", Range("{ReturJual.Tanggal}"))
        Has(Typed("btnLReturBeliAll"), "rptPurchaseReturn.rpt", Range("{ReturBeli.Tanggal}"))
        Has(Typed("btnPenyesuaianAll"), "rptAturStock.rpt", Range("{AturStock.Tanggal}"))
        Has(Typed("btnLLRByHPP"), "rptLR_By_HPP.rpt", Range("{LR_By_HPP.Tanggal}"))
        Has(Typed("ButtonItem22"), "rptSales_Consigment_All.rpt", Range("{Jual_Detail_Consigment.TglFak}"))
        Has(Typed("ButtonItem23", "000"), "Consigment", "'000'")
        ' B002 is the seeded product whose consignor is '000'.
        Has(Typed("btnLStockKonsinyasi", "000"), "rpt_Stock_Consigment.rpt", "{Stock.Consignor}='000'", "Consignor_Code = 000")
        ' The cashier reports are of today and of the cashier logged in, with the day's card total.
        Exec("INSERT INTO CardDetail VALUES ('J3','Debit','BCA','4111',30000,@p0,'01')", Date.Today)
        ' The cashier reports ignore the January period and use today and user '01'. The 30000
        ' card amount comes from the CardDetail row dated today.
        Dim today = "{Jual_Detail.TglFak} IN #" & Date.Today & "# TO #" & Date.Today & "# And {Jual_Detail.UserID}='01'"
        Has(Typed("btnLKPenjualan"), "rptSales_Kasir", today, "Card = 30000")
        Has(Typed("btnLKasirHeader"), "rptSales_User_Header.rpt", today, "Dari = " & Date.Today, "Card = 30000")
        Has(Typed("btnLKasirHeaderDetail"), "rptSales_User.rpt", today, "UserName = Admin", "Card = 30000")
    End Sub

    <Fact>
    Public Sub CustomerAndSupplierReportsSplitThePeriod()
        Has(Typed("ButtonItem32"), "rptCustomer.rpt", "Naper = Apotek Sehat")
        Has(Typed("ButtonItem34"), "rptSupplier.rpt")
        Has(Typed("ButtonItem33", "000"), "rptCustomer_Detail.rpt", "{Customer.Kode}='000'")
        ' Opening customer detail splits the sales into those inside the period (J1) and those
        ' after it (J2).
        Assert.Equal("J1", Scalar("SELECT NoFaktur FROM JualHead_InPeriod"))
        Assert.Equal("J2", Scalar("SELECT NoFaktur FROM JualHead_AfterPeriod"))
        Has(Typed("ButtonItem35", "000"), "rptSupplier_Detail.rpt", "{Supplier.Kode}='000'")
        ' Supplier detail splits purchases the same way: P1 in the period, P2 after it.
        Assert.Equal("P1", Scalar("SELECT NoFaktur FROM BeliHead_InPeriod"))
        Assert.Equal("P2", Scalar("SELECT NoFaktur FROM BeliHead_AfterPeriod"))
    End Sub

    <Fact>
    Public Sub CancelledSalesHistoryExportsToExcel()
        ' J9 is dated in January and J8 in February, so only J9 should appear in the list and the
        ' export.
        Exec("INSERT INTO History VALUES ('J9',1,'2026-01-15','10:00','Umum','B001','Paracetamol',1500,0,1,'01'),('J8',1,'2026-02-15','10:00','Umum','B001','Paracetamol',1500,0,1,'01')")
        Pick("ButtonItem37")
        ' A fresh, uniquely named temporary folder, which fill sets as the export folder, so no
        ' earlier file is found.
        Dim dir = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(dir)
        Run("History_List", "btnRefresh", fill:=Sub() Forms.History_List.ExportFolder.SelectedPath = dir)
        UI(Sub()
               Assert.Equal(1, Forms.History_List.DGX.RowCount)
               ' The folder dialog is modal: a timer on the UI thread answers it with OK.
               Dim tm As New Timer With {.Interval = 100}
               AddHandler tm.Tick, Sub()
                                       ' ToList takes a snapshot first, because answering a modal
                                       ' dialog closes it and changes Application.OpenForms during
                                       ' the loop.
                                       For Each f In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal AndAlso x.Visible).ToList
                                           f.DialogResult = DialogResult.OK
                                       Next
                                   End Sub
               tm.Start()
               Forms.History_List.btnExport.PerformClick()
               ' PerformClick returns only after the modal dialog has been answered, so the timer
               ' is no longer needed here.
               tm.Dispose()
           End Sub)
        ' The file name must match, character for character, what the export writes.
        Using s = File.OpenRead(Path.Combine(dir, "Histosy Pembatalan.xls"))
            ' HSSFWorkbook reads the old binary .xls format, and the export goes to the first
            ' sheet.
            Dim sheet = New NPOI.HSSF.UserModel.HSSFWorkbook(s).GetSheetAt(0)
            Assert.Equal("NoFak", sheet.GetRow(0).GetCell(0).StringCellValue)
            Assert.Equal("J9", sheet.GetRow(1).GetCell(0).StringCellValue)
            ' No third row means February's J8 was not exported.
            Assert.Null(sheet.GetRow(2))
        End Using
    End Sub

    <Fact>
    Public Sub RealTimeStock()
        Pick("btnStock")
        Has(Run("R_Stock", "btnRefresh"), "rpt_Stock_Unempty.rpt", "{Lokasi_Stock.Lokasi}='Gudang'", "Naper = Apotek Sehat")
    End Sub

    <Fact>
    Public Sub PeriodicStockAndStockCard()
        Pick("btnStockPeriodic")
        ' Processing fills the periodic stock tables, which btnStock then prints.
        Run("R_Stock_Periodic", "btnProcess")
        Dim t = ""
        UI(Sub()
               Forms.R_Stock_Periodic.btnStock.PerformClick()
               t = Forms.R_Stock_Periodic.CR.ReportText
           End Sub)
        Has(t, "rpt_Stock_Periodic_Unempty.rpt", "{Lokasi_Stock.Lokasi}='Gudang'")
        Has(t, Period())
        Dim row = "FROM Lokasi_Stock_Periodic_Table WHERE Kode = 'B001' AND Lokasi = 'Gudang'"
        ' Nothing is dated before January, so the opening figure is just the 100 from Stock_Awal.
        Assert.Equal(100D, CDec(Scalar("SELECT Awal " & row)))
        Assert.Equal(10D, CDec(Scalar("SELECT Beli " & row)))
        Assert.Equal(2D, CDec(Scalar("SELECT Jual " & row)))
        ' 100 opening + 10 bought − 2 sold = 108 at the end of January.
        Assert.Equal(108D, CDec(Scalar("SELECT Akhir " & row)))
        ' All of B002's movements are in February, so its January closing stock stays at the
        ' opening 20.
        Assert.Equal(20D, CDec(Scalar("SELECT Akhir FROM Lokasi_Stock_Periodic_Table WHERE Kode = 'B002'")))
        ' Sales dated after the period are copied apart; J2 is the only one.
        Assert.Equal("J2", Scalar("SELECT NoFak FROM JualDetail_AfterPeriod"))
        UI(Sub()
               ' The stock card opens from the periodic form. Enter on the code box comes before
               ' Stock, as in the other forms that take a code.
               Forms.R_Stock_Periodic.btnKartuStock.PerformClick()
               Forms.R_Stock_Kartu.txtKodeBrg.Text = "B001"
               Press(Forms.R_Stock_Kartu.txtKodeBrg, Keys.Enter)
               Forms.R_Stock_Kartu.btnStock.PerformClick()
               t = Forms.R_Stock_Kartu.CR.ReportText
           End Sub)
        Has(t, "rpt_Stock_Kartu.rpt", "{Lokasi_Stock.Lokasi}='Gudang' AND {Lokasi_Stock.Kode}='B001'")
    End Sub

    <Fact>
    Public Sub CriticalStock()
        Pick("btnLStockKritis")
        ' B001 holds 108, under its minimum of 200; B002 sits above its minimum of 5.
        Assert.Equal("B001", Scalar("SELECT Kode FROM Stock_Kritis_Table WHERE Stock < Stock_Minimum"))
        Assert.Equal(108D, CDec(Scalar("SELECT Stock FROM Stock_Kritis_Table WHERE Kode = 'B001'")))
        Has(Run("Stock_Kritis", "btnPrint", "Reports"), "rpt_Stock_Kritis.rpt", "{Stock_Kritis.Stock}<={Stock_Kritis.Stock_Minimum}")
    End Sub

    <Fact>
    Public Sub GeneralJournal()
        Pick("btnLAJUM")
        Run("Jurnal_Umum", "btnRefresh")
        Dim t = ""
        UI(Sub()
               ' Two grid rows are T1's debit and credit lines; T2 is dated February.
               Assert.Equal(2, Forms.Jurnal_Umum.DGX.RowCount)
               Forms.Jurnal_Umum.btnPrint.PerformClick()
               t = Forms.Report_Accounting.CR.ReportText
           End Sub)
        Has(t, "rptJurnal.rpt", Range("{Jurnal_Head.Tanggal}"))
    End Sub

    <Fact>
    Public Sub LedgerOfCash()
        ' Kas Harian opens the ledger on the Kas account of the settings (1111011001).
        Pick("btnLAKas")
        Run("Buku_Besar", "btnRefresh")
        Dim t = ""
        UI(Sub()
               ' Only T1's 3000 Kas debit falls in January. The thousands separator in "3,000"
               ' follows the current culture, and the same text comes back in the Saldo_Akhir
               ' parameter.
               Assert.Equal("3,000", Forms.Buku_Besar.txtSaldo.Text)
               Forms.Buku_Besar.btnPrint.PerformClick()
               t = Forms.Report_Accounting.CR.ReportText
           End Sub)
        Has(t, "rpt_BukuBesar.rpt", Range("{Jurnal_Detail.Tanggal}") & " AND {Jurnal_Detail.KodeAkun}='1111011001'", "Saldo_Akhir = 3,000", "Dari = " & D1, "Sampai = " & D2)
    End Sub

    <Fact>
    Public Sub FinancialStatementsSplitThePeriod()
        Pick("btnLAKeuangan")
        Run("Report", "btnRefresh")
        ' Both lines of T1 are in the period table Jurnal_PI.
        Assert.Equal(2, CInt(Scalar("SELECT COUNT(*) FROM Jurnal_PI WHERE Tanggal < '2026-02-01'")))
        ' Both lines of T2, dated after January, are in Jurnal_PA.
        Assert.Equal(2, CInt(Scalar("SELECT COUNT(*) FROM Jurnal_PA WHERE Tanggal > '2026-01-31'")))
        Dim t = ""
        ' The three statements print one after another. Report_Accounting is closed after each so
        ' the next preview opens it fresh, and the texts are joined for a single check.
        For Each r In {"rdoNS", "rdoNH", "rdoRL"}
            UI(Sub()
                   C(Forms.Report, r).Checked = True
                   Forms.Report.btnPreview.PerformClick()
                   t &= Forms.Report_Accounting.CR.ReportText
                   Forms.Report_Accounting.Close()
               End Sub)
        Next
        ' January has only the 3000 sale, so profit, assets (Kas) and liabilities-plus-equity all
        ' come to 3000.
        Has(t, "rpt_Neraca_Saldo.rpt", "rpt_Neraca.rpt", "rpt_Neraca_RL.rpt", "Naper = Apotek Sehat", "RL = 3000", "Sum_Aktiva = 3000", "Sum_Passiva = 3000")
    End Sub

    <Fact>
    Public Sub EmptyOrReversedPeriods()
        ' From after to: the daily graph has no day to fill.
        Pick("btnOmzetHarian")
        UI(Sub()
               Forms.R_Grafik_Omzet_H.dtDari.Value = D2
               Forms.R_Grafik_Omzet_H.dtSampai.Value = D1
               Forms.R_Grafik_Omzet_H.btnGrafik.PerformClick()
           End Sub)
        ' A start date after the end date leaves the daily graph table empty.
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM Grafik_Harian")))
        ' A period without journals: nothing to print.
        Pick("btnLAJUM")
        UI(Sub()
               Forms.Jurnal_Umum.dtDari.Value = New Date(2025, 1, 1)
               Forms.Jurnal_Umum.dtSampai.Value = New Date(2025, 1, 31)
               Forms.Jurnal_Umum.btnRefresh.PerformClick()
               Forms.Jurnal_Umum.btnPrint.PerformClick()
           End Sub)
        ' The last message shown is the no-data notice, and no accounting viewer is opened.
        Assert.Equal("Tidak Ada Data Untuk Dicetak.", Messages.Last)
        Assert.Null(OpenForm("Report_Accounting"))
        ' No account chosen in the ledger; no category chosen in the product list.
        Pick("btnLABB")
        Run("Buku_Besar", "btnRefresh")
        ' Opening the ledger from btnLABB sets no account, so Refresh only reports that it was not
        ' found.
        Assert.Equal("Akun Tidak Ditemukan. Tekan F5 Untuk Mencari", Messages.Last)
        ClickRibbon("Laporan", "Daftar Produk")
        ' Without a category the form prints nothing, so Run returns the empty text.
        Assert.Equal("", Run("R_Daftar_Produk", "btnRefresh", fill:=Sub() Forms.R_Daftar_Produk.chkAllJenis.Checked = False))
        Assert.Equal("Silahkan Pilih Jenis", Messages.Last)
    End Sub

    <Fact>
    Public Sub DriveInfoListsTheDrives()
        ' Info is reachable only from the hidden menu item that MDI_Parent handles.
        UI(Sub() Forms.MDI_Parent.SystemInfoToolStripMenuItem.PerformClick())
        Dim t = ""
        UI(Sub() t = Forms.Info.txtDrives.Text)
        For Each d In DriveInfo.GetDrives
            ' Each drive name is trimmed of "\" and ":" and rebuilt with a colon, so "C:\" becomes
            ' "C:", followed by a line break and "  Type:".
            Assert.Contains(d.Name.TrimEnd("\"c).TrimEnd(":"c) & ":" & vbCrLf & "  Type:", t)
        Next
        ' Counting "Type:" as the number of split parts minus one shows there is exactly one entry
        ' per drive.
        Assert.Equal(DriveInfo.GetDrives.Length, t.Split({"Type:"}, StringSplitOptions.None).Length - 1)
    End Sub
End Class
