Imports System.Data.SqlClient

Partial Public Class Barang
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' "From Purchase" when Purchase opened this form; Save then hands the code back to Purchase.
    ''' </summary>
    Public Form_Status As String
    ''' <summary>
    ''' The code the item had when it was loaded or saved. The UPDATE finds the row by it, so a new
    ''' code typed in txtKodeBaru can still replace it.
    ''' </summary>
    Dim Kode_Awal As String
    ''' <summary>
    ''' Length of the loaded item's code. Barcode loads its 10-digit layout when it is "10".
    ''' </summary>
    Public Lenght As String
    Dim Status_Textbox As String
    Dim RelationJual, RelationBeli, RelationReturJual, RelationReturBeli, RelationPenyesuaianStok, RelationPerubahanHPP As Boolean
    Dim strSQLInsertBarang As String
    Dim cmdDuplicate As SqlCommand
    Dim daDuplicate As SqlDataAdapter
    Dim dsDuplicate As New DataSet
    Dim dtDuplicate As DataTable
    Dim dtExported As DataTable

    Sub FIRST_LOAD()
        Call Populate_Jenis()
        txtKodeBrg.Enabled = True
        txtKodeBrg.Select()
        btnSimpan.Text = "Simpan"
        btnSimpan.Enabled = False
        btnHapus.Enabled = False
        ' The new-code box only shows after "Ubah" is clicked.
        lblKodeBaru.Visible = False
        txtKodeBaru.Visible = False
        chkStatus.Checked = True
        chkStocked.Checked = True
    End Sub

    Sub CLEAR_TEXT()
        ' With no price or cost box as source, clearing the boxes does not recompute the others.
        Source = "HPP"
        Source2 = ""
        txtKodeBrg.Text = ""
        txtKodeBaru.Text = ""
        txtNama.Text = ""
        txtIndikasi.Text = ""
        txtKodeJenis.Text = ""
        txtNamaJenis.Text = ""
        txtSatuan.Text = ""
        txtSatuan_G.Text = ""
        txtHPP.Text = ""
        txtHPPIncl.Text = ""
        txtHarga.Text = ""
        txtHarga_G.Text = ""
        txtHarga_GS.Text = ""
        txtMarginH.Text = ""
        txtMarginHG.Text = ""
        txtMarginHGS.Text = ""
        txtDisc.Text = ""
        txtMinimum.Text = ""
        txtConsignor.Text = ""
        txtConsignorName.Text = ""
        txtStock_A.Text = ""
        txtStock.Text = ""
        chkBKP.Checked = False
        LblLokasiGambar.Text = ""
        PicGambar.ImageLocation = Nothing
        PicGambar.Image = Nothing
    End Sub

    ''' <summary>
    ''' Loads the item whose code is in txtKodeBrg. Found: the form goes to Update mode. Not found:
    ''' the code stays for a new item and entry moves on to the name.
    ''' </summary>
    Public Sub CEK_Barang()
        Dim Found As Boolean = False
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .CommandText = "SELECT * FROM Barang WHERE Kode=@Kode"
            .Parameters.AddWithValue("@Kode", txtKodeBrg.Text)
        End With
        Try
            Reader = cmd.ExecuteReader
            If Reader.Read = True Then
                Found = True
                ' "Cek" lets the price boxes compute their margins; "HPP" keeps txtHPP as typed.
                Source = "HPP"
                Source2 = "Cek"
                txtNama.Text = Reader.Item("Nama").ToString
                txtIndikasi.Text = Reader.Item("Indikasi").ToString
                txtKodeJenis.Text = Reader.Item("Jenis").ToString
                txtSatuan.Text = Reader.Item("Satuan").ToString
                txtSatuan_G.Text = Reader.Item("Satuan_G").ToString
                txtHPP.Text = Format(Angka(Reader.Item("HPP")), "###,##0")
                txtHarga.Text = Format(Angka(Reader.Item("Harga")), "###,##0")
                txtHarga_G.Text = Format(Angka(Reader.Item("Harga_G")), "###,##0")
                txtHarga_GS.Text = Format(Angka(Reader.Item("Harga_GS")), "###,##0")
                txtDisc.Text = Format(Angka(Reader.Item("Disc")), "###,##0.##")
                txtMinimum.Text = Format(Angka(Reader.Item("Stock_Minimum")), "###,##0.##")
                txtConsignor.Text = Reader.Item("Consignor").ToString
                chkStatus.Checked = Not IsDBNull(Reader.Item("Status")) AndAlso CBool(Reader.Item("Status"))
                chkStocked.Checked = Not IsDBNull(Reader.Item("Stocked")) AndAlso CBool(Reader.Item("Stocked"))
                chkBKP.Checked = Not IsDBNull(Reader.Item("BKP")) AndAlso CBool(Reader.Item("BKP"))
                LblLokasiGambar.Text = Reader.Item("Gambar").ToString
                Source2 = ""
            End If
            SQL_Conn.Close()
        Catch ex As Exception
            MsgBox("Program Error" & ex.Message)
            SQL_Conn.Close()
        End Try
        If Found = True Then
            If LblLokasiGambar.Text <> "" AndAlso System.IO.File.Exists(LblLokasiGambar.Text) Then
                PicGambar.SizeMode = PictureBoxSizeMode.StretchImage
                PicGambar.ImageLocation = LblLokasiGambar.Text
            Else
                PicGambar.ImageLocation = Nothing
            End If
            Call CEK_Jenis()
            Call CEK_Consignor()
            Call CEK_Stock_Awal()
            Call CEK_Stock()
            Kode_Awal = txtKodeBrg.Text
            Lenght = Len(txtKodeBrg.Text)
            txtKodeBaru.Text = ""
            lblKodeBaru.Visible = False
            txtKodeBaru.Visible = False
            txtKodeBrg.Enabled = False
            btnSimpan.Text = "Update"
            btnSimpan.Enabled = True
            btnHapus.Enabled = True
        Else
            btnSimpan.Text = "Simpan"
        End If
        txtNama.Select()
    End Sub

    ''' <summary>
    ''' DBNull becomes 0, so rows saved without a value still load.
    ''' </summary>
    Private Function Angka(ByVal Nilai As Object) As Decimal
        If IsDBNull(Nilai) Then Return 0
        Return CDec(Nilai)
    End Function

    ''' <summary>
    ''' Fills the category name from the code in txtKodeJenis.
    ''' </summary>
    Public Sub CEK_Jenis()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .CommandText = "Select * From Jenis WHERE KodeJenis=@KodeJenis"
            .Parameters.AddWithValue("@KodeJenis", txtKodeJenis.Text)
            Try
                Reader = .ExecuteReader()
                If Reader.Read Then
                    txtNamaJenis.Text = Reader.Item("NamaJenis").ToString
                    txtSatuan.Select()
                Else
                    Msg = MsgBox("Jenis barang dengan kode " & txtKodeJenis.Text & " Tidak ditemukan. Masukkan kembali Kode Jenis  atau tekan F5 Untuk Mencari", MsgBoxStyle.Exclamation)
                    txtKodeJenis.SelectAll()
                End If
                SQL_Conn.Close()
            Catch ex As Exception
                MsgBox("Program Error" & ex.Message)
                SQL_Conn.Close()
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Fills the category code from the name in txtNamaJenis.
    ''' </summary>
    Public Sub CEK_Jenis2()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .CommandText = "Select * From Jenis WHERE NamaJenis=@NamaJenis"
            .Parameters.AddWithValue("@NamaJenis", txtNamaJenis.Text)
            Try
                Reader = .ExecuteReader()
                If Reader.Read Then
                    txtKodeJenis.Text = Reader.Item("KodeJenis").ToString
                    txtSatuan.Select()
                Else
                    Msg = MsgBox("Jenis barang " & txtNamaJenis.Text & " Tidak ditemukan. Masukkan kembali Nama Jenis  atau tekan F5 Untuk Mencari", MsgBoxStyle.Exclamation)
                    txtNamaJenis.SelectAll()
                End If
                SQL_Conn.Close()
            Catch ex As Exception
                MsgBox("Program Error" & ex.Message)
                SQL_Conn.Close()
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Fills the consignor (a supplier) name from txtConsignor. "000" is the "None" consignor.
    ''' </summary>
    Public Sub CEK_Consignor()
        If txtConsignor.Text = "000" Then
            txtConsignorName.Text = "None"
            txtStock_A.Select()
            btnSimpan.Enabled = True
            Exit Sub
        End If
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .CommandText = "Select * From Supplier WHERE Kode=@Kode"
            .Parameters.AddWithValue("@Kode", txtConsignor.Text)
            Try
                Reader = .ExecuteReader()
                If Reader.Read Then
                    txtConsignorName.Text = Reader.Item("Nama").ToString
                    txtStock_A.Select()
                    btnSimpan.Enabled = True
                Else
                    Msg = MsgBox("Supplier dengan kode " & txtConsignor.Text & " Tidak ditemukan. Masukkan kembali Kode Supplier atau tekan F5 Untuk Mencari", MsgBoxStyle.Exclamation)
                    txtConsignor.SelectAll()
                End If
                SQL_Conn.Close()
            Catch ex As Exception
                MsgBox("Program Error" & ex.Message)
                SQL_Conn.Close()
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Opening stock of the saved item at the location in cboLocation; 0 when there is none. An
    ''' item not saved yet keeps the stock typed or brought back from Barang_Deleted.
    ''' </summary>
    Public Sub CEK_Stock_Awal()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .CommandText = "SELECT Stock FROM Stock_Awal WHERE Kode=@Kode AND Lokasi=@Lokasi"
            .Parameters.AddWithValue("@Kode", txtKodeBrg.Text)
            .Parameters.AddWithValue("@Lokasi", cboLocation.Text)
            Try
                Reader = .ExecuteReader()
                If Reader.Read Then
                    txtStock_A.Text = Format(Angka(Reader.GetValue(0)), "###,##0.##")
                ElseIf btnSimpan.Text = "Update" Then
                    txtStock_A.Text = 0
                End If
                SQL_Conn.Close()
            Catch ex As Exception
                MsgBox("Program Error" & ex.Message)
                SQL_Conn.Close()
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Stock on hand of the item over all locations.
    ''' </summary>
    Public Sub CEK_Stock()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .CommandText = "SELECT Sum(Stock) FROM Lokasi_Stock WHERE Kode=@Kode"
            .Parameters.AddWithValue("@Kode", txtKodeBrg.Text)
            Try
                txtStock.Text = Format(Angka(.ExecuteScalar), "###,##0.##")
                SQL_Conn.Close()
            Catch ex As Exception
                MsgBox("Program Error" & ex.Message)
                SQL_Conn.Close()
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Sets Status_Textbox to "OK" when every field the save needs is filled in. Empty optional
    ''' numbers become 0, an empty special price takes the wholesale price (a restored item has
    ''' none) and an empty consignor becomes "000" (None), as the Enter keys do.
    ''' </summary>
    Sub CEK_Textbox()
        If txtSatuan_G.Text = "" Then txtSatuan_G.Text = 0
        If txtHarga_GS.Text = "" Then txtHarga_GS.Text = txtHarga_G.Text
        If txtDisc.Text = "" Then txtDisc.Text = 0
        If txtMinimum.Text = "" Then txtMinimum.Text = 0
        If txtStock_A.Text = "" Then txtStock_A.Text = 0
        If txtConsignor.Text = "" Then
            txtConsignor.Text = "000"
            txtConsignorName.Text = "None"
        End If
        If txtKodeBrg.Text = "" Or txtNama.Text = "" Or txtSatuan.Text = "" Or Not IsNumeric(txtKodeJenis.Text) _
            Or Not IsNumeric(txtHPP.Text) Or Not IsNumeric(txtHarga.Text) Or Not IsNumeric(txtHarga_G.Text) _
            Or Not IsNumeric(txtHarga_GS.Text) Or Not IsNumeric(txtDisc.Text) Or Not IsNumeric(txtMinimum.Text) _
            Or Not IsNumeric(txtStock_A.Text) Then
            Status_Textbox = "Not OK"
        Else
            Status_Textbox = "OK"
        End If
    End Sub

    ''' <summary>
    ''' Runs whichever statement btnSimpan_Click put in strSQLInsertBarang (INSERT or UPDATE). An
    ''' update with a new code in txtKodeBaru writes that code.
    ''' </summary>
    Sub INSERT_Barang()
        Dim Kode As String = txtKodeBrg.Text
        If btnSimpan.Text = "Update" And txtKodeBaru.Text <> "" Then Kode = txtKodeBaru.Text
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .CommandText = strSQLInsertBarang
            .Parameters.AddWithValue("@Kode", Kode)
            .Parameters.AddWithValue("@Nama", txtNama.Text)
            .Parameters.AddWithValue("@Indikasi", txtIndikasi.Text)
            .Parameters.AddWithValue("@Jenis", CInt(txtKodeJenis.Text))
            .Parameters.AddWithValue("@Satuan", txtSatuan.Text)
            .Parameters.AddWithValue("@Satuan_G", txtSatuan_G.Text)
            .Parameters.AddWithValue("@HPP", CDec(txtHPP.Text))
            .Parameters.AddWithValue("@Harga_G", CDec(txtHarga_G.Text))
            .Parameters.AddWithValue("@Harga", CDec(txtHarga.Text))
            .Parameters.AddWithValue("@Stock_A", CDec(txtStock_A.Text))
            .Parameters.AddWithValue("@Disc", CDec(txtDisc.Text))
            .Parameters.AddWithValue("@Status", chkStatus.Checked)
            .Parameters.AddWithValue("@Stock_Minimum", CDec(txtMinimum.Text))
            .Parameters.AddWithValue("@Consignor", txtConsignor.Text)
            .Parameters.AddWithValue("@Stocked", chkStocked.Checked)
            .Parameters.AddWithValue("@BKP", chkBKP.Checked)
            .Parameters.AddWithValue("@Gambar", LblLokasiGambar.Text)
            .Parameters.AddWithValue("@Harga_GS", CDec(txtHarga_GS.Text))
            Try
                .ExecuteNonQuery()
                SQL_Conn.Close()
                ' A new item is updated by its own code from now on.
                If btnSimpan.Text = "Simpan" Then Kode_Awal = Kode
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                SQL_Conn.Close()
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Writes txtStock_A as the opening stock of the item at the location in cboLocation, adding
    ''' the row if the item has none there yet.
    ''' </summary>
    Sub UPDATE_Stock_Awal()
        Dim Stock As Decimal = 0
        If IsNumeric(txtStock_A.Text) Then Stock = CDec(txtStock_A.Text)
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .CommandText = "UPDATE Stock_Awal SET Stock=@Stock WHERE Kode=@Kode AND Lokasi=@Lokasi"
            .Parameters.AddWithValue("@Kode", txtKodeBrg.Text)
            .Parameters.AddWithValue("@Lokasi", cboLocation.Text)
            .Parameters.AddWithValue("@Stock", Stock)
            Try
                If .ExecuteNonQuery() = 0 Then
                    .CommandText = "INSERT INTO Stock_Awal (Kode,Lokasi,Stock) VALUES (@Kode,@Lokasi,@Stock)"
                    .ExecuteNonQuery()
                End If
                SQL_Conn.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                SQL_Conn.Close()
            End Try
        End With
        Call CEK_Stock()
    End Sub

    ''' <summary>
    ''' After a code change, moves every transaction and stock row of the old code (Kode_Awal) to
    ''' the new code in txtKodeBaru, then shows the new code as the item's code.
    ''' </summary>
    Sub UPDATE_Transaksi()
        Dim Tabel() As String = {"JualDetail.KodeBrg", "JualDetailTemp.KodeBrg", "JualDetailOrder.KodeBrg", _
            "PendingDetail.KodeBrg", "History.KodeBrg", "ReturJual.KodeBrg", "BeliDetail.KodeBrg", _
            "BeliDetailTemp.KodeBrg", "ReturBeli.KodeBrg", "AturStock.KodeBrg", "LR_By_HPP.KodeBrg", _
            "PecahStock.KodeBrg", "PStockDetail.KodeBarang", "PStockDetailTemp.KodeBarang", _
            "Stock_Transfer.KodeBrg", "Stock_Awal.Kode", "CSP.KodeBrg"}
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .Parameters.AddWithValue("@Kode", txtKodeBaru.Text)
            .Parameters.AddWithValue("@Kode_Awal", Kode_Awal)
            Try
                For Each T As String In Tabel
                    Dim Bagian() As String = T.Split("."c)
                    .CommandText = "UPDATE " & Bagian(0) & " SET " & Bagian(1) & "=@Kode WHERE " & Bagian(1) & "=@Kode_Awal"
                    .ExecuteNonQuery()
                Next
                SQL_Conn.Close()
                txtKodeBrg.Text = txtKodeBaru.Text
                Kode_Awal = txtKodeBaru.Text
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                SQL_Conn.Close()
            End Try
        End With
    End Sub

    ''' <summary>
    ''' True when the table holds any row for the item in txtKodeBrg. On an error the item counts
    ''' as used, so it is not deleted.
    ''' </summary>
    Private Function CEK_Relation(ByVal Tabel As String) As Boolean
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .CommandText = "SELECT COUNT(*) FROM " & Tabel & " WHERE KodeBrg=@Kode"
            .Parameters.AddWithValue("@Kode", txtKodeBrg.Text)
            Try
                CEK_Relation = CInt(.ExecuteScalar) > 0
                SQL_Conn.Close()
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical)
                SQL_Conn.Close()
                CEK_Relation = True
            End Try
        End With
    End Function

    Sub CEK_Jual()
        RelationJual = CEK_Relation("JualDetail")
    End Sub

    Sub Cek_Beli()
        RelationBeli = CEK_Relation("BeliDetail")
    End Sub

    Sub CEK_Retur_Jual()
        RelationReturJual = CEK_Relation("ReturJual")
    End Sub

    Sub CEK_Retur_Beli()
        RelationReturBeli = CEK_Relation("ReturBeli")
    End Sub

    Sub CEK_Penyesuaian_Stock()
        RelationPenyesuaianStok = CEK_Relation("AturStock")
    End Sub

    Sub CEK_Perubahan_HPP()
        RelationPerubahanHPP = CEK_Relation("LR_By_HPP")
    End Sub

    ''' <summary>
    ''' Copies the item's rows into Barang_Deleted before deleting them, so "Kembalikan Barang
    ''' Terhapus" can bring the item back.
    ''' </summary>
    Sub DELETE_Barang()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .Parameters.AddWithValue("@Kode", txtKodeBrg.Text)
            Try
                .CommandText = "INSERT INTO Barang_Deleted SELECT * FROM Barang WHERE Kode=@Kode"
                .ExecuteNonQuery()
                .CommandText = "DELETE FROM Barang WHERE Kode=@Kode"
                .ExecuteNonQuery()
                SQL_Conn.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                SQL_Conn.Close()
            End Try
        End With
    End Sub

    Sub DELETE_Stock_Awal()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .CommandText = "DELETE FROM Stock_Awal WHERE Kode=@Kode"
            .Parameters.AddWithValue("@Kode", txtKodeBrg.Text)
            Try
                .ExecuteNonQuery()
                SQL_Conn.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                SQL_Conn.Close()
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Removes the item's special customer prices.
    ''' </summary>
    Sub DELETE_CSP()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .CommandText = "DELETE FROM CSP WHERE KodeBrg=@Kode"
            .Parameters.AddWithValue("@Kode", txtKodeBrg.Text)
            Try
                .ExecuteNonQuery()
                SQL_Conn.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                SQL_Conn.Close()
            End Try
        End With
    End Sub

    Sub SELECT_Lokasi()
        Try
            cmdLokasi = New SqlCommand
            With cmdLokasi
                .Connection = SQL_Conn.Open
                .CommandType = CommandType.Text
                .CommandText = "SELECT * FROM Lokasi"
            End With
            daLokasi = New SqlDataAdapter(cmdLokasi)
            dsLokasi.Clear()
            daLokasi.Fill(dsLokasi, "MDT_Lokasi")
            SQL_Conn.Close()
            dtLokasi = dsLokasi.Tables("MDT_Lokasi")
        Catch ex As Exception
            MsgBox("Program Error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Every item row, for the CSV export.
    ''' </summary>
    Sub SELECT_Exported()
        Try
            Dim da As New SqlDataAdapter("SELECT * FROM Barang", SQL_Conn.Open)
            dtExported = New DataTable
            da.Fill(dtExported)
            SQL_Conn.Close()
        Catch ex As Exception
            MsgBox("Program Error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub
End Class
