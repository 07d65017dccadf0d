' Lists sales orders of SalesType 'Faktur' from Jual_HeadOrder for a date range in the grid DGX,
' optionally narrowed by a LIKE search on the column named in cboCari and by the Terkirim flag.
' For the selected row, edit fills Sales_Order and send fills Sales_Faktur; both first clear and
' refill JualDetailTemp with the order's lines, then copy grid cells into the target form and call
' its loading and summing routines. Delete writes the lines to History, reads Terkirim, removes
' the order rows, and when the order is not terkirim also removes JualHead, JualDetail and the
' journal rows. The grid is read by column position: 0 invoice number, 1 order date, 2 delivery
' date, 3 customer code, 4 customer name, 5 to 8 amounts, 9 journal transaction number, 12
' Terkirim, 13 salesman.
Imports System.Data.SqlClient
Imports DevComponents.DotNetBar
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.Windows.Forms
Imports CrystalDecisions.Shared
Public Class Sales_List_Order
    Public Status_Form As String
#Region "Declaration"

#End Region
#Region "Procedure"
    ''' <summary>
    ''' Runs whatever query the caller last stored in strSQLJualHeadOrder, so that string must be
    ''' set first. The search text is wrapped in % signs for LIKE, so "ab" becomes "%ab%", and the
    ''' two pickers are passed as date-only values. The dataset is cleared before Fill so rows do
    ''' not pile up across refreshes. On error the message is shown, the connection closed, and the
    ''' dataset is left as Clear and Fill left it.
    ''' </summary>
    Sub SELECT_JualHeadOrder()
        Try
            cmdJualHeadOrder = New SqlCommand
            cmdJualHeadOrder.Connection = SQL_Conn.Open
            cmdJualHeadOrder.CommandType = CommandType.Text
            cmdJualHeadOrder.CommandText = strSQLJualHeadOrder
            cmdJualHeadOrder.Parameters.AddWithValue("@Cari", "%" & txtCari.Text & "%")
            cmdJualHeadOrder.Parameters.AddWithValue("@Dari", dtDari.Value.Date)
            cmdJualHeadOrder.Parameters.AddWithValue("@Sampai", dtSampai.Value.Date)
            daJualHeadOrder = New SqlDataAdapter(cmdJualHeadOrder)
            dsJualHeadOrder.Clear()
            daJualHeadOrder.Fill(dsJualHeadOrder, "MDT_JualHeadOrder")
            SQL_Conn.Close()
            dtJualHeadOrder = dsJualHeadOrder.Tables("MDT_JualHeadOrder")
        Catch ex As Exception
            MsgBox("Program error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Binding creates the grid columns, so FORMAT_DGX has to run after this or it would address
    ''' columns that do not exist yet.
    ''' </summary>
    Sub DGX_JualHeadOrder()
        With DGX
            .DataSource = dsJualHeadOrder.DefaultViewManager
            .DataMember = "MDT_JualHeadOrder"
        End With
    End Sub
    ''' <summary>
    ''' Removes the order header whose NoFaktur equals grid column 0 of the current row. An error is
    ''' only shown and not rethrown, so the delete sequence in HapusToolStripMenuItem_Click carries
    ''' on with the next step.
    ''' </summary>
    Sub DEL_JualHeadOrder()
        Dim CMD As New SqlCommand
        With CMD
            .Connection = SQL_Conn.Open
            .CommandText = "DELETE FROM JualHeadOrder WHERE NoFaktur=@NoFaktur"
            .Parameters.Clear()
            .Parameters.AddWithValue("@NoFaktur", DGX(0, DGX.CurrentRow.Index).Value)
        End With
        Try
            CMD.ExecuteNonQuery()
            SQL_Conn.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Removes the order's item lines, matched on NoFak against grid column 0; errors are shown and
    ''' swallowed in the same way as the header delete.
    ''' </summary>
    Sub DEL_JualDetailOrder()
        Dim CMD As New SqlCommand
        With CMD
            .Connection = SQL_Conn.Open
            .CommandText = "DELETE FROM JualDetailOrder WHERE NoFak=@NoFak"
            .Parameters.Clear()
            .Parameters.AddWithValue("@NoFak", DGX(0, DGX.CurrentRow.Index).Value)
        End With
        Try
            CMD.ExecuteNonQuery()
            SQL_Conn.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Removes the sale header that shares the order's invoice number. It is called only when
    ''' CEK_Kirim left Status_Kirim False.
    ''' </summary>
    Sub DEL_JualHead()
        Dim CMD As New SqlCommand
        With CMD
            .Connection = SQL_Conn.Open
            .CommandText = "DELETE FROM JualHead WHERE NoFaktur=@NoFaktur"
            .Parameters.Clear()
            .Parameters.AddWithValue("@NoFaktur", DGX(0, DGX.CurrentRow.Index).Value)
        End With
        Try
            CMD.ExecuteNonQuery()
            SQL_Conn.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Removes the sale lines with NoFak equal to grid column 0, under the same Status_Kirim
    ''' condition as DEL_JualHead.
    ''' </summary>
    Sub DEL_JualDetail()
        Dim CMD As New SqlCommand
        With CMD
            .Connection = SQL_Conn.Open
            .CommandText = "DELETE FROM JualDetail WHERE NoFak=@NoFak"
            .Parameters.Clear()
            .Parameters.AddWithValue("@NoFak", DGX(0, DGX.CurrentRow.Index).Value)
        End With
        Try
            CMD.ExecuteNonQuery()
            SQL_Conn.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Copies the current row into Sales_Order for editing, setting Jenis_Sales and calling
    ''' SELECT_Salesman before any field is filled and before cboSalesman.Text is set. Amount
    ''' columns 5 to 8 go through CDec and then "###,##0", so 1234567 is shown as "1,234,567" with
    ''' no decimals; a DBNull in those cells would make CDec throw.
    ''' </summary>
    Sub DGX_to_TEXT()
        With Sales_Order
            .Jenis_Sales = "Edit"
            .SELECT_Salesman()

            .txtNoFak.Text = DGX(0, DGX.CurrentRow.Index).Value
            .lblDate.Text = DGX(1, DGX.CurrentRow.Index).Value
            .dtKirim.Value = DGX(2, DGX.CurrentRow.Index).Value
            .txtKode_C.Text = DGX(3, DGX.CurrentRow.Index).Value
            .txtTotal.Text = Format(CDec(DGX(5, DGX.CurrentRow.Index).Value), "###,##0")
            .txtTotalDisc.Text = Format(CDec(DGX(6, DGX.CurrentRow.Index).Value), "###,##0")
            .txtBayar.Text = Format(CDec(DGX(7, DGX.CurrentRow.Index).Value), "###,##0")
            .txtSisa.Text = Format(CDec(DGX(8, DGX.CurrentRow.Index).Value), "###,##0")
            .txtJurnal_ID.Text = DGX(9, DGX.CurrentRow.Index).Value
            .cboSalesman.Text = DGX(13, DGX.CurrentRow.Index).Value
        End With
    End Sub
    ''' <summary>
    ''' Fills Sales_Faktur from the current row, but the date and due date are set to today and
    ''' txtJW to 0 rather than read from the row. Unlike DGX_to_TEXT, the delivery date in column 2
    ''' is not copied.
    ''' </summary>
    Sub DGX_to_TEXT_Sales()
        With Sales_Faktur
            .Jenis_Sales = "Edit"
            .SELECT_Salesman()

            .txtNoFak.Text = DGX(0, DGX.CurrentRow.Index).Value
            .lblDate.Text = Date.Today.Date
            .txtJT.Text = Date.Today.Date
            .txtJW.Text = CInt(0)
            .txtKode_C.Text = DGX(3, DGX.CurrentRow.Index).Value
            .txtTotal.Text = Format(CDec(DGX(5, DGX.CurrentRow.Index).Value), "###,##0")
            .txtTotalDisc.Text = Format(CDec(DGX(6, DGX.CurrentRow.Index).Value), "###,##0")
            .txtBayar.Text = Format(CDec(DGX(7, DGX.CurrentRow.Index).Value), "###,##0")
            .txtSisa.Text = Format(CDec(DGX(8, DGX.CurrentRow.Index).Value), "###,##0")
            .txtJurnal_ID.Text = DGX(9, DGX.CurrentRow.Index).Value
            .cboSalesman.Text = DGX(13, DGX.CurrentRow.Index).Value
        End With
    End Sub
    ''' <summary>
    ''' Empties JualDetailTemp for this invoice number so the following Detail_to_DetailTemp does
    ''' not add a second copy of the lines. Any error is silently ignored, and the connection is
    ''' closed after the With block in either case.
    ''' </summary>
    Sub DEL_JualDetailTemp()
        cmdJualDetailTemp = New SqlCommand
        With cmdJualDetailTemp
            .Connection = SQL_Conn.Open
            .CommandText = "DELETE FROM JualDetailTemp WHERE NoFak=@NoFak"
            .Parameters.AddWithValue("@NoFak", DGX(0, DGX.CurrentRow.Index).Value)
            Try
                .ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End With
        SQL_Conn.Close()
    End Sub
    ''' <summary>
    ''' Copies the order's item lines into JualDetailTemp with TglFak set to today, passed as a
    ''' date parameter. DISTINCT drops exact duplicate lines.
    ''' </summary>
    Sub Detail_to_DetailTemp()
        cmdJualDetailTemp = New SqlCommand
        With cmdJualDetailTemp
            .Connection = SQL_Conn.Open
            ' The lines are read from Jual_DetailOrder, whose Nama column fills NamaBrg, while the
            ' delete procedures target the JualDetailOrder table.
            .CommandText = "INSERT INTO JualDetailTemp(NoFak,Idx,TglFak,Jenis,KodeBrg,NamaBrg,HPP,Harga,Discount,Qty,Satuan,SubHPP,SubTotal,SubDiscount,UserID,Lokasi) SELECT Distinct NoFak,Idx,@TglFak,Jenis,KodeBrg,Nama,HPP,Harga,Discount,Qty,Satuan,SubHPP,SubTotal,SubDiscount,UserID,Lokasi FROM Jual_DetailOrder WHERE NoFak=@NoFak"
            .Parameters.AddWithValue("@NoFak", DGX(0, DGX.CurrentRow.Index).Value)
            .Parameters.AddWithValue("@TglFak", Date.Today.Date)
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End With
        SQL_Conn.Close()
    End Sub
    ''' <summary>
    ''' Column indexes follow the column order that Select * on Jual_HeadOrder returns, so a change
    ''' to that source's columns shifts every setting here. EditProgrammatically keeps users from
    ''' typing into cells. Columns 5 to 8 are right-aligned with the thousands format, and columns
    ''' 3, 10 and 11 are hidden.
    ''' </summary>
    Sub FORMAT_DGX()
        With DGX
            .EditMode = DataGridViewEditMode.EditProgrammatically
            .AlternatingRowsDefaultCellStyle.BackColor = Me.BackColor
            .Columns(0).Width = 85
            .Columns(1).Width = 70
            .Columns(2).Width = 70
            .Columns(3).Visible = False
            .Columns(4).Width = 150
            .Columns(4).HeaderText = "Nama Customer"
            With .Columns(5)
                .Width = 70
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
            With .Columns(6)
                .Width = 70
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
            With .Columns(7)
                .Width = 70
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
            With .Columns(8)
                .Width = 70
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
            .Columns(9).Width = 70
            .Columns(10).Visible = False
            .Columns(11).Visible = False
            .Columns(12).Width = 50
        End With
    End Sub
    ''' <summary>
    ''' Set by CEK_Kirim and read in HapusToolStripMenuItem_Click to decide whether the sale and
    ''' journal rows are deleted as well.
    ''' </summary>
    Private Status_Kirim As Boolean
    ''' <summary>
    ''' Deletes the journal header whose No_Trx is grid column 9, the same value DGX_to_TEXT puts in
    ''' txtJurnal_ID.
    ''' </summary>
    Sub DELETE_HEAD_JURNAL()
        cmdJurnal_Head = New SqlCommand
        With cmdJurnal_Head
            .Connection = SQL_Conn.Open
            .CommandText = "Delete From Jurnal_Head Where No_Trx=@No_Trx"
            .Parameters.AddWithValue("@No_Trx", DGX(9, DGX.CurrentRow.Index).Value)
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
    ''' Deletes the journal lines for the same No_Trx. The delete handler runs it before
    ''' DELETE_HEAD_JURNAL.
    ''' </summary>
    Sub DELETE_DETAIL_JURNAL()
        cmdJurnal_Detail = New SqlCommand
        With cmdJurnal_Detail
            .Connection = SQL_Conn.Open
            .CommandText = "Delete From Jurnal_Detail Where No_Trx=@No_Trx"
            .Parameters.AddWithValue("@No_Trx", DGX(9, DGX.CurrentRow.Index).Value)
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
    ''' The order is needed: the temp lines are cleared, the form fields are filled, and then the
    ''' temp lines are refilled, so JualDetailTemp already holds this order's lines when the form is
    ''' shown and INS_DGX and SUM_DB run. SUM_BRG and SUM_JASA run only when the Usaha_Jasa setting
    ''' is True.
    ''' </summary>
    Sub EDIT()
        DEL_JualDetailTemp()
        DGX_to_TEXT()
        Detail_to_DetailTemp()
        With Sales_Order
            .Jenis_Sales = "Edit"
            .MdiParent = MDI_Parent
            .Show()

            Call .CEK_Customer()

            Call .INS_DGX()
            Call .SUM_DB()
            If My.Settings.Usaha_Jasa = True Then
                Call .SUM_BRG()
                Call .SUM_JASA()
            End If
            .BayarToolStripMenuItem.Enabled = True
        End With
    End Sub
    ''' <summary>
    ''' Same sequence as EDIT but aimed at Sales_Faktur. Edited is set to False before Show, and
    ''' Status_Sales is set to "SO" only after the summing calls have run.
    ''' </summary>
    Sub KIRIM()
        DEL_JualDetailTemp()
        DGX_to_TEXT_Sales()
        Detail_to_DetailTemp()
        With Sales_Faktur
            .Jenis_Sales = "Edit"
            .Edited = False
            .MdiParent = MDI_Parent
            .Show()

            Call .CEK_Customer()

            Call .INS_DGX()
            Call .SUM_DB()
            If My.Settings.Usaha_Jasa = True Then
                Call .SUM_BRG()
                Call .SUM_JASA()
            End If
            .BayarToolStripMenuItem.Enabled = True
            .Status_Sales = "SO"
        End With
    End Sub
    ''' <summary>
    ''' Reads Terkirim from the JualHeadOrder table rather than from the grid. A missing row or any
    ''' error leaves Status_Kirim False, and the delete handler then also removes the sale and
    ''' journal rows. It has to run before DEL_JualHeadOrder, because once that row is gone the
    ''' lookup finds nothing.
    ''' </summary>
    Sub CEK_Kirim()
        Dim CMD As New SqlCommand
        With CMD
            .Connection = SQL_Conn.Open
            .CommandText = "SELECT * FROM JualHeadOrder WHERE NoFaktur=@NoFaktur"
            .Parameters.AddWithValue("@NoFaktur", DGX(0, DGX.CurrentRow.Index).Value)
        End With
        Try
            Reader = CMD.ExecuteReader
            If Reader.Read Then
                Status_Kirim = Reader("Terkirim")
            Else
                Status_Kirim = False
            End If
            Reader.Close()
        Catch ex As Exception
            Status_Kirim = False
        End Try
        SQL_Conn.Close()

    End Sub
    ''' <summary>
    ''' Copies each line of the order, in Idx order, into History before the lines are deleted.
    ''' Values are taken by position: dr(0), dr(1), dr(3), dr(4) and dr(6) to dr(8) rely on
    ''' Jual_DetailOrder's column order. The insert has no column list, so the parameter order must
    ''' match History's column order. The date and customer come from grid columns 1 and 4, so the
    ''' customer name is stored, not the code.
    ''' </summary>
    Sub INS_MANY_History()
        Dim ds As New DataSet
        Dim dt As New DataTable
        Dim cmd As New SqlCommand 'Declare
        Dim dr As DataRow
        Dim cmdTemp As SqlCommand
        Dim daTemp As SqlDataAdapter
        Try
            cmdTemp = New SqlCommand
            With cmdTemp
                .Connection = SQL_Conn.Open
                .CommandType = CommandType.Text
                .CommandText = "Select * From Jual_DetailOrder Where NoFak=@NoFak Order By Idx"
                .Parameters.AddWithValue("@NoFak", DGX(0, DGX.CurrentRow.Index).Value)

                daTemp = New SqlDataAdapter(cmdTemp)
                ds.Clear()
                daTemp.Fill(ds, "MDT_Temp")
                dt = ds.Tables("MDT_Temp")
            End With

            ' DoEvents keeps the window responsive between inserts. A failed insert is shown and
            ' the loop moves on, so History can end up holding only some of the lines.
            For Each dr In dt.Rows
                System.Windows.Forms.Application.DoEvents()
                With cmd
                    .Connection = SQL_Conn.Open
                    .CommandText = "Insert INTO History Values(@NoFak,@Idx,@TglFak,@Jam,@Customer,@KodeBrg,@NamaBrg,@Harga,@Discount,@Qty,@UserID)"
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@NoFak", dr(0))
                    .Parameters.AddWithValue("@Idx", dr(1))
                    .Parameters.AddWithValue("@TglFak", DGX(1, DGX.CurrentRow.Index).Value)
                    .Parameters.AddWithValue("@Jam", FormatDateTime(Now, DateFormat.ShortTime))
                    .Parameters.AddWithValue("@Customer", DGX(4, DGX.CurrentRow.Index).Value)
                    .Parameters.AddWithValue("@KodeBrg", dr(3))
                    .Parameters.AddWithValue("@NamaBrg", dr(4))
                    .Parameters.AddWithValue("@Harga", Convert.ToDecimal(dr(6)))
                    .Parameters.AddWithValue("@Discount", Convert.ToDecimal(dr(7)))
                    .Parameters.AddWithValue("@Qty", Convert.ToDecimal(dr(8)))
                    .Parameters.AddWithValue("@UserID", User_ID)
                    Try
                        .ExecuteNonQuery()
                    Catch ex As Exception
                        MessageBox.Show(ex.Message)
                    End Try
                End With
            Next
        Catch ex As Exception
            MsgBox("Program Error" & vbCrLf & Err.Description)
        End Try
        SQL_Conn.Close()
    End Sub
#End Region
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        If chkTerkirim.Checked = False Then
            ' The dates are sent as date parameters taken from the pickers. BETWEEN includes both
            ' ends. Unless "include delivered" is checked, rows with Terkirim=1 are left out.
            strSQLJualHeadOrder = "Select * From Jual_HeadOrder Where SalesType='Faktur' AND TglOrder Between @Dari AND @Sampai AND Terkirim=0 Order By NoFaktur"
        Else
            strSQLJualHeadOrder = "Select * From Jual_HeadOrder Where SalesType='Faktur' AND TglOrder Between @Dari AND @Sampai Order By NoFaktur"
        End If
        System.Windows.Forms.Application.DoEvents()
        SELECT_JualHeadOrder()
        DGX_JualHeadOrder()
        FORMAT_DGX()
    End Sub

    ''' <summary>
    ''' The context menu opens only on a right click and only when the grid has rows, so its actions
    ''' never run against an empty grid.
    ''' </summary>
    Private Sub DGX_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DGX.MouseDown
        If DGX.RowCount > 0 Then
            If e.Button = Windows.Forms.MouseButtons.Right Then
                ContextMenu.Show(DGX, e.Location)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The Delete key goes through the menu item's handler, so it gets the same Terkirim check and
    ''' confirmation prompt.
    ''' </summary>
    Private Sub DGX_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGX.KeyDown
        If e.KeyCode = Keys.Delete Then
            HapusToolStripMenuItem.PerformClick()
        End If
    End Sub

    Private Sub Sales_List_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Caps the form height to the MDI parent's height minus the ribbon, the status strip and
        ' 30 pixels. For example, a parent 800 high with a 150 ribbon and a 25 status strip gives
        ' a cap of 595.
        If Me.Size.Height > MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30 Then Me.Size = New Size(Me.Width, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30)

        StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Office2007Blue Then Me.BackColor = Color.FromArgb(194, 217, 247)
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Office2007Silver Then Me.BackColor = Color.FromArgb(202, 205, 214)
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Office2007Black Then Me.BackColor = Color.FromArgb(125, 125, 125)
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Office2007VistaGlass Then Me.BackColor = Color.FromArgb(238, 243, 250)
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Office2010Silver Then Me.BackColor = Color.WhiteSmoke
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Windows7Blue Then Me.BackColor = Color.FromArgb(207, 221, 238)
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.VisualStudio2010Blue Then Me.BackColor = Color.FromArgb(211, 211, 211)
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Office2010Blue Then Me.BackColor = Color.WhiteSmoke
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Office2010Black Then Me.BackColor = Color.FromArgb(208, 215, 226)
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Metro Then Me.BackColor = Color.White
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
        ' The items are column names: txtCari_TextChanged places cboCari.Text directly into the
        ' WHERE clause as the column to search.
        With cboCari
            .Items.Add("Nama")
            .Items.Add("NoFaktur")
            .Text = "Nama"
        End With
        ' Both pickers start at today, so the first load, triggered by PerformClick below, lists
        ' today's orders that are not terkirim.
        dtDari.Value = Date.Today.Date
        dtSampai.Value = Date.Today.Date
        chkTerkirim.Checked = False
        txtCari.Select()
        btnRefresh.PerformClick()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Opens Sales_Order in "New" mode without copying any grid data into it.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        With Sales_Order
            .Jenis_Sales = "New"
            .MdiParent = MDI_Parent
            .Show()
            .Focus()

        End With
    End Sub

    Private Sub EditDataToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditDataToolStripMenuItem1.Click
        If DGX.RowCount > 0 Then
            ' Column 12 holds the Terkirim flag. A True value blocks editing; the send and delete
            ' handlers use the same check.
            If DGX(12, DGX.CurrentRow.Index).Value = True Then
                MsgBox("Order Sudah Terkirim, Perubahan Tidak Diizinkan.", MsgBoxStyle.Critical)
            Else
                EDIT()
            End If
        End If
    End Sub

    Private Sub KirimToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KirimToolStripMenuItem.Click
        If DGX.RowCount > 0 Then
            If DGX(12, DGX.CurrentRow.Index).Value = True Then
                MsgBox("Order Sudah Terkirim, Pengiriman Ulang Tidak Diizinkan.", MsgBoxStyle.Critical)
            Else
                ' KIRIM is reached only for rows not yet terkirim, so an order cannot be sent
                ' twice from this list.
                KIRIM()
            End If
        End If
    End Sub

    Private Sub HapusToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HapusToolStripMenuItem.Click
        If DGX.RowCount > 0 Then
            If DGX(12, DGX.CurrentRow.Index).Value = True Then
                MsgBox("Order Sudah Terkirim, Penghapusan Tidak Diizinkan.", MsgBoxStyle.Critical)
            Else
                ' The order of steps matters. History is written while the lines still exist.
                ' CEK_Kirim reads the header before it is deleted. Lines are removed before
                ' headers, and journal lines before the journal header. The refresh then reloads
                ' the grid.
                Msg = MsgBox("Apakah Anda Yakin Akan Menghapus Order Nomor " & DGX(0, DGX.CurrentRow.Index).Value & "?", MsgBoxStyle.YesNo, "Confirm")
                If Msg = MsgBoxResult.Yes Then
                    Call INS_MANY_History()
                    Call CEK_Kirim()
                    DEL_JualDetailOrder()
                    DEL_JualHeadOrder()
                    If Status_Kirim = False Then
                        DEL_JualHead()
                        DEL_JualDetail()
                        DELETE_DETAIL_JURNAL()
                        DELETE_HEAD_JURNAL()
                    End If
                    btnRefresh.PerformClick()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reuses the New button's handler so both entry points open the order form the same way.
    ''' </summary>
    Private Sub AddToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddToolStripMenuItem.Click
        btnNew.PerformClick()
    End Sub

    Private Sub txtCari_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCari.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter moves focus into the grid so the arrow keys, the Delete key and the context
            ' menu act on the rows found.
            If DGX.RowCount > 0 Then DGX.Focus()
        End If
    End Sub

    Private Sub txtCari_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCari.TextChanged
        If chkTerkirim.Checked = False Then
            strSQLJualHeadOrder = "Select * From Jual_HeadOrder Where SalesType='Faktur' AND TglOrder Between @Dari AND @Sampai AND " & cboCari.Text & " Like @Cari  AND Terkirim=0 Order By NoFaktur"
        Else
            strSQLJualHeadOrder = "Select * From Jual_HeadOrder Where SalesType='Faktur' AND TglOrder Between @Dari AND @Sampai AND " & cboCari.Text & " Like @Cari  Order By NoFaktur"
        End If
        System.Windows.Forms.Application.DoEvents()
        SELECT_JualHeadOrder()
        DGX_JualHeadOrder()
        FORMAT_DGX()
    End Sub

    Private Sub cboCari_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCari.SelectedIndexChanged
        ' Only moves focus back to the search box; the list is filtered again only when the text
        ' changes.
        txtCari.Select()
    End Sub
End Class
