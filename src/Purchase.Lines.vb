' Supports the item-entry and totals part of a purchase invoice form. Items are looked up in
' Barang by code or name, and up to three cascading percentage discounts are computed for a line.
' The line is stored in BeliDetailTemp under the next Idx for the invoice number and shown in DGX.
' Totals are summed back from BeliDetailTemp, HITUNG_PPN derives DPP, PPN and grand total from the
' mode in cboPPN, and HITUNG_SISA compares the grand total with Bayar. The methods pass results
' through shared class fields (Disc, Harga2, Subtotal, SubDiscount3, Sisa, Lunas) rather than
' return values, so HITUNG, HITUNG2 and HITUNG3 must run in that order before INSERT_DETAIL_TEMP.
Imports System.Data.SqlClient

Partial Public Class Purchase
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Looks up the item whose Kode equals txtKodeBarang and fills the line fields from the first
    ''' matching row. In "PPN Included" mode the stored HPP is multiplied by PPN_Val before display.
    ''' Every amount is shown through "###,##0", which rounds to a whole number with group
    ''' separators, so 1234567.6 appears as 1,234,568.
    ''' </summary>
    Sub CEK_Barang()
        Dim cmd As New SqlCommand
      
        With cmd
            .Connection = SQL_Conn.Open
            .CommandText = "SELECT * From Barang WHERE Kode=@Kode"
            .Parameters.AddWithValue("@Kode", txtKodeBarang.Text)
            Try
                Reader = cmd.ExecuteReader
                If Reader.Read = True Then
                    txtNamaBarang.Text = Reader.Item("Nama")
                    txtSatuan.Text = Reader.Item("Satuan")
                    If cboPPN.Text = "PPN Included" Then
                        txtHPP.Text = Format(CDec(Reader.Item("HPP") * PPN_Val), "###,##0")
                    Else
                        txtHPP.Text = Format(CDec(Reader.Item("HPP")), "###,##0")
                    End If
                    txtHarga.Text = Format(CDec(Reader.Item("Harga")), "###,##0")
                    txtHarga_G.Text = Format(CDec(Reader.Item("Harga_G")), "###,##0")
                    txtHarga_GS.Text = Format(CDec(Reader.Item("Harga_GS")), "###,##0")

                    ' After a hit, focus moves to the location combo when MultiLocation is on;
                    ' otherwise the quantity defaults to 1 and gets focus, so the user can go
                    ' straight to entering the line.
                    btnHPP.Visible = True
                    If My.Settings.MultiLocation = True Then
                        cboLocation.Select()
                    Else
                        txtQty.Text = 1
                        txtQty.Focus()
                    End If

                Else
                    Msg = MsgBox("Barang dengan kode " & txtKodeBarang.Text & " Tidak ditemukan. " & _
                                "Masukkan kembali kode barang atau tekan F5 Untuk Mencari", MsgBoxStyle.Exclamation)
                    ' Selecting the code text lets the user type a new code over it without
                    ' clearing the box first.
                    txtKodeBarang.SelectAll()

                End If
            Catch ex As Exception
                Msg = MsgBox(ex.Message, MsgBoxStyle.Exclamation)
                txtKodeBarang.SelectAll()

            End Try
        End With

    End Sub

    ''' <summary>
    ''' Does the same lookup as CEK_Barang but matches on Nama using txtNamaBarang. Both the
    ''' not-found branch and the exception branch show the same message and reselect txtKodeBarang.
    ''' </summary>
    Sub CEK_Barang2()
        Dim cmd As New SqlCommand

        With cmd
            .Connection = SQL_Conn.Open
            .CommandText = "SELECT * From Barang WHERE Nama=@Nama"
            .Parameters.AddWithValue("@Nama", txtNamaBarang.Text)
            Try
                Reader = cmd.ExecuteReader
                If Reader.Read = True Then
                    txtNamaBarang.Text = Reader.Item("Nama")
                    txtSatuan.Text = Reader.Item("Satuan")
                    If cboPPN.Text = "PPN Included" Then
                        txtHPP.Text = Format(CDec(Reader.Item("HPP") * PPN_Val), "###,##0")
                    Else
                        txtHPP.Text = Format(CDec(Reader.Item("HPP")), "###,##0")
                    End If
                    txtHarga.Text = Format(CDec(Reader.Item("Harga")), "###,##0")
                    txtHarga_G.Text = Format(CDec(Reader.Item("Harga_G")), "###,##0")
                    txtHarga_GS.Text = Format(CDec(Reader.Item("Harga_GS")), "###,##0")

                    btnHPP.Visible = True
                    If My.Settings.MultiLocation = True Then
                        cboLocation.Select()
                    Else
                        txtQty.Text = 1
                        txtQty.Focus()
                    End If
                Else
                    Msg = MsgBox("Barang dengan kode " & txtKodeBarang.Text & " Tidak ditemukan. " & _
                                "Masukkan kembali kode barang atau tekan F5 Untuk Mencari", MsgBoxStyle.Exclamation)
                    txtKodeBarang.SelectAll()

                End If
            Catch ex As Exception
                Msg = MsgBox("Barang dengan kode " & txtKodeBarang.Text & " Tidak ditemukan. " & _
                                "Masukkan kembali kode barang atau tekan F5 Untuk Mencari", MsgBoxStyle.Exclamation)
                txtKodeBarang.SelectAll()

            End Try
        End With

    End Sub

    ''' <summary>
    ''' Computes the first discount per unit as a percentage of HPP and stores it in shared fields
    ''' for HITUNG2. Example: HPP 10,000, qty 2, txtDisc 10 gives Disc 1,000, SubDiscount 2,000 and
    ''' Harga2 9,000. Every box read here must hold a number, because CDbl of empty text throws.
    ''' </summary>
    Sub HITUNG()
        Subtotal = CDbl(txtQty.Text) * CDbl(txtHPP.Text)
        Disc = (CDbl(txtDisc.Text) * CDbl(txtHPP.Text)) / 100
        SubDiscount = CDbl(txtQty.Text) * Disc
        Harga2 = CDbl(txtHPP.Text) - Disc
    End Sub
    ''' <summary>
    ''' Applies the second percentage to the already discounted Harga2, not to HPP, so discounts
    ''' cascade. Continuing the example, txtDisc2 5 gives Disc2 450, SubDiscount2 2,000 + 2 × 450 =
    ''' 2,900 and Harga3 8,550. This depends on HITUNG having run first.
    ''' </summary>
    Sub HITUNG2()
        Subtotal = CDbl(txtQty.Text) * CDbl(txtHPP.Text)
        Disc2 = (CDbl(txtDisc2.Text) * Harga2) / 100
        SubDiscount2 = SubDiscount + (CDbl(txtQty.Text) * Disc2)
        Harga3 = Harga2 - Disc2
    End Sub
    ''' <summary>
    ''' Applies the third percentage to Harga3 and adds it to the running line discount. With
    ''' txtDisc3 0, Disc3 is 0 and SubDiscount3 stays 2,900; INSERT_DETAIL_TEMP stores this value as
    ''' the line's SubDiscount.
    ''' </summary>
    Sub HITUNG3()
        Subtotal = CDbl(txtQty.Text) * CDbl(txtHPP.Text)
        Disc3 = (CDbl(txtDisc3.Text) * Harga3) / 100
        SubDiscount3 = SubDiscount2 + (CDbl(txtQty.Text) * Disc3)
    End Sub

    ''' <summary>
    ''' Compares the grand total with the shared Bayar to set Sisa and Lunas. Saving is enabled only
    ''' when payment covers the total. A partial payment leaves save controls untouched and moves
    ''' focus to txtJW.
    ''' </summary>
    Sub HITUNG_SISA()
        Dim Total As Double = CDbl(txtGrandTotal.Text)
        If Total > Bayar Then
            Sisa = Total - Bayar
            txtBayar.Text = Format(CDec(Bayar), "###,##0")
            Lunas = False
            txtJW.Select()

        End If

        If Total = Bayar Then
            Sisa = Total - Bayar
            txtBayar.Text = Format(CDec(Bayar), "###,##0")
            Lunas = True
            btnSimpan.Enabled = True
            SimpanToolStripMenuItem.Enabled = True
            cboAkun.Focus()
        End If
        ' Overpayment is clamped to the total. Example: Total 500,000 and Bayar 600,000 give Bayar
        ' 500,000, Sisa 0 and Lunas True, after an information message.
        If Bayar > Total Then
            MsgBox("Pembayaran Melebihi Pembelian. Pembayaran Akan Disesuaikan", MsgBoxStyle.Information)
            Bayar = Total
            txtBayar.Text = Format(CDec(Bayar), "###,##0")
            Sisa = 0
            Lunas = True
            btnSimpan.Enabled = True
            SimpanToolStripMenuItem.Enabled = True
            cboAkun.Focus()
        End If
        txtSisa.Text = Format(CDec(Sisa), "###,##0")
    End Sub

    ''' <summary>
    ''' Finds the next line number for the invoice as MAX(Idx) + 1 in BeliDetailTemp. The result
    ''' goes into strIDx. When the invoice has no rows, MAX returns NULL and numbering starts at 1;
    ''' rows with Idx 1, 2, 3 give 4.
    ''' </summary>
    Sub GET_IDx()
        Dim Idx As Integer
        Dim cmd As SqlCommand = New SqlCommand("SELECT MAX([Idx]) AS MaxIDx " & _
                                               "FROM BeliDetailTemp " & _
                                               "WHERE NoFak=@NoFak", SQL_Conn.Open)
        cmd.Parameters.AddWithValue("@NoFak", txtNoFak.Text)
        Dim Obj As Object = cmd.ExecuteScalar()
        If Obj Is DBNull.Value Then
            Idx = 1
        Else
            strIDx = CType(Obj, String)
            Idx = CInt(Obj + 1)
        End If
        ' strIDx always ends up holding the newly computed Idx, which overwrites the earlier
        ' assignment in the else branch.
        strIDx = Idx.ToString
        SQL_Conn.Close()
    End Sub
    ''' <summary>
    ''' GET_IDx is called first because it fills strIDx and then closes the connection; this method
    ''' reopens the connection for the insert.
    ''' </summary>
    Sub INSERT_DETAIL_TEMP()
        Call GET_IDx()
        cmdBeliDetailTemp = New SqlCommand
        With cmdBeliDetailTemp
            .Connection = SQL_Conn.Open
            .CommandText = "Insert Into BeliDetailTemp(NoFak,Idx,TglFak,KodeBrg,NamaBrg,HPP,Discount,Qty,Satuan,Subtotal,SubDiscount,UserID,Lokasi)" & _
                            "VALUES (@NoFak,@Idx,@TglFak,@KodeBrg,@NamaBrg,@HPP,@Discount,@Qty,@Satuan,@Subtotal,@SubDiscount,@UserID,@Lokasi)"
            .Parameters.Clear()
            .Parameters.AddWithValue("@NoFak", txtNoFak.Text)
            .Parameters.AddWithValue("@Idx", strIDx)
            .Parameters.AddWithValue("@TglFak", dtTanggal.Value.Date)
            .Parameters.AddWithValue("@KodeBrg", txtKodeBarang.Text)
            .Parameters.AddWithValue("@NamaBrg", txtNamaBarang.Text)
            .Parameters.AddWithValue("@HPP", Convert.ToDecimal(txtHPP.Text))
            ' Discount stores the sum of the three per-unit discounts. SubDiscount stores the
            ' cascaded quantity total from HITUNG3, so both depend on the shared fields left by
            ' the HITUNG methods.
            .Parameters.AddWithValue("@Discount", Convert.ToDecimal(Disc + Disc2 + Disc3))
            .Parameters.AddWithValue("@Qty", Convert.ToDecimal(txtQty.Text))
            .Parameters.AddWithValue("@Satuan", txtSatuan.Text)
            .Parameters.AddWithValue("@SubTotal", Convert.ToDecimal(Subtotal))
            .Parameters.AddWithValue("@SubDiscount", Convert.ToDecimal(SubDiscount3))
            .Parameters.AddWithValue("@UserID", lblUserID.Text)
            .Parameters.AddWithValue("@Lokasi", cboLocation.Text)
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End With

    End Sub

    ''' <summary>
    ''' Doubles any single quote in the invoice number before it is placed inside the quoted SQL
    ''' literal. The text then goes into strSQLBeliDetailTemp for SELECT_BeliDetailTemp, and the
    ''' grid is bound to the resulting MDT_BeliDetailTemp table ordered by Idx.
    ''' </summary>
    Sub INS_DGX()
        strSQLBeliDetailTemp = "Select * From BeliDetailTemp Where NoFak='" & Replace(txtNoFak.Text, "'", "''") & "' Order By Idx"
        SELECT_BeliDetailTemp()
        With DGX
            .DataSource = dsBeliDetailTemp.DefaultViewManager
            .DataMember = "MDT_BeliDetailTemp"
            .AutoGenerateColumns = False
        End With
        Call FORMAT_DGX()
    End Sub
    ''' <summary>
    ''' Cells can be changed only from code, and the blank new-row line is removed. Columns are
    ''' addressed by position, so the headers and formats assume the column order of the SELECT *
    ''' result; a different table column order would mislabel them.
    ''' </summary>
    Sub FORMAT_DGX()
        With DGX
            .EditMode = DataGridViewEditMode.EditProgrammatically
            .AlternatingRowsDefaultCellStyle.BackColor = Me.BackColor
            .AllowUserToAddRows = False
            .AlternatingRowsDefaultCellStyle.BackColor = Me.BackColor
            .Columns(0).Visible = False
            .Columns(1).Width = 40 : .Columns(1).HeaderText = "No"
            .Columns(2).HeaderText = "Tanggal" : .Columns(2).Width = 100
            .Columns(11).Visible = False

            .Columns(3).HeaderText = "Kode" : .Columns(3).Width = 120
            .Columns(4).HeaderText = "Nama Barang" : .Columns(4).Width = 250
            With .Columns(5)
                .Width = 100
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
            With .Columns(6)
                .Width = 70
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
            With .Columns(7)
                .Width = 53
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
            .Columns(8).Width = 80
            With .Columns(9)
                .Width = 120
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
            With .Columns(10)
                .Width = 80
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
            .Columns(12).Width = 50

        End With
    End Sub

    ''' <summary>
    ''' Sums Subtotal and SubDiscount over all temporary lines of the invoice. ISNULL makes an
    ''' invoice with no lines show 0 instead of NULL. The grand total set here is then recomputed by
    ''' HITUNG_PPN before the connection is closed.
    ''' </summary>
    Sub SUM_DB()
        cmdSumBeliDetailTemp = New SqlCommand
        With cmdSumBeliDetailTemp
            .Connection = SQL_Conn.Open
            .Parameters.AddWithValue("@NoFak", txtNoFak.Text)
            .CommandText = "SELECT ISNULL(SUM(Subtotal),0),ISNULL(SUM(SubDiscount),0) FROM BeliDetailTemp WHERE NoFak=@NoFak"
        End With
        Reader = cmdSumBeliDetailTemp.ExecuteReader
        txtGrandTotal.Clear()
        Do While Reader.Read
            txtTotal.Text = Format(CDec(Reader.GetValue(0)), "###,##0")
            txtTotalDisc.Text = Format(CDec(Reader.GetValue(1)), "###,##0")
            txtGrandTotal.Text = Format(CDec(Reader.GetValue(0) - Reader.GetValue(1)), "###,##0")
        Loop
        Call HITUNG_PPN()

        SQL_Conn.Close()
    End Sub

    ''' <summary>
    ''' Net is Total − TotalDisc − DiscAkhir. In "PPN Included" mode, DPP is net / PPN_Val, PPN is
    ''' DPP × PPN_Dec, and the grand total stays net. In "PPN Excluded" mode, DPP is net and PPN is
    ''' net × PPN_Dec, which is added to the grand total. Any other cboPPN text leaves all fields as
    ''' they were. txtDiscAkhir must hold a number.
    ''' </summary>
    Sub HITUNG_PPN()
        If cboPPN.Text = "Non PPN" Then
            PPN = 0
            txtDPP.Text = 0
            txtPPN.Text = 0
            txtGrandTotal.Text = Format(CDec(CDbl(txtTotal.Text) - CDbl(txtTotalDisc.Text) - CDbl(txtDiscAkhir.Text)), "###,##0")

        ElseIf cboPPN.Text = "PPN Included" Then
            PPN = ((CDbl(txtTotal.Text) - CDbl(txtTotalDisc.Text) - CDbl(txtDiscAkhir.Text)) / PPN_Val) * PPN_Dec
            txtPPN.Text = Format(CDec(PPN), "###,##0")
            txtDPP.Text = Format(CDec((CDbl(txtTotal.Text) - CDbl(txtTotalDisc.Text) - CDbl(txtDiscAkhir.Text)) / PPN_Val), "###,##0")
            txtGrandTotal.Text = Format(CDec(CDbl(txtTotal.Text) - CDbl(txtTotalDisc.Text) - CDbl(txtDiscAkhir.Text)), "###,##0")

        ElseIf cboPPN.Text = "PPN Excluded" Then
            PPN = ((CDbl(txtTotal.Text) - CDbl(txtTotalDisc.Text) - CDbl(txtDiscAkhir.Text))) * PPN_Dec
            txtDPP.Text = Format(CDec(CDbl(txtTotal.Text) - CDbl(txtTotalDisc.Text) - CDbl(txtDiscAkhir.Text)), "###,##0")
            txtPPN.Text = Format(CDec(PPN), "###,##0")
            txtGrandTotal.Text = Format(CDec((CDbl(txtTotal.Text) - CDbl(txtTotalDisc.Text) - CDbl(txtDiscAkhir.Text)) + PPN), "###,##0")

        End If

    End Sub
    Sub CLEAR_TEXT()
        txtKodeBarang.Text = ""
        txtNamaBarang.Text = ""
        txtHPP.Text = ""
        txtDisc.Text = ""
        txtDisc2.Text = ""
        txtDisc3.Text = ""
        txtQty.Text = ""
        txtSatuan.Text = ""
        txtHarga.Text = ""
        txtHarga_G.Text = ""
        txtHarga_GS.Text = ""
        txtKodeBarang.Focus()
    End Sub

    ''' <summary>
    ''' Sets Status_Trx to "OK" only when BeliDetail already has rows for this invoice; otherwise
    ''' Status_Trx keeps whatever value it had before.
    ''' </summary>
    Sub CEK_Detail()
        strSQLBeliDetail = "Select * From BeliDetail Where NoFak='" & Replace(txtNoFak.Text, "'", "''") & "'"
        SELECT_BeliDetail()
        If dtBeliDetail.Rows.Count > 0 Then
            Status_Trx = "OK"
        End If
    End Sub
    Sub UPDATE_Head()
        cmdBeliHead.Connection = SQL_Conn.Open
        cmdBeliHead.CommandText = "Update BeliHead Set TglFaktur=@TglFaktur, JTempo=@JT, Supplier=@Supplier, " & _
                                  "Total=@Total, Discount=@Discount, Bayar=@Bayar, Sisa=@Sisa, Jurnal_ID=@Jurnal_ID, Lunas=@Lunas," & _
                                  "Sisa_Faktur=@Sisa,PPN=@PPN,Disc_Akhir=@Disc_Akhir WHERE NoFaktur=@NoFaktur"
        cmdBeliHead.Parameters.Clear()
        cmdBeliHead.Parameters.AddWithValue("@TglFaktur", dtTanggal.Value.Date)
        ' An empty due date falls back to the invoice date, and an empty supplier code is stored
        ' as "000".
        If txtJT.Text <> "" Then
            cmdBeliHead.Parameters.AddWithValue("@JT", txtJT.Text)
        Else
            cmdBeliHead.Parameters.AddWithValue("@JT", dtTanggal.Value.Date)
        End If
        If txtKode_S.Text = "" Then
            cmdBeliHead.Parameters.AddWithValue("@Supplier", "000")
        Else
            cmdBeliHead.Parameters.AddWithValue("@Supplier", txtKode_S.Text)
        End If
        cmdBeliHead.Parameters.AddWithValue("@Total", Total)
        cmdBeliHead.Parameters.AddWithValue("@Discount", TotalDisc)
        cmdBeliHead.Parameters.AddWithValue("@Bayar", Bayar)
        cmdBeliHead.Parameters.AddWithValue("@Sisa", Sisa)
        cmdBeliHead.Parameters.AddWithValue("@Jurnal_ID", txtJurnal_ID.Text)
        cmdBeliHead.Parameters.AddWithValue("@Lunas", Lunas)
        cmdBeliHead.Parameters.AddWithValue("@PPN", cboPPN.Text)
        cmdBeliHead.Parameters.AddWithValue("@Disc_Akhir", Convert.ToDecimal(txtDiscAkhir.Text))
        cmdBeliHead.Parameters.AddWithValue("@NoFaktur", txtNoFak.Text)

        Try
            cmdBeliHead.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        SQL_Conn.Close()
    End Sub
    ''' <summary>
    ''' Copies the invoice's temporary lines into BeliDetail in one INSERT … SELECT. NamaBrg and
    ''' Satuan are not copied, and DISTINCT merges rows that are identical in every copied column.
    ''' </summary>
    Sub INS_Detail()
        cmdBeliDetail = New SqlCommand
        With cmdBeliDetail
            .Connection = SQL_Conn.Open
            .CommandText = "INSERT INTO BeliDetail" & _
                           "(NoFak,Idx,TglFak,KodeBrg,HPP,Discount,Qty,SubTotal,SubDiscount,UserID,Lokasi)" & _
                           " SELECT Distinct NoFak,Idx,TglFak,KodeBrg,HPP,Discount,Qty,SubTotal,SubDiscount,UserID,Lokasi" & _
                           " FROM BeliDetailTemp WHERE NoFak=@NoFak"
            .Parameters.AddWithValue("@NoFak", txtNoFak.Text)
            Try
                .ExecuteNonQuery()
                SQL_Conn.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                SQL_Conn.Close()
            End Try
        End With
    End Sub
    Sub DEL_BeliDetail()
        cmdBeliDetail = New SqlCommand
        With cmdBeliDetail
            .Connection = SQL_Conn.Open
            .CommandText = "DELETE FROM BeliDetail WHERE NoFak=@NoFak"
            .Parameters.AddWithValue("@NoFak", txtNoFak.Text)
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End With
        SQL_Conn.Close()
    End Sub

    ''' <summary>
    ''' DGX_DEL chooses the scope. "Del_One" removes only the line whose Idx is in column 1 of the
    ''' grid's current row; any other value removes every temporary line of the invoice. DGX_DEL is
    ''' reset to "Del_All" afterwards, even after an error, so each single-row delete must set it
    ''' again.
    ''' </summary>
    Sub DEL_BeliDetailTemp()
        Try
            With New SqlCommand
                .Connection = SQL_Conn.Open
                .Parameters.AddWithValue("@NoFak", txtNoFak.Text)
                If DGX_DEL = "Del_One" Then
                    .CommandText = "DELETE FROM BeliDetailTemp WHERE NoFak=@NoFak AND Idx=@Idx"
                    .Parameters.AddWithValue("@Idx", DGX.Item(1, DGX.CurrentRow.Index).Value)
                Else
                    .CommandText = "DELETE FROM BeliDetailTemp WHERE NoFak=@NoFak"
                End If
                .ExecuteNonQuery()
            End With
            SQL_Conn.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            SQL_Conn.Close()
        End Try
        DGX_DEL = "Del_All"
    End Sub
    Sub DEL_All_BeliDetailTemp()
        cmdBeliDetailTemp = New SqlCommand
        With cmdBeliDetailTemp
            .Connection = SQL_Conn.Open
            .CommandText = "DELETE FROM BeliDetailTemp WHERE NoFak=@NoFak"
            .Parameters.AddWithValue("@NoFak", txtNoFak.Text)
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End With
        SQL_Conn.Close()
    End Sub

    ''' <summary>
    ''' Resets the line, totals, payment and supplier boxes. Unlike CLEAR_TEXT, it leaves txtDisc2
    ''' and txtDisc3 as they are and does not move focus.
    ''' </summary>
    Sub CLEAR_ALL_TEXT()
        txtKodeBarang.Text = ""
        txtNamaBarang.Text = ""
        txtQty.Text = ""
        txtSatuan.Text = ""
        txtHPP.Text = ""
        txtHPP.Text = ""
        txtDisc.Text = ""
        txtTotal.Text = ""
        txtPPN.Text = ""
        txtDPP.Text = ""
        txtGrandTotal.Text = ""
        txtBayar.Text = ""
        txtSisa.Text = ""
        txtKode_S.Text = ""
        txtNama_S.Text = ""
        txtHutang.Text = ""
        txtHarga.Text = ""
        txtHarga_G.Text = ""
        txtHarga_GS.Text = ""
    End Sub

End Class
