''' <summary>
''' Non-cash journal (NON): free lines on accounts outside cash and bank (CF=0) that must balance.
''' The entry itself is Transaksi_Jurnal_Common; List_Transaksi opens this form for List_Type
''' NON and Find_Account hands the chosen account back for StatusAkun NON.
''' </summary>
Public Class Transaksi_NonKas

    Protected Overrides ReadOnly Property Jenis_Trx() As String
        Get
            Return "NON"
        End Get
    End Property

    Protected Overrides Function Filter_Akun() As String
        Return "CF=0"
    End Function
End Class
