' Event handlers for the main MDI window's ribbon, footer and update check. Most ribbon buttons
' raise the Click of a matching menu item with PerformClick, so one handler serves both entry
' points. The rest open a form as an MDI child through its default instance, and some first write
' a value into Public_Var before the form is shown. A timer rotates the footer caption, and
' clicking FooterLT can reset the activation settings. The update check exists twice, on btnUpdate
' and in a BackgroundWorker, sharing the same query, the Reader and Msg variables, and the
' TryGetWebLink guard that limits which link can be opened.
Imports DevComponents.DotNetBar

Partial Public Class MDI_Parent
    Inherits Office2007Form

    ''' <summary>
    ''' Rotates the footer caption through a fixed cycle of five strings, one step per tick, so
    ''' after five ticks it is back where it started. The chain matches on the current text. If
    ''' anything else sets FooterCopyRight.Text to a string outside the cycle, no branch matches,
    ''' and the caption stays as it is until the text is one of the five again.
    ''' </summary>
    Private Sub Timer_Foot_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer_Foot.Tick
        If FooterCopyRight.Text = "Sample Systems" Then
            FooterCopyRight.Text = "Sample Studio"
        ElseIf FooterCopyRight.Text = "Sample Studio" Then
            FooterCopyRight.Text = "Copyright © Sample Studio 2011"
        ElseIf FooterCopyRight.Text = "Copyright © Sample Studio 2011" Then
            FooterCopyRight.Text = "Computer Software For Integrated Business System"
        ElseIf FooterCopyRight.Text = "Computer Software For Integrated Business System" Then
            FooterCopyRight.Text = "John Doe"
        ElseIf FooterCopyRight.Text = "John Doe" Then
            FooterCopyRight.Text = "Sample Systems"
        End If
    End Sub

    ''' <summary>
    ''' Raises mnuBarang's Click so the ribbon button and the menu item run one handler. The
    ''' one-line handlers that follow forward the same way, so changing what a menu item opens also
    ''' changes its ribbon button.
    ''' </summary>
    Private Sub btnBarang_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBarang.Click
        mnuBarang.PerformClick()
    End Sub

    Private Sub btnJenis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJenis.Click
        mnuJenis.PerformClick()
    End Sub

    Private Sub btnCustomer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCustomer.Click
        mnuCustomer.PerformClick()
    End Sub

    Private Sub btnSupplier_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSupplier.Click
        mnuSupplier.PerformClick()
    End Sub

    Private Sub btnUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUser.Click
        mnuUser.PerformClick()
    End Sub

    Private Sub btnPerusahaan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPerusahaan.Click
        mnuPerusahaan.PerformClick()
    End Sub

    Private Sub btnPenjualanPOS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPenjualanPOS.Click
        mnuPOS.PerformClick()
    End Sub

    Private Sub btnPenjualanFaktur_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPenjualanFaktur.Click
        mnuPenjualanFaktur.PerformClick()
    End Sub

    Private Sub btnPembelian_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPembelian.Click
        mnuPembelian.PerformClick()
    End Sub

    Private Sub btnReturJual_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReturJual.Click
        mnuReturJual.PerformClick()
    End Sub

    Private Sub btnReturBeli_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReturBeli.Click
        mnuReturPembelian.PerformClick()
    End Sub

    Private Sub btnPiutang_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPiutang.Click
        mnuPiutang.PerformClick()
    End Sub

    Private Sub btnHutang_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHutang.Click
        mnuHutang.PerformClick()
    End Sub

    Private Sub btnPenggunaan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPenggunaan.Click
        mnuPenggunaanStock.PerformClick()
    End Sub

    Private Sub btnPenyesuaian_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPenyesuaian.Click
        mnuPenyesuaianStock.PerformClick()
    End Sub

    Private Sub btnKasMasuk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKasMasuk.Click
        mnuKasMasuk.PerformClick()
    End Sub

    Private Sub btnKasKeluar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKasKeluar.Click
        mnuKasKeluar.PerformClick()
    End Sub

    Private Sub btnMutasi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMutasi.Click
        mnuMutasi.PerformClick()
    End Sub

    Private Sub btnNonKas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNonKas.Click
        mnuJurnalUmum.PerformClick()
    End Sub

    ''' <summary>
    ''' Despite its name, this handler is wired to btnJum. It stores "JUM" in Public_Var.List_Type
    ''' before showing List_Transaksi, so the shared value is already in place when the form is
    ''' shown and refreshed. The caption is built from the same value, giving "Transaksi JUM".
    ''' </summary>
    Private Sub btnTransaksiOtomatis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJum.Click
        Public_Var.List_Type = "JUM"
        With List_Transaksi
            ' MdiParent is set before Show so the form opens inside this window rather than as a
            ' top-level window. The form is reached through the VB default instance, so every
            ' click reuses it, and it is recreated on next access after being closed. The other
            ' open-as-child blocks in this file work the same way.
            .MdiParent = Me
            .Show()
            .Focus()
            .Text = "Transaksi " & Public_Var.List_Type & ""
            .btnRefresh.PerformClick()
            .btnRefresh.PerformClick()
        End With
    End Sub

    ''' <summary>
    ''' The numbered ButtonItem handlers are linked to their targets only by the Handles clause and
    ''' the item they click. The number in a name says nothing about the report it reaches.
    ''' </summary>
    Private Sub ButtonItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItem1.Click
        PenjualanHeaderToolStripMenuItem.PerformClick()
    End Sub

    Private Sub ButtonItem14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItem14.Click
        PenjualanDetailToolStripMenuItem.PerformClick()
    End Sub

    Private Sub ButtonItem15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItem15.Click
        PenjualanPerCustomerToolStripMenuItem.PerformClick()
    End Sub

    Private Sub ButtonItem16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItem16.Click
        PenjualanBerdasarkanBarangToolStripMenuItem.PerformClick()
    End Sub

    Private Sub ButtonItem17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItem17.Click
        PenjualanPerUserToolStripMenuItem.PerformClick()
    End Sub

    Private Sub ButtonItem18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItem18.Click
        PenjualanPerItemToolStripMenuItem.PerformClick()
    End Sub

    Private Sub ButtonItem19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItem19.Click
        PenjualanBerdasarkanJenisToolStripMenuItem.PerformClick()
    End Sub

    Private Sub ButtonItem20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItem20.Click
        TopSalesToolStripMenuItem.PerformClick()
    End Sub


    Private Sub ButtonItem22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItem22.Click
        AllConsignorToolStripMenuItem.PerformClick()
    End Sub

    Private Sub ButtonItem23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItem23.Click
        PerConsignorToolStripMenuItem.PerformClick()
    End Sub

    Private Sub ButtonItem24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItem24.Click
        HeaderToolStripMenuItem.PerformClick()
    End Sub

    Private Sub ButtonItem25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItem25.Click
        DetailToolStripMenuItem.PerformClick()
    End Sub

    Private Sub ButtonItem26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItem26.Click
        PerSupplierToolStripMenuItem.PerformClick()
    End Sub

    Private Sub ButtonItem27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItem27.Click
        PerItemToolStripMenuItem.PerformClick()
    End Sub

    Private Sub ButtonItem28_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItem28.Click
        PiutangToolStripMenuItem.PerformClick()
    End Sub

    Private Sub ButtonItem31_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItem31.Click
        HutangJatuhTempoToolStripMenuItem.PerformClick()
    End Sub

    Private Sub ButtonItem29_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItem29.Click
        PiutangJatuhTempoToolStripMenuItem.PerformClick()
    End Sub

    Private Sub ButtonItem30_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItem30.Click
        HutangToolStripMenuItem1.PerformClick()
    End Sub

    ''' <summary>
    ''' Wired to btnLLRByHPP, whose name differs from the method's; the Handles clause is what
    ''' connects them.
    ''' </summary>
    Private Sub btnRRLByHPP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLLRByHPP.Click
        LRAkibatPerubahanHPPToolStripMenuItem.PerformClick()
    End Sub

    Private Sub ButtonItem32_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItem32.Click
        ListCustomersToolStripMenuItem.PerformClick()
    End Sub

    Private Sub ButtonItem33_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItem33.Click
        CustomerDetailToolStripMenuItem.PerformClick()
    End Sub

    Private Sub ButtonItem34_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItem34.Click
        ListSupplierToolStripMenuItem.PerformClick()
    End Sub

    Private Sub ButtonItem35_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItem35.Click
        SupplierDetailToolStripMenuItem.PerformClick()
    End Sub

    Private Sub btnRStock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLStock.Click
        StockToolStripMenuItem1.PerformClick()
    End Sub

    Private Sub btnStockKonsinyasi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLStockKonsinyasi.Click
        StockKonsinyasiToolStripMenuItem.PerformClick()
    End Sub

    Private Sub btnRStockKritis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLStockKritis.Click
        StockKritisToolStripMenuItem.PerformClick()
    End Sub

    Private Sub btnRPerhitunganStock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        LembarPerhitunganStockFisikToolStripMenuItem.PerformClick()
    End Sub

    ''' <summary>
    ''' btnLAKas and btnLKas both forward to mnuKasHarian, the latter through btnKasHarian2_Click,
    ''' so the two buttons share one handler.
    ''' </summary>
    Private Sub btnKasHarian_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLAKas.Click
        mnuKasHarian.PerformClick()
    End Sub


    Private Sub btnJurnalUmum_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLAJUM.Click
        JurnalUmumToolStripMenuItem1.PerformClick()
    End Sub

    Private Sub btnBukuBesar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLABB.Click
        BukuBesarToolStripMenuItem.PerformClick()
    End Sub

    Private Sub btnLaporanKeuangan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLAKeuangan.Click
        LaporanKeuanganToolStripMenuItem.PerformClick()
    End Sub

    Private Sub btnPencarian_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPencarian.Click
        PencarianTransaksiToolStripMenuItem.PerformClick()
    End Sub

    Private Sub btnSetupAccount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAccountList.Click
        SetupAcountListMenu.PerformClick()
    End Sub

    Private Sub btnSetupSaldoAwal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaldoAwal.Click
        SetupSaldoAwal.PerformClick()
    End Sub

    Private Sub btnAutoJurnal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAutoJurnal.Click
        AutoJurnalMnu.PerformClick()
    End Sub

    Private Sub btnTutupBuku_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutupBuku.Click
        TutupBukuToolStripMenuItem.PerformClick()
    End Sub

    Private Sub btnBatalTutupBuku_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBatalTutupBuku.Click
        BatalTutupBukuToolStripMenuItem.PerformClick()
    End Sub

    Private Sub btnSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetting.Click
        SettingsToolStripMenuItem.PerformClick()
    End Sub

    Private Sub btnServer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnServerSetting.Click
        ServerSettingToolStripMenuItem.PerformClick()
    End Sub

    Private Sub btnMaintenance_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMaintenance.Click
        BackupRestoreToolStripMenuItem.PerformClick()
    End Sub

    Private Sub btnAktivasi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAktivasi.Click
        AktivasiToolStripMenuItem.PerformClick()
    End Sub

    ''' <summary>
    ''' btnExit and btnExits both forward to ExitToolStripMenuItem, so the two buttons share one
    ''' exit handler.
    ''' </summary>
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        ExitToolStripMenuItem.PerformClick()
    End Sub

    Private Sub btnAnggotaKoperasi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnggotaKoperasi.Click
        mnuAnggotaMaster.PerformClick()
    End Sub

    ''' <summary>
    ''' Forwards to mnuAnggotaSimpanan, whose Click handler is the next method in this file, so this
    ''' button ends up opening Anggota_Simpanan_List.
    ''' </summary>
    Private Sub btnSimpananAnggota_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSimpananAnggota.Click
        mnuAnggotaSimpanan.PerformClick()
    End Sub

    Private Sub mnuAnggotaSimpanan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAnggotaSimpanan.Click
        ' Handles the menu item directly, so both the menu and btnSimpananAnggota arrive here.
        With Anggota_Simpanan_List
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub btnKasHarian2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLKas.Click
        mnuKasHarian.PerformClick()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ' ShowDialog is modal, so mnuHelp is clicked only after the AboutBox has been closed.
        AboutBox.ShowDialog()
        mnuHelp.PerformClick()
    End Sub

    Private Sub btnLaporanPenjualan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLKPenjualan.Click
        ' Sets the shared Public_Var.ReportType before the Reports form is shown, then clicks its
        ' btnPreview. btnLKasirHeader_Click and btnLKasirHeaderDetail_Click follow the same steps
        ' and differ only in the string they store.
        Public_Var.ReportType = "Periodic Sales Per Kasir"
        With Reports
            .MdiParent = Me
            ' The viewer is docked to fill the form. The label is hidden, yet its Text still
            ' receives the report type.
            .CR.Dock = DockStyle.Fill
            .lblReport.Visible = False
            .lblReport.Text = Public_Var.ReportType
            .Show()
            .Focus()
            ' Preview is clicked last, after Show and Focus, so it acts on a visible form with
            ' ReportType already set.
            .btnPreview.PerformClick()
        End With
    End Sub

    Private Sub PenjualanSumariesMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PenjualanSumariesMenu.Click
        With R_Sales_Sumaries
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub ButtonItem36_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItem36.Click
        ' Forwards to PenjualanSumariesMenu, handled just above, which opens R_Sales_Sumaries.
        PenjualanSumariesMenu.PerformClick()
    End Sub

    Private Sub HistoryPembatalanTransaksiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HistoryPembatalanTransaksiToolStripMenuItem.Click
        With History_List
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub ButtonItem37_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItem37.Click
        ' Forwards to HistoryPembatalanTransaksiToolStripMenuItem, handled just above, which opens
        ' History_List.
        HistoryPembatalanTransaksiToolStripMenuItem.PerformClick()
    End Sub

    Private Sub FooterLT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FooterLT.Click
        ' Asks a Yes/No question and compares the answer with 6, the numeric value of
        ' MsgBoxResult.Yes. No (7) leaves every setting as it was. On Yes, both codes are cleared,
        ' First_Use becomes today, and Expired becomes 30 days later.
        Public_Var.Msg = MsgBox("Clear Activation?", MsgBoxStyle.YesNo)
        If Public_Var.Msg = 6 Then
            My.Settings.KeyCode = ""
            My.Settings.ActivationCode = ""
            My.Settings.First_Use = Date.Today
            ' DateAdd counts calendar days, so a reset on day 5 of a 30-day month gives an Expired
            ' value of day 5 of the following month.
            My.Settings.Expired = DateAdd(DateInterval.Day, 30, Date.Today)
            ' Save persists the changed settings; without it, the reset would last only while the
            ' application runs.
            My.Settings.Save()
        End If
    End Sub

    Private Sub ButtonItem38_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItem38.Click
        ' Hides this parent window rather than closing it, so it and its child forms stay loaded
        ' while Kasir_Menu is shown.
        Hide()
        Kasir_Menu.Show()
    End Sub

    Private Sub btnExits_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExits.Click
        ExitToolStripMenuItem.PerformClick()
    End Sub

    Private Sub btnPecah_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPecahStock.Click
        With Pecah_Stock_List
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub btnLokasi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLokasi.Click
        With Lokasi
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub btnTransfer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTransfer.Click
        With Stock_Transfer_List
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub btnSalesOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalesOrder.Click
        With Sales_List_Order
            ' Status_Form is set to "Sales" before Show and before the refresh click, so the list
            ' form already has that value when it loads and when it refreshes.
            .Status_Form = "Sales"
            .MdiParent = Me
            .Show()
            .Focus()
            .btnRefresh.PerformClick()
        End With
    End Sub

    Private Sub btnrptSO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnrptSO.Click
        With R_Sales_Order
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub btnHakAkses_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHakAkses.Click
        With Hak_AksesFrm
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub btnDaftarProduk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDaftarProduk.Click
        With R_Daftar_Produk
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub btnLKasirHeader_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLKasirHeader.Click
        Public_Var.ReportType = "Periodic Sales Per Kasir Header"
        With Reports
            .MdiParent = Me
            .CR.Dock = DockStyle.Fill
            .lblReport.Visible = False
            .lblReport.Text = Public_Var.ReportType
            .Show()
            .Focus()
            .btnPreview.PerformClick()
        End With
    End Sub

    Private Sub btnLKasirHeaderDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLKasirHeaderDetail.Click
        Public_Var.ReportType = "Periodic Sales Per Kasir Detail"
        With Reports
            .MdiParent = Me
            .CR.Dock = DockStyle.Fill
            .lblReport.Visible = False
            .lblReport.Text = Public_Var.ReportType
            .Show()
            .Focus()
            .btnPreview.PerformClick()
        End With
    End Sub

    Private Sub btnStock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStock.Click
        ' The same open-as-child sequence as the With blocks, written out against R_Stock
        ' directly.
        R_Stock.MdiParent = Me
        R_Stock.Show()
        R_Stock.Focus()
    End Sub

    Private Sub btnSalesProduk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalesProduk.Click
        With R_Sales_Produk
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub btnStockPeriodic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStockPeriodic.Click
        With R_Stock_Periodic
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub btnLReturJual_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLReturJual_All.Click
        ' The "All" return and adjustment reports forward to menu items, while the itemized
        ' handlers below open their forms directly instead of forwarding.
        ReturPenjualanToolStripMenuItem.PerformClick()
    End Sub

    Private Sub btnLReturJualSpecific_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLReturJualSpecific.Click
        With Sales_Return_Itemized
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub btnLReturBeliAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLReturBeliAll.Click
        ReturPembelianToolStripMenuItem.PerformClick()
    End Sub

    Private Sub btnLReturBeliSpecific_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLReturBeliSpecific.Click
        With Purchase_Return_Itemized
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub btnPenyesuaianAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPenyesuaianAll.Click
        PenyesuaianToolStripMenuItem.PerformClick()
    End Sub

    Private Sub btnPenyesuaianSpecific_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPenyesuaianSpecific.Click
        With Stock_Atur_Itemized
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub btnDailySales_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDailySales.Click
        With R_Daily_Sales
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' Despite its name, this handler is wired to btnOmzetHarian and opens R_Grafik_Omzet_H.
    ''' btnOmzetBulanan is handled by btnOmzetBulanan_Click_1 below.
    ''' </summary>
    Private Sub btnOmzetBulanan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOmzetHarian.Click
        With R_Grafik_Omzet_H
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub btnOmzetBulanan_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOmzetBulanan.Click
        With R_Grafik_Omzet_B
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub btnSalesman_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalesman.Click
        With Salesman
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub ButtonItem39_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItem39.Click
        ' Opens R_Sales_Salesman directly rather than forwarding to a menu item, as
        ' ButtonItem40_Click does with R_Sales_Dokter.
        With R_Sales_Salesman
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        ' Checks for a newer release. It reads the Updater row through Online_Conn.Online,
        ' compares its Lattest column with AppVer, and on Yes opens the row's link, but only when
        ' TryGetWebLink accepts it. The wait cursor is set first and restored after the Try block,
        ' so it returns to normal on success and on failure alike.
        Cursor = Cursors.WaitCursor
        Dim SqlCmd As New SqlClient.SqlCommand
        With SqlCmd
            .Connection = Online_Conn.Online
            .CommandText = "SELECT * FROM Updater WHERE Software='Apotek'"
            ' CommandTimeout is in seconds. A server that has not answered within 30 seconds
            ' raises an exception, which the Catch below turns into the generic message.
            .CommandTimeout = 30
        End With
        Try
            ' Reader and Msg are not declared in this method. BackgroundWorker_DoWork writes the
            ' same ones, so the two checks share that state.
            Reader = SqlCmd.ExecuteReader
            ' When no row matches, Read returns False and the method ends with no message at all.
            If Reader.Read Then
                ' The column is converted to Double on assignment. A value that cannot convert,
                ' such as a database null, throws and lands in the Catch.
                Dim Lattest_Ver As Double = Reader("Lattest")
                Dim Link As String = Reader("Link")
                ' The comparison is numeric. Lattest 1.5 against AppVer 1.4 prompts for the
                ' update, while a Lattest of 1.4 or lower shows the up-to-date message.
                If Lattest_Ver > AppVer Then
                    ' Any answer but Yes leaves without opening anything.
                    Msg = MsgBox("Versi " & Lattest_Ver & " Tersedia. Update Sekarang?", MsgBoxStyle.YesNo + MsgBoxStyle.Question)
                    If Msg = MsgBoxResult.Yes Then
                        Dim Target As Uri = Nothing
                        ' The link from the database reaches Process.Start only as an absolute
                        ' http or https address; anything else is dropped without a message. Given
                        ' a URL, Process.Start hands it to the shell, which opens it in the
                        ' default browser.
                        If TryGetWebLink(Link, Target) Then
                            Process.Start(Target.AbsoluteUri)
                        End If
                    End If
                Else
                    MsgBox("Anda Sudah Memiliki Versi Terbaru", MsgBoxStyle.Information)
                End If
            End If
        Catch ex As Exception
            ' Every failure in the block, whether connection, query or conversion, ends here with
            ' one generic message. The cursor line after the block still runs.
            MsgBox("Error Checking Update", MsgBoxStyle.Information)
        End Try
        Cursor = Cursors.Default
    End Sub

    Private Sub btnOSK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOSK.Click
        Try
            ' Major and Minor are joined as text, and the result is compared with 61 as a number.
            ' Version 6.1 gives "61", which is not above 61, so osk.exe starts. Versions 6.2 and
            ' 10.0 give "62" and "100", both above 61, so TabTip starts.
            If Environment.OSVersion.Version.Major.ToString & Environment.OSVersion.Version.Minor.ToString > 61 Then
                ' TabTip is started by its full path, while osk.exe is started by name and left to
                ' the shell to locate.
                Process.Start("C:\Program Files\Common Files\Microsoft Shared\ink\TabTip.exe")
            Else
                Process.Start("osk.exe")
            End If
        Catch ex As Exception
            ' If the executable cannot be started, its exception text is shown in a critical
            ' message box instead of propagating.
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub btnDokter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDokter.Click
        With Dokter_List
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' This runs on the worker thread, so the message box here is raised off the UI thread. Every
    ''' failure, including no connection or a null column, is swallowed by the empty Catch, and the
    ''' worker ends without telling the user. Like btnUpdate_Click, this compares against AppVer.
    ''' </summary>
    Private Sub BackgroundWorker_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker.DoWork
        Try
            Dim SqlCmd As New SqlClient.SqlCommand
            With SqlCmd
                .Connection = Online_Conn.Online
                .CommandText = "SELECT * FROM Updater WHERE Software='Apotek'"
                .CommandTimeout = 30
            End With
            ' Same query and parsing as btnUpdate_Click, writing the same Reader variable.
            Reader = SqlCmd.ExecuteReader
            If Reader.Read Then
                Dim Lattest_Ver As Double = Reader("Lattest")
                Dim Link As String = Reader("Link")
                If Lattest_Ver > AppVer Then
                    Msg = MsgBox("Versi " & Lattest_Ver & " Tersedia. Update Sekarang?", MsgBoxStyle.YesNo + MsgBoxStyle.Question)
                    If Msg = MsgBoxResult.Yes Then
                        Dim Target As Uri = Nothing
                        If TryGetWebLink(Link, Target) Then
                            Process.Start(Target.AbsoluteUri)
                        End If
                        ' CancelAsync only sets the worker's CancellationPending flag; the Exit
                        ' Sub on the next line is what ends the work. Answering No falls past
                        ' these blocks and ends the method without calling CancelAsync.
                        BackgroundWorker.CancelAsync()
                        Exit Sub
                    End If
                Else
                    ' When the installed version is current, nothing is shown, unlike
                    ' btnUpdate_Click's message. The worker just requests cancellation and
                    ' returns.
                    BackgroundWorker.CancelAsync()
                    Exit Sub
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Accepts a link only when it parses as an absolute URI whose scheme is http or https. An
    ''' https address passes, while a relative path such as "setup.exe", a file URI or an ftp URI
    ''' returns False. AndAlso keeps the scheme check from reading Target when TryCreate fails and
    ''' leaves it Nothing. Target is ByRef, so callers receive the parsed Uri through it.
    ''' </summary>
    Private Shared Function TryGetWebLink(ByVal Link As String, ByRef Target As Uri) As Boolean
        Return Uri.TryCreate(Link, UriKind.Absolute, Target) AndAlso _
            (Target.Scheme = Uri.UriSchemeHttp OrElse Target.Scheme = Uri.UriSchemeHttps)
    End Function

    Private Sub ButtonItem40_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItem40.Click
        With R_Sales_Dokter
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

End Class
