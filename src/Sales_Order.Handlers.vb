' Handles the events of a sales order entry form. Loading applies user settings: the discount
' mode, which panels are visible, the location list, the price tiers, a height cap, and the style
' and theme colours. After that, each handler passes work to routines elsewhere in the class.
' Handlers share state through flags. CEK_DETAIL sets Status_Trx and CEK_Lokasi sets StatusLokasi,
' and both must run before those flags are read. DGX_DEL is set before DEL_JualDetailTemp is
' called, and Jenis_Sales and Public_Var.Status_Sales pick between the new and existing order
' paths. The payment flow moves from txtBayar to dtKirim to btnSimpan, which can print and then
' triggers the save menu item.
Partial Public Class Sales_Order
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Settings are applied in order. The location binding depends on SELECT_Lokasi having run
    ''' first, and the salesman list and FIRST_LOAD are loaded only when Jenis_Sales is "New".
    ''' </summary>
    Private Sub Sales_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any Standard_Disc value other than "Rupiah", including an empty one, selects percent
        ' discounts.
        If My.Settings.Standard_Disc = "Rupiah" Then
            rdoRP.Checked = True
        Else
            rdoPercent.Checked = True
        End If

        lblNaper.Text = Public_Var.Naper

        'Mengatur Tampilan Grid Info Retur Sebagian
        If My.Settings.Usaha_Jasa Then
            grpInfo.Visible = True
        Else
            grpInfo.Visible = False
        End If

        'Menampilkan TextBox HPP
        If My.Settings.HPP Then
            txtHPP.Visible = True
        Else
            txtHPP.Visible = False
        End If

        ' Called before the binding below reads the MDT_Lokasi table from Public_Var.dsLokasi.
        SELECT_Lokasi()

        With cboLocation
            .DataSource = Public_Var.dsLokasi.Tables("MDT_Lokasi")
            .DisplayMember = "Kode"
            ' Display and value both use Kode, so the text shown and the selected value are the
            ' same code. Setting Text afterwards selects the saved default location if it is in
            ' the list.
            .ValueMember = "Kode"
            .Text = My.Settings.Location
        End With

        With Me.cboHarga
            ' Clearing first stops a repeated load from adding the four price tiers twice.
            .Items.Clear()
            .Items.Add("Standard")
            .Items.Add("Grosir")
            .Items.Add("Grosir Special")
            .Items.Add("Antar Cabang")
        End With

        If Jenis_Sales = "New" Then
            SELECT_Salesman() 'Menampilkan Item Sales
        End If

        ' Caps the form height to the space left inside the MDI parent. For example, a parent of
        ' 800 with a 150 ribbon and a 25 status strip gives 800-150-25-30 = 595, so a 650-high
        ' form shrinks to 595 while its width stays the same.
        If Me.Size.Height > MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30 Then
            Me.Size = New Size(Me.Width, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30)
        End If

        ' The same Style index is cast to eStyle for the style manager and also picks the back
        ' colour below. A value outside 0 to 9 keeps the designer's BackColor.
        StyleManager.ManagerStyle = CType(My.Settings.Style, DevComponents.DotNetBar.eStyle)
        Me.Icon = My.Resources.Apotek

        If My.Settings.Style = 0 Then
            Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(247, Byte), Integer))
        End If
        If My.Settings.Style = 1 Then
            Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(202, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(214, Byte), Integer))
        End If
        If My.Settings.Style = 2 Then
            Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(125, Byte), Integer), CType(CType(125, Byte), Integer))
        End If
        If My.Settings.Style = 3 Then
            Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(250, Byte), Integer))
        End If
        If My.Settings.Style = 4 Then
            Me.BackColor = System.Drawing.Color.WhiteSmoke
        End If
        If My.Settings.Style = 5 Then
            Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(238, Byte), Integer))
        End If
        If My.Settings.Style = 6 Then
            Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        End If
        If My.Settings.Style = 7 Then
            Me.BackColor = System.Drawing.Color.WhiteSmoke
        End If
        If My.Settings.Style = 8 Then
            Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(226, Byte), Integer))
        End If
        If My.Settings.Style = 9 Then
            Me.BackColor = System.Drawing.Color.White
        End If
        ' Runs after the colour choice so txtSatuan blends with whichever colour was picked.
        txtSatuan.BackColor = Me.BackColor

        ' Theme names must match exactly. An unmatched name leaves the designer background in
        ' place, and Green Doted is the one image that is tiled instead of stretched.
        If My.Settings.Theme = "Silver" Then
            Me.BackgroundImage = My.Resources.Silver
            Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Light Blue" Then
            Me.BackgroundImage = My.Resources.Light_Blue
            Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Green Doted" Then
            Me.BackgroundImage = My.Resources.Green_Doted
            Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Tile
        ElseIf My.Settings.Theme = "Pink" Then
            Me.BackgroundImage = My.Resources.Pink
            Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Yellow" Then
            Me.BackgroundImage = My.Resources.Yellow
            Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Violet" Then
            Me.BackgroundImage = My.Resources.Violet
            Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        ElseIf My.Settings.Theme = "None" Then
            Me.BackgroundImage = Nothing
        End If

        If Jenis_Sales = "New" Then
            FIRST_LOAD() 'Membuat DataGrid
        End If

        lblUserID.Text = Public_Var.User_ID
        lblUserName.Text = Public_Var.Username

        Public_Var.Sales_Form_Status2 = 1

        If My.Settings.MultiLocation = False Then
            cboLocation.Enabled = False
        End If

        ' DoEvents lets pending window messages, such as painting, be processed so the form
        ' appears before Populate_Combo runs.
        If My.Settings.PopulateCombo Then
            Application.DoEvents()
            Populate_Combo()
        End If
    End Sub

    ''' <summary>
    ''' CEK_DETAIL sets Status_Trx, which is read right after. When it is "OK", the form closes only
    ''' if payment equals the grand total. Otherwise, entered data triggers a confirmation first.
    ''' Each closing path runs the same deletion calls before Close, and choosing Cancel in the
    ''' prompt keeps the form open.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        CEK_DETAIL()
        If Status_Trx = "OK" Then
            ' This compares the formatted texts as strings, so "150000" and "150,000" do not count
            ' as equal.
            If txtGrandTotal.Text = txtBayar.Text Then
                DEL_JualDetailTemp()
                Me.Close()
            Else
                MsgBox("Tidak Bisa Dilanjutkan. Transaksi belum tersimpan.", MsgBoxStyle.Critical)
            End If
        Else
            If DGX.RowCount > 0 Or txtKodeBarang.Text <> "" Then
                Public_Var.Msg = MsgBox("Transaksi Penjualan Nomor " & txtNoFak.Text & " Belum Disimpan, Apakah Akan Dibatalkan..?", vbOKCancel)
                If Public_Var.Msg = vbOK Then
                    Application.DoEvents()
                    DEL_JualDetailTemp()
                    DELETE_JualHeadOrder()
                    DELETE_JualHead()
                    DELETE_HEAD_JURNAL()
                    Me.Close()
                End If
            Else
                ' Nothing is in the grid or the item code box, so the deletions run without
                ' asking.
                Application.DoEvents()
                DEL_JualDetailTemp()
                DELETE_JualHeadOrder()
                DELETE_JualHead()
                DELETE_HEAD_JURNAL()
                Me.Close()
            End If
        End If
    End Sub

    Private Sub BayarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BayarToolStripMenuItem.Click
        txtBayar.Select()
    End Sub

    ''' <summary>
    ''' UPDATE_HEAD always runs before the detail rows are written. For an existing order,
    ''' DEL_JualDetailOrder runs before the same INS_DETAIL call that a new order uses. The form is
    ''' then reset by DEL_JualDetailTemp, INS_DGX, CLEAR_ALL_TEXT and FIRST_LOAD, in that order.
    ''' </summary>
    Private Sub Simpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SimpanToolStripMenuItem.Click
        Application.DoEvents()
        UPDATE_HEAD()
        If Public_Var.Status_Sales = "New" Then
            INS_DETAIL()
        Else
            DEL_JualDetailOrder()
            INS_DETAIL()
        End If

        ' DGX_DEL is set before every DEL_JualDetailTemp call in this class: "Del_All" here and in
        ' cancel, and "Del_One" for a single-row delete.
        DGX_DEL = "Del_All"
        DEL_JualDetailTemp()
        DEL_JualDetailTemp()
        INS_DGX()
        CLEAR_ALL_TEXT()
        FIRST_LOAD()
    End Sub

    Private Sub BatalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BatalToolStripMenuItem.Click
        btnCancel.PerformClick()
    End Sub

    ''' <summary>
    ''' With an empty grid every key is ignored, F12 included. Delete asks for confirmation and
    ''' refuses to remove the last row, so an order keeps at least one line.
    ''' </summary>
    Private Sub DGX_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGX.KeyDown
        If Me.DGX.RowCount < 1 Then
            Exit Sub
        ElseIf e.KeyCode = Keys.Delete Then
            Public_Var.Msg = MsgBox("Yakin Akan Dihapus?", MsgBoxStyle.YesNo, "Konfirmasi")
            If Public_Var.Msg = vbYes Then
                If Me.DGX.RowCount > 1 Then
                    DGX_DEL = "Del_One"
                    ' INS_ONE_History runs before the row is deleted, and SUM_DB and INS_DGX run
                    ' after it.
                    INS_ONE_History()
                    DEL_JualDetailTemp()
                    SUM_DB()
                    INS_DGX()
                    txtKodeBarang.Select()
                Else
                    MsgBox("Transaksi ini tidak terhapus. Untuk menghapus transaksi ini, tekan tombol Batal atau 'Delete' pada Daftar Sales Order.", MsgBoxStyle.Exclamation)
                End If
            End If
        ElseIf e.KeyCode = Keys.F12 Then
            txtBayar.Select()
        End If

    End Sub

    ''' <summary>
    ''' Writes the current row back to JualDetailTemp, keyed by NoFak from column 0 and Idx from
    ''' column 1. Column 6 feeds SubHPP, column 7 is the price, column 8 the discount and column 9
    ''' the quantity. Each sub-value is the per-unit value times the quantity. For example, price
    ''' 12,000, discount 500 and quantity 3 give Subtotal 36,000 and SubDiscount 1,500.
    ''' </summary>
    Private Sub DGX_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGX.CellEndEdit
        Public_Var.cmdJualDetailTemp = New SqlClient.SqlCommand
        With Public_Var.cmdJualDetailTemp
            .Connection = Public_Var.SQL_Conn.Open
            .Parameters.Clear()
            .Parameters.AddWithValue("@NoFak", Me.DGX.Item(0, Me.DGX.CurrentRow.Index).Value)
            .Parameters.AddWithValue("@Idx", Me.DGX.Item(1, Me.DGX.CurrentRow.Index).Value)
            .Parameters.AddWithValue("@Harga", Convert.ToDecimal(Me.DGX.Item(7, Me.DGX.CurrentRow.Index).Value))
            .Parameters.AddWithValue("@Discount", Convert.ToDecimal(Me.DGX.Item(8, Me.DGX.CurrentRow.Index).Value))
            .Parameters.AddWithValue("@Qty", Convert.ToDecimal(Me.DGX.Item(9, Me.DGX.CurrentRow.Index).Value))
            .Parameters.AddWithValue("@SubHPP", Convert.ToDecimal(Me.DGX.Item(6, Me.DGX.CurrentRow.Index).Value * Me.DGX.Item(9, Me.DGX.CurrentRow.Index).Value))
            .Parameters.AddWithValue("@Subtotal", Convert.ToDecimal(Me.DGX.Item(7, Me.DGX.CurrentRow.Index).Value * Me.DGX.Item(9, Me.DGX.CurrentRow.Index).Value))
            .Parameters.AddWithValue("@SubDiscount", Convert.ToDecimal(Me.DGX.Item(8, Me.DGX.CurrentRow.Index).Value * Me.DGX.Item(9, Me.DGX.CurrentRow.Index).Value))
            .CommandText = "UPDATE JualDetailTemp SET Harga=@Harga,Discount=@Discount,Qty=@Qty,SubHPP=@SubHPP,Subtotal=@Subtotal,SubDiscount=@SubDiscount WHERE NoFak=@NoFak AND Idx=@Idx"
            Try
                .ExecuteNonQuery()
                SUM_DB()

                ' With Usaha_Jasa on, goods and service totals are summed separately as well as
                ' the overall SUM_DB.
                If My.Settings.Usaha_Jasa = True Then
                    SUM_BRG()
                    SUM_JASA()
                End If

                ' Grid columns 12 and 13 are refreshed with the same products only after the
                ' update and sums succeed. On an exception they keep their old values and the
                ' message is shown.
                Me.DGX.Item(12, Me.DGX.CurrentRow.Index).Value = Me.DGX.Item(7, Me.DGX.CurrentRow.Index).Value * Me.DGX.Item(9, Me.DGX.CurrentRow.Index).Value
                Me.DGX.Item(13, Me.DGX.CurrentRow.Index).Value = Me.DGX.Item(8, Me.DGX.CurrentRow.Index).Value * Me.DGX.Item(9, Me.DGX.CurrentRow.Index).Value
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End With
    End Sub

    Private Sub TutupToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TutupToolStripMenuItem.Click
        btnClose.PerformClick()
    End Sub

    ''' <summary>
    ''' For a new order, INS_MANY_History records the rows before the temporary details, header,
    ''' order header and journal head and detail are deleted. For an existing order, only the
    ''' temporary details are cleared and none of the DELETE_ calls run. Both paths then reset
    ''' Jenis_Sales to "New" and restore the default location.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Public_Var.Msg = MsgBox("Yakin Akan Membatalkan Penjualan Nomor " & txtNoFak.Text & "..??", MsgBoxStyle.YesNo, "Konfirmasi")
        If Public_Var.Msg = vbYes Then
            Application.DoEvents()
            DGX_DEL = "Del_All"
            If Jenis_Sales = "New" Then
                INS_MANY_History()
                DEL_JualDetailTemp()
                DELETE_JualHeadOrder()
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
            cboLocation.Text = My.Settings.Location
        End If
    End Sub

    ''' <summary>
    ''' Performing Cancel first shows its own confirmation. CEK_DETAIL then sets Status_Trx, and
    ''' either branch opens Sales_List modally with state "From Sales". Its refresh button is
    ''' clicked only after that dialog closes.
    ''' </summary>
    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        btnCancel.PerformClick()
        CEK_DETAIL()
        If Status_Trx = "OK" Then
            DELL_ALL_JualDetailTemp()
            Sales_List.Sales_List_State = "From Sales"
            Sales_List.ShowDialog()
        Else
            DELETE_JualHeadOrder()
            DELETE_HEAD_JURNAL()
            DELETE_DETAIL_JURNAL()
            Sales_List.Sales_List_State = "From Sales"
            Sales_List.ShowDialog()
        End If
        Sales_List.btnRefresh.PerformClick()
    End Sub

    ''' <summary>
    ''' Enter validates the typed customer code, and F5 opens the customer search instead.
    ''' </summary>
    Private Sub txtKode_C_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKode_C.KeyDown
        If e.KeyCode = Keys.Enter Then
            CEK_Customer()
        End If
        If e.KeyCode = Keys.F5 Then
            btnCariMember.PerformClick()
        End If
    End Sub

    Private Sub Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer.Tick
        ' "hh" is a 12-hour clock with no AM/PM marker, so 14:05:09 shows as 02:05:09.
        lblTime.Text = Format(Now, "hh:mm:ss")
    End Sub

    Private Sub btnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCariMember.Click
        ' Status tells the shared Find_Customer form which screen asked. It opens as a modeless
        ' MDI child, so this handler returns at once.
        With Find_Customer
            .Status = "Sales_Order"
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' A blank payment counts as 0. An overpayment is clamped to the grand total and the remainder
    ''' is recomputed. For example, with a total of 150,000, typing 200000 becomes 150,000 with Sisa
    ''' 0, while typing 100000 shows "100,000" with Sisa 50,000. Focus then moves to the delivery
    ''' date.
    ''' </summary>
    Private Sub txtBayar_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBayar.KeyDown
        If e.KeyCode = Keys.Enter Then
            GrandTotal = CDbl(txtGrandTotal.Text)
            If txtBayar.Text = "" Then
                txtBayar.Text = 0
            End If
            ' The "###,##0" format drops decimals by rounding, so 1500.6 becomes "1,501", and
            ' Bayar is read back from that rounded text.
            txtBayar.Text = Format(CDec(txtBayar.Text), "###,##0")
            Bayar = CDbl(txtBayar.Text)

            If Bayar > GrandTotal Then
                MessageBox.Show("Pembayaran lebih besar dari Total Penjualan. Pembayaran akan disesuaikan.")
                txtBayar.Text = Format(CDec(GrandTotal), "###,##0")
                Bayar = CDbl(txtBayar.Text)
            End If

            Sisa = GrandTotal - Bayar
            txtSisa.Text = Format(CDec(Sisa), "###,##0")

            dtKirim.Select()
        End If
    End Sub

    Private Sub txtBayar_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBayar.KeyPress
        ' Only digits, the dot and Backspace (character 8) get through. Any other key is replaced
        ' by Chr(0), which discards it.
        If InStr("0123456789.", CStr(e.KeyChar)) = 0 And Asc(e.KeyChar) <> 8 Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub btnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSimpan.Click
        ' Yes prints according to Ukuran_Faktur and then saves, No saves without printing, and
        ' Cancel does neither. Jenis_Sales is reset to "New" in all three cases.
        Public_Var.Msg = MsgBox("Cetak Sales Order?", vbYesNoCancel)
        If Public_Var.Msg = vbYes Then
            GET_System()
            Public_Var.ReportType = My.Settings.Ukuran_Faktur
            ' Only "Medium" and "Medium Small" have print branches. Any other size skips printing
            ' but still saves.
            Select Case Public_Var.ReportType
                Case "Medium"
                    Try
                        Public_Var.cryRpt.Close()

                        If My.Settings.Usaha_Jasa = True Then
                            Public_Var.cryRpt.Load(Application.StartupPath & "\Report\rptOrder_Jasa.rpt")
                        Else
                            ' With Usaha_Jasa off, a zero total selects the Empty layout.
                            If Not txtTotal.Text = 0 Then
                                Public_Var.cryRpt.Load(Application.StartupPath & "\Report\rptOrder_Medium.rpt")
                            Else
                                Public_Var.cryRpt.Load(Application.StartupPath & "\Report\rptOrder_Medium_Empty.rpt")
                            End If
                        End If

                        ' Single quotes in the invoice number are doubled so the formula's string
                        ' literal stays intact. The report is limited to this invoice's
                        ' JualDetailTemp rows, and printing happens before the save handler, which
                        ' calls DEL_JualDetailTemp.
                        Public_Var.cryRpt.RecordSelectionFormula = "{JualDetailTemp.NoFak}='" & Replace(Me.txtNoFak.Text, "'", "''") & "'"

                        GET_Parameter()

                        Me.CR.ReportSource = Public_Var.cryRpt

                        ' With "No Printer" configured, the printer stored in the report is used.
                        If Not My.Settings.Printer_Name2 = "No Printer" Then
                            Public_Var.cryRpt.PrintOptions.PrinterName = My.Settings.Printer_Name2
                        End If

                        Call Fungsi.DBLogon()

                        ' Prints one copy, uncollated. Any failure during loading, logon or
                        ' printing is caught below, and the save still runs after the Select.
                        Public_Var.cryRpt.PrintToPrinter(1, False, 1, 0)

                    Catch ex As Exception
                        MsgBox("Error On Printing" & ex.Message, MsgBoxStyle.Critical)
                    End Try
                ' Same sequence as "Medium", using the smaller report layouts.
                Case "Medium Small"
                    Try
                        Public_Var.cryRpt.Close()

                        If My.Settings.Usaha_Jasa = True Then
                            Public_Var.cryRpt.Load(Application.StartupPath & "\Report\rptOrder_Jasa_Small.rpt")
                        Else
                            If Not txtTotal.Text = 0 Then
                                Public_Var.cryRpt.Load(Application.StartupPath & "\Report\rptOrder_Medium_Small.rpt")
                            Else
                                Public_Var.cryRpt.Load(Application.StartupPath & "\Report\rptOrder_Medium_Small_Empty.rpt")
                            End If
                        End If

                        Public_Var.cryRpt.RecordSelectionFormula = "{JualDetailTemp.NoFak}='" & Replace(Me.txtNoFak.Text, "'", "''") & "'"

                        GET_Parameter()

                        Me.CR.ReportSource = Public_Var.cryRpt

                        If Not My.Settings.Printer_Name2 = "No Printer" Then
                            Public_Var.cryRpt.PrintOptions.PrinterName = My.Settings.Printer_Name2
                        End If

                        Call Fungsi.DBLogon()

                        Public_Var.cryRpt.PrintToPrinter(1, False, 1, 0)

                    Catch ex As Exception
                        MsgBox("Error On Printing" & ex.Message, MsgBoxStyle.Critical)
                    End Try
            End Select

            ' The item is enabled before PerformClick because a ToolStripItem's PerformClick does
            ' nothing while the item is disabled.
            SimpanToolStripMenuItem.Enabled = True
            SimpanToolStripMenuItem.PerformClick()
        ElseIf Public_Var.Msg = vbNo Then
            SimpanToolStripMenuItem.Enabled = True
            SimpanToolStripMenuItem.PerformClick()
        End If

        Jenis_Sales = "New"
    End Sub

    Private Sub cboAkun_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Moves the keyboard flow on to the save button, the same way the dtKirim handler does.
        btnSimpan.Enabled = True
        btnSimpan.Focus()
    End Sub

    Private Sub cboAkun_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            btnSimpan.Enabled = True
            btnSimpan.Focus()
        End If
    End Sub

    Private Sub btnCariBarang_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCariBarang.Click
        With Find_Barang
            .Status = "Sales_Order"
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' These link labels and the menu items below forward to buttons through PerformClick, so each
    ''' action is carried out by a single handler.
    ''' </summary>
    Private Sub lblCari_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblCari.LinkClicked
        btnCariBarang.PerformClick()
    End Sub

    Private Sub lblBayar_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblBayar.LinkClicked
        BayarToolStripMenuItem.PerformClick()
    End Sub

    Private Sub lblClose_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblClose.LinkClicked
        btnClose.PerformClick()
    End Sub

    ''' <summary>
    ''' CEK_Lokasi sets StatusLokasi. For a valid location the quantity defaults to 1, and if chkQty
    ''' is checked Qty_Entered runs at once without stopping at the quantity box.
    ''' </summary>
    Private Sub cboLocation_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboLocation.KeyDown
        If e.KeyCode = Keys.Enter Then
            CEK_Lokasi()
            If StatusLokasi = True Then
                txtQty.Text = 1
                If chkQty.CheckState = CheckState.Checked Then
                    Call Qty_Entered()
                Else
                    txtQty.Focus()
                End If
            Else
                MsgBox("Lokasi Tidak Tersedia", MsgBoxStyle.Critical)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter on the delivery date finishes the payment flow by enabling and focusing the save
    ''' button.
    ''' </summary>
    Private Sub dtKirim_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtKirim.KeyDown
        If e.KeyCode = Keys.Enter Then
            btnSimpan.Enabled = True
            btnSimpan.Focus()
        End If
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        btnCariMember.PerformClick()
    End Sub

    Private Sub mnuCariMember_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCariMember.Click
        btnCariMember.PerformClick()
    End Sub

    Private Sub mnuCariBarang_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCariBarang.Click
        btnCariBarang.PerformClick()
    End Sub

End Class
