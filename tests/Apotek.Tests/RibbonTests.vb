Imports Apotek

''' <summary>The ribbon of the main window opens the jobs.</summary>
Public Class RibbonTests
    Public Sub New()
        Host.Fresh()
        Host.LogIn()
    End Sub

    <Fact>
    Public Sub ClickingObatOpensTheItemMaster()
        ClickRibbon("Master Data", "Obat")
        Assert.NotNull(OpenForm("Barang"))
    End Sub
End Class
