Imports System.Data.SqlClient.SqlCommand
Imports System.Data.SqlClient.SqlDataAdapter

''' <summary>
''' Lists sales invoice headers from Jual_Head in the grid DGX. Status_Form picks the mode. In
''' "Sales" mode the grid has a context menu to edit, reprint or delete the selected invoice. In
''' "From Piutang" and "From Sales_Return" modes a double-click sends the chosen invoice to the
''' calling form and closes this one.
''' </summary>
Public Class Sales_List_Faktur
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Mode switch compared against "Sales", "From Piutang" and "From Sales_Return". It must be set
    ''' before the form loads, because Load ends with a refresh that builds its query from this
    ''' value. Any other value leaves strSQLJualHead as it was, so the previous query is run again.
    ''' </summary>
    Public Status_Form As String
#Region "SharedFunctions"

#Region "SELECT"
    ''' <summary>
    ''' Runs whatever query strSQLJualHead currently holds into table "MDT_JualHead" of dsJualHead,
    ''' then points dtJualHead at that table. Every refresh path calls this first, then
    ''' DGX_JualHead, then FORMAT_DGX.
    ''' </summary>
    Sub SELECT_JualHead()
        Try
            cmdJualHead = New SqlClient.SqlCommand
            cmdJualHead.Connection = SQL_Conn.Open
            cmdJualHead.CommandType = CommandType.Text
            cmdJualHead.CommandText = strSQLJualHead
            daJualHead = New SqlClient.SqlDataAdapter(cmdJualHead)
            ' Clearing before Fill stops rows from the previous search piling up under the new
            ' ones, since Fill appends to an existing table.
            dsJualHead.Clear()
            daJualHead.Fill(dsJualHead, "MDT_JualHead")
            SQL_Conn.Close()
            dtJualHead = dsJualHead.Tables("MDT_JualHead")
        Catch ex As Exception
            ' On failure the message is shown, the connection is closed, and dsJualHead keeps
            ' whatever Clear left in it.
            MsgBox("Program error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub

#End Region

#Region "DGX"
    ''' <summary>
    ''' Binds the grid to the table by name through DefaultViewManager, so it follows dsJualHead
    ''' after each refill. Users can't type into cells, and alternate rows take the form's theme
    ''' colour set in Load.
    ''' </summary>
    Sub DGX_JualHead()
        With DGX
            .DataSource = dsJualHead.DefaultViewManager
            .DataMember = "MDT_JualHead"
            .EditMode = DataGridViewEditMode.EditProgrammatically
            .AlternatingRowsDefaultCellStyle.BackColor = Me.BackColor
        End With
    End Sub

    ''' <summary>
    ''' Deletes the header whose NoFaktur equals column 0 of the selected grid row. It needs a
    ''' current row; HAPUS checks RowCount before calling it. Errors are shown and the connection is
    ''' closed either way.
    ''' </summary>
    Sub DEL_JualHead()
        Dim cmdJualHead As New SqlClient.SqlCommand
        With cmdJualHead
            .Connection = SQL_Conn.Open
            .CommandText = "DELETE FROM JualHead WHERE NoFaktur=@NoFaktur"
            .Parameters.Clear()
            .Parameters.AddWithValue("@NoFaktur", DGX.Item(0, DGX.CurrentRow.Index).Value)
        End With
        Try
            cmdJualHead.ExecuteNonQuery()
            SQL_Conn.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Same invoice number as DEL_JualHead, but the detail table keys it as NoFak. HAPUS calls this
    ''' before the header delete.
    ''' </summary>
    Sub DEL_JualDetail()
        Dim cmdJualDetail As New SqlClient.SqlCommand
        With cmdJualDetail
            .Connection = SQL_Conn.Open
            .CommandText = "DELETE FROM JualDetail WHERE NoFak=@NoFak"
            .Parameters.Clear()
            .Parameters.AddWithValue("@NoFak", DGX.Item(0, DGX.CurrentRow.Index).Value)
        End With
        Try
            cmdJualDetail.ExecuteNonQuery()
            SQL_Conn.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Removes the sales-order header that shares the invoice number, which is why the HAPUS prompt
    ''' mentions both the sale and the sales order.
    ''' </summary>
    Sub DEL_JualHeadOrder()
        Dim cmdJualHeadOrder As New SqlClient.SqlCommand
        With cmdJualHeadOrder
            .Connection = SQL_Conn.Open
            .CommandText = "DELETE FROM JualHeadOrder WHERE NoFaktur=@NoFaktur"
            .Parameters.Clear()
            .Parameters.AddWithValue("@NoFaktur", DGX.Item(0, DGX.CurrentRow.Index).Value)
        End With
        Try
            cmdJualHeadOrder.ExecuteNonQuery()
            SQL_Conn.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Sales-order detail lines for the same number; HAPUS runs this before DEL_JualHeadOrder.
    ''' </summary>
    Sub DEL_JualDetailOrder()
        Dim cmdJualDetailOrder As New SqlClient.SqlCommand
        With cmdJualDetailOrder
            .Connection = SQL_Conn.Open
            .CommandText = "DELETE FROM JualDetailOrder WHERE NoFak=@NoFak"
            .Parameters.Clear()
            .Parameters.AddWithValue("@NoFak", DGX.Item(0, DGX.CurrentRow.Index).Value)
        End With
        Try
            cmdJualDetailOrder.ExecuteNonQuery()
            SQL_Conn.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Copies the selected row into Sales_Faktur for editing. The column layout is positional: 0
    ''' invoice no, 1 date, 2 due date, 3 customer code, 5–8 total, discount, paid and remaining, 9
    ''' journal id, 13 salesman. SELECT_Salesman runs before cboSalesman is assigned at the end.
    ''' </summary>
    Sub DGX_to_TEXT()
        With Sales_Faktur
            .Jenis_Sales = "Edit"
            .Edited = True
            .SELECT_Salesman()
            .txtNoFak.Text = DGX.Item(0, DGX.CurrentRow.Index).Value
            .lblDate.Text = DGX.Item(1, DGX.CurrentRow.Index).Value
            .txtJT.Text = DGX.Item(2, DGX.CurrentRow.Index).Value
            ' Term in days from invoice date to due date. For example, an invoice on the 1st due
            ' on the 31st of the same month gives 30. A due date before the invoice date gives a
            ' negative number.
            .txtJW.Text = DateDiff(DateInterval.Day, CDate(DGX.Item(1, DGX.CurrentRow.Index).Value), CDate(DGX.Item(2, DGX.CurrentRow.Index).Value))
            .txtKode_C.Text = DGX.Item(3, DGX.CurrentRow.Index).Value
            ' "###,##0" rounds to a whole number with group separators. For example, 1234567.6
            ' becomes "1,234,568", with the separator following the current culture.
            .txtTotal.Text = Format(CDec(DGX.Item(5, DGX.CurrentRow.Index).Value), "###,##0")
            .txtTotalDisc.Text = Format(CDec(DGX.Item(6, DGX.CurrentRow.Index).Value), "###,##0")
            .txtBayar.Text = Format(CDec(DGX.Item(7, DGX.CurrentRow.Index).Value), "###,##0")
            .txtSisa.Text = Format(CDec(DGX.Item(8, DGX.CurrentRow.Index).Value), "###,##0")
            .txtJurnal_ID.Text = DGX.Item(9, DGX.CurrentRow.Index).Value
            .cboSalesman.Text = DGX.Item(13, DGX.CurrentRow.Index).Value
        End With
    End Sub

    ''' <summary>
    ''' Same column mapping as DGX_to_TEXT, but into the read-only form. It has no salesman, no
    ''' Edited flag and no SELECT_Salesman call.
    ''' </summary>
    Sub DGX_to_TEXT_REPRINT()
        With Sales_Faktur_ReadOnly
            .Jenis_Sales = "Edit"
            .txtNoFak.Text = DGX.Item(0, DGX.CurrentRow.Index).Value
            .lblDate.Text = DGX.Item(1, DGX.CurrentRow.Index).Value
            .txtJT.Text = DGX.Item(2, DGX.CurrentRow.Index).Value
            .txtJW.Text = DateDiff(DateInterval.Day, CDate(DGX.Item(1, DGX.CurrentRow.Index).Value), CDate(DGX.Item(2, DGX.CurrentRow.Index).Value))
            .txtKode_C.Text = DGX.Item(3, DGX.CurrentRow.Index).Value
            .txtTotal.Text = Format(CDec(DGX.Item(5, DGX.CurrentRow.Index).Value), "###,##0")
            .txtTotalDisc.Text = Format(CDec(DGX.Item(6, DGX.CurrentRow.Index).Value), "###,##0")
            .txtBayar.Text = Format(CDec(DGX.Item(7, DGX.CurrentRow.Index).Value), "###,##0")
            .txtSisa.Text = Format(CDec(DGX.Item(8, DGX.CurrentRow.Index).Value), "###,##0")
            .txtJurnal_ID.Text = DGX.Item(9, DGX.CurrentRow.Index).Value
        End With
    End Sub

    ''' <summary>
    ''' Clears this invoice's staging rows so the copy in Detail_to_DetailTemp starts empty instead
    ''' of doubling lines. Any error is caught without a message, and the connection is closed after
    ''' the Try in every case.
    ''' </summary>
    Sub DEL_JualDetailTemp()
        cmdJualDetailTemp = New SqlClient.SqlCommand
        With cmdJualDetailTemp
            .Connection = SQL_Conn.Open
            .CommandText = "DELETE FROM JualDetailTemp WHERE NoFak=@NoFak"
            .Parameters.AddWithValue("@NoFak", DGX.Item(0, DGX.CurrentRow.Index).Value)
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
            End Try
        End With
        SQL_Conn.Close()
    End Sub

    ''' <summary>
    ''' Copies the invoice's lines from Jual_Detail into JualDetailTemp, mapping source column Nama
    ''' to NamaBrg. DISTINCT collapses fully identical rows into one. It must run after
    ''' DEL_JualDetailTemp and before the target form's INS_DGX, as RePrint and EDIT order it.
    ''' </summary>
    Sub Detail_to_DetailTemp()
        cmdJualDetailTemp = New SqlClient.SqlCommand
        With cmdJualDetailTemp
            .Connection = SQL_Conn.Open
            .CommandText = "INSERT INTO JualDetailTemp(NoFak,Idx,TglFak,Jenis,KodeBrg,NamaBrg,HPP,Harga,Discount,Qty,Satuan,SubHPP,SubTotal,SubDiscount,UserID,Lokasi) SELECT Distinct NoFak,Idx,TglFak,Jenis,KodeBrg,Nama,HPP,Harga,Discount,Qty,Satuan,SubHPP,SubTotal,SubDiscount,UserID,Lokasi FROM Jual_Detail WHERE NoFak=@NoFak"
            .Parameters.AddWithValue("@NoFak", DGX.Item(0, DGX.CurrentRow.Index).Value)
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            SQL_Conn.Close()
        End With
    End Sub

    ''' <summary>
    ''' Formats columns mostly by position, so it depends on the column order of Jual_Head as
    ''' returned by "Select *". It must run after DGX_JualHead, because the columns only exist once
    ''' the grid is bound.
    ''' </summary>
    Sub FORMAT_DGX()
        With DGX
            .EditMode = DataGridViewEditMode.EditProgrammatically
            .AlternatingRowsDefaultCellStyle.BackColor = Me.BackColor
            .Columns(0).Width = 85
            .Columns(1).Width = 70
            .Columns(2).Width = 70
            ' Column 3 (customer code) is hidden, but DGX_to_TEXT still reads it from the row.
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
            .Columns(11).Width = 50
            ' Column 12 is the amount the picker modes send on double-click as the nominal and
            ' remaining value.
            With .Columns(12)
                .Width = 70
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With

            .Columns(13).Width = 70

            ' Looked up by name rather than position; a bound table without these columns makes
            ' this line throw.
            .Columns("Jenis").Visible = False
            .Columns("Dokter").Visible = False

        End With
    End Sub

    ''' <summary>
    ''' Deletes the journal header keyed by column 9 of the selected row, the same value DGX_to_TEXT
    ''' puts in txtJurnal_ID. It uses the command held in Public_Var rather than a local one.
    ''' </summary>
    Sub DELETE_HEAD_JURNAL()
        Public_Var.cmdJurnal_Head = New SqlClient.SqlCommand
        With Public_Var.cmdJurnal_Head
            .Connection = SQL_Conn.Open
            .CommandText = "Delete From Jurnal_Head Where No_Trx=@No_Trx"
            .Parameters.AddWithValue("@No_Trx", DGX.Item(9, DGX.CurrentRow.Index).Value)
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
    ''' Journal lines for the same No_Trx; HAPUS removes these before the journal header.
    ''' </summary>
    Sub DELETE_DETAIL_JURNAL()
        Public_Var.cmdJurnal_Detail = New SqlClient.SqlCommand
        With Public_Var.cmdJurnal_Detail
            .Connection = SQL_Conn.Open
            .CommandText = "Delete From Jurnal_Detail Where No_Trx=@No_Trx"
            .Parameters.AddWithValue("@No_Trx", DGX.Item(9, DGX.CurrentRow.Index).Value)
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
    ''' Sets Posted from Jurnal_Head.Posted for the selected row's journal id. Posted is reset to
    ''' False first, so an invoice with no journal header counts as not posted. With several
    ''' matching rows, the last one read wins. A failure, such as a NULL Posted value making
    ''' GetBoolean throw, shows the error and leaves Posted False.
    ''' </summary>
    Sub CEK_Posted()
        cmdJurnal_Head = New SqlClient.SqlCommand
        With cmdJurnal_Head
            .Connection = SQL_Conn.Open
            .CommandText = "Select (Posted) From Jurnal_Head Where No_Trx=@No_Trx"
            .Parameters.AddWithValue("@No_Trx", DGX.Item(9, DGX.CurrentRow.Index).Value)
            Try
                Posted = False
                Reader = cmdJurnal_Head.ExecuteReader
                Do While Reader.Read
                    Posted = Reader.GetBoolean(0)
                Loop
                SQL_Conn.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                SQL_Conn.Close()
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Reprint path: clear staging, fill the read-only form's fields, stage the detail lines, then
    ''' show the form and run its loaders. The loaders run only after the staging table holds this
    ''' invoice's rows. There is no posted check and no permission check here.
    ''' </summary>
    Sub RePrint()

        DEL_JualDetailTemp()

        DGX_to_TEXT_REPRINT()

        Detail_to_DetailTemp()


        With Sales_Faktur_ReadOnly
            .MdiParent = MDI_Parent
            .Show()
            .CEK_Customer()
            .INS_DGX()
            .SUM_DB()
            ' With the Usaha_Jasa setting on, the goods and service subtotals are computed
            ' separately as well.
            If My.Settings.Usaha_Jasa Then
                .SUM_BRG()
                .SUM_JASA()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Refuses posted invoices, then runs the same staging sequence as RePrint against the editable
    ''' Sales_Faktur. Jenis_Sales is set again here after DGX_to_TEXT already set it. The payment
    ''' menu is enabled last.
    ''' </summary>
    Sub EDIT()
        Call CEK_Posted() ' untuk cek posted atau tidak Data Header penjualan
        If Posted = True Then
            MsgBox("Transaksi Sudah Ditutup. Perubahan tidak dapat dilakukan.", MsgBoxStyle.Information)
            Exit Sub
        End If
        DEL_JualDetailTemp()

        DGX_to_TEXT()

        Detail_to_DetailTemp()

        With Sales_Faktur
            .Jenis_Sales = "Edit"
            .MdiParent = MDI_Parent
            .Show()
            .CEK_Customer()
            .INS_DGX()
            .SUM_DB()
            If My.Settings.Usaha_Jasa Then
                .SUM_BRG()
                .SUM_JASA()
            End If
            .BayarToolStripMenuItem.Enabled = True
        End With
    End Sub

    ''' <summary>
    ''' Deletes the selected invoice after a posted check and a Yes/No prompt. History is written
    ''' first, because it reads Jual_Detail rows that the next step removes. Each delete runs on its
    ''' own connection, so a failure shows its message and the later deletes still run. The refresh
    ''' at the end reloads the grid.
    ''' </summary>
    Sub HAPUS()
        If DGX.RowCount > 0 Then
            Call CEK_Posted() ' untuk cek posted atau tidak Data Header penjualan
            If Posted = True Then
                MsgBox("Transaksi Sudah Ditutup. Perubahan tidak dapat dilakukan.", MsgBoxStyle.Information)
                Exit Sub
            End If
            ' MsgBox returns a MsgBoxResult; only Yes (vbYes) continues to the deletes.
            Msg = MsgBox("Apakah Anda Yakin Akan Menghapus Transaksi Penjualan dan Sales Order Nomor " & DGX.Item(0, DGX.CurrentRow.Index).Value & "?", MsgBoxStyle.YesNo, "Confirm")
            If Msg = vbYes Then

                INS_MANY_History()

                DEL_JualDetail()
                DEL_JualHead()
                DEL_JualDetailOrder()
                DEL_JualHeadOrder()
                DELETE_DETAIL_JURNAL()
                DELETE_HEAD_JURNAL()
                btnRefresh.PerformClick()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes one History row per Jual_Detail line of the selected invoice, in Idx order. Line
    ''' fields come from the detail row by position (0 NoFak, 1 Idx, 3 KodeBrg, 4 NamaBrg, 6 Harga,
    ''' 7 Discount, 8 Qty). The invoice date and customer name come from grid columns 1 and 4. The
    ''' time is the current short time, and the user is User_ID.
    ''' </summary>
    Sub INS_MANY_History()
        Dim ds As New DataSet
        Dim dt As New DataTable
        Dim cmdInstHistory As SqlClient.SqlCommand
        cmdInstHistory = New SqlClient.SqlCommand
        Try
            Dim da As SqlClient.SqlDataAdapter
            Dim Cmd As SqlClient.SqlCommand
            Cmd = New SqlClient.SqlCommand
            Cmd.Connection = SQL_Conn.Open
            Cmd.CommandType = CommandType.Text
            Cmd.CommandText = "Select * From Jual_Detail Where NoFak=@NoFak Order By Idx"
            Cmd.Parameters.AddWithValue("@NoFak", DGX.Item(0, DGX.CurrentRow.Index).Value)
            da = New SqlClient.SqlDataAdapter(Cmd)
            ds.Clear()
            da.Fill(ds, "MDT_Temp")
            dt = ds.Tables("MDT_Temp")

            For Each dr As DataRow In dt.Rows
                ' Lets the UI repaint between inserts when an invoice has many lines.
                Application.DoEvents()
                With cmdInstHistory
                    .Connection = SQL_Conn.Open
                    ' The INSERT has no column list, so the 11 values must match History's column
                    ' order exactly.
                    .CommandText = "Insert INTO History Values(@NoFak,@Idx,@TglFak,@Jam,@Customer,@KodeBrg,@NamaBrg,@Harga,@Discount,@Qty,@UserID)"
                    ' The same command object is reused for every line; without clearing, the
                    ' second iteration would add duplicate parameter names.
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@NoFak", dr(0))
                    .Parameters.AddWithValue("@Idx", dr(1))
                    .Parameters.AddWithValue("@TglFak", DGX.Item(1, DGX.CurrentRow.Index).Value)
                    .Parameters.AddWithValue("@Jam", FormatDateTime(Now, DateFormat.ShortTime))
                    .Parameters.AddWithValue("@Customer", DGX.Item(4, DGX.CurrentRow.Index).Value)
                    .Parameters.AddWithValue("@KodeBrg", dr(3))
                    .Parameters.AddWithValue("@NamaBrg", dr(4))
                    ' Convert.ToDecimal throws on a NULL value. That goes to the outer Catch and
                    ' stops the remaining lines, while a failed insert is caught inside and the
                    ' loop continues.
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
            MsgBox("Program Error" & vbNewLine & _
                   Err.Description)
        End Try
    End Sub

#End Region

#End Region

#Region "Events"
    ''' <summary>
    ''' Rebuilds strSQLJualHead for the current mode and reloads the grid. "Sales" takes invoices of
    ''' type 'Faktur' dated from midnight of dtDari to midnight of dtSampai. "From Piutang" takes
    ''' unpaid (Lunas=0) invoices of the customer in Piutang_Faktur, with no date limit. "From
    ''' Sales_Return" takes that form's customer within the date range, of any SalesType. Quotes in
    ''' customer codes are doubled so they stay inside the SQL literal.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click

        If Status_Form = "Sales" Then
            strSQLJualHead = "Select * From Jual_Head Where SalesType='Faktur' AND TglFaktur Between '" & Format(dtDari.Value, "yyyy-MM-dd") & "T00:00:00' AND '" & Format(dtSampai.Value, "yyyy-MM-dd") & "T00:00:00' Order By NoFaktur"
        ElseIf Status_Form = "From Piutang" Then
            strSQLJualHead = "Select * From Jual_Head Where Lunas=0  AND Customer='" & Replace(Piutang_Faktur.txtKode_C.Text, "'", "''") & "' Order By NoFaktur"
        ElseIf Status_Form = "From Sales_Return" Then
            strSQLJualHead = "Select * From Jual_Head Where Customer='" & Replace(Sales_Return.txtKode_C.Text, "'", "''") & "' AND TglFaktur Between '" & Format(dtDari.Value, "yyyy-MM-dd") & "T00:00:00' AND '" & Format(dtSampai.Value, "yyyy-MM-dd") & "T00:00:00' Order By NoFaktur"
        End If

        ' Lets pending paint messages run before the possibly slow query.
        Application.DoEvents()
        Call SELECT_JualHead()
        Call DGX_JualHead()
        Call FORMAT_DGX()
    End Sub

    ''' <summary>
    ''' Only the picker modes act on a double-click. They copy the invoice number, column 12 amount
    ''' and salesman (column 13) to the caller, move focus to its next input and close this list. In
    ''' "Sales" mode nothing happens.
    ''' </summary>
    Private Sub DGX_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGX.CellDoubleClick
        If DGX.CurrentRow Is Nothing Then Exit Sub
        If Status_Form = "From Piutang" Then
            With Piutang_Faktur
                .txtNoFakJual.Text = DGX.Item(0, DGX.CurrentRow.Index).Value
                ' The shown text is rounded to whole units, while Sisa_Awal keeps the unrounded
                ' value as a Double.
                .txtNominal.Text = Format(CDec(DGX.Item(12, DGX.CurrentRow.Index).Value), "###,##0")
                .Sisa_Awal = CDbl(DGX.Item(12, DGX.CurrentRow.Index).Value)
                .txtSalesman.Text = DGX.Item(13, DGX.CurrentRow.Index).Value
                .txtNominal.Select()
            End With
            Me.Close()
        ElseIf Status_Form = "From Sales_Return" Then
            With Sales_Return
                .txtNoFakJual.Text = DGX.Item(0, DGX.CurrentRow.Index).Value
                .Sisa_Faktur = CDbl(DGX.Item(12, DGX.CurrentRow.Index).Value)
                .txtSalesman.Text = DGX.Item(13, DGX.CurrentRow.Index).Value
                .txtKodeBrg.Select()
            End With
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' The Delete key runs the same permission-checked HAPUS as the context menu.
    ''' </summary>
    Private Sub DGX_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGX.KeyDown
        If e.KeyCode = Keys.Delete Then
            If Public_Var.Editing = True Then
                Call HAPUS()
            Else
                MsgBox("Anda Tidak Memiliki Hak Untuk Melakukan Penghapusan Data.", MsgBoxStyle.Exclamation)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sizes and themes the form, fills the search-column choices, sets the date range for the
    ''' mode, and then triggers the first refresh.
    ''' </summary>
    Private Sub Sales_List_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Keeps the form inside the MDI client area. For example, with parent height 800, ribbon
        ' 150 and status strip 22, the limit is 800-150-22-30 = 598, so a 650-pixel-tall form
        ' shrinks to 598 and keeps its width.
        If Me.Size.Height > MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30 Then
            Me.Size = New Size(Me.Width, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30)
        End If

        ' The back colour chosen here also becomes the grid's alternating row colour, because
        ' DGX_JualHead and FORMAT_DGX copy Me.BackColor.
        StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Office2007Blue Then
            Me.BackColor = Color.FromArgb(194, 217, 247)
        End If
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Office2007Silver Then
            Me.BackColor = Color.FromArgb(202, 205, 214)
        End If
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Office2007Black Then
            Me.BackColor = Color.FromArgb(125, 125, 125)
        End If
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Office2007VistaGlass Then
            Me.BackColor = Color.FromArgb(238, 243, 250)
        End If
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Office2010Silver Then
            Me.BackColor = Color.WhiteSmoke
        End If
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Windows7Blue Then
            Me.BackColor = Color.FromArgb(207, 221, 238)
        End If
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.VisualStudio2010Blue Then
            Me.BackColor = Color.FromArgb(211, 211, 211)
        End If
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Office2010Blue Then
            Me.BackColor = Color.WhiteSmoke
        End If
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Office2010Black Then
            Me.BackColor = Color.FromArgb(208, 215, 226)
        End If
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Metro Then
            Me.BackColor = Color.White
        End If

        ' Theme picks a background image. "Green Doted" tiles its image, the others stretch
        ' theirs, and "None" removes it. Unmatched theme names leave the designer background.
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

        ' These entries are column names of Jual_Head; txtCari_TextChanged inserts the chosen text
        ' straight into the WHERE clause.
        With cboCari
            .Items.Add("Nama")
            .Items.Add("NoFaktur")
            .Text = "Nama"
        End With

        dtDari.Value = Date.Today.Date
        dtSampai.Value = Date.Today.Date

        ' The picker modes start the range at the first of the month; the "From Piutang" query
        ' ignores the dates anyway.
        If Status_Form = "From Piutang" Then
            dtDari.Value = GetFirstDayOfMonth(Date.Today.Date)
        ElseIf Status_Form = "From Sales_Return" Then
            dtDari.Value = GetFirstDayOfMonth(Date.Today.Date)
        End If

        ' Selecting the search box does not raise TextChanged, so the refresh below is what loads
        ' the first results.
        txtCari.Select()

        Me.btnRefresh.PerformClick()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Opens Sales_Faktur for a new sale. It does not refresh this list.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        With Sales_Faktur
            .Jenis_Sales = "New"
            .Status_Sales = "Sales"
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' The context menu is only offered in "Sales" mode, on a right-click, and only when the grid
    ''' has rows.
    ''' </summary>
    Private Sub DGX_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DGX.MouseDown
        If DGX.RowCount > 0 Then
            If Status_Form = "Sales" Then
                If e.Button = Windows.Forms.MouseButtons.Right Then
                    ContextMenu.Show(DGX, e.Location)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Editing requires the Public_Var.Editing flag; EDIT then adds its own posted check.
    ''' </summary>
    Private Sub EditDataToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditDataToolStripMenuItem1.Click
        If Public_Var.Editing = True Then
            Call EDIT()
        Else
            MsgBox("Anda Tidak Memiliki Hak Untuk Melakukan Edit Data.", MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub HapusToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HapusToolStripMenuItem.Click
        If Public_Var.Editing = True Then
            Call HAPUS()
        Else
            MsgBox("Anda Tidak Memiliki Hak Untuk Melakukan Penghapusan Data.", MsgBoxStyle.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Enter moves from the search box into the results only when there is at least one row to
    ''' focus.
    ''' </summary>
    Private Sub txtCari_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCari.KeyDown
        If e.KeyCode = Keys.Enter And DGX.RowCount > 0 Then
            DGX.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Reuses the New button's handler so both entry points behave the same.
    ''' </summary>
    Private Sub AddToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddToolStripMenuItem.Click
        Me.btnNew.PerformClick()
    End Sub

    ''' <summary>
    ''' Re-queries on every keystroke. In "Sales" mode it adds a LIKE on the column chosen in
    ''' cboCari; for example, "12" with "NoFaktur" gives NoFaktur Like '%12%'. In "From Piutang"
    ''' both branches build the same query, and empty text gives Like '%%', which matches every
    ''' non-null NoFaktur. Unlike the refresh, that query adds SalesType='Faktur'. "From
    ''' Sales_Return" has no branch, so the last query is rerun unchanged.
    ''' </summary>
    Private Sub txtCari_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCari.TextChanged
        If txtCari.Text <> "" Then
            If Status_Form = "Sales" Then
                strSQLJualHead = "Select * From Jual_Head Where SalesType='Faktur' AND TglFaktur Between '" & Format(dtDari.Value, "yyyy-MM-dd") & "T00:00:00' AND '" & Format(dtSampai.Value, "yyyy-MM-dd") & "T00:00:00' AND " & cboCari.Text & " Like '%" & Replace(txtCari.Text, "'", "''") & "%' Order By NoFaktur"
            ElseIf Status_Form = "From Piutang" Then
                strSQLJualHead = "Select * From Jual_Head Where NoFaktur Like '%" & Replace(txtCari.Text, "'", "''") & "%' AND SalesType='Faktur' AND Lunas=0 AND Customer='" & Replace(Piutang_Faktur.txtKode_C.Text, "'", "''") & "'  Order By NoFaktur"
            End If
        Else
            If Status_Form = "Sales" Then
                strSQLJualHead = "Select * From Jual_Head Where SalesType='Faktur' AND TglFaktur Between '" & Format(dtDari.Value, "yyyy-MM-dd") & "T00:00:00' AND '" & Format(dtSampai.Value, "yyyy-MM-dd") & "T00:00:00' Order By NoFaktur"
            ElseIf Status_Form = "From Piutang" Then
                strSQLJualHead = "Select * From Jual_Head Where NoFaktur Like '%" & Replace(txtCari.Text, "'", "''") & "%' AND SalesType='Faktur' AND Lunas=0 AND Customer='" & Replace(Piutang_Faktur.txtKode_C.Text, "'", "''") & "'  Order By NoFaktur"
            End If
        End If

        Application.DoEvents()
        Call SELECT_JualHead()
        Call DGX_JualHead()
        Call FORMAT_DGX()
    End Sub

    ''' <summary>
    ''' Changing the search column only returns focus to the box; results update on the next
    ''' keystroke.
    ''' </summary>
    Private Sub cboCari_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCari.SelectedIndexChanged
        txtCari.Select()
    End Sub

    ''' <summary>
    ''' Reprint is available to every user who can open the menu, without the Editing check used for
    ''' edit and delete.
    ''' </summary>
    Private Sub PrintUlangToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintUlangToolStripMenuItem.Click
        Call RePrint()
    End Sub
#End Region

End Class
