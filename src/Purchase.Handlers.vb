' Event handlers for the purchase entry form. They save a purchase with its detail rows, post
' journal entries when enabled, delete single rows or the whole purchase, cancel, look up
' suppliers, accounts and items, update sell prices, and move focus on Enter. The shared field
' Jenis_Purchase ("New" or "Edit") decides whether a number is inserted and whether existing
' detail and journal rows are deleted before new ones are written. DGX_DEL tells the deletion
' routines to remove one row or all rows. After a save or cancel, the form goes back to "New" mode
' and FIRST_LOAD runs.
Imports System.data.sqlClient
Partial Public Class Purchase
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Saving runs in a fixed order. A new purchase gets its number before the header is updated.
    ''' An edit deletes the stored detail rows before INS_Detail writes the current ones. Journal
    ''' posting follows, and the form is reset last.
    ''' </summary>
    Private Sub SimpanToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SimpanToolStripMenuItem.Click
        If Jenis_Purchase = "New" Then
            INS_NUM()
        End If
        UPDATE_Head()
        If Jenis_Purchase = "New" Then
            INS_Detail()
        Else
            DEL_BeliDetail()
            INS_Detail()
        End If
        ' Journal entries are written only when the Auto_Journal setting is on. Otherwise the
        ' purchase is saved without any journal detail.
        If My.Settings.Auto_Journal = True Then
            UPDATE_HEAD_JURNAL()
            ' For an edit, the earlier journal detail is deleted before the purchase entry is
            ' inserted again.
            If Jenis_Purchase = "Edit" Then DELETE_DETAIL_JURNAL()
            INS_JURNAL_DETAIL_Pembelian()
            ' Fully paid posts only cash, unpaid posts only payable, and part-paid posts both. A
            ' payment that reaches or exceeds the grand total counts as fully paid. The test
            ' compares the two amounts as numbers, so their text formatting does not matter.
            If txtBayar.Text > 0 And CDec(txtBayar.Text) >= CDec(txtGrandTotal.Text) Then
                INS_JURNAL_DETAIL_Kas()
            ElseIf txtBayar.Text = 0 Then
                INS_JURNAL_DETAIL_Hutang()
            ElseIf txtBayar.Text > 0 And txtSisa.Text > 0 Then
                INS_JURNAL_DETAIL_Kas()
                INS_JURNAL_DETAIL_Hutang()
            End If
            ' A discount entry is posted when line discounts plus the closing discount are above
            ' zero. For example, 5,000 plus 0 posts it, and 0 plus 0 skips it.
            If CDbl(txtTotalDisc.Text) + CDbl(txtDiscAkhir.Text) > 0 Then INS_JURNAL_DETAIL_Discount()
            ' A tax entry is posted only when the tax amount is positive.
            If txtPPN.Text > 0 Then INS_JURNAL_DETAIL_PPN()
        End If
        ' Reset after saving: clear the temporary detail rows, reload the grid, clear the inputs
        ' and return to "New" mode.
        DEL_All_BeliDetailTemp()
        INS_DGX()
        CLEAR_ALL_TEXT()
        Jenis_Purchase = "New"
        FIRST_LOAD()
    End Sub

    ''' <summary>
    ''' Forwards to the cancel button, so the same confirmation and cleanup apply.
    ''' </summary>
    Private Sub BatalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BatalToolStripMenuItem.Click
        btnCancel.PerformClick()
    End Sub

    ''' <summary>
    ''' Delete key on the grid, after a Yes confirmation. With more than one row, one row is removed
    ''' in "Del_One" mode and the totals and tax are recalculated. With only one row, the whole
    ''' purchase is removed: journal head and detail, the purchase header, and the form contents.
    ''' </summary>
    Private Sub DGX_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGX.KeyDown
        If e.KeyCode = Keys.Delete Then
            Msg = MsgBox("Yakin Akan Dihapus?", MsgBoxStyle.YesNo, "Konfirmasi")
            If Msg = MsgBoxResult.Yes Then
                If DGX.RowCount > 1 Then
                    DGX_DEL = "Del_One"
                    DEL_BeliDetailTemp()
                    SUM_DB()
                    HITUNG_PPN()
                    INS_DGX()
                    txtKodeBarang.Select()
                Else
                    DELETE_HEAD_JURNAL()
                    DELETE_DETAIL_JURNAL()
                    CLEAR_ALL_TEXT()
                    DELETE_BeliHead()
                    INS_DGX()
                    FIRST_LOAD()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter with a non-empty payment copies the total, the discount total and the payment into
    ''' class-level fields before HITUNG_SISA runs.
    ''' </summary>
    Private Sub txtBayar_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBayar.KeyDown
        If e.KeyCode = Keys.Enter And txtBayar.Text <> "" Then
            Total = txtTotal.Text
            TotalDisc = txtTotalDisc.Text
            Bayar = txtBayar.Text
            HITUNG_SISA()
        End If
    End Sub

    ''' <summary>
    ''' Opens the cash drawer only when a printer is configured and the drawer setting is on. It
    ''' then runs the same save path as the menu item.
    ''' </summary>
    Private Sub btnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSimpan.Click
        If My.Settings.Printer_Name <> "No Printer" And My.Settings.Drawer = True Then
            OpenCashdrawer()
        End If
        SimpanToolStripMenuItem.PerformClick()
    End Sub

    ''' <summary>
    ''' Enter checks the typed supplier code. F5 opens the supplier search as an MDI child tagged
    ''' with Status "Purchase".
    ''' </summary>
    Private Sub txtKode_S_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKode_S.KeyDown
        If e.KeyCode = Keys.Enter Then
            CEK_Supplier()
        ElseIf e.KeyCode = Keys.F5 Then
            With Find_Supplier
                .MdiParent = MDI_Parent
                .Status = "Purchase"
                .Show()
                .Focus()
            End With
        End If
    End Sub

    ''' <summary>
    ''' The confirmation shows the invoice number, and "Del_All" mode is set before the deletions. A
    ''' new purchase also loses its header and journal head and detail. An edit only drops the
    ''' temporary detail rows, so the stored header and journal remain.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Msg = MsgBox("Yakin Akan Membatalkan Pembelian Nomor " & txtNoFak.Text & "..??", MsgBoxStyle.YesNo, "Konfirmasi")
        If Msg = MsgBoxResult.Yes Then
            DGX_DEL = "Del_All"
            CLEAR_ALL_TEXT()
            If Jenis_Purchase = "New" Then
                DEL_BeliDetailTemp()
                DELETE_BeliHead()
                DELETE_HEAD_JURNAL()
                DELETE_DETAIL_JURNAL()
            Else
                DEL_BeliDetailTemp()
            End If
            INS_DGX()
            Jenis_Purchase = "New"
            FIRST_LOAD()
        End If
    End Sub

    ''' <summary>
    ''' Passes the current item code to the HPP form. Its item and stock lookups are called after
    ''' Show, once the form is open.
    ''' </summary>
    Private Sub btnHPP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHPP.Click
        With LR_By_HPP
            .MdiParent = MDI_Parent
            .Status_LR_HPP = "Purchase"
            .txtKodeBarang.Text = txtKodeBarang.Text
            .Show()
            .CEK_Barang()
            .CEK_Stock()
        End With
    End Sub

    ''' <summary>
    ''' Enter on the date moves on to the supplier code.
    ''' </summary>
    Private Sub dtTanggal_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtTanggal.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtKode_S.Select()
        End If
    End Sub

    ''' <summary>
    ''' Opens the supplier search as an MDI child tagged with Status "Purchase".
    ''' </summary>
    Private Sub btnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCari.Click
        With Find_Supplier
            .MdiParent = MDI_Parent
            .Status = "Purchase"
            .Show()
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' Enter on the term field sets the due date to the transaction date plus that many days. For
    ''' example, 30 adds thirty days to the date part, with the time dropped by .Date. It then
    ''' enables saving and moves to the account list.
    ''' </summary>
    Private Sub txtJW_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtJW.KeyDown
        If txtJW.Text <> "" Then
            If e.KeyCode = Keys.Enter Then
                Dim n As Double = txtJW.Text
                Dim Tgl As Date = dtTanggal.Value.Date
                txtJT.Text = DateAdd(DateInterval.Day, n, Tgl)
                btnSimpan.Enabled = True
                SimpanToolStripMenuItem.Enabled = True
                cboAkun.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only digits, the period and Backspace (code 8) are kept. Any other character is replaced
    ''' with Chr(0), so the keystroke is discarded.
    ''' </summary>
    Private Sub txtJW_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtJW.KeyPress
        If InStr("0123456789.", e.KeyChar) = 0 And Asc(e.KeyChar) <> 8 Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    ''' <summary>
    ''' Looks up the account by its displayed name and fills txtNokun from the fourth column (index
    ''' 3). If several rows match, the last one read wins. If none match, the field keeps its old
    ''' value.
    ''' </summary>
    Private Sub cboAkun_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAkun.SelectedIndexChanged
        Dim cmd As New SqlClient.SqlCommand
        With cmd
            .Connection = SQL_Conn.Open()
            .Parameters.AddWithValue("@NamaAkun", cboAkun.Text)
            .CommandText = "Select * From Akun_Daftar WHERE NamaAkun=@NamaAkun"
        End With
        Try
            Reader = cmd.ExecuteReader
            While Reader.Read
                txtNokun.Text = Reader.GetValue(3)
            End While
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            SQL_Conn.Close()
        End Try
        SQL_Conn.Close()
    End Sub

    ''' <summary>
    ''' Committing an account choice enables saving and moves focus to the save button.
    ''' </summary>
    Private Sub cboAkun_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAkun.SelectionChangeCommitted
        btnSimpan.Enabled = True
        btnSimpan.Focus()
    End Sub

    ''' <summary>
    ''' Enter on the account list has the same effect as committing a selection.
    ''' </summary>
    Private Sub cboAkun_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboAkun.KeyDown
        If e.KeyCode = Keys.Enter Then
            btnSimpan.Enabled = True
            btnSimpan.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Opens the item master form with Form_Status "From Purchase".
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        With Barang
            .Form_Status = "From Purchase"
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' Opens the item search as an MDI child tagged with Status "Purchase".
    ''' </summary>
    Private Sub btnCariBarang_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCariBarang.Click
        With Find_Barang
            .MdiParent = MDI_Parent
            .Status = "Purchase"
            .Show()
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' Each link label forwards its click to the matching button or menu item.
    ''' </summary>
    Private Sub lblCari_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblCari.LinkClicked
        btnCariBarang.PerformClick()
    End Sub

    Private Sub lblBayar_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblBayar.LinkClicked
        BayarToolStripMenuItem.PerformClick()
    End Sub

    Private Sub lblClose_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblClose.LinkClicked
        btnClose.PerformClick()
    End Sub

    ''' <summary>
    ''' CEK_Lokasi sets StatusLokasi. A valid location defaults the quantity to 1 and moves to it.
    ''' An invalid one shows an error and keeps focus here.
    ''' </summary>
    Private Sub cboLocation_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboLocation.KeyDown
        If e.KeyCode = Keys.Enter Then
            CEK_Lokasi()
            If StatusLokasi = True Then
                txtQty.Text = 1
                txtQty.Focus()
            Else
                MsgBox("Lokasi Tidak Tersedia", MsgBoxStyle.Critical)
            End If
        End If
    End Sub

    ''' <summary>
    ''' All three sell prices must be filled in before anything is sent. The values are converted to
    ''' Decimal and written to the Barang row whose Kode matches the current item code.
    ''' </summary>
    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        If txtHarga.Text = "" Or txtHarga_G.Text = "" Or txtHarga_GS.Text = "" Then
            MsgBox("Harga Jual Tidak Lengkap", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim cmd As New SqlClient.SqlCommand
        With cmd
            .Connection = SQL_Conn.Open()
            .Parameters.Clear()
            .Parameters.AddWithValue("@Harga", Convert.ToDecimal(txtHarga.Text))
            .Parameters.AddWithValue("@Harga_G", Convert.ToDecimal(txtHarga_G.Text))
            .Parameters.AddWithValue("@Harga_GS", Convert.ToDecimal(txtHarga_GS.Text))
            .Parameters.AddWithValue("@Kode", txtKodeBarang.Text)
            .CommandText = "UPDATE Barang SET Harga=@Harga, Harga_G=@Harga_G,Harga_GS=@Harga_GS WHERE Kode=@Kode"
        End With
        Try
            cmd.ExecuteNonQuery()
            MsgBox("Update Harga Jual Sukses", MsgBoxStyle.Information)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
        SQL_Conn.Close()
        cmd = Nothing
    End Sub

    ''' <summary>
    ''' After a tax option is chosen, focus returns to item code entry.
    ''' </summary>
    Private Sub cboPPN_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPPN.SelectedIndexChanged
        txtKodeBarang.Select()
    End Sub

    Private Sub DiscAkhirToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DiscAkhirToolStripMenuItem.Click
        txtDiscAkhir.Select()
    End Sub

    ''' <summary>
    ''' An empty closing discount is treated as 0. The value is then reformatted without decimals
    ''' and with group separators, so 12500 becomes "12,500" under a comma-grouping culture. Tax is
    ''' recalculated before focus moves to the payment.
    ''' </summary>
    Private Sub txtDiscAkhir_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDiscAkhir.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtDiscAkhir.Text = "" Then txtDiscAkhir.Text = 0
            txtDiscAkhir.Text = Format(CDec(txtDiscAkhir.Text), "###,##0")
            HITUNG_PPN()
            txtBayar.Select()
        End If
    End Sub

    ''' <summary>
    ''' Enter moves on to the supplier code only when an invoice number has been typed.
    ''' </summary>
    Private Sub txtNoFak_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNoFak.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtNoFak.Text = "" Then
                Exit Sub
            Else
                txtKode_S.Select()
            End If
        End If
    End Sub
End Class
