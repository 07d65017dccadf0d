Imports System.IO
Imports System.Reflection
Imports Apotek

''' <summary>The item master (ribbon Master Data, Obat).</summary>
Public Class BarangTests
    ''' <summary>
    ''' Every test begins with the Obat form open, after a fresh database and login.
    ''' </summary>
    Public Sub New()
        Host.Fresh()
        Host.LogIn()
        ClickRibbon("Master Data", "Obat")
    End Sub

    ''' <summary>
    ''' The item gets fixed values for Jenis 1, unit Strip, cost 1000 and three prices; only code,
    ''' name and opening stock change. The CSV check further down relies on the 1 and Strip.
    ''' </summary>
    Private Sub AddItem(kode As String, nama As String, stock As Integer)
        UI(Sub()
               With Forms.Barang
                   .btnBaru.PerformClick()
                   .txtKodeBrg.Text = kode
                   .txtNama.Text = nama
                   .txtKodeJenis.Text = "1"
                   .txtSatuan.Text = "Strip"
                   .txtHPP.Text = "1000"
                   .txtHarga.Text = "1200"
                   .txtHarga_G.Text = "1100"
                   .txtHarga_GS.Text = "1050"
                   .txtConsignor.Text = ""
                   ' The consignor is cleared and confirmed with Enter, as a user would, before
                   ' the stock is typed.
                   Press(.txtConsignor, Keys.Enter)
                   ' The stock typed here is what the tests read back as SUM(Stock) from
                   ' Lokasi_Stock.
                   .txtStock_A.Text = stock.ToString
                   .btnSimpan.PerformClick()
               End With
           End Sub)
    End Sub

    ''' <summary>On the UI thread: a timer answers the file dialog with this file once it shows, as a user types the name.</summary>
    Private Sub AnswerFileDialog(d As FileDialog, file As String)
        ' The file dialog is modal, so the click that opens it does not return until the dialog
        ' closes. A WinForms timer still ticks inside the dialog's message loop, and it is polled
        ' every 100 ms until the dialog shows.
        Dim t As New Timer With {.Interval = 100}
        ' The dialog's own controls are reached by reading its non-public instance fields by name
        ' through reflection.
        Dim field = Function(name As String) GetType(FileDialog).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(d)
        AddHandler t.Tick, Sub()
                               Dim f = CType(GetType(CommonDialog).GetField("form", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(d), Form)
                               ' Until the dialog's form exists and is visible the tick does
                               ' nothing, and the timer keeps polling.
                               If f Is Nothing OrElse Not f.Visible Then Return
                               ' The timer is stopped before the dialog is answered, so it answers
                               ' once.
                               t.Stop()
                               CType(field("fileNameComboBox"), ComboBox).Text = file
                               CType(field("openSaveButton"), Button).PerformClick()
                           End Sub
        ' The timer has to be started before the menu click that shows the dialog; every caller
        ' here calls this right before that click.
        t.Start()
    End Sub

    <Fact>
    Public Sub AddsAnItemWithItsOpeningStock()
        ' Opening stock 10 should appear as a Lokasi_Stock total of 10 for B001.
        AddItem("B001", "Paracetamol 500", 10)
        Assert.Contains("Data Tersimpan", Messages)
        Assert.Equal("Paracetamol 500", Scalar("SELECT Nama FROM Barang WHERE Kode = @p0", "B001"))
        Assert.Equal(10D, CDec(Scalar("SELECT SUM(Stock) FROM Lokasi_Stock WHERE Kode = @p0", "B001")))
    End Sub

    <Fact>
    Public Sub RefusesAnItemWithoutName()
        ' With an empty name the save is refused, and nothing is stored under B003.
        AddItem("B003", "", 1)
        Assert.Contains("Tidak Bisa Menyimpan. Data yang anda masukkan tidak lengkap. Mohon Periksa kembali.", Messages)
        Assert.Null(Scalar("SELECT Nama FROM Barang WHERE Kode = @p0", "B003"))
    End Sub

    <Fact>
    Public Sub ChangingTheCodeMovesItsSales()
        AddItem("B001", "Amoxicillin", 5)
        ' This sale line points at B001; changing the code must carry it over to B002.
        Exec("INSERT INTO JualDetail (NoFak, KodeBrg, Qty) VALUES ('J1', 'B001', 2)")
        UI(Sub()
               With Forms.Barang
                   .btnChange_Code.PerformClick()
                   .txtKodeBaru.Text = "B002"
                   .btnSimpan.PerformClick()
               End With
           End Sub)
        Assert.Equal("B002", Scalar("SELECT KodeBrg FROM JualDetail WHERE NoFak = 'J1'"))
        Assert.Equal("Amoxicillin", Scalar("SELECT Nama FROM Barang WHERE Kode = @p0", "B002"))
    End Sub

    <Fact>
    Public Sub DeleteIsRefusedWhileSalesUseTheItem()
        AddItem("B001", "Vitamin C", 5)
        Exec("INSERT INTO JualDetail (NoFak, KodeBrg, Qty) VALUES ('J1', 'B001', 2)")
        UI(Sub() Forms.Barang.btnHapus.PerformClick())
        ' The refusal has to be the latest message, since the first delete is blocked by the sale
        ' line of J1.
        Assert.StartsWith("Data Tidak Dapat Dihapus.", Messages.Last)
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM Barang WHERE Kode = 'B001'")))
        ' Once the sale line is removed the same delete goes through, and the item is copied to
        ' Barang_Deleted.
        Exec("DELETE FROM JualDetail")
        UI(Sub() Forms.Barang.btnHapus.PerformClick())
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM Barang WHERE Kode = 'B001'")))
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM Barang_Deleted WHERE Kode = 'B001'")))
    End Sub

    <Fact>
    Public Sub ADeletedItemIsRestoredFromTheDeletedList()
        AddItem("B001", "Antasida", 5)
        UI(Sub()
               Forms.Barang.btnHapus.PerformClick()
               Forms.Barang.btnDeleted.PerformClick()
               Dim g = Forms.Barang_Deleted.DGX
               Assert.Equal("B001", g.Item(0, 0).Value)
               ' A grid has no PerformClick for cells, so its protected OnCellDoubleClick is
               ' invoked to raise CellDoubleClick on cell (0, 0), the deleted B001.
               GetType(DataGridView).GetMethod("OnCellDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(g, {New DataGridViewCellEventArgs(0, 0)})
               Forms.Barang.btnSimpan.PerformClick()
           End Sub)
        Assert.Equal("Antasida", Scalar("SELECT Nama FROM Barang WHERE Kode = @p0", "B001"))
        ' Restoring brings back the opening stock of 5 as well as the name.
        Assert.Equal(5D, CDec(Scalar("SELECT SUM(Stock) FROM Lokasi_Stock WHERE Kode = @p0", "B001")))
    End Sub

    <Fact>
    Public Sub HppChangeOpensForTheItem()
        AddItem("B001", "Antalgin", 5)
        UI(Sub() Forms.Barang.btnHPP.PerformClick())
        UI(Sub()
               Assert.Equal("B001", Forms.LR_By_HPP.txtKodeBarang.Text)
               Assert.Equal("Antalgin", Forms.LR_By_HPP.txtNamaBarang.Text)
               ' Save waits for a new cost; an unknown code is refused.
               Dim lr = Forms.LR_By_HPP
               ' Enter on the last price field without a new cost leaves Simpan disabled.
               Press(lr.txtHarga_GS, Keys.Enter)
               Assert.False(lr.btnSimpan.Enabled)
               ' An unknown code like X9 is refused, and the quantity shown falls back to 0.
               lr.txtKodeBarang.Text = "X9"
               Press(lr.txtKodeBarang, Keys.Enter)
               Assert.Equal("0", lr.txtQty.Text)
               ' Once it has proposed prices it still closes, taking its reserved row along.
               lr.txtHPP_Baru.Text = "1500"
               Press(lr.txtHPP_Baru, Keys.Enter)
               lr.Close()
               Assert.True(lr.IsDisposed)
           End Sub)
        ' Closing the form must leave no row behind in LR_By_HPP.
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM LR_By_HPP")))
    End Sub

    <Fact>
    Public Sub BarcodeShowsTheBarcodeReportOfTheItem()
        AddItem("B001", "Betadine", 5)
        UI(Sub() Forms.Barang.btnBarcode.PerformClick())
        Dim text = ""
        ' The report text is captured inside the call and checked outside it: the report file
        ' name, and a selection formula for Kode B001.
        UI(Sub() text = Forms.Barcode.CR.ReportText)
        Assert.Contains("Barcode5.rpt", text)
        Assert.Contains("{Barang.Kode}='B001'", text)
    End Sub

    <Fact>
    Public Sub ExportedItemsAreImportedBack()
        ' A folder with a new GUID keeps each run's exported files apart.
        Dim dir = Path.Combine(Path.GetTempPath(), "apotek-barang-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(dir)
        Dim csv = Path.Combine(dir, "Barang.csv"), xls = Path.Combine(dir, "Barang.xls")
        AddItem("B001", "Bisolvon", 5)
        UI(Sub()
               AnswerFileDialog(Forms.Barang.CSVFile, csv)
               Forms.Barang.ExportToCSVToolStripMenuItem.PerformClick()
               AnswerFileDialog(Forms.Barang.ExportFileDialog, xls)
               Forms.Barang.ExportToExcelToolStripMenuItem.PerformClick()
               ' The item is deleted after both exports, so each import has something to bring
               ' back.
               Forms.Barang.btnHapus.PerformClick()
           End Sub)
        Assert.StartsWith("B001,Bisolvon,1,Strip,", File.ReadAllLines(csv)(1))
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM Barang")))
        ' This click uses UIBegin instead of UI. The import dialog it opens is then driven by the
        ' following call.
        UIBegin(Sub() Forms.Barang.ImportFromExcelToolStripMenuItem.PerformClick())
        UI(Sub()
               AnswerFileDialog(Forms.Dialog_Import.ImportFileDialog, xls)
               Forms.Dialog_Import.btnImport.PerformClick()
               Forms.Dialog_Import.Close()
           End Sub)
        ' Comparing the whole list checks the order and that no other message came up: one save,
        ' two exports, one import.
        Assert.Equal({"Data Tersimpan", "Export Sukses", "Export Sukses", "Import Sukses"}, Messages)
        Assert.Equal("Bisolvon", Scalar("SELECT Nama FROM Barang WHERE Kode = @p0", "B001"))
        ' The table is emptied directly so the CSV import can be checked on its own.
        Exec("DELETE FROM Barang")
        UIBegin(Sub() Forms.Barang.ImportFromCSVToolStripMenuItem.PerformClick())
        UI(Sub()
               AnswerFileDialog(Forms.Dialog_Import.CSVImport, csv)
               Forms.Dialog_Import.btnImport.PerformClick()
               Forms.Dialog_Import.Close()
           End Sub)
        Assert.Equal("Import Sukses", Messages.Last)
        Assert.Equal("Bisolvon", Scalar("SELECT Nama FROM Barang WHERE Kode = @p0", "B001"))
    End Sub

    <Fact>
    Public Sub RemoveDuplicatesMovesTheCodesStoredTwiceToTheDeletedList()
        ' B001 is stored twice next to B002. The cleanup should report 2 duplicates and move both
        ' B001 rows to Barang_Deleted, leaving B002 as the only row.
        Exec("INSERT INTO Barang (Kode, Nama, Jenis) VALUES ('B001', 'Obat', 1), ('B001', 'Obat', 1), ('B002', 'Lain', 1)")
        ' This answers the confirmation that Remove Duplicate asks.
        Answers.Enqueue(DialogResult.Yes)
        UI(Sub() Forms.Barang.btnRemoveDuplicate.PerformClick())
        Assert.Equal("Sukses Membersihkan 2 Entri Duplikat", Messages.Last)
        Assert.Equal("B002", Scalar("SELECT Kode FROM Barang"))
        Assert.Equal(2, CInt(Scalar("SELECT COUNT(*) FROM Barang_Deleted WHERE Kode = 'B001'")))
    End Sub
End Class
