''' <summary>
''' Cash/bank transfer (MUT): every line is a transfer account (MT=1), so money moves from one
''' cash or bank account to another.
''' The entry itself is Transaksi_Jurnal_Common; List_Transaksi opens this form for List_Type
''' MUT and Find_Account hands the chosen account back for StatusAkun MUT.
''' </summary>
Public Class Transaksi_Mutasi

    Protected Overrides ReadOnly Property Jenis_Trx() As String
        Get
            Return "MUT"
        End Get
    End Property

    Protected Overrides Function Filter_Akun() As String
        Return "MT=1"
    End Function
End Class
