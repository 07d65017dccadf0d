' Recalculates and displays sales-invoice totals from the JualDetailTemp staging table, and moves
' those staged lines into the JualHeadOrder/JualDetailOrder tables. Item entry runs as a chain:
' Qty_Entered leads to Harga_Entered, then Disc_Entered and Disc_Entered_2, which writes the line
' to JualDetailTemp and then refreshes the grid and the totals. Every database routine opens the
' shared SQL_Conn, runs one command and closes it again. Several routines also share class-level
' fields (Reader, the cmd* commands, DGX_DEL, Status_Trx), so each overwrites whatever the
' previous call left there.
Imports System.Data.SqlClient
Imports DevComponents.DotNetBar

Partial Public Class Sales_Order
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Configures the DGX grid purely by column index, so it needs at least 17 columns in this
    ''' fixed order; reordering the bound query shifts every width, format and read-only flag below.
    ''' </summary>
    Sub FORMAT_DGX()
        With DGX
            .EditMode = DataGridViewEditMode.EditOnEnter

            .AlternatingRowsDefaultCellStyle.BackColor = Me.BackColor
            .AllowUserToAddRows = False

            .AlternatingRowsDefaultCellStyle.BackColor = Me.BackColor
            .ScrollBars = ScrollBars.Vertical

            ' Columns 0, 3, 6, 11, 14 and 16 stay bound but hidden, so code can still read their
            ' values from the row.
            .Columns(0).Visible = False
            With .Columns(1)
                .Width = 30
                .HeaderText = "No"
                .ReadOnly = True
            End With
            With .Columns(2)
                .HeaderText = "Tanggal"
                .Width = 60
                .ReadOnly = True
            End With
            .Columns(3).Visible = False
            With .Columns(4)
                .HeaderText = "Kode"
                .Width = 80
                .ReadOnly = True
            End With

            With .Columns(5)
                .HeaderText = "Nama Barang"
                .Width = 150
                .ReadOnly = True
            End With
            .Columns(6).Visible = False
            With .Columns(7)
                .Width = 80
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
                ' When prices are filled in automatically, the price column is locked so the user
                ' cannot overwrite the computed value; column 8 follows the same rule with
                ' Auto_Disc.
                If My.Settings.Auto_Price = True Then
                    .ReadOnly = True
                Else
                    .ReadOnly = False
                End If
            End With
            With .Columns(8)
                .Width = 80
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
                If My.Settings.Auto_Disc = True Then
                    .ReadOnly = True
                Else
                    .ReadOnly = False
                End If
            End With
            With .Columns(9)
                .Width = 60
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0.0"
            End With

            With .Columns(10)
                .Width = 80
                .ReadOnly = True
            End With
            .Columns(11).Visible = False
            With .Columns(12)
                .Width = 110
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
                .ReadOnly = True
            End With
            With .Columns(13)
                .HeaderText = "Sub Disc"
                .Width = 80
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
                .ReadOnly = True
            End With
            .Columns(14).Visible = False
            With .Columns(15)
                .Width = 50
                .ReadOnly = True
            End With
            .Columns(16).Visible = False
        End With
    End Sub

    ''' <summary>
    ''' Sums cost, subtotal and discount over every staged line of the current invoice and writes
    ''' the results both to fields (TotalHPP, Total) and to the total text boxes.
    ''' </summary>
    Sub SUM_DB()
        cmdSumJualDetailTemp = New SqlClient.SqlCommand
        With cmdSumJualDetailTemp
            .Connection = SQL_Conn.Open
            .Parameters.AddWithValue("@NoFak", txtNoFak.Text)
            ' ISNULL turns the sums into 0 when the invoice has no staged lines, so the reader
            ' always returns exactly one row and the loop body runs once.
            .CommandText = "SELECT ISNULL(SUM(SubHPP),0), ISNULL(SUM(Subtotal),0),ISNULL(SUM(SubDiscount),0) FROM JualDetailTemp WHERE NoFak=@NoFak"
            Reader = .ExecuteReader
            While Reader.Read
                Me.TotalHPP = Reader.GetValue(0)
                txtTotalHPP.Text = Reader.GetValue(0)
                Me.Total = CDbl(Reader.GetValue(1))
                txtTotal.Text = Format(CDec(Reader.GetValue(1)), "###,##0")
                txtTotalDisc.Text = Format(CDec(Reader.GetValue(2)), "###,##0")
                ' Grand total is subtotal minus discount, for example Subtotal 150000 and
                ' SubDiscount 10000 show "140,000".
                txtGrandTotal.Text = Format(CDec(Reader.GetValue(1) - Reader.GetValue(2)), "###,##0")
            End While
            SQL_Conn.Close()
        End With
    End Sub
    ''' <summary>
    ''' Goods-only total: lines whose Jenis differs from the Jasa setting. Rows with a NULL Jenis
    ''' match neither this query nor SUM_JASA.
    ''' </summary>
    Sub SUM_BRG()
        Dim cmdSumJualDetailTemp As New SqlClient.SqlCommand
        With cmdSumJualDetailTemp
            .Connection = SQL_Conn.Open
            .Parameters.AddWithValue("@NoFak", txtNoFak.Text)
            .Parameters.AddWithValue("@Jasa", My.Settings.Jasa)
            ' These sums have no ISNULL, so with no matching lines they come back as DBNull; the
            ' subtraction below then throws, and the Catch shows 0 instead.
            .CommandText = "SELECT SUM(Subtotal),SUM(SubDiscount) FROM JualDetailTemp WHERE NoFak=@NoFak And Jenis<>@Jasa"

            Try
                Reader = cmdSumJualDetailTemp.ExecuteReader
                While Reader.Read
                    txtTotalBrg.Text = Format(CDec(Reader.GetValue(0) - Reader.GetValue(1)), "###,##0")
                End While
            Catch ex As Exception
                txtTotalBrg.Text = Format(CDec(0), "###,##0")
            End Try
            SQL_Conn.Close()
        End With
    End Sub
    ''' <summary>
    ''' Service-only total, the counterpart of SUM_BRG: lines whose Jenis equals the Jasa setting,
    ''' with the same fallback to 0 on an empty result.
    ''' </summary>
    Sub SUM_JASA()
        Dim cmdSumJualDetailTemp As New SqlClient.SqlCommand
        With cmdSumJualDetailTemp
            .Connection = SQL_Conn.Open
            .Parameters.AddWithValue("@NoFak", txtNoFak.Text)
            .Parameters.AddWithValue("@Jasa", My.Settings.Jasa)
            .CommandText = "SELECT SUM(Subtotal),SUM(SubDiscount) FROM JualDetailTemp WHERE NoFak=@NoFak And Jenis=@Jasa"

            Try
                Reader = cmdSumJualDetailTemp.ExecuteReader
                While Reader.Read
                    txtTotalJasa.Text = Format(CDec(Reader.GetValue(0) - Reader.GetValue(1)), "###,##0")
                End While
            Catch ex As Exception
                txtTotalJasa.Text = Format(CDec(0), "###,##0")
            End Try
            SQL_Conn.Close()
        End With
    End Sub
    ''' <summary>
    ''' Resets only the per-item entry boxes, leaving the invoice totals intact, and puts focus back
    ''' on the item code for the next line.
    ''' </summary>
    Sub CLEAR_TEXT()
        txtKodeBarang.Text = ""
        txtNamaBarang.Text = ""
        txtHarga.Text = ""
        txtHPP.Text = ""
        txtQty.Text = ""
        txtSatuan.Text = ""
        txtDisc.Text = ""
        txtDisc2.Text = ""
        txtKodeBarang.Select()
    End Sub
    '*********************************************************************************************
    Sub CEK_DETAIL()
        ' Single quotes in the invoice number are doubled so the value stays inside the SQL string
        ' literal.
        strSQLJualDetailOrder = "Select * From JualDetailOrder Where NoFak='" & txtNoFak.Text.Replace("'", "''") & "'"
        SELECT_JualDetailOrder()
        ' Status_Trx is set only when saved order lines exist; otherwise it keeps whatever value
        ' it already had.
        If dtJualDetailOrder.Rows.Count > 0 Then
            Status_Trx = "OK"
        End If
    End Sub
    '*********************************************************************************************
    Sub UPDATE_HEAD()
        With cmdJualHeadOrder
            .Connection = SQL_Conn.Open
            .CommandText = "Update JualHeadOrder Set TglOrder=@TglOrder,TglKirim=@TglKirim,Customer=@Customer, " & _
            "Total=@Total,Discount=@Discount, " & _
            "Bayar=@Bayar, " & _
            "Sisa=@Sisa, " & _
            "Jurnal_ID=@Jurnal_ID,SalesType=@SalesType,Lunas=@Lunas,Terkirim=@Terkirim, " & _
            "Salesman=@Salesman " &
            "WHERE NoFaktur=@NoFaktur"
            ' cmdJualHeadOrder is a shared command that is reused, so its old parameters must be
            ' removed before new ones are added.
            .Parameters.Clear()
            .Parameters.AddWithValue("@NoFaktur", txtNoFak.Text)

            .Parameters.AddWithValue("@TglOrder", lblDate.Text)
            .Parameters.AddWithValue("@TglKirim", dtKirim.Value.Date)
            ' An empty customer code is stored as "000".
            If txtKode_C.Text = "" Then
                .Parameters.AddWithValue("@Customer", "000")
            Else
                .Parameters.AddWithValue("@Customer", txtKode_C.Text)
            End If
            .Parameters.AddWithValue("@Total", Convert.ToDecimal(txtTotal.Text))
            .Parameters.AddWithValue("@Discount", Convert.ToDecimal(txtTotalDisc.Text))
            .Parameters.AddWithValue("@Bayar", Convert.ToDecimal(txtBayar.Text))
            .Parameters.AddWithValue("@Sisa", Convert.ToDecimal(txtSisa.Text))
            .Parameters.AddWithValue("@Jurnal_ID", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@SalesType", "Faktur")
            ' Lunas depends on the Sisa field, not on the txtSisa text, so that field must already
            ' hold the current remaining balance.
            If Sisa > 0 Then
                .Parameters.AddWithValue("@Lunas", "0")
            Else
                .Parameters.AddWithValue("@Lunas", "1")
            End If
            .Parameters.AddWithValue("@Terkirim", "0")

            If cboSalesman.Text <> "" Then
                ' SelectedValue is joined with empty strings so the parameter is passed as text.
                .Parameters.AddWithValue("@Salesman", "" & cboSalesman.SelectedValue & "")
            Else
                .Parameters.AddWithValue("@Salesman", "-")
            End If
            Try
                .ExecuteNonQuery()
                SQL_Conn.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                SQL_Conn.Close()
            End Try
        End With
    End Sub
    '*********************************************************************************************
    Sub INS_DETAIL()
        cmdJualDetailOrder = New SqlClient.SqlCommand
        With cmdJualDetailOrder
            .Connection = SQL_Conn.Open
            ' Copies every staged line of this invoice into JualDetailOrder; DISTINCT collapses
            ' staged rows that are identical in all copied columns into a single order line.
            .CommandText = "INSERT INTO JualDetailOrder(NoFak,Idx,TglFak,Jenis,KodeBrg,HPP,Harga,Discount,Qty,SubHPP,SubTotal,SubDiscount,UserID,Lokasi) " & _
                           "SELECT Distinct NoFak,Idx,TglFak,Jenis,KodeBrg,HPP,Harga,Discount,Qty,SubHPP,SubTotal,SubDiscount,UserID,Lokasi FROM JualDetailTemp WHERE NoFak=@NoFak"
            .Parameters.AddWithValue("@NoFak", txtNoFak.Text)
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            SQL_Conn.Close()
        End With
    End Sub
    '*********************************************************************************************
    Sub DELL_ALL_JualDetailTemp()
        cmdJualDetailTemp = New SqlClient.SqlCommand
        With cmdJualDetailTemp
            .Connection = SQL_Conn.Open
            ' No WHERE clause: this empties the whole staging table, including lines belonging to
            ' other invoice numbers.
            .CommandText = "DELETE FROM JualDetailTemp"
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            SQL_Conn.Close()
        End With
    End Sub
    '*********************************************************************************************
    Sub DEL_JualDetailTemp()
        cmdJualDetailTemp = New SqlClient.SqlCommand
        With cmdJualDetailTemp
            .Connection = SQL_Conn.Open
            ' "Del_One" removes only the grid's current line, identified by the Idx in column 1,
            ' so a row must be selected; any other mode removes every staged line of this invoice.
            If DGX_DEL = "Del_One" Then
                .CommandText = "DELETE FROM JualDetailTemp WHERE NoFak=@NoFak AND Idx=@Idx"
                .Parameters.AddWithValue("@Idx", DGX.Item(1, DGX.CurrentRow.Index).Value)
            Else
                .CommandText = "DELETE FROM JualDetailTemp WHERE NoFak=@NoFak"
            End If
            .Parameters.AddWithValue("@NoFak", txtNoFak.Text)
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            SQL_Conn.Close()
            ' The mode resets after each call, so callers must set "Del_One" again every time they
            ' want a single-line delete.
            DGX_DEL = "Del_All"
        End With
    End Sub
    '*********************************************************************************************
    Sub DEL_JualDetailOrder()
        cmdJualDetailOrder = New SqlClient.SqlCommand
        With cmdJualDetailOrder
            .Connection = SQL_Conn.Open
            .CommandText = "DELETE FROM JualDetailOrder WHERE NoFak=@NoFak"
            .Parameters.AddWithValue("@NoFak", txtNoFak.Text)
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            SQL_Conn.Close()
        End With
    End Sub
    ''' <summary>
    ''' Clears both the item entry boxes and all the total and payment boxes, unlike CLEAR_TEXT.
    ''' </summary>
    Sub CLEAR_ALL_TEXT()
        txtKodeBarang.Text = ""
        txtNamaBarang.Text = ""
        txtQty.Text = ""
        txtDisc.Text = ""
        txtDisc2.Text = ""
        txtSatuan.Text = ""
        txtHarga.Text = ""
        txtHPP.Text = ""
        txtTotal.Text = ""
        txtGrandTotal.Text = ""
        txtBayar.Text = ""
        txtTotalDisc.Text = ""
        txtSisa.Text = ""
        txtHutang.Text = ""
        txtTotalBrg.Text = ""
        txtTotalJasa.Text = ""
    End Sub
    ''' <summary>
    ''' Runs after a quantity is typed. It may look up the wholesale price, checks stock unless
    ''' Sale_Empty_Stock allows overselling, and then either continues to Harga_Entered
    ''' automatically or moves focus to the price box.
    ''' </summary>
    Sub Qty_Entered()
        If cboHarga.Text = "Standard" And txtSatuanGrosir.Text <> 0 Then
            CEK_HARGA()
        End If
        If Not My.Settings.Sale_Empty_Stock Then
            If Stocked = True Then
                CEK_Stock()
                ' For example, with Stock 5 and a quantity of 8, a warning appears, the quantity
                ' becomes 5 and focus stays on the quantity box; the chain does not go on to the
                ' price step.
                If CDbl(txtQty.Text) > Stock Then
                    MsgBox("Stock Tidak Mencukupi. Jumlah Stock " & txtNamaBarang.Text & " di " & cboLocation.Text & " Hanya " & Stock & "", MsgBoxStyle.Critical)
                    txtQty.Text = Stock
                    ' With no stock left, the box is blanked rather than showing 0.
                    If CDbl(txtQty.Text) = 0 Then txtQty.Text = ""
                    txtQty.Select()
                Else
                    If My.Settings.Auto_Price Then
                        Harga_Entered()
                    Else
                        txtHarga.Select()
                    End If
                End If
            Else
                If My.Settings.Auto_Price Then
                    Harga_Entered()
                Else
                    txtHarga.Select()
                End If
            End If
        Else
            If My.Settings.Auto_Price Then
                Harga_Entered()
            Else
                txtHarga.Select()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Optionally saves a changed price back to the master data. With chkDisc checked, it runs both
    ''' discount steps at once and finishes the line; otherwise it waits for the user at the
    ''' discount box.
    ''' </summary>
    Sub Harga_Entered()
        If My.Settings.Update_Harga = True Then
            Update_Harga()
        End If
        If chkDisc.CheckState = CheckState.Checked Then
            txtHarga.Text = Format(CDec(txtHarga.Text), "###,##0")
            Disc_Entered()
            Disc_Entered_2()
        Else
            txtDisc.Select()
        End If
    End Sub
    Sub Disc_Entered()
        HITUNG()
        ' The second discount starts at 0 for each line.
        txtDisc2.Text = 0
        txtDisc2.Select()
    End Sub
    ''' <summary>
    ''' Completes the line. CEK_TEMP sets Adding, which chooses between updating an existing staged
    ''' line and inserting a new one. The grid and totals are refreshed only after that write, so
    ''' the sums include this line.
    ''' </summary>
    Sub Disc_Entered_2()
        HITUNG2()
        CEK_TEMP()
        If Adding = True Then
            UPDATE_DETAIL_TEMP()
        ElseIf Adding = False Then
            INSERT_DETAIL_TEMP()
        End If
        INS_DGX()
        SUM_DB()
        ' The goods/service split is computed only for service businesses; otherwise those two
        ' boxes are not refreshed here.
        If My.Settings.Usaha_Jasa Then
            SUM_BRG()
            SUM_JASA()
        End If
        CLEAR_TEXT()
        txtDisc.Text = 0
        BayarToolStripMenuItem.Enabled = True
        lblBayar.Enabled = True
    End Sub
    '*********************************************************************************************
    Sub JualDetailTemp_QGS()
        ' The connection is closed in Finally; errors are not caught here and reach the caller.
        ' SubDiscount is not changed, and the totals reflect the new prices only after SUM_DB runs
        ' again.
        Dim cmdJualDetailTemp_QGS As New SqlClient.SqlCommand
        With cmdJualDetailTemp_QGS
            .Connection = SQL_Conn.Open
            ' Overwrites Harga and SubTotal on this invoice's temp lines with the values stored in
            ' JualDetailTemp_QGS for the same NoFak. The rows are matched on NoFak and Idx.
            .CommandText = "UPDATE JualDetailTemp " & _
                            "SET  JualDetailTemp.Harga = JualDetailTemp_QGS.Harga," & _
                            "JualDetailTemp.SubTotal=JualDetailTemp_QGS.SubTotal " & _
                            "FROM JualDetailTemp_QGS join JualDetailTemp on JualDetailTemp.NoFak = JualDetailTemp_QGS.NoFak AND JualDetailTemp.Idx = JualDetailTemp_QGS.Idx " & _
                            "WHERE JualDetailTemp_QGS.NoFak = @NoFak"
            .Parameters.AddWithValue("@NoFak", txtNoFak.Text)
            Try
                .ExecuteNonQuery()
            Finally
                SQL_Conn.Close()
            End Try
        End With
    End Sub
    ''' <summary>
    ''' Same overwrite as JualDetailTemp_QGS, but taking Harga and SubTotal from JualDetailTemp_QG;
    ''' staged lines with no matching NoFak and Idx there keep their values.
    ''' </summary>
    Sub JualDetailTemp_QG()
        Dim cmdJualDetailTemp_QG As New SqlClient.SqlCommand
        With cmdJualDetailTemp_QG
            .Connection = SQL_Conn.Open
            .CommandText = "UPDATE JualDetailTemp " & _
                            "SET  JualDetailTemp.Harga = JualDetailTemp_QG.Harga," & _
                            "JualDetailTemp.SubTotal=JualDetailTemp_QG.SubTotal " & _
                            "FROM JualDetailTemp_QG join JualDetailTemp on JualDetailTemp.NoFak = JualDetailTemp_QG.NoFak AND JualDetailTemp.Idx = JualDetailTemp_QG.Idx " & _
                            "WHERE JualDetailTemp_QG.NoFak = @NoFak"
            .Parameters.AddWithValue("@NoFak", txtNoFak.Text)
            Try
                .ExecuteNonQuery()
            Finally
                SQL_Conn.Close()
            End Try
        End With
    End Sub
    ''' <summary>
    ''' Same overwrite again, with JualDetailTemp_Q as the source table, and the same error and
    ''' connection handling.
    ''' </summary>
    Sub JualDetailTemp_Q()
        Dim cmdJualDetailTemp_Q As New SqlClient.SqlCommand
        With cmdJualDetailTemp_Q
            .Connection = SQL_Conn.Open
            .CommandText = "UPDATE JualDetailTemp " & _
                            "SET  JualDetailTemp.Harga = JualDetailTemp_Q.Harga," & _
                            "JualDetailTemp.SubTotal=JualDetailTemp_Q.SubTotal " & _
                            "FROM JualDetailTemp_Q join JualDetailTemp on JualDetailTemp.NoFak = JualDetailTemp_Q.NoFak AND JualDetailTemp.Idx = JualDetailTemp_Q.Idx " & _
                            "WHERE JualDetailTemp_Q.NoFak = @NoFak"
            .Parameters.AddWithValue("@NoFak", txtNoFak.Text)
            Try
                .ExecuteNonQuery()
            Finally
                SQL_Conn.Close()
            End Try
        End With
    End Sub
    ''' <summary>
    ''' Loads every Lokasi row into dsLokasi under the table name MDT_Lokasi and points dtLokasi at
    ''' that table.
    ''' </summary>
    Sub SELECT_Lokasi()
        Try
            cmdLokasi = New SqlClient.SqlCommand
            With cmdLokasi
                .Connection = SQL_Conn.Open
                .CommandType = CommandType.Text
                .CommandText = "Select * From Lokasi"
            End With
            daLokasi = New SqlClient.SqlDataAdapter(cmdLokasi)
            ' Clearing first keeps repeated calls from appending duplicate rows to the cached
            ' table.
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
    ''' StatusLokasi becomes True only when a Lokasi row's Kode equals the combo text exactly; no
    ''' match or a query error both give False.
    ''' </summary>
    Sub CEK_Lokasi()
        Dim cmdLokasi As New SqlClient.SqlCommand
        With cmdLokasi
            .Connection = SQL_Conn.Open
            .CommandText = "Select * From Lokasi WHERE Kode=@Kode"
            .Parameters.AddWithValue("@Kode", cboLocation.Text)
            Try
                Reader = cmdLokasi.ExecuteReader
                If Reader.Read Then
                    StatusLokasi = True
                Else
                    StatusLokasi = False
                End If
            Catch ex As Exception
                StatusLokasi = False
            End Try
            SQL_Conn.Close()
        End With
    End Sub
    Sub Update_Harga()
        ' An empty price box skips the whole check.
        If txtHarga.Text = "" Then Exit Sub
        HargaBaru = txtHarga.Text
        ' The prompt appears only when the entered price differs from HargaLama, the price that
        ' was loaded for the item.
        If HargaLama <> HargaBaru Then
            Msg = MsgBox("Update Data Harga?", MsgBoxStyle.YesNo)
            If Msg = MsgBoxResult.Yes Then
                Dim cmdUpdateHargaBarang As New SqlClient.SqlCommand
                With cmdUpdateHargaBarang
                    .Connection = SQL_Conn.Open
                    ' StatusHarga picks the target: a column of Barang for the three standard
                    ' tiers, or the customer-specific CSP row.
                    If StatusHarga = "Standard" Then
                        .CommandText = "UPDATE Barang SET Harga=@Harga WHERE Kode=@Kode"
                    ElseIf StatusHarga = "Grosir" Then
                        .CommandText = "UPDATE Barang SET Harga_G=@Harga WHERE Kode=@Kode"
                    ElseIf StatusHarga = "Grosir Special" Then
                        .CommandText = "UPDATE Barang SET Harga_GS=@Harga WHERE Kode=@Kode"
                    ElseIf StatusHarga = "CSP" Then
                        .CommandText = "UPDATE CSP SET Harga=@Harga WHERE KodeBrg=@Kode And Customer=@Customer"
                    ElseIf StatusHarga = "Antar Cabang" Then
                        SQL_Conn.Close()
                        Exit Sub
                    End If
                    .Parameters.AddWithValue("@Harga", HargaBaru)
                    .Parameters.AddWithValue("@Kode", txtKodeBarang.Text)
                    ' @Customer is always supplied, but only the CSP statement refers to it.
                    .Parameters.AddWithValue("@Customer", txtKode_C.Text)
                    Try
                        .ExecuteNonQuery()
                    Catch ex As Exception
                        MsgBox(ex.Message)
                    End Try
                    SQL_Conn.Close()
                End With
            End If
        End If
    End Sub
End Class
