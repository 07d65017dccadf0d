' Sets up the main multi-document window: it shows or hides ribbon buttons and their tabs and bars
' according to the current user's access level, and it opens child forms and reports from menu
' clicks. Hak_Akses reads one permission row set from the Hak_Akses table and copies each column
' onto a button's Visible flag; it also sets the shared EDITING value. Report handlers share one
' pattern: set the shared ReportType, attach the Reports form, label it and trigger its preview.
' Query runs any SQL text without returning results. A timer keeps the footer date and time
' current.
Imports System.Data.SqlClient
Partial Public Class MDI_Parent
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Filters rows by the shared Level value through a parameter. Each column is converted to
    ''' Boolean by late binding. If no row matches, every button keeps the visibility it already
    ''' had. If several rows match, the last row's values win. A tab or bar is only ever set to
    ''' False here and is never set back to True, so the container checks compare the values just
    ''' read from the row.
    ''' </summary>
    Sub Hak_Akses()
        Dim Command As New SqlCommand
        With Command
            .Connection = SQL_Conn.Open
            .CommandText = "SELECT * FROM Hak_Akses WHERE Level = @Level"
            .Parameters.AddWithValue("@Level", Level)
        End With
        ' If a read or conversion fails partway through, the buttons already assigned keep their
        ' new values and the rest keep their old ones. The error text is shown and the method
        ' continues to the MultiLocation check.
        Try
            Reader = Command.ExecuteReader
            While Reader.Read
                ' EDITING is assigned before any button. It is shared state that other forms can
                ' read to decide whether editing is allowed.
                EDITING = Reader("Editing")
                btnBarang.Visible = Reader("Barang")
                btnJenis.Visible = Reader("Jenis")
                btnCustomer.Visible = Reader("Customer")
                btnSupplier.Visible = Reader("Supplier")
                btnSalesman.Visible = Reader("Salesman")
                btnLokasi.Visible = Reader("Lokasi")
                btnUser.Visible = Reader("Users")
                btnHakAkses.Visible = Reader("HakAkses")
                btnPerusahaan.Visible = Reader("Perusahaan")

                'Master_Data
                If btnBarang.Visible = False And btnJenis.Visible = False And btnCustomer.Visible = False And btnSupplier.Visible = False And btnSalesman.Visible = False And btnLokasi.Visible = False And btnUser.Visible = False And btnHakAkses.Visible = False And btnPerusahaan.Visible = False Then
                    ' The Master Data tab is hidden only when all nine of its buttons are hidden.
                    ' A single visible button keeps the tab shown.
                    TabMasterData.Visible = False
                End If

                'PenjualanBarang
                btnPenjualanPOS.Visible = Reader("PenjualanPOS")
                btnPenjualanFaktur.Visible = Reader("PenjualanFaktur")
                btnSalesOrder.Visible = Reader("SalesOrder")
                ' The sales bar inside the transaction tab depends only on the three sales
                ' buttons. The tab itself is checked further down.
                If btnPenjualanPOS.Visible = False And btnPenjualanFaktur.Visible = False And btnSalesOrder.Visible = False Then
                    barPenjualan.Visible = False
                End If

                'Transaksi
                btnPembelian.Visible = Reader("Pembelian")
                btnPecahStock.Visible = Reader("PecahStock")
                btnTransfer.Visible = Reader("Transfer")
                btnReturJual.Visible = Reader("ReturJual")
                btnReturBeli.Visible = Reader("ReturBeli")
                btnPiutang.Visible = Reader("Piutang")
                btnHutang.Visible = Reader("Hutang")
                btnPenggunaan.Visible = Reader("Penggunaan")
                btnPenyesuaian.Visible = Reader("Penyesuaian")

                'Transaksi
                If btnPembelian.Visible = False And btnPecahStock.Visible = False And btnTransfer.Visible = False And btnReturJual.Visible = False _
                    And btnReturBeli.Visible = False And btnPiutang.Visible = False And btnHutang.Visible = False And btnPenggunaan.Visible = False _
                    And btnPenyesuaian.Visible = False Then barTransaksi.Visible = False
                'Penjualan
                If btnPenjualanPOS.Visible = False And btnPenjualanFaktur.Visible = False And btnSalesOrder.Visible = False And btnPembelian.Visible = False _
                    And btnPecahStock.Visible = False And btnTransfer.Visible = False And btnReturJual.Visible = False And btnReturBeli.Visible = False And btnPiutang.Visible = False _
                    And btnHutang.Visible = False And btnPenggunaan.Visible = False And btnPenyesuaian.Visible = False Then tabTransaksi.Visible = False

                'Transaksi Akuntansi
                btnKasMasuk.Visible = Reader("BKM")
                btnKasKeluar.Visible = Reader("BKK")
                btnMutasi.Visible = Reader("MUT")
                btnNonKas.Visible = Reader("NonKas")
                btnJUM.Visible = Reader("JUM")
                If btnKasMasuk.Visible = False And btnKasKeluar.Visible = False And btnMutasi.Visible = False And btnNonKas.Visible = False And btnJUM.Visible = False Then
                    tabTransaksiAkuntansi.Visible = False
                End If

                'Laporan Kasir
                btnLKPenjualan.Visible = Reader("LKPenjualan")
                btnLKKasHarian.Visible = Reader("LKKasHarian")
                If btnLKPenjualan.Visible = False And btnLKKasHarian.Visible = False Then
                    TabLaporanKasir.Visible = False
                End If
                'Laporan
                btnLKas.Visible = Reader("LKas")
                btnLPenjualan.Visible = Reader("LPenjualan")
                btnLPembelian.Visible = Reader("Pembelian")
                btnLPiutang.Visible = Reader("LPiutang")
                btnLHutang.Visible = Reader("LHutang")
                btnLReturJual.Visible = Reader("LReturJual")
                btnLReturBeli.Visible = Reader("LReturBeli")
                btnLPenyesuaian.Visible = Reader("LPenyesuaian")
                btnLLRByHPP.Visible = Reader("LLRByHPP")
                btnLCustomer.Visible = Reader("LCustomer")
                btnLSupplier.Visible = Reader("LSupplier")
                btnLStock.Visible = Reader("LStock")
                btnLStockKonsinyasi.Visible = Reader("LStockKonsinyasi")
                btnLStockKritis.Visible = Reader("LStockKritis")
                ' Fourteen report buttons all have to be hidden before TabLaporan is hidden.
                If btnLKas.Visible = False And btnLPenjualan.Visible = False And btnLPembelian.Visible = False And btnLPiutang.Visible = False And btnLHutang.Visible = False And btnLReturBeli.Visible = False And _
                    btnLReturJual.Visible = False And btnLPenyesuaian.Visible = False And btnLLRByHPP.Visible = False And btnLCustomer.Visible = False And btnLSupplier.Visible = False And _
                    btnLStock.Visible = False And btnLStockKonsinyasi.Visible = False And btnLStockKritis.Visible = False Then
                    TabLaporan.Visible = False
                End If

                'Laporan Akuntansi
                btnLAKas.Visible = Reader("LAKas")
                btnLAJUM.Visible = Reader("LAJUM")
                btnLABB.Visible = Reader("LABB")
                btnLAKeuangan.Visible = Reader("LAKeuangan")
                If btnLAKas.Visible = False And btnLAJUM.Visible = False And btnLABB.Visible = False And btnLAKeuangan.Visible = False Then TabLaporanAkuntansi.Visible = False

                'Pencarian
                btnPencarian.Visible = Reader("Pencarian")
                btnAccountList.Visible = Reader("AccountList")
                btnSaldoAwal.Visible = Reader("SaldoAwal")
                btnAutoJurnal.Visible = Reader("AutoJurnal")
                btnTutupBuku.Visible = Reader("TutupBuku")
                btnBatalTutupBuku.Visible = Reader("BatalTutupBuku")
                'Tools
                btnSetting.Visible = Reader("Setting")
                btnServerSetting.Visible = Reader("ServerSetting")
                btnMaintenance.Visible = Reader("Maintenance")
            End While
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        ' This runs after the Try block, so the MultiLocation setting overrides both the database
        ' row and any read error. With the setting off, the location button is hidden even if the
        ' row allows it.
        If Not My.Settings.MultiLocation Then btnLokasi.Visible = False
    End Sub
    Private Sub ShowNewForm(ByVal sender As Object, ByVal e As EventArgs) Handles mnuBarang.Click
        ' Barang is used through the VB default form instance, so repeated clicks reuse the same
        ' window as long as it has not been disposed. Setting MdiParent before Show makes it open
        ' inside this window.
        Barang.MdiParent = Me
        Barang.Show()
        Barang.Focus()
    End Sub

    Private Sub ExitToolsStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Close()
    End Sub

    Private Sub StatusBarToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles StatusBarToolStripMenuItem.Click
        StatusStrip.Visible = StatusBarToolStripMenuItem.Checked
    End Sub

    Private Sub CascadeToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CascadeToolStripMenuItem.Click
        LayoutMdi(MdiLayout.Cascade)
    End Sub

    Private Sub StretchVerticalToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles StretchVerticalToolStripMenuItem.Click
        LayoutMdi(MdiLayout.TileVertical)
    End Sub

    Private Sub StretchHorizontalToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles StretchHorizontalToolStripMenuItem.Click
        LayoutMdi(MdiLayout.TileHorizontal)
    End Sub

    Private Sub ArrangeIconsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ArrangeIconsToolStripMenuItem.Click
        LayoutMdi(MdiLayout.ArrangeIcons)
    End Sub

    Private Sub JenisBarangToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuJenis.Click
        Jenis.Status = "Kelola Jenis"
        Jenis.MdiParent = Me
        Jenis.Show()
        Jenis.Focus()
    End Sub

    Private Sub SupplierToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuSupplier.Click
        Supplier_List.MdiParent = Me
        Supplier_List.Show()
        Supplier_List.Focus()
    End Sub

    Private Sub CustomersToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuCustomer.Click
        Customer_List.MdiParent = Me
        Customer_List.Show()
        Customer_List.Focus()
    End Sub

    Private Sub ToolBarMasterMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)

    End Sub

    Private Sub PenjualanToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuPOS.Click
        ' Jenis_Sales is set before Show so the sales form opens in "New" mode. No MdiParent is
        ' set here, so it opens as its own top-level window instead of as an MDI child.
        Sales.Jenis_Sales = "New"
        Sales.Show()
        Sales.Focus()
    End Sub

    Private Sub PembelianToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuPembelian.Click
        With Purchase_List
            .MdiParent = Me
            ' Purchase_State is set before Show so the list starts in its "Show All" mode.
            .Purchase_State = "Show All"
            .Show()
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' The End statement stops the whole process at once. Any other open forms close without
    ''' running their own closing handlers.
    ''' </summary>
    Private Sub MDI_Utama_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        End
    End Sub

    Private Sub Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer.Tick
        ' The format "dddd, dd MMMM yyyy" gives the full weekday, a two-digit day, the full month
        ' name and a four-digit year, following the current culture.
        FooterDate.Text = Format(Now, "dddd, dd MMMM yyyy")
        ' "hh" is the 12-hour clock with no AM/PM marker, so 14:05:09 is shown as 02:05:09.
        footerTime.Text = Format(Now, "hh:mm:ss")
    End Sub

    Private Sub ReturPenjualanToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuReturJual.Click
        With Sales_Return_List
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub ReturPembelianToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuReturPembelian.Click
        With Purchase_Return_List
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub PenerimaanPiutangToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuPiutang.Click
        With Piutang_List
            .MdiParent = Me
            .Piutang_State = "Show All"
            .Show()
            .Focus()
        End With

    End Sub

    Private Sub PembayaranHutangToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuHutang.Click
        With Hutang_List
            .MdiParent = Me
            .Hutang_State = "Show All"
            .Show()
            .Show()
        End With
    End Sub

    Private Sub PenyesuaianStockToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuPenyesuaianStock.Click
        Stock_Atur.MdiParent = Me
        Stock_Atur.Show()
        Stock_Atur.Show()
    End Sub

    Private Sub BiayaOperasionalToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ByOpMenu.Click
        By_OP_List.MdiParent = Me
        By_OP_List.Show()
        By_OP_List.Show()
    End Sub

    Private Sub PiutangToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PiutangToolStripMenuItem.Click
        ' ReportType is shared state that the Reports form can read. It and the label are set
        ' before PerformClick so that the preview runs for this report. Show comes first so the
        ' preview button is on a displayed form when the click is raised.
        ReportType = "Periodic Piutang"
        With Reports
            .MdiParent = Me
            .lblReport.Text = ReportType
            .Show()
            .Focus()
            .btnPreview.PerformClick()
        End With
    End Sub

    Private Sub HutangToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles HutangToolStripMenuItem1.Click
        ReportType = "Periodic Hutang"
        With Reports
            .MdiParent = Me
            .lblReport.Text = ReportType
            .Show()
            .Focus()
            .btnPreview.PerformClick()
        End With
    End Sub

    Private Sub ToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ReturPenjualanToolStripMenuItem.Click
        ' Same pattern as the periodic receivables report. Only the ReportType key changes, and it
        ' must match a key that the Reports form recognizes.
        ReportType = "Sales Return"
        With Reports
            .MdiParent = Me
            .lblReport.Text = ReportType
            .Show()
            .Focus()
            .btnPreview.PerformClick()
        End With
    End Sub

    Private Sub ToolStripMenuItem2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ReturPembelianToolStripMenuItem.Click
        ReportType = "Purchase Return"
        With Reports
            .MdiParent = Me
            .lblReport.Text = ReportType
            .Show()
            .Focus()
            .btnPreview.PerformClick()
        End With
    End Sub

    Private Sub ToolStripMenuItem3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PenyesuaianToolStripMenuItem.Click
        ReportType = "Atur Stock"
        With Reports
            .MdiParent = Me
            .lblReport.Text = ReportType
            .Show()
            .Focus()
            .btnPreview.PerformClick()
        End With
    End Sub

    Private Sub LRAkibatPerubahanHPPToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles LRAkibatPerubahanHPPToolStripMenuItem.Click
        ' The key here is "RL_By_HPP", with underscores, unlike the space-separated keys used by
        ' the other handlers.
        ReportType = "RL_By_HPP"
        With Reports
            .MdiParent = Me
            .lblReport.Text = ReportType
            .Show()
            .Focus()
            .btnPreview.PerformClick()
        End With
    End Sub

    Private Sub BiayaOperasionalToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Uses the same Reports pattern with the "Biaya Operasional" key.
        ReportType = "Biaya Operasional"
        With Reports
            .MdiParent = Me
            .lblReport.Text = ReportType
            .Show()
            .Focus()
            .btnPreview.PerformClick()
        End With
    End Sub

    Private Sub AktivasiToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AktivasiToolStripMenuItem.Click
        ' Only two status values are handled. For "Uji Coba" the activation form opens as a child
        ' window. For "Aktif" the stored activation code is shown. Any other value does nothing.
        If Status_Aktivasi = "Uji Coba" Then
            Aktivasi.MdiParent = Me
            Aktivasi.Show()
        ElseIf Status_Aktivasi = "Aktif" Then
            MsgBox("Program Sudah Aktif. Terimakasih Telah Melakukan Aktifasi dengan Kode Aktivasi " & My.Settings.ActivationCode & "", MsgBoxStyle.Information)
        End If

    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AboutToolStripMenuItem.Click
        AboutBox.MdiParent = Me
        AboutBox.Show()
        AboutBox.Focus()
    End Sub

    ''' <summary>
    ''' Executes the given text as a non-query command on the connection from SQL_Conn.Open. Errors
    ''' are reported in a message box and are not rethrown, so callers cannot tell whether the
    ''' statement succeeded. Any affected-row count is discarded.
    ''' </summary>
    Sub Query(ByVal Text As String)
        Try
            Dim Command As New SqlCommand(Text, SQL_Conn.Open)
            Command.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
End Class
