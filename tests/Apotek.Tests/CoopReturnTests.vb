Imports Apotek

''' <summary>Sales returns, sales per customer, co-op members and their savings.</summary>
Public Class CoopReturnTests
    ''' <summary>
    ''' JenisUsaha is set to KOPERASI before LogIn, and customer C01 is stored for every test in
    ''' this class.
    ''' </summary>
    Public Sub New()
        Host.Fresh()
        Settings.JenisUsaha = "KOPERASI"
        Host.LogIn()
        Exec("INSERT INTO Customer (Kode,Nama,Alamat,Region,Telepon,SaldoAwal,Grosir,TipeHarga) VALUES ('C01','Budi','Jl. A','-','-',0,0,'Standard')")
    End Sub

    <Fact>
    Public Sub SalesReturnLowersTheInvoiceReceivableAndShowsInTheList()
        ' B01 is stocked but has no Lokasi_Stock rows yet, so any stock afterwards comes from the
        ' return.
        Exec("INSERT INTO Barang (Kode,Nama,Jenis,Satuan,HPP,Harga,Stocked) VALUES ('B01','Paracetamol',1,'Strip',4000,5000,1)")
        ' F001 is owed in full: Total, Sisa and Sisa_Faktur are all 50,000.
        Exec("INSERT INTO JualHead (NoFaktur,TglFaktur,JTempo,Customer,Total,Discount,Bayar,Sisa,Jurnal_ID,SalesType,Lunas,Sisa_Faktur,Salesman,Jenis,Dokter) VALUES ('F001',@p0,@p0,'C01',50000,0,0,50000,'J1','Faktur',0,50000,'Andi','Umum','000')", Date.Today)
        ClickRibbon("Transaksi", "Retur Penjualan")
        UI(Sub() Forms.Sales_Return_List.btnNew.PerformClick())
        UI(Sub()
               With Forms.Sales_Return
                   .txtKode_C.Text = "C01"
                   Press(.txtKode_C, Keys.Enter)
                   ' As Sales_List_Faktur hands the invoice over.
                   .txtNoFakJual.Text = "F001"
                   .Sisa_Faktur = 50000
                   .txtKodeBrg.Text = "B01"
                   ' CEK_Barang is called directly to load B01 into the form, as its code field is
                   ' set without a key press.
                   .CEK_Barang()
                   .txtQty.Text = "2"
                   Press(.txtQty, Keys.Enter)
                   .txtKet.Text = "RUSAK"
                   Press(.txtKet, Keys.Enter)
                   ' With Potong Nota the return is taken off the invoice: 2 × 5,000 = 10,000, and
                   ' 50,000 − 10,000 = 40,000.
                   .cboMetode.Text = "Potong Nota"
                   .btnSimpan.PerformClick()
               End With
               Forms.Sales_Return_List.btnRefresh.PerformClick()
               Assert.Equal(1, Forms.Sales_Return_List.DGX.RowCount)
           End Sub)
        Assert.Equal(40000D, CDec(Scalar("SELECT Sisa_Faktur FROM JualHead WHERE NoFaktur='F001'")))
        ' The 2 returned strips are the whole stock, since B01 had none before.
        Assert.Equal(2D, CDec(Scalar("SELECT SUM(Stock) FROM Lokasi_Stock WHERE Kode='B01'")))
    End Sub

    <Fact>
    Public Sub SalesPerCustomerShowsItsReportForTheCustomerAndPeriod()
        ' This report is opened from the MDI menu item, not the ribbon.
        UI(Sub() Forms.MDI_Parent.PenjualanPerCustomerToolStripMenuItem.PerformClick())
        UI(Sub()
               With Forms.Sales_Customer
                   .txtKodeCustomer.Text = "C01"
                   Press(.txtKodeCustomer, Keys.Enter)
                   .btnPreview.PerformClick()
               End With
               Dim text = Forms.Reports.CR.ReportText
               Assert.Contains("rptSales_Customer", text)
               ' The report text must name the report and hold C01 as a quoted value.
               Assert.Contains("'C01'", text)
           End Sub)
    End Sub

    <Fact>
    Public Sub MemberIsSavedAndADepositShowsInItsTotals()
        ClickRibbon("Master Data", "Anggota Koperasi")
        UI(Sub() Forms.Anggota_List.btnNew.PerformClick())
        UI(Sub()
               With Forms.Anggota
                   ' btnNew is clicked on the member form as well before C01 is typed in.
                   .btnNew.PerformClick()
                   .txtCID.Text = "C01"
                   Press(.txtCID, Keys.Enter)
                   .btnSimpan.PerformClick()
               End With
           End Sub)
        ' The member number is given by the form, so it is read back through the customer's name,
        ' Budi.
        Dim no = CStr(Scalar("SELECT NoAnggota FROM Anggota WHERE Nama = 'Budi'"))
        ClickRibbon("Transaksi", "Simpanan Anggota")
        UI(Sub() Forms.Anggota_Simpanan_List.btnNew.PerformClick())
        UI(Sub()
               With Forms.Anggota_Simpanan
                   .txtNoAnggota.Text = no
                   ' CEK_Anggota is called directly to load the member, as its number field is set
                   ' without a key press.
                   .CEK_Anggota()
                   .txtSP.Text = "100000"
                   .txtSW.Text = "50000"
                   .btnSimpan.PerformClick()
               End With
           End Sub)
        ' SP 100,000 plus SW 50,000 plus SS 0 gives 150,000.
        Assert.Equal(150000D, CDec(Scalar("SELECT SP+SW+SS FROM Anggota_Daftar_Q WHERE NoAnggota=@p0", no)))
    End Sub
End Class
