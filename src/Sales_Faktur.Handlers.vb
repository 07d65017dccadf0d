' Runs the sales invoice form: on load it applies settings-driven visibility, the location and
' price-tier lists, size and theme, and for a new sale it also loads the salesman and first-load
' state. Line items live in the JualDetailTemp table, keyed by NoFak and Idx. Grid edits update
' that table and re-run the sums, and deletes go through history and rebuild the grid. Saving
' writes or updates the header, optionally posts journal lines chosen by the payment amounts,
' writes the detail rows, then empties the temp table and resets the form with CLEAR_ALL_TEXT and
' FIRST_LOAD. Entering the payment computes the remainder, and entering the term days computes the
' due date and enables saving.
Imports System.Data.SqlClient

Partial Public Class Sales_Faktur
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub Sales_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any Standard_Disc value other than "Rupiah" selects percent mode.
        If My.Settings.Standard_Disc = "Rupiah" Then
            Me.rdoRP.Checked = True
        Else
            Me.rdoPercent.Checked = True
        End If

        Me.lblNaper.Text = Naper

        If My.Settings.Usaha_Jasa = True Then
            Me.grpInfo.Visible = True
        Else
            Me.grpInfo.Visible = False
        End If

        If My.Settings.HPP = True Then
            Me.txtHPP.Visible = True
        Else
            Me.txtHPP.Visible = False
        End If

        ' SELECT_Lokasi must fill dsLokasi before binding. Kode serves as both display and value,
        ' and the text is then preset to the default location.
        SELECT_Lokasi()
        With Me.cboLocation
            .DataSource = dsLokasi.Tables("MDT_Lokasi")
            .DisplayMember = "Kode"
            .ValueMember = "Kode"
            .Text = My.Settings.Location
        End With

        With Me.cboHarga
            ' Clearing first keeps a repeated load from duplicating the four price tiers.
            .Items.Clear()
            .Items.Add("Standard")
            .Items.Add("Grosir")
            .Items.Add("Grosir Special")
            .Items.Add("Antar Cabang")
        End With

        If Me.Jenis_Sales = "New" Then
            Call SELECT_Salesman()
        End If

        ' Keeps the form inside the parent's area below the ribbon and above the status strip,
        ' with a 30-pixel margin. With a parent of 800, a ribbon of 150 and a strip of 22, the
        ' limit is 598, so a 650-high form shrinks to 598 and keeps its width.
        If Me.Size.Height > (MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30) Then
            Me.Size = New Size(Me.Width, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30)
        End If
        Me.StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek
        ' Sets a background colour for style indexes 0 to 9; any other index leaves BackColor
        ' unchanged. txtSatuan then takes the same colour.
        If My.Settings.Style = 0 Then
            Me.BackColor = Color.FromArgb(194, 217, 247)
        End If
        If My.Settings.Style = 1 Then
            Me.BackColor = Color.FromArgb(202, 205, 214)
        End If
        If My.Settings.Style = 2 Then
            Me.BackColor = Color.FromArgb(125, 125, 125)
        End If
        If My.Settings.Style = 3 Then
            Me.BackColor = Color.FromArgb(238, 243, 250)
        End If
        If My.Settings.Style = 4 Then
            Me.BackColor = Color.WhiteSmoke
        End If
        If My.Settings.Style = 5 Then
            Me.BackColor = Color.FromArgb(207, 221, 238)
        End If
        If My.Settings.Style = 6 Then
            Me.BackColor = Color.FromArgb(211, 211, 211)
        End If
        If My.Settings.Style = 7 Then
            Me.BackColor = Color.WhiteSmoke
        End If
        If My.Settings.Style = 8 Then
            Me.BackColor = Color.FromArgb(208, 215, 226)
        End If
        If My.Settings.Style = 9 Then
            Me.BackColor = Color.White
        End If
        Me.txtSatuan.BackColor = Me.BackColor
        ' A theme name not listed here leaves the current background image as it is.
        If My.Settings.Theme = "Silver" Then
            Me.BackgroundImage = My.Resources.Silver
            Me.BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Light Blue" Then
            Me.BackgroundImage = My.Resources.Light_Blue
            Me.BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Green Doted" Then
            Me.BackgroundImage = My.Resources.Green_Doted
            Me.BackgroundImageLayout = ImageLayout.Tile
        ElseIf My.Settings.Theme = "Pink" Then
            Me.BackgroundImage = My.Resources.Pink
            Me.BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Yellow" Then
            Me.BackgroundImage = My.Resources.Yellow
            Me.BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Violet" Then
            Me.BackgroundImage = My.Resources.Violet
            Me.BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "None" Then
            Me.BackgroundImage = Nothing
        End If
        ' SELECT_Akun runs for every load, but FIRST_LOAD only runs for a new sale, after the
        ' accounts are loaded.
        Call SELECT_Akun()
        If Me.Jenis_Sales = "New" Then
            Call FIRST_LOAD()
        End If
        Me.lblUserID.Text = User_ID
        Me.lblUserName.Text = Username

        ' Set only after all the loading steps above have run.
        Sales_Form_Status2 = 1
        If My.Settings.MultiLocation = False Then : Me.cboLocation.Enabled = False : End If
        If My.Settings.PopulateCombo = True Then
            ' DoEvents lets the form paint before Populate_Combo runs.
            Application.DoEvents()
            Call Populate_Combo()
        End If
    End Sub

#Region "Button Baru"

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' CEK_DETAIL sets Status_Trx. For an "OK" transaction, the form closes only when the grand
        ' total text equals the paid text; these are string compares of the formatted values, not
        ' numeric ones.
        Call CEK_DETAIL()
        If Status_Trx = "OK" Then
            If Me.txtGrandTotal.Text = Me.txtBayar.Text Then
                Call DEL_JualDetailTemp()
                Me.Close()
            Else
                MsgBox("Tidak Bisa Dilanjutkan. Transaksi belum tersimpan.", MsgBoxStyle.Critical)
            End If
        Else
            ' An unsaved sale asks for confirmation only if the grid has rows or an item code is
            ' typed. Otherwise it discards the temp rows, header and journal header without
            ' asking.
            If Me.DGX.RowCount > 0 Or Me.txtKodeBarang.Text <> "" Then
                Msg = MsgBox("Transaksi Penjualan Nomor " & Me.txtNoFak.Text & " Belum Disimpan, Apakah Akan Dibatalkan..?", vbOKCancel)
                If Msg = vbOK Then
                    Application.DoEvents()
                    Call DEL_JualDetailTemp()
                    Call DELETE_JualHead()
                    Call DELETE_HEAD_JURNAL()
                    Me.Close()
                End If
            Else
                Application.DoEvents()
                Call DEL_JualDetailTemp()
                Call DELETE_JualHead()
                Call DELETE_HEAD_JURNAL()
                Me.Close()
            End If
        End If
    End Sub

    Private Sub BayarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BayarToolStripMenuItem.Click
        Me.txtBayar.Select()
    End Sub

    Private Sub Simpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SimpanToolStripMenuItem.Click

        Application.DoEvents()
        ' CEK_HEAD sets HeadStatus, which decides between updating an existing header and
        ' inserting a new one.
        Call CEK_HEAD()

        If HeadStatus = True Then
            Call UPDATE_HEAD()
        Else
            Call INS_HEAD()
        End If

        If Status_Sales = "SO" Then
            Call UPDATE_HEAD_ORDER()
        End If

        ' With auto journal on, the journal header is rewritten first. When Status_Jurnal is
        ' "Edit", the old detail lines are deleted so that reposting does not stack duplicates.
        If My.Settings.Auto_Journal = True Then

            Call UPDATE_HEAD_JURNAL()
            Call CEK_DETAIL_JURNAL()
            If Status_Jurnal = "Edit" Then : Call DELETE_DETAIL_JURNAL()

            End If
            ' The payment decides the entries. Full payment posts cash only, zero posts receivable
            ' only, and partial payment with a remainder posts both. For example, a total of
            ' 100,000 with 40,000 paid leaves 60,000, so both Kas and Piutang are posted.
            If Me.txtBayar.Text > 0 And Me.txtBayar.Text = Me.txtGrandTotal.Text Then
                Call INS_JURNAL_DETAIL_Kas()
            ElseIf Me.txtBayar.Text = 0 Then
                Call INS_JURNAL_DETAIL_Piutang()
            ElseIf Me.txtBayar.Text > 0 And Me.txtSisa.Text > 0 Then
                Call INS_JURNAL_DETAIL_Kas()
                Call INS_JURNAL_DETAIL_Piutang()
            End If

            ' A discount line is posted only for a positive total discount, and a service line
            ' only when Usaha_Jasa is set. The sales, HPP and inventory lines are posted on every
            ' journaled save.
            If Me.txtTotalDisc.Text > 0 Then
                Call INS_JURNAL_DETAIL_Discount()
            End If
            Call INS_JURNAL_DETAIL_Penjualan()
            If My.Settings.Usaha_Jasa = True Then
                Call INS_JURNAL_DETAIL_Jasa()
            End If
            Call INS_JURNAL_DETAIL_HPP()

            Call INS_JURNAL_DETAIL_Persediaan()

        End If

        ' A non-new sale replaces its stored details by deleting them and inserting again. An SO
        ' sale also replaces its order details.
        If Status_Sales = "New" Then
            Call INS_DETAIL()
        Else
            Call DEL_JualDetail()
            Call INS_DETAIL()
        End If

        If Status_Sales = "SO" Then
            Call DEL_JualDetailOrder()
            Call INS_DETAIL_Order()
        End If

        ' Del_All is set before the temp-table calls, as in the cancel handler; the Delete-key
        ' handler sets Del_One before the same calls.
        Me.DGX_DEL = "Del_All"

        Call DEL_JualDetailTemp()

        Call DEL_JualDetailTemp()
        ' The grid is rebuilt from the emptied temp table, then the form is reset for the next
        ' sale.
        Call INS_DGX()

        Call CLEAR_ALL_TEXT()
        Call FIRST_LOAD()

    End Sub

    Private Sub BatalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BatalToolStripMenuItem.Click
        ' Routes through btnCancel so its confirmation prompt applies.
        Me.btnCancel.PerformClick()
    End Sub

    Private Sub DGX_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGX.CellDoubleClick
        If Me.DGX.RowCount > 0 Then
            ' Loads the double-clicked row into the entry fields. The grid columns are 1 Idx, 4
            ' code, 5 name, 7 price, 15 location and 9 qty. The code box is locked so the edit
            ' stays on the same item before CEK_BARANG runs.
            Me.EditDG = True
            Me.Idx = Me.DGX.Item(1, Me.DGX.CurrentRow.Index).Value
            Me.txtKodeBarang.Text = Me.DGX.Item(4, Me.DGX.CurrentRow.Index).Value
            Me.txtNamaBarang.Text = Me.DGX.Item(5, Me.DGX.CurrentRow.Index).Value
            Me.txtHarga.Text = Me.DGX.Item(7, Me.DGX.CurrentRow.Index).Value
            Me.cboLocation.Text = Me.DGX.Item(15, Me.DGX.CurrentRow.Index).Value
            Me.txtQty.Text = Me.DGX.Item(9, Me.DGX.CurrentRow.Index).Value
            Me.txtKodeBarang.Enabled = False
            Call CEK_BARANG()
        End If
    End Sub

    Private Sub DGX_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGX.CellEndEdit
        ' Writes the edited row back to JualDetailTemp. Column 6 is the unit HPP, 7 the price, 8
        ' the discount and 9 the qty, and each sub-value is the unit value times qty. For example,
        ' a price of 5,000, qty 3 and discount 500 give a Subtotal of 15,000 and a SubDiscount of
        ' 1,500.
        cmdJualDetailTemp = New SqlCommand
        With cmdJualDetailTemp
            .Connection = SQL_Conn.Open()
            .Parameters.Clear()
            .Parameters.AddWithValue("@NoFak", DGX.Item(0, DGX.CurrentRow.Index).Value)
            .Parameters.AddWithValue("@Idx", DGX.Item(1, DGX.CurrentRow.Index).Value)
            .Parameters.AddWithValue("@Harga", Convert.ToDecimal(DGX.Item(7, DGX.CurrentRow.Index).Value))
            .Parameters.AddWithValue("@Discount", Convert.ToDecimal(DGX.Item(8, DGX.CurrentRow.Index).Value))
            .Parameters.AddWithValue("@Qty", Convert.ToDecimal(DGX.Item(9, DGX.CurrentRow.Index).Value))
            .Parameters.AddWithValue("@SubHPP", Convert.ToDecimal(DGX.Item(6, DGX.CurrentRow.Index).Value * DGX.Item(9, DGX.CurrentRow.Index).Value))
            .Parameters.AddWithValue("@Subtotal", Convert.ToDecimal(DGX.Item(7, DGX.CurrentRow.Index).Value * DGX.Item(9, DGX.CurrentRow.Index).Value))
            .Parameters.AddWithValue("@SubDiscount", Convert.ToDecimal(DGX.Item(8, DGX.CurrentRow.Index).Value * DGX.Item(9, DGX.CurrentRow.Index).Value))
            .CommandText = "UPDATE JualDetailTemp SET Harga=@Harga,Discount=@Discount,Qty=@Qty,SubHPP=@SubHPP,Subtotal=@Subtotal,SubDiscount=@SubDiscount WHERE NoFak=@NoFak AND Idx=@Idx"
            Try
                .ExecuteNonQuery()
                Call SUM_DB()
                If My.Settings.Usaha_Jasa = True Then
                    Call SUM_BRG()
                    Call SUM_JASA()
                End If

                ' Grid subtotal columns 12 and 13 are refreshed only after the update and sums
                ' succeed. On an error the message is shown and they keep their old values.
                Me.DGX.Item(12, DGX.CurrentRow.Index).Value = DGX.Item(7, DGX.CurrentRow.Index).Value * DGX.Item(9, DGX.CurrentRow.Index).Value
                Me.DGX.Item(13, DGX.CurrentRow.Index).Value = DGX.Item(8, DGX.CurrentRow.Index).Value * DGX.Item(9, DGX.CurrentRow.Index).Value

            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End With
    End Sub

    Private Sub DGX_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGX.KeyDown
        If Me.DGX.RowCount < 1 Then : Exit Sub
        End If
        If e.KeyCode = Keys.Delete Then
            Msg = MsgBox("Yakin Akan Dihapus?", vbYesNo, "Konfirmasi")
            If Msg = vbYes Then
                ' The last remaining row cannot be deleted here; the user is pointed to Batal
                ' instead. The deletion order is history first, then the temp delete, re-sum and
                ' grid rebuild.
                If Me.DGX.RowCount > 1 Then
                    DGX_DEL = "Del_One"
                    INS_ONE_History()
                    DEL_JualDetailTemp()
                    SUM_DB()
                    INS_DGX()
                    Me.txtKodeBarang.Select()
                Else
                    MsgBox("Transaksi ini tidak terhapus. Untuk menghapus transaksi ini, tekan tombol Batal atau Tombol 'Delete' pada List Penjualan.", MsgBoxStyle.Exclamation)
                End If

            End If
        ElseIf e.KeyCode = Keys.F12 Then
            Me.txtBayar.Select()
        End If
    End Sub

    Private Sub TutupToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TutupToolStripMenuItem.Click
        btnClose.PerformClick()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Msg = MsgBox("Yakin Akan Membatalkan Penjualan Nomor " & Me.txtNoFak.Text & "..??", vbYesNo, "Konfirmasi")
        ' For a new sale, all rows go to history and the temp rows, header and journal header and
        ' details are removed. For an existing sale, only the temp rows are cleared and the stored
        ' records are left alone. Either way the form returns to new mode at the default location.
        If Msg = vbYes Then
            Application.DoEvents()
            DGX_DEL = "Del_All"
            If Jenis_Sales = "New" Then
                INS_MANY_History()
                DEL_JualDetailTemp()
                DELETE_JualHead()
                DELETE_HEAD_JURNAL()
                DELETE_DETAIL_JURNAL()
                INS_DGX()
                CLEAR_ALL_TEXT()
                FIRST_LOAD()
            Else
                DEL_JualDetailTemp()
                CLEAR_ALL_TEXT()
                INS_DGX()
                FIRST_LOAD()
            End If
            Jenis_Sales = "New"
            Me.cboLocation.Text = My.Settings.Location
        End If

    End Sub

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The cancel prompt runs first. Afterwards, an "OK" transaction clears all temp rows,
        ' while any other transaction has its header and journal removed before the list dialog
        ' opens. The list is refreshed once the dialog closes.
        Me.btnCancel.PerformClick()
        Call CEK_DETAIL()
        If Status_Trx = "OK" Then
            Call DELL_ALL_JualDetailTemp()
            Sales_List.Sales_List_State = "From Sales"
            Sales_List.ShowDialog()
        Else
            DELETE_JualHead()
            DELETE_HEAD_JURNAL()
            DELETE_DETAIL_JURNAL()
            Sales_List.Sales_List_State = "From Sales"
            Sales_List.ShowDialog()
        End If
        Sales_List.btnRefresh.PerformClick()
    End Sub

#End Region

#Region "TextBox"

    Private Sub txtKode_C_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKode_C.KeyDown
        ' Enter looks up the typed customer code, and F3 opens the customer search.
        If e.KeyCode = Keys.Enter Then
            Call CEK_Customer()
        End If
        If e.KeyCode = Keys.F3 Then
            Me.btnCariMember.PerformClick()
        End If
    End Sub

    Private Sub Timer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer.Tick
        ' Format "hh" gives a 12-hour clock with no AM/PM marker.
        Me.lblTime.Text = Format(Now, "hh:mm:ss")
    End Sub

    Private Sub btnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCariMember.Click
        ' The search opens non-modally as an MDI child, with Status set to this form's name.
        With Find_Customer
            .Status = "Sales_Faktur"
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub txtBayar_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBayar.KeyDown

        If e.KeyCode = Keys.Enter Then
            ' On Enter, an empty payment becomes 0 and is formatted with thousands separators and
            ' no decimals. Payment above the grand total is capped, and Sisa is the total minus
            ' the payment. For example, a total of 150,000 with 200000 typed gives a warning, a
            ' payment of 150,000 and a Sisa of 0, while 50000 typed gives 50,000 and a Sisa of
            ' 100,000.
            Me.GrandTotal = Me.txtGrandTotal.Text
            If Me.txtBayar.Text = "" Then : Me.txtBayar.Text = 0 : End If
            Me.txtBayar.Text = Format(CDec(Me.txtBayar.Text), "###,##0")
            Me.Bayar = Me.txtBayar.Text
            If Me.Bayar > Me.GrandTotal Then
                MessageBox.Show("Pembayaran lebih besar dari Total Penjualan. Pembayaran akan disesuaikan.")
                Me.txtBayar.Text = Format(CDec(Me.GrandTotal), "###,##0")
                Me.Bayar = Me.txtBayar.Text
            End If
            Me.Sisa = Me.GrandTotal - Me.Bayar

            Me.txtSisa.Text = Format(CDec(Me.Sisa), "###,##0")

            ' Term days default to 0 before focus moves there.
            If Me.txtJW.Text = "" Then : Me.txtJW.Text = 0 : End If

            Me.txtJW.Select()
        End If

    End Sub

    Private Sub txtBayar_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBayar.KeyPress
        ' Only digits, the dot and backspace (code 8) are accepted; any other typed character is
        ' replaced.
        If InStr("0123456789.", e.KeyChar) = 0 And Asc(e.KeyChar) <> 8 Then
            e.KeyChar = ""
        End If
    End Sub

    Private Sub txtJW_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtJW.KeyDown
        ' Adds the term days to the date in lblDate, so 30 gives the date 30 days later. Saving is
        ' enabled only from here, after the terms are entered.
        If e.KeyCode = Keys.Enter And Me.txtJW.Text <> "" Then
            Dim JW As Double
            Dim Tgl As DateTime
            JW = Me.txtJW.Text
            Tgl = CDate(Me.lblDate.Text)
            Me.txtJT.Text = DateAdd(DateInterval.Day, JW, Tgl)
            Me.cboAkun.Select()
            Me.btnSimpan.Enabled = True
        End If
    End Sub

    Private Sub txtJW_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtJW.KeyPress
        ' Uses the same digit, dot and backspace filter as the payment box.
        If InStr("0123456789.", e.KeyChar) = 0 And Asc(e.KeyChar) <> 8 Then
            e.KeyChar = ""
        End If
    End Sub

#End Region

End Class
