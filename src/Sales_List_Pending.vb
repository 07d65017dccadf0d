''' <summary>
''' Lists parked (pending) sales between two picker dates and lets the user reopen or delete one. A
''' refresh builds the query for the current mode, fills a shared data set, binds it to the grid and
''' formats its columns by position. Reopening checks the journal's posted flag, copies the selected
''' row into the Sales form, copies its detail lines into a temp table, and only after a successful
''' copy shows Sales and removes the pending rows. Deleting runs the same posted check and then
''' removes the sale, pending, card and journal rows for the selected invoice. Every action reads
''' the selected grid row, using column 0 for the invoice number and column 8 for the journal
''' number.
''' </summary>
Public Class Sales_List_Pending
    ''' <summary>
    ''' Set by the caller before the form loads; the exact text "From List Customer" switches the
    ''' list to one customer's pending sales, and any other value switches it to this terminal's POS
    ''' sales.
    ''' </summary>
    Public Sales_List_State$
    ''' <summary>
    ''' Written by Detail_to_DetailTemp and read by GET_Pending, so that Sales is never opened and
    ''' the pending rows are never deleted when the detail copy failed.
    ''' </summary>
    Private DetailCopied As Boolean
    Public Sub SELECT_JualHead()
        Try
            cmdPendingHead = New SqlClient.SqlCommand
            cmdPendingHead.Connection = SQL_Conn.Open
            cmdPendingHead.CommandType = CommandType.Text
            cmdPendingHead.CommandText = strSQLPendingHead
            ' The dates are sent as the pickers' dates, without the time. BETWEEN
            ' includes both ends of the range.
            cmdPendingHead.Parameters.AddWithValue("@Dari", dtDari.Value.Date)
            cmdPendingHead.Parameters.AddWithValue("@Sampai", dtSampai.Value.Date)
            If Sales_List_State = "From List Customer" Then
                ' Appending an empty string turns a missing customer code into text, so the
                ' parameter always has a value.
                cmdPendingHead.Parameters.AddWithValue("@Customer", Customer_List.Kode_C & "")
            Else
                cmdPendingHead.Parameters.AddWithValue("@Terminal", My.Settings.Terminal_ID & "")
            End If
            daPendingHead = New SqlClient.SqlDataAdapter(cmdPendingHead)
            ' Clearing first keeps rows from the previous refresh from piling up in the shared
            ' data set.
            dsPendingHead.Clear()
            daPendingHead.Fill(dsPendingHead, "MDT_PendingHead")
            SQL_Conn.Close()
            dtPendingHead = dsPendingHead.Tables("MDT_PendingHead")
        Catch ex As Exception
            MsgBox("Program error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Binds through the data set's view manager by table name, so the grid follows whatever
    ''' SELECT_JualHead last filled.
    ''' </summary>
    Public Sub DGX_JualHead()
        With DGX
            .DataSource = dsPendingHead.DefaultViewManager
            .DataMember = "MDT_PendingHead"
            .EditMode = DataGridViewEditMode.EditProgrammatically
            ' Me.BackColor comes from the style chosen in Sales_List_Load, which runs before the
            ' first refresh.
            .AlternatingRowsDefaultCellStyle.BackColor = Me.BackColor
        End With
    End Sub
    ''' <summary>
    ''' The delete helpers below all act on the invoice number in column 0 of the selected row, so a
    ''' current row is needed before any of them is called.
    ''' </summary>
    Public Sub DEL_JualHead()
        Dim cmdDELETE As New SqlClient.SqlCommand
        With cmdDELETE
            .Connection = SQL_Conn.Open
            .CommandText = "DELETE FROM JualHead WHERE NoFaktur=@NoFaktur"
            .Parameters.AddWithValue("@NoFaktur", DGX.Item(0, DGX.CurrentRow.Index).Value)
            .ExecuteNonQuery()
        End With
    End Sub
    Public Sub DEL_JualDetail()
        Dim cmdDELETE As New SqlClient.SqlCommand
        With cmdDELETE
            .Connection = SQL_Conn.Open
            .CommandText = "DELETE FROM JualDetail WHERE NoFak=@NoFak"
            .Parameters.AddWithValue("@NoFak", DGX.Item(0, DGX.CurrentRow.Index).Value)
            .ExecuteNonQuery()
        End With
    End Sub
    Public Sub DEL_PendingHead()
        Dim cmdDELETE As New SqlClient.SqlCommand
        With cmdDELETE
            .Connection = SQL_Conn.Open
            .CommandText = "DELETE FROM PendingHead WHERE NoFaktur=@NoFaktur"
            .Parameters.AddWithValue("@NoFaktur", DGX.Item(0, DGX.CurrentRow.Index).Value)
            .ExecuteNonQuery()
        End With
    End Sub
    Public Sub DEL_PendingDetail()
        Dim cmdDELETE As New SqlClient.SqlCommand
        With cmdDELETE
            .Connection = SQL_Conn.Open
            .CommandText = "DELETE FROM PendingDetail WHERE NoFak=@NoFak"
            .Parameters.AddWithValue("@NoFak", DGX.Item(0, DGX.CurrentRow.Index).Value)
            .ExecuteNonQuery()
        End With
    End Sub
    ''' <summary>
    ''' Unlike the other delete helpers, this one catches its own error and closes the connection
    ''' itself.
    ''' </summary>
    Public Sub DEL_Card()
        Dim cmdDELETE As New SqlClient.SqlCommand
        With cmdDELETE
            .Connection = SQL_Conn.Open
            .CommandText = "DELETE FROM CardDetail WHERE NoFaktur=@NoFaktur"
            .Parameters.Clear()
            .Parameters.AddWithValue("@NoFaktur", DGX.Item(0, DGX.CurrentRow.Index).Value)
        End With
        Try
            cmdDELETE.ExecuteNonQuery()
            SQL_Conn.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            SQL_Conn.Close()
        End Try

    End Sub
    ''' <summary>
    ''' The column numbers follow the column order of the PendingHead query result; if the table's
    ''' columns change, these indexes and FORMAT_DGX must change together.
    ''' </summary>
    Public Sub DGX_to_TEXT()
        'Berfungsi memasukan value dari DATAGRIDVIEW ke dalam TEXT(Sales)
        With Sales
            ' Marks the Sales form as editing an existing invoice rather than starting a new one.
            .Jenis_Sales = "Edit"
            .txtNoFak.Text = DGX.Item(0, DGX.CurrentRow.Index).Value
            .lblDate.Text = DGX.Item(1, DGX.CurrentRow.Index).Value
            .txtKode_C.Text = DGX.Item(3, DGX.CurrentRow.Index).Value
            ' "###,##0" groups thousands and always shows at least one digit, so 1234567 becomes
            ' "1,234,567" and 0 becomes "0".
            .txtTotal.Text = Format(CDec(DGX.Item(4, DGX.CurrentRow.Index).Value), "###,##0")
            .txtTotalDisc.Text = Format(CDec(DGX.Item(5, DGX.CurrentRow.Index).Value), "###,##0")
            .txtBayar.Text = Format(CDec(DGX.Item(6, DGX.CurrentRow.Index).Value), "###,##0")
            .txtSisa.Text = Format(CDec(DGX.Item(7, DGX.CurrentRow.Index).Value), "###,##0")
            .txtJurnal_ID.Text = DGX.Item(8, DGX.CurrentRow.Index).Value
            .cboSalesType.Text = DGX.Item(13, DGX.CurrentRow.Index).Value
            .txtKodeDokter.Text = DGX.Item(14, DGX.CurrentRow.Index).Value
        End With
    End Sub
    ''' <summary>
    ''' Copies the selected invoice's detail lines into JualDetailTemp with one INSERT ... SELECT,
    ''' mapping the source column Nama to NamaBrg; Sales.INS_DGX later reads those lines.
    ''' </summary>
    Public Sub Detail_to_DetailTemp()
        cmdJualDetailTemp = New SqlClient.SqlCommand
        With cmdJualDetailTemp
            .Connection = SQL_Conn.Open
            .CommandText = "INSERT INTO JualDetailTemp(NoFak,Idx,TglFak,Jenis,KodeBrg,NamaBrg,HPP,Harga,Discount,Qty,Satuan,SubHPP,SubTotal,SubDiscount,UserID,Lokasi) SELECT NoFak,Idx,TglFak,Jenis,KodeBrg,Nama,HPP,Harga,Discount,Qty,Satuan,SubHPP,SubTotal,SubDiscount,UserID,Lokasi FROM Pending_Detail WHERE NoFak=@NoFak"
            .Parameters.AddWithValue("@NoFak", DGX.Item(0, DGX.CurrentRow.Index).Value)
            ' Reset before executing so a failed insert leaves the flag False and does not keep
            ' the result of an earlier call.
            DetailCopied = False
            Try
                .ExecuteNonQuery()
                DetailCopied = True
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End With
        SQL_Conn.Close()
    End Sub
    ''' <summary>
    ''' Works by column position, so it must run after DGX_JualHead has bound the table; columns 4
    ''' to 7 hold amounts and get right alignment and the same thousands format used in DGX_to_TEXT.
    ''' </summary>
    Public Sub FORMAT_DGX()
        With DGX
            .EditMode = DataGridViewEditMode.EditProgrammatically
            .AlternatingRowsDefaultCellStyle.BackColor = Me.BackColor
            .Columns(0).Width = 85
            .Columns(1).Width = 70
            .Columns(2).Width = 70
            .Columns(3).Width = 70
            .Columns(3).HeaderText = "Cust"
            With .Columns(4)
                .Width = 70
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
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
            .Columns(8).Width = 70
            ' Columns 9 to 14 stay in the grid but are hidden; DGX_to_TEXT still reads columns 13
            ' and 14 from them.
            .Columns(9).Visible = False
            .Columns(10).Visible = False
            .Columns(11).Visible = False
            .Columns(12).Visible = False
            .Columns(13).Visible = False
            .Columns(14).Visible = False

        End With
    End Sub
    ''' <summary>
    ''' The journal helpers key on column 8 of the selected row, the same value DGX_to_TEXT puts
    ''' into txtJurnal_ID.
    ''' </summary>
    Public Sub DELETE_HEAD_JURNAL()
        cmdJurnal_Head = New SqlClient.SqlCommand
        With cmdJurnal_Head
            .Connection = SQL_Conn.Open
            .CommandText = "Delete From Jurnal_Head Where No_Trx=@No_Trx"
            .Parameters.AddWithValue("@No_Trx", DGX.Item(8, DGX.CurrentRow.Index).Value)
            Try
                .ExecuteNonQuery()
                SQL_Conn.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                SQL_Conn.Close()
            End Try
        End With
    End Sub
    Public Sub DELETE_DETAIL_JURNAL()
        cmdJurnal_Detail = New SqlClient.SqlCommand
        With cmdJurnal_Detail
            .Connection = SQL_Conn.Open
            .CommandText = "Delete From Jurnal_Detail Where No_Trx=@No_Trx"
            .Parameters.AddWithValue("@No_Trx", DGX.Item(8, DGX.CurrentRow.Index).Value)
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
    ''' Sets the shared Posted flag that GET_Pending and the Delete key both check before changing
    ''' anything.
    ''' </summary>
    Public Sub CEK_Posted()
        cmdJurnal_Head = New SqlClient.SqlCommand
        With cmdJurnal_Head
            .Connection = SQL_Conn.Open
            .CommandText = "Select (Posted) From Jurnal_Head Where No_Trx=@No_Trx"
            .Parameters.AddWithValue("@No_Trx", DGX.Item(8, DGX.CurrentRow.Index).Value)
            Try
                Reader = cmdJurnal_Head.ExecuteReader
                ' Starts at False, so an invoice with no journal row counts as not posted; with
                ' several matching rows, the last one read wins.
                Posted = False
                While Reader.Read
                    Posted = Reader.GetBoolean(0)
                End While
                SQL_Conn.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                SQL_Conn.Close()
            End Try
        End With
    End Sub
    ''' <summary>
    ''' Loads the first card payment row for the selected invoice into Payment_Card, reading columns
    ''' 1 to 4 by position, and tells Sales whether a card payment exists.
    ''' </summary>
    Public Sub CEK_CARD()
        Dim COMMAND As New SqlClient.SqlCommand
        With COMMAND
            .Connection = SQL_Conn.Open
            .Parameters.AddWithValue("@NoFaktur", DGX.Item(0, DGX.CurrentRow.Index).Value)
            .CommandText = "SELECT * FROM CardDetail WHERE NoFaktur=@NoFaktur"
        End With
        Try
            Reader = COMMAND.ExecuteReader
            If Reader.Read Then
                Sales.CardStatus = True
                With Payment_Card
                    .JenisKartu = Reader.GetValue(1)
                    .Bank = Reader.GetValue(2)
                    .NoKartu = Reader.GetValue(3)
                    .Nominal = Reader.GetValue(4)
                End With
            Else
                Sales.CardStatus = False

            End If

        Catch ex As Exception
            ' Any read error is treated as having no card payment.
            Sales.CardStatus = False
            MessageBox.Show(ex.Message)
        End Try
        SQL_Conn.Close()
    End Sub
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        If Sales_List_State = "From List Customer" Then
            strSQLPendingHead = "Select * From PendingHead WHERE TglFaktur BETWEEN @Dari AND @Sampai And Customer=@Customer Order By NoFaktur"
        Else
            strSQLPendingHead = "Select * From PendingHead WHERE NoFaktur Like @Terminal + '%'  AND TglFaktur BETWEEN @Dari AND @Sampai AND SalesType='POS' Order By NoFaktur"
        End If
        ' The order matters: the query text is chosen first, then the data is loaded, then bound,
        ' and formatting comes last because it needs the bound columns.
        SELECT_JualHead()
        DGX_JualHead()
        FORMAT_DGX()
        DGX.Focus()
        DGX.Focus()
    End Sub
    ''' <summary>
    ''' The selected row must exist, because both the posted check and the copies read it.
    ''' </summary>
    Public Sub GET_Pending()
        ' A posted journal blocks editing, and in that case nothing is copied or deleted.
        Call CEK_Posted()
        If Posted = True Then
            MsgBox("Transaksi Sudah Ditutup. Perubahan tidak dapat dilakukan.", MsgBoxStyle.Information)
        Else
            ' The header goes into Sales before the detail copy; if the copy then fails, Sales
            ' keeps the header fields but is not shown.
            DGX_to_TEXT()
            Detail_to_DetailTemp()
            If Not DetailCopied Then Exit Sub
            With Sales
                .Pending = True
                .Show()
                ' These calls rely on the header fields and the temp detail lines just filled; the
                ' goods and services subtotals are computed only when the Usaha_Jasa setting is
                ' on.
                .CEK_Customer()
                .INS_DGX()
                .SUM_DB()
                If My.Settings.Usaha_Jasa = True Then
                    .SUM_BRG()
                    .SUM_JASA()
                End If
                .SUM_NonBKP()
                .BayarToolStripMenuItem.Enabled = True
                .CardPaymentToolStripMenuItem.Enabled = True
            End With
            ' The pending rows are removed only after Sales holds the data, so the sale now lives
            ' only in the Sales form and the temp table.
            Call DEL_PendingDetail()
            Call DEL_PendingHead()
            ' Reads CardDetail by the same invoice number, which the pending deletes above leave
            ' in place, and runs while the selected row still exists, before this form closes.
            CEK_CARD()
            Me.Close()
        End If
    End Sub
    Private Sub DGX_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGX.CellDoubleClick
        ' Double-clicking a header or an empty area with no current row does nothing.
        If DGX.CurrentRow IsNot Nothing Then GET_Pending()
    End Sub
    Private Sub DGX_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGX.KeyDown
        ' An empty grid ignores both keys, since every path below reads the current row.
        If DGX.RowCount > 0 Then
            If e.KeyCode = Keys.Delete Then
                Call CEK_Posted()
                If Posted = True Then
                    MsgBox("Transaksi Sudah Ditutup. Perubahan tidak dapat dilakukan.", MsgBoxStyle.Information)
                Else
                    Msg = MsgBox("Apakah Anda Yakin Akan Menghapus Transaksi Pending Nomor " & DGX.Item(0, DGX.CurrentRow.Index).Value & "?", MsgBoxStyle.YesNo, "Confirm")
                    If Msg = vbYes Then
                        ' Detail rows are deleted before their heads for both the sale and the
                        ' pending tables, then the card rows, then the journal detail and head,
                        ' all for the same selected row, before the list is reloaded.
                        Call DEL_JualDetail()
                        Call DEL_JualHead()
                        Call DEL_PendingDetail()
                        Call DEL_PendingHead()
                        Call DEL_Card()
                        Call DELETE_DETAIL_JURNAL()
                        Call DELETE_HEAD_JURNAL()
                        ' Reruns the whole refresh so the deleted invoice disappears from the
                        ' grid.
                        btnRefresh.PerformClick()
                    Else : Exit Sub
                    End If
                End If
            ElseIf e.KeyCode = Keys.Enter Then
                ' Enter reopens the selected pending sale, the same as a double-click.
                Call GET_Pending()
            End If
        End If
    End Sub
    Private Sub Sales_List_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The Style number picks the back color, which DGX_JualHead reuses for alternating grid
        ' rows, so it is set before the first refresh.
        StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek
        If My.Settings.Style = 0 Then Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(247, Byte), Integer))
        If My.Settings.Style = 1 Then Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(202, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(214, Byte), Integer))
        If My.Settings.Style = 2 Then Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(125, Byte), Integer), CType(CType(125, Byte), Integer))
        If My.Settings.Style = 3 Then Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(250, Byte), Integer))
        If My.Settings.Style = 4 Then Me.BackColor = System.Drawing.Color.WhiteSmoke
        If My.Settings.Style = 5 Then Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(238, Byte), Integer))
        If My.Settings.Style = 6 Then Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        If My.Settings.Style = 7 Then Me.BackColor = System.Drawing.Color.WhiteSmoke
        If My.Settings.Style = 8 Then Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(226, Byte), Integer))
        If My.Settings.Style = 9 Then Me.BackColor = System.Drawing.Color.White
        ' Theme names that match none of these branches leave the background image unchanged.
        If My.Settings.Theme = "Silver" Then
            BackgroundImage = My.Resources.Silver : BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Light Blue" Then
            BackgroundImage = My.Resources.Light_Blue : BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Green Doted" Then
            BackgroundImage = My.Resources.Green_Doted : BackgroundImageLayout = ImageLayout.Tile
        ElseIf My.Settings.Theme = "Pink" Then
            BackgroundImage = My.Resources.Pink : BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Yellow" Then
            BackgroundImage = My.Resources.Yellow : BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Violet" Then
            BackgroundImage = My.Resources.Violet : BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "None" Then
            BackgroundImage = Nothing
        End If
        ' Both pickers start at today, so the first list shows only today's pending sales.
        dtDari.Text = Date.Today.Date
        dtSampai.Text = Date.Today.Date
        btnRefresh.PerformClick()
        btnRefresh.PerformClick()
        DGX.Focus()
        DGX.Focus()
    End Sub


    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
        ' Runs after Close, and only in terminal mode, so the Sales form is reset when the list
        ' was opened from the POS screen rather than from the customer list.
        If Sales_List_State <> "From List Customer" Then Sales.FIRST_LOAD()
    End Sub


End Class
