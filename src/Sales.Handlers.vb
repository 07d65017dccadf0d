''' <summary>
''' Load and the event handlers of the cashier sale (POS). The function keys are the shortcuts of
''' the hidden MenuStrip: F1 auto qty, F2 cancel, F4 member, F5 item search, F7 reprint/edit, F8
''' grid, F9 call pending, F10 park as pending, F11 card payment, F12 cash payment, Esc close.
''' </summary>
Partial Public Class Sales
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub Sales_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If My.Settings.Standard_Disc = "Rupiah" Then
            rdoRP.Checked = True
        Else
            rdoPercent.Checked = True
        End If
        lblNaper.Text = Naper
        grpInfo.Visible = My.Settings.Usaha_Jasa
        txtHPP.Visible = My.Settings.HPP
        StyleManager.ManagerStyle = My.Settings.Style
        With cboHarga
            .Items.Clear()
            .Items.Add("Standard")
            .Items.Add("Grosir")
            .Items.Add("Grosir Special")
            .Items.Add("Antar Cabang")
            .Text = "Standard"
        End With
        lblUserID.Text = User_ID
        lblUserName.Text = Username
        Sales_Form_Status = 1
        ' A sale handed over by Sales_List or Sales_List_Pending ("Edit") keeps its own number.
        If Jenis_Sales <> "Edit" Then FIRST_LOAD()
        If My.Settings.PopulateCombo = True Then
            Application.DoEvents()
            Populate_Combo()
        End If
    End Sub

    Private Sub Timer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer.Tick
        lblTime.Text = Format(Now, "hh:mm:ss")
    End Sub

    ''' <summary>
    ''' The large label repeats the price of the line being entered.
    ''' </summary>
    Private Sub txtHarga_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHarga.TextChanged
        lblHarga.Text = txtHarga.Text
    End Sub

    ''' <summary>
    ''' A prescription sale ("Resep") asks for the doctor; the others go on to the items.
    ''' </summary>
    Private Sub cboSalesType_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSalesType.SelectionChangeCommitted
        If cboSalesType.Text = "Resep" Then
            btnFindDokter.PerformClick()
        Else
            txtKodeBarang.Select()
        End If
    End Sub

    Private Sub txtKode_C_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKode_C.KeyDown
        If e.KeyCode = Keys.Enter Then
            CEK_Customer()
        ElseIf e.KeyCode = Keys.F5 Then
            btnCari.PerformClick()
        End If
    End Sub

#Region "Cari"
    Private Sub btnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCari.Click
        With Find_Customer
            .Status = "Sales"
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub btnCariBarang_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCariBarang.Click
        With Find_Barang
            .Status = "Sales"
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub btnFindDokter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindDokter.Click
        With Find_Dokter
            .Status = "Sales"
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub CariMemberToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CariMemberToolStripMenuItem.Click
        btnCari.PerformClick()
    End Sub

    Private Sub AutoQtyOffToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AutoQtyOffToolStripMenuItem.Click
        If chkQty.CheckState = CheckState.Checked Then
            chkQty.CheckState = CheckState.Unchecked
        Else
            chkQty.CheckState = CheckState.Checked
        End If
    End Sub

    Private Sub GoToGridToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GoToGridToolStripMenuItem.Click
        If DGX.RowCount > 0 Then DGX.Focus()
    End Sub
#End Region

#Region "Grid"
    ''' <summary>
    ''' A price, discount (per unit) or quantity edited in the grid is written back to its line and
    ''' the totals are recomputed.
    ''' </summary>
    Private Sub DGX_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGX.CellEndEdit
        Dim r As Integer = e.RowIndex
        Try
            Dim Harga As Double = DGX.Item(7, r).Value
            Dim Discount As Double = DGX.Item(8, r).Value
            Dim Qty As Double = DGX.Item(9, r).Value
            cmdJualDetailTemp = New SqlClient.SqlCommand
            With cmdJualDetailTemp
                .Connection = SQL_Conn.Open
                .CommandText = "UPDATE JualDetailTemp SET Harga=@Harga,Discount=@Discount,Qty=@Qty,SubHPP=@SubHPP,Subtotal=@Subtotal,SubDiscount=@SubDiscount WHERE NoFak=@NoFak AND Idx=@Idx"
                .Parameters.AddWithValue("@NoFak", DGX.Item(0, r).Value)
                .Parameters.AddWithValue("@Idx", DGX.Item(1, r).Value)
                .Parameters.AddWithValue("@Harga", Convert.ToDecimal(Harga))
                .Parameters.AddWithValue("@Discount", Convert.ToDecimal(Discount))
                .Parameters.AddWithValue("@Qty", Convert.ToDecimal(Qty))
                .Parameters.AddWithValue("@SubHPP", Convert.ToDecimal(DGX.Item(6, r).Value * Qty))
                .Parameters.AddWithValue("@Subtotal", Convert.ToDecimal(Harga * Qty))
                .Parameters.AddWithValue("@SubDiscount", Convert.ToDecimal(Discount * Qty))
                .ExecuteNonQuery()
            End With
            SQL_Conn.Close()
            DGX.Item(11, r).Value = DGX.Item(6, r).Value * Qty
            DGX.Item(12, r).Value = Harga * Qty
            DGX.Item(13, r).Value = Discount * Qty
            SUM_ALL()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Delete removes the current line (recorded in History). The last line cannot be deleted;
    ''' the sale is cancelled instead.
    ''' </summary>
    Private Sub DGX_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGX.KeyDown
        If DGX.RowCount < 1 Or e.KeyCode <> Keys.Delete Then Exit Sub
        e.Handled = True
        Msg = MsgBox("Yakin Akan Dihapus?", vbYesNo, "Konfirmasi")
        If Msg <> vbYes Then Exit Sub
        If DGX.RowCount > 1 Then
            INS_History(False)
            DGX_DEL = "Del_One"
            DEL_JualDetailTemp()
            INS_DGX()
            SUM_ALL()
            txtKodeBarang.Select()
        Else
            MsgBox("Transaksi ini tidak terhapus. Untuk menghapus transaksi ini, tekan tombol Batal.", MsgBoxStyle.Exclamation)
        End If
    End Sub
#End Region

#Region "Bayar dan Simpan"
    ''' <summary>
    ''' F12: cash payment. Payment sets Pembayaran and clicks Simpan, then shows the change.
    ''' </summary>
    Private Sub BayarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BayarToolStripMenuItem.Click
        If DGX.RowCount < 1 Then Exit Sub
        Payment.ShowDialog()
    End Sub

    ''' <summary>
    ''' F11: card payment. Payment_Card stores its CardDetail row under NoFaktur after Simpan.
    ''' </summary>
    Private Sub CardPaymentToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CardPaymentToolStripMenuItem.Click
        If DGX.RowCount < 1 Then Exit Sub
        Payment_Card.NoFaktur = txtNoFak.Text
        Payment_Card.ShowDialog()
    End Sub

    ''' <summary>
    ''' The save, clicked by Payment or Payment_Card once txtBayar and txtSisa hold the payment:
    ''' the header (SalesType POS), the journal when Auto_Journal is on (bank instead of cash for a
    ''' card), the lines into JualDetail, then a new sale.
    ''' </summary>
    Private Sub SimpanToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SimpanToolStripMenuItem.Click
        Application.DoEvents()
        SAVE_HEAD()
        If My.Settings.Auto_Journal = True Then
            UPDATE_HEAD_JURNAL()
            DELETE_DETAIL_JURNAL()
            If CDbl(txtBayar.Text) > 0 Then
                If Pembayaran = "Card" Then
                    INS_JURNAL_DETAIL_Bank()
                Else
                    INS_JURNAL_DETAIL_Kas()
                End If
            End If
            If CDbl(txtSisa.Text) > 0 Then INS_JURNAL_DETAIL_Piutang()
            If CDbl(txtTotalDisc.Text) > 0 Then INS_JURNAL_DETAIL_Discount()
            INS_JURNAL_DETAIL_Penjualan()
            If My.Settings.Usaha_Jasa = True Then INS_JURNAL_DETAIL_Jasa()
            INS_JURNAL_DETAIL_HPP()
            INS_JURNAL_DETAIL_Persediaan()
        End If
        DEL_JualDetail()
        INS_DETAIL()
        DGX_DEL = "Del_All"
        DEL_JualDetailTemp()
        INS_DGX()
        CLEAR_ALL_TEXT()
        FIRST_LOAD()
    End Sub

    ''' <summary>
    ''' F10: parks the sale as pending and starts a new one.
    ''' </summary>
    Private Sub PendingTransaksiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PendingTransaksiToolStripMenuItem.Click
        If DGX.RowCount < 1 Then Exit Sub
        INS_PENDING()
        DGX_DEL = "Del_All"
        DEL_JualDetailTemp()
        INS_DGX()
        CLEAR_ALL_TEXT()
        FIRST_LOAD()
    End Sub

    Private Sub CariPendingToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CariPendingToolStripMenuItem.Click
        btnPending.PerformClick()
    End Sub

    ''' <summary>
    ''' F9: calls a pending sale back through Sales_List_Pending. The empty sale on screen gives up
    ''' its reserved number; closing the list starts a new one (Sales.FIRST_LOAD). A sale called
    ''' back is unsaved, so it goes on as a new sale under its own number.
    ''' </summary>
    Private Sub btnPending_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPending.Click
        If DGX.RowCount > 0 Then
            MsgBox("Selesaikan, Pending atau Batalkan dulu transaksi " & txtNoFak.Text & ".", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        If Jenis_Sales = "New" Then
            DELETE_JualHead()
            DELETE_HEAD_JURNAL()
        End If
        Sales_List_Pending.Sales_List_State = "From Sales"
        Sales_List_Pending.ShowDialog()
        If Pending Then
            Jenis_Sales = "New"
            CEK_Dokter()
        End If
    End Sub

    ''' <summary>
    ''' F7: reprint or edit a saved sale through Sales_List. An unsaved sale must be cancelled
    ''' first; the empty sale gives up its reserved number.
    ''' </summary>
    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        If DGX.RowCount > 0 Then
            btnCancel.PerformClick()
            If DGX.RowCount > 0 Then Exit Sub
        End If
        If Jenis_Sales = "New" Then
            DELETE_JualHead()
            DELETE_HEAD_JURNAL()
        End If
        Sales_List.Sales_List_State = "From Sales"
        Sales_List.ShowDialog()
    End Sub

    Private Sub ReprintToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReprintToolStripMenuItem.Click
        btnBrowse.PerformClick()
    End Sub
#End Region

#Region "Batal dan Tutup"
    ''' <summary>
    ''' F2: a new sale loses its lines (recorded in History), its header and its journal; a sale
    ''' opened for editing only drops the lines on screen, its saved records stay.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Msg = MsgBox("Yakin Akan Membatalkan Penjualan Nomor " & txtNoFak.Text & "..??", vbYesNo, "Konfirmasi")
        If Msg <> vbYes Then Exit Sub
        Application.DoEvents()
        DGX_DEL = "Del_All"
        If Jenis_Sales = "New" Then
            INS_History(True)
            DEL_JualDetailTemp()
            DELETE_JualHead()
            DELETE_DETAIL_JURNAL()
            DELETE_HEAD_JURNAL()
        Else
            DEL_JualDetailTemp()
        End If
        INS_DGX()
        CLEAR_ALL_TEXT()
        FIRST_LOAD()
    End Sub

    Private Sub BatalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BatalToolStripMenuItem.Click
        btnCancel.PerformClick()
    End Sub

    ''' <summary>
    ''' Esc: an unsaved sale with lines is cancelled only after confirmation; the reserved number
    ''' of a new sale is given up.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        DGX_DEL = "Del_All"
        If Jenis_Sales = "New" Then
            If DGX.RowCount > 0 Then
                Msg = MsgBox("Transaksi Penjualan Nomor " & txtNoFak.Text & " Belum Disimpan, Apakah Akan Dibatalkan..?", vbOKCancel)
                If Msg <> vbOK Then Exit Sub
                INS_History(True)
            End If
            DEL_JualDetailTemp()
            DELETE_JualHead()
            DELETE_DETAIL_JURNAL()
            DELETE_HEAD_JURNAL()
        Else
            DEL_JualDetailTemp()
        End If
        Me.Close()
    End Sub

    Private Sub TutupToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TutupToolStripMenuItem.Click
        btnClose.PerformClick()
    End Sub
#End Region
End Class
