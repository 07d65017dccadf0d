Imports Apotek

''' <summary>The item master (ribbon Master Data, Obat).</summary>
Public Class BarangTests
    Public Sub New()
        Host.Fresh()
        Host.LogIn()
        ClickRibbon("Master Data", "Obat")
    End Sub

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
                   Press(.txtConsignor, Keys.Enter)
                   .txtStock_A.Text = stock.ToString
                   .btnSimpan.PerformClick()
               End With
           End Sub)
    End Sub

    <Fact>
    Public Sub AddsAnItemWithItsOpeningStock()
        AddItem("B001", "Paracetamol 500", 10)
        Assert.Contains("Data Tersimpan", Messages)
        Assert.Equal("Paracetamol 500", Scalar("SELECT Nama FROM Barang WHERE Kode = @p0", "B001"))
        Assert.Equal(10D, CDec(Scalar("SELECT SUM(Stock) FROM Lokasi_Stock WHERE Kode = @p0", "B001")))
    End Sub

    <Fact>
    Public Sub RefusesAnItemWithoutName()
        AddItem("B003", "", 1)
        Assert.Contains("Tidak Bisa Menyimpan. Data yang anda masukkan tidak lengkap. Mohon Periksa kembali.", Messages)
        Assert.Null(Scalar("SELECT Nama FROM Barang WHERE Kode = @p0", "B003"))
    End Sub

    <Fact>
    Public Sub ChangingTheCodeMovesItsSales()
        AddItem("B001", "Amoxicillin", 5)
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
        Assert.StartsWith("Data Tidak Dapat Dihapus.", Messages.Last)
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM Barang WHERE Kode = 'B001'")))
        Exec("DELETE FROM JualDetail")
        UI(Sub() Forms.Barang.btnHapus.PerformClick())
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM Barang WHERE Kode = 'B001'")))
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM Barang_Deleted WHERE Kode = 'B001'")))
    End Sub
End Class
