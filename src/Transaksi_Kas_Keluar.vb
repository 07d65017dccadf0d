''' <summary>
''' Cash payment (BKK): cash or bank accounts (CF=1) on the credit side, other accounts that are not
''' cash/bank transfer accounts (CF=0, MT=0) on the debit side, the lists Find_Account gives for
''' each side. A new entry starts with the cash account (MDI_Parent.Kas) on the credit side.
''' The entry itself is Transaksi_Jurnal_Common; List_Transaksi opens this form for List_Type
''' BKK and Find_Account hands the chosen account back for StatusAkun BKK.
''' </summary>
Public Class Transaksi_Kas_Keluar

    Protected Overrides ReadOnly Property Jenis_Trx() As String
        Get
            Return "BKK"
        End Get
    End Property

    Protected Overrides Function Filter_Akun() As String
        If cmbPosisi.Text = "Kredit" Then
            Return "CF=1"
        End If
        Return "CF=0 AND MT=0"
    End Function

    Protected Overrides ReadOnly Property Posisi_Kas() As String
        Get
            Return "Kredit"
        End Get
    End Property
End Class
