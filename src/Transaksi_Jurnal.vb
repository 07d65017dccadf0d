''' <summary>
''' General journal (JUM): free lines on any account that must balance.
''' The entry itself is Transaksi_Jurnal_Common; List_Transaksi opens this form for List_Type
''' JUM and Find_Account hands the chosen account back for StatusAkun JUM.
''' </summary>
Public Class Transaksi_Jurnal

    Protected Overrides ReadOnly Property Jenis_Trx() As String
        Get
            Return "JUM"
        End Get
    End Property
End Class
