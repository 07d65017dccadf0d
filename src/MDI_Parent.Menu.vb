' Wires the MDI parent's menu items to the application's child windows and to an exit routine that
' can back up the database. Most handlers follow one pattern: they set shared variables such as
' ReportType, List_Type or Jurnal_Type, make a child form an MDI child of this window, then show
' and focus it. Some then fill in fields or click the child's own buttons. The child form reads
' those shared variables, so they must be set before Show and before any PerformClick. The exit
' handler first checks the sales and purchase status flags. It only offers backup and exit when
' all three flags are 0.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Imports System.Data
Imports Microsoft.Win32
Imports System.Math
Imports ExcelLibrary.SpreadSheet
Imports ExcelLibrary.CompoundDocumentFormat
Imports Microsoft.VisualBasic
Imports DevComponents.DotNetBar

Partial Public Class MDI_Parent
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Builds the backup file name from My.Settings.Backup with exactly one ".Bak" suffix. For
    ''' example, "D:\Data\Toko.Bak" and "D:\Data\Toko" both become "D:\Data\Toko.Bak". Replace is
    ''' case-sensitive, so a setting ending in ".bak" keeps that text and still gets ".Bak"
    ''' appended.
    ''' </summary>
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Dim FoundFile As Boolean
        Dim NamaFile, textX As String
        textX = My.Settings.Backup
        textX = textX.Replace(".Bak", "")
        NamaFile = "" & textX & ".Bak"

        ' The three status flags are 0 when the sales, sales-invoice and purchase forms are closed
        ' and 1 while one is open. Exiting is refused while any of them is open, so an unfinished
        ' transaction window is never ended by the End statement below.
        If Sales_Form_Status = 0 And Sales_Form_Status2 = 0 And Purchase_Form_Status = 0 Then
            ' The style values add up as 1 + 2 + 32 = 35, which is YesNoCancel plus the question
            ' icon. So the user sees Yes, No and Cancel. Yes backs up and then ends the program,
            ' No ends it without a backup, and Cancel returns to the application.
            Msg = MsgBox("Keluar dan Backup Database ?", MsgBoxStyle.OkCancel + MsgBoxStyle.AbortRetryIgnore + MsgBoxStyle.Question)
            If Msg = MsgBoxResult.Yes Then
                ' Any existing file with the same name is deleted before the server writes the
                ' backup, so each exit leaves a single fresh backup at that path.
                FoundFile = My.Computer.FileSystem.FileExists("" & NamaFile & "")
                If FoundFile = True Then
                    My.Computer.FileSystem.DeleteFile("" & NamaFile & "")
                End If
                Try
                    ' Runs a T-SQL BACKUP DATABASE through the shared Query helper. Single quotes
                    ' in the path are doubled so the path stays a valid string literal, while the
                    ' database name from settings is inserted as-is. Exceptions are swallowed, so
                    ' a failed backup gives no message and the program still ends right after.
                    Query("BACKUP Database " & My.Settings.DBName & " TO DISK='" & NamaFile.Replace("'", "''") & "' WITH FORMAT")
                Catch ex As Exception
                End Try
            ElseIf Msg = MsgBoxResult.Cancel Then
                ' Cancel is the only answer that leaves the handler before the End statement,
                ' which stops the whole process.
                Exit Sub
            End If
            End
        Else
            ' Focus goes to the first open form in the order sales, sales invoice, purchase, so
            ' only one of them is brought forward even if several are open.
            MsgBox("Tidak Dapat Melanjutkan. Form Penjualan Atau Form Pembelian Belum Ditutup.")
            If Sales_Form_Status = 1 Then
                Sales.Focus()
            ElseIf Sales_Form_Status2 = 1 Then
                Sales_Faktur.Focus()
            ElseIf Purchase_Form_Status = 1 Then
                Purchase.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The three window-state items only change this parent window; MDI children are resized by the
    ''' parent as usual.
    ''' </summary>
    Private Sub NormalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NormalToolStripMenuItem.Click
        Me.WindowState = FormWindowState.Normal
    End Sub

    Private Sub MaxzimizeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MaxzimizeToolStripMenuItem.Click
        Me.WindowState = FormWindowState.Maximized
    End Sub

    Private Sub MinimizeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MinimizeToolStripMenuItem.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub

    ''' <summary>
    ''' The customer list needs no user input, so the report is previewed as soon as the window
    ''' opens. ReportType is assigned before Show so the Reports window can pick up which report it
    ''' is building.
    ''' </summary>
    Private Sub ToolStripMenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListCustomersToolStripMenuItem.Click
        ReportType = "Customers"
        With Reports
            .MdiParent = Me
            .lblReport.Text = ReportType
            .Show()
            .Focus()
            ' Tahun and Bulan are shared variables refreshed from today's date here, before the
            ' preview, for code that reads them.
            Tahun = Format(Date.Today, "yyyy")
            Bulan = Format(Date.Today, "MM")
            ' The start date is set to January 1 of the current year. Because day and month are
            ' both 01, the string parses to the same date whether the current culture reads it as
            ' day/month or month/day.
            .dtDari.Value = CDate(" 01/01/" & Tahun & "")
            ' PerformClick runs the preview handler synchronously, so the wait cursor is visible
            ' for the whole time the report is being built and is reset afterwards.
            .Cursor = Cursors.WaitCursor
            .btnPreview.PerformClick()
            .Cursor = Cursors.Default
        End With
    End Sub

    ''' <summary>
    ''' Setting MdiParent before Show opens the form inside this window. On a repeat click the same
    ''' form instance is shown again and Focus brings it to the front.
    ''' </summary>
    Private Sub SystemInfoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SystemInfoToolStripMenuItem.Click
        With Info
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub SettingsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SettingsToolStripMenuItem.Click
        With Settings
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' Detail reports need a customer code first, so grpDetail is shown and the cursor is put in
    ''' txtKode instead of running the preview immediately. The start date still defaults to January
    ''' 1 of this year.
    ''' </summary>
    Private Sub CustomerDetailToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CustomerDetailToolStripMenuItem.Click
        ReportType = "Customers_Detail"
        With Reports
            .MdiParent = Me
            .grpDetail.Visible = True
            .lblReport.Text = ReportType
            .Show()
            .Focus()
            .txtKode.Select()
            Tahun = Format(Date.Today, "yyyy")
            .dtDari.Value = CDate(" 01/01/" & Tahun & "")
        End With

    End Sub

    ''' <summary>
    ''' Same flow as the customer list, but with ReportType "Suppliers": default start date, wait
    ''' cursor, then an immediate preview.
    ''' </summary>
    Private Sub ListSupplierToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListSupplierToolStripMenuItem.Click
        ReportType = "Suppliers"
        With Reports
            .MdiParent = Me
            .lblReport.Text = ReportType
            .Show()
            .Focus()
            Tahun = Format(Date.Today, "yyyy")
            Bulan = Format(Date.Today, "MM")
            .dtDari.Value = CDate(" 01/01/" & Tahun & "")
            .Cursor = Cursors.WaitCursor
            .btnPreview.PerformClick()
            .Cursor = Cursors.Default
        End With
    End Sub

    ''' <summary>
    ''' Mirrors the customer detail report. The user must enter a supplier code in txtKode before
    ''' previewing.
    ''' </summary>
    Private Sub SupplierDetailToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SupplierDetailToolStripMenuItem.Click
        ReportType = "Supplier_Detail"
        With Reports
            .MdiParent = Me
            .grpDetail.Visible = True
            .lblReport.Text = ReportType
            .Show()
            .Focus()
            .txtKode.Select()
            Tahun = Format(Date.Today, "yyyy")
            .dtDari.Value = CDate(" 01/01/" & Tahun & "")
        End With
    End Sub

    ''' <summary>
    ''' Hlp.HelpNamespace gets a path derived by replacing "\bin" in the startup path, so
    ''' "C:\App\bin\Debug" becomes "C:\App\Help\Debug\Help.chm". The file actually opened by
    ''' ShowHelp is built separately as StartupPath plus "\Help\Help.chm".
    ''' </summary>
    Private Sub IndexToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelp.Click
        Dim FileName As String
        FileName = System.Windows.Forms.Application.StartupPath.ToString
        FileName = Replace(FileName, "\bin", "\Help") & "\Help.chm"
        Hlp.HelpNamespace = FileName
        Help.ShowHelp(Me, Application.StartupPath + "\Help\Help.chm")
    End Sub

    Private Sub ToolStripMenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        With Account
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' List_Transaksi is one form reused for several transaction types. List_Type picks the type,
    ''' here "BKM", and the caption becomes "Transaksi BKM". The caption and type are set before
    ''' btnRefresh is clicked, so the list loads the requested type.
    ''' </summary>
    Private Sub KasBankMasukToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuKasMasuk.Click
        List_Type = "BKM"
        With List_Transaksi
            .MdiParent = Me
            .Show()
            .Focus()
            .Text = "Transaksi " & List_Type & ""
            .btnRefresh.PerformClick()
            .btnRefresh.PerformClick()
        End With
    End Sub

    ''' <summary>
    ''' Same list form with List_Type "BKK"; only the type code and caption differ from the handler
    ''' above.
    ''' </summary>
    Private Sub KasBankKeluarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuKasKeluar.Click
        List_Type = "BKK"
        With List_Transaksi
            .MdiParent = Me
            .Show()
            .Focus()
            .Text = "Transaksi " & List_Type & ""
            .btnRefresh.PerformClick()
            .btnRefresh.PerformClick()
        End With
    End Sub

    ''' <summary>
    ''' Same list form with List_Type "MUT".
    ''' </summary>
    Private Sub MutasiKasBankToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMutasi.Click
        List_Type = "MUT"
        With List_Transaksi
            .MdiParent = Me
            .Show()
            .Focus()
            .Text = "Transaksi " & List_Type & ""
            .btnRefresh.PerformClick()
            .btnRefresh.PerformClick()
        End With
    End Sub

    ''' <summary>
    ''' Same list form with List_Type "NON".
    ''' </summary>
    Private Sub JurnalUmumToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuJurnalUmum.Click
        List_Type = "NON"
        With List_Transaksi
            .MdiParent = Me
            .Show()
            .Focus()
            .Text = "Transaksi " & List_Type & ""
            .btnRefresh.PerformClick()
            .btnRefresh.PerformClick()
        End With
    End Sub

    ''' <summary>
    ''' Jurnal_Umum serves both this menu and the transaction search menu. Jurnal_Type tells them
    ''' apart and also becomes the window caption.
    ''' </summary>
    Private Sub JurnalUmumToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JurnalUmumToolStripMenuItem1.Click
        Jurnal_Type = "Jurnal Umum"
        With Jurnal_Umum
            .MdiParent = Me
            .Show()
            .Focus()
            .Text = Jurnal_Type
        End With
    End Sub

    Private Sub BukuBesarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BukuBesarToolStripMenuItem.Click
        With Buku_Besar
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub DataReportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LaporanKeuanganToolStripMenuItem.Click
        With Report
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' Opens the account setup form, the same form opened by the handler with the Account block
    ''' above.
    ''' </summary>
    Private Sub ToolStripMenuItem10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetupAcountListMenu.Click
        With Account
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' Opens the same Jurnal_Umum form as the general journal menu, but with Jurnal_Type "Pencarian
    ''' Transaksi" as its type and caption.
    ''' </summary>
    Private Sub PencarianTransaksiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PencarianTransaksiToolStripMenuItem.Click
        Jurnal_Type = "Pencarian Transaksi"
        With Jurnal_Umum
            .MdiParent = Me
            .Show()
            .Focus()
            .Text = Jurnal_Type
        End With
    End Sub

    Private Sub SetupAccountTerhubungToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AutoJurnalMnu.Click
        With Conected_Account
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub SetupSaldoAwalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetupSaldoAwal.Click
        With Saldo_Awal
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub TutupBukuToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TutupBukuToolStripMenuItem.Click
        With Tutup_Buku
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub BatalTutupBukuToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BatalTutupBukuToolStripMenuItem.Click
        With Tutup_Buku_Batal
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub ToolStripMenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUser.Click
        With Users
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub PerusahaanToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPerusahaan.Click
        With Vendors
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' Same list form as the cash and bank handlers, with List_Type "Auto" and caption "Transaksi
    ''' Auto".
    ''' </summary>
    Private Sub ListTransaksiOtomatisToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuListTransaksi.Click
        List_Type = "Auto"
        With List_Transaksi
            .MdiParent = Me
            .Show()
            .Focus()
            .Text = "Transaksi " & List_Type & ""
            .btnRefresh.PerformClick()
            .btnRefresh.PerformClick()
        End With
    End Sub

    Private Sub PenjualanDetailToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PenjualanDetailToolStripMenuItem.Click
        With R_Sales_Detail
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub PenjualanBerdasarkanBarangToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PenjualanBerdasarkanBarangToolStripMenuItem.Click
        With R_Sales_Detail_Itemized
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub PenjualanPerItemToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PenjualanPerItemToolStripMenuItem.Click
        With Sales_Itemized
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub TopSalesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TopSalesToolStripMenuItem.Click
        With Sales_Top
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' The periodic purchase reports run their preview right away, with whatever period the Reports
    ''' form already holds, because no dates are set here.
    ''' </summary>
    Private Sub DetailToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DetailToolStripMenuItem.Click
        ReportType = "Periodic Purchase"
        With Reports
            .MdiParent = Me
            .lblReport.Text = ReportType
            .Show()
            .Focus()
            .btnPreview.PerformClick()
        End With
    End Sub

    ''' <summary>
    ''' Header variant of the periodic purchase report; same flow with a different ReportType.
    ''' </summary>
    Private Sub HeaderToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HeaderToolStripMenuItem.Click
        ReportType = "Periodic Purchase Head"
        With Reports
            .MdiParent = Me
            .lblReport.Text = ReportType
            .Show()
            .Focus()
            .btnPreview.PerformClick()
        End With
    End Sub

    Private Sub PenjualanHeaderToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PenjualanHeaderToolStripMenuItem.Click
        With R_Sales_Head
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub PenjualanPerUserToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PenjualanPerUserToolStripMenuItem.Click
        With Sales_User
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub PenjualanBerdasarkanJenisToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PenjualanBerdasarkanJenisToolStripMenuItem.Click
        With Sales_Jenis
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub AnggotaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAnggotaMaster.Click
        With Anggota_List
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub SimpananAnggotaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        With Anggota_Simpanan_List
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub DaftarAktivaTetapToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DaftarAktivaTetapToolStripMenuItem.Click
        With Aktiva_List
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' Process.Start hands the configured Web value to the shell, which opens it with the default
    ''' handler for that kind of address.
    ''' </summary>
    Private Sub footerWeb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles footerWeb.Click
        System.Diagnostics.Process.Start("" & My.Settings.Web & "")
    End Sub

    Private Sub PenjualanDetailPerCustomerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MsgBox("Pilih Customer.", MsgBoxStyle.Information)
        With Find_Customer
        End With
    End Sub

    Private Sub CompactRepairToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        With Compact
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' Users whose Level is "Kasir" go straight to a new sales invoice, with Jenis_Sales set to
    ''' "New". Every other level gets the invoice list in "Sales" mode, refreshed once so it shows
    ''' current data.
    ''' </summary>
    Private Sub PenjualanFakturToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPenjualanFaktur.Click
        If Level = "Kasir" Then
            With Sales_Faktur
                .Jenis_Sales = "New"
                .MdiParent = Me
                .Show()
                .Focus()
            End With
        Else
            With Sales_List_Faktur
                .Status_Form = "Sales"
                .MdiParent = Me
                .Show()
                .Focus()
                .btnRefresh.PerformClick()
            End With
        End If
    End Sub

    ''' <summary>
    ''' The preview runs first, and only then are lblSampai and dtSampai hidden. So the report shown
    ''' on open is built while the end-date controls are still visible.
    ''' </summary>
    Private Sub PiutangJatuhTempoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PiutangJatuhTempoToolStripMenuItem.Click
        ReportType = "Piutang Jatuh Tempo"
        With Reports
            .MdiParent = Me
            .lblReport.Text = ReportType
            .Show()
            .Focus()
            .btnPreview.PerformClick()
            .lblSampai.Visible = False
            .dtSampai.Visible = False
        End With
    End Sub

    ''' <summary>
    ''' Same order as the receivables due report: ReportType, show, preview, then hide the end-date
    ''' controls.
    ''' </summary>
    Private Sub HutangJatuhTempoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HutangJatuhTempoToolStripMenuItem.Click
        ReportType = "Hutang Jatuh Tempo"
        With Reports
            .MdiParent = Me
            .lblReport.Text = ReportType
            .Show()
            .Focus()
            .btnPreview.PerformClick()
            .lblSampai.Visible = False
            .dtSampai.Visible = False
        End With
    End Sub

    Private Sub StockKritisToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StockKritisToolStripMenuItem.Click
        With Stock_Kritis
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' The all-consignor sales report needs no code and previews right away.
    ''' </summary>
    Private Sub AllConsignorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AllConsignorToolStripMenuItem.Click
        ReportType = "Periodic Sales Consigment"
        With Reports
            .MdiParent = Me
            .lblReport.Text = ReportType
            .Show()
            .Focus()
            .btnPreview.PerformClick()
        End With
    End Sub

    ''' <summary>
    ''' The per-consignor report needs a consignor code, so the detail group is shown and input goes
    ''' to txtKode without a preview.
    ''' </summary>
    Private Sub PerConsignorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PerConsignorToolStripMenuItem.Click
        ReportType = "Periodic Sales Consigment Per Consignor"
        With Reports
            .MdiParent = Me
            .grpDetail.Visible = True
            .lblReport.Text = ReportType
            .Show()
            .Focus()
            .txtKode.Select()
        End With

    End Sub

    ''' <summary>
    ''' The consignment stock report also waits for a code in txtKode before anything is previewed.
    ''' </summary>
    Private Sub StockKonsinyasiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StockKonsinyasiToolStripMenuItem.Click
        ReportType = "Stock Consigment"
        With Reports
            .MdiParent = Me
            .grpDetail.Visible = True
            .lblReport.Text = ReportType
            .Show()
            .Focus()
            .txtKode.Select()
        End With

    End Sub

    ''' <summary>
    ''' Opens the general ledger already set to the account held in the shared Kas variable. The
    ''' account number is written first, then CEK_Akun runs, then the refresh, so the refresh works
    ''' on that account.
    ''' </summary>
    Private Sub mnuKasHarian_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuKasHarian.Click
        With Buku_Besar
            .MdiParent = Me
            .Show()
            .Focus()
            .txtNokun.Text = Kas
            .CEK_Akun()
            .btnRefresh.PerformClick()
        End With
    End Sub

    Private Sub mnuPenggunaanStock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPenggunaanStock.Click
        With Penggunaan_Stock_List
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub PerSupplierToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PerSupplierToolStripMenuItem.Click
        With Purchase_Supplier
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub PenjualanPerCustomerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PenjualanPerCustomerToolStripMenuItem.Click
        With Sales_Customer
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub PerItemToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PerItemToolStripMenuItem.Click
        With Purchase_Itemized
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' Opens R_Sales_Sumaries for this menu item.
    ''' </summary>
    Private Sub LembarPerhitunganStockFisikToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LembarPerhitunganStockFisikToolStripMenuItem.Click
        With R_Sales_Sumaries
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' Opens the backup and restore window. The exit handler above runs its own backup directly and
    ''' does not use this window.
    ''' </summary>
    Private Sub BackupRestoreToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackupRestoreToolStripMenuItem.Click
        With DB_Backup_Restore
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' Status is set to "Setting" before the Server form is shown, so the form opens in its
    ''' settings mode.
    ''' </summary>
    Private Sub ServerSettingToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ServerSettingToolStripMenuItem.Click
        With Server
            .Status = "Setting"
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub
End Class
