''' <summary>
''' Lists purchase headers from Beli_Head in a grid for a date range and lets the user open one for
''' editing, delete it, or hand its values back to the form that opened the list. btnRefresh_Click
''' builds strSQLBeliHead from Purchase_State and the two date pickers, then SELECT_BeliHead fills
''' the shared dataset, DGX_BeliHead binds it and FORMAT_DGX styles it. Editing and deleting both
''' call CEK_Posted first, which sets the shared Posted flag. Most helpers key on the current grid
''' row: column 0 is matched against NoFaktur/NoFak and hidden column 9 against No_Trx, so a row
''' must be current when they run.
''' </summary>
Public Class Purchase_List
    ''' <summary>
    ''' Set by the caller before the list is shown. "From List Supplier", "From Hutang" and "From
    ''' Purchase_Return" limit the query to one supplier and change what a double-click does. Any
    ''' other value, including Nothing, lists every supplier, and a double-click then opens the
    ''' invoice for editing.
    ''' </summary>
    Public Purchase_State As String
    ''' <summary>
    ''' Runs whatever strSQLBeliHead holds, so btnRefresh_Click must set it first. Clearing
    ''' dsBeliHead before Fill matters because Fill appends rows, so each refresh would otherwise
    ''' add its rows to the previous ones.
    ''' </summary>
    Public Sub SELECT_BeliHead()
        Try
            cmdBeliHead = New SqlClient.SqlCommand
            With cmdBeliHead
                .Connection = SQL_Conn.Open
                .CommandType = CommandType.Text
                .CommandText = strSQLBeliHead
            End With
            'create data adapter object
            daBeliHead = New SqlClient.SqlDataAdapter(cmdBeliHead)
            dsBeliHead.Clear()
            'using data adapter's fill method
            daBeliHead.Fill(dsBeliHead, "MDT_BeliHead")
            SQL_Conn.Close()
            dtBeliHead = dsBeliHead.Tables("MDT_BeliHead")
        Catch ex As Exception
            MsgBox("Program error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' The DataMember must be the same table name that SELECT_BeliHead passes to Fill, or the grid
    ''' binds to nothing.
    ''' </summary>
    Public Sub DGX_BeliHead()
        With DGX
            .DataSource = dsBeliHead.DefaultViewManager
            .DataMember = "MDT_BeliHead"
        End With
    End Sub
    ''' <summary>
    ''' Removes the header whose NoFaktur equals column 0 of the current row. DGX_KeyDown calls it
    ''' after DEL_BeliDetail.
    ''' </summary>
    Public Sub DEL_BeliHead()
        Dim cmdDelete As New SqlClient.SqlCommand
        With cmdDelete
            .Connection = SQL_Conn.Open
            .CommandText = "DELETE FROM BeliHead WHERE NoFaktur=@NoFaktur"
            .Parameters.Clear()
            .Parameters.AddWithValue("@NoFaktur", DGX(0, DGX.CurrentRow.Index).Value)
        End With
        Try
            cmdDelete.ExecuteNonQuery()
            SQL_Conn.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Removes every BeliDetail line whose NoFak equals column 0 of the current row. The delete
    ''' sequence runs it before the header delete, so the lines go before their header.
    ''' </summary>
    Public Sub DEL_BeliDetail()
        Dim cmdDelete As New SqlClient.SqlCommand
        With cmdDelete
            .Connection = SQL_Conn.Open
            .CommandText = "DELETE FROM BeliDetail WHERE NoFak=@NoFak"
            .Parameters.Clear()
            .Parameters.AddWithValue("@NoFak", DGX(0, DGX.CurrentRow.Index).Value)
        End With
        Try
            cmdDelete.ExecuteNonQuery()
            SQL_Conn.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Copies the current row into the Purchase form and switches that form to "Edit". The column
    ''' indexes follow Beli_Head's column order from Select *, so they change if the table's columns
    ''' are reordered.
    ''' </summary>
    Public Sub DGX_to_TEXT()
        With Purchase
            .Jenis_Purchase = "Edit"
            .txtNoFak.Text = DGX(0, DGX.CurrentRow.Index).Value
            .dtTanggal.Text = DGX(1, DGX.CurrentRow.Index).Value
            .txtJT.Text = DGX(2, DGX.CurrentRow.Index).Value
            ' Gives the whole-day count from column 1 to column 2. For example, dates thirty days
            ' apart give 30, and an end date before the start date gives a negative number.
            .txtJW.Text = DateDiff(DateInterval.Day, DGX(1, DGX.CurrentRow.Index).Value, DGX(2, DGX.CurrentRow.Index).Value)
            .txtKode_S.Text = DGX(3, DGX.CurrentRow.Index).Value
            ' The "###,##0" format shows whole numbers with group separators, so a value of 1234.6
            ' appears as "1,235".
            .txtTotal.Text = Format(CDec(DGX(5, DGX.CurrentRow.Index).Value), "###,##0")
            .txtTotalDisc.Text = Format(CDec(DGX(6, DGX.CurrentRow.Index).Value), "###,##0")
            .txtBayar.Text = Format(CDec(DGX(7, DGX.CurrentRow.Index).Value), "###,##0")
            .txtSisa.Text = Format(CDec(DGX(8, DGX.CurrentRow.Index).Value), "###,##0")
            ' Computed as column 5 minus column 6. For example, 1,250,000 less 50,000 shows
            ' "1,200,000".
            .txtGrandTotal.Text = Format(CDec(DGX(5, DGX.CurrentRow.Index).Value - DGX(6, DGX.CurrentRow.Index).Value), "###,##0")
            .txtJurnal_ID.Text = DGX(9, DGX.CurrentRow.Index).Value
            .cboPPN.Text = DGX(12, DGX.CurrentRow.Index).Value
            .txtDiscAkhir.Text = Format(CDec(DGX(13, DGX.CurrentRow.Index).Value), "###,##0")
        End With
    End Sub
    ''' <summary>
    ''' Copies the selected invoice's lines from Beli_Detail into BeliDetailTemp for the Purchase
    ''' form to work on. DISTINCT collapses identical source rows. Rows already in BeliDetailTemp
    ''' for the same NoFak are left as they are.
    ''' </summary>
    Public Sub Detail_to_DetailTemp()
        cmdBeliDetailTemp = New SqlClient.SqlCommand
        With cmdBeliDetailTemp
            .Connection = SQL_Conn.Open
            .CommandText = "INSERT INTO BeliDetailTemp(NoFak,Idx,TglFak,KodeBrg,NamaBrg,HPP,Discount,Qty,Satuan,SubTotal,SubDiscount,UserID,Lokasi) SELECT Distinct NoFak,Idx,TglFak,KodeBrg,Nama,HPP,Discount,Qty,Satuan,SubTotal,SubDiscount,UserID,Lokasi FROM Beli_Detail WHERE NoFak=@NoFak"
            .Parameters.AddWithValue("@NoFak", DGX(0, DGX.CurrentRow.Index).Value)
        End With
        Try
            cmdBeliDetailTemp.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub
    ''' <summary>
    ''' Styles the grid by column position, so it must run after DGX_BeliHead has bound the table,
    ''' and Beli_Head must supply at least 14 columns. Columns 3 and 9 are hidden but still hold
    ''' values other methods read. Column 3 supplies txtKode_S, and column 9 is the No_Trx key.
    ''' </summary>
    Public Sub FORMAT_DGX()
        With DGX
            ' EditProgrammatically stops users typing into cells. Changes go through the Purchase
            ' form instead.
            .EditMode = DataGridViewEditMode.EditProgrammatically
            .AlternatingRowsDefaultCellStyle.BackColor = Me.BackColor
            .Columns(0).Width = 80
            .Columns(1).Width = 60
            .Columns(2).Width = 60
            .Columns(3).Visible = False
            .Columns(4).Width = 100
            .Columns(4).HeaderText = "Supplier"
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
                .Width = 80
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
            With .Columns(8)
                .Width = 80
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
            .Columns(9).Visible = False
            .Columns(10).Width = 40
            With .Columns(11)
                .Width = 80
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
            .Columns(12).Width = 80
            With .Columns(13) 'Discount Akhir
                .Width = 70
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
                ' This moves column 13 on screen only. Its index stays 13, so reads such as
                ' DGX(13, …) still get the same value.
                .DisplayIndex = 7
            End With
        End With
    End Sub
    ''' <summary>
    ''' Sets the shared Posted flag from the Jurnal_Head row whose No_Trx equals hidden column 9.
    ''' Callers read Posted right after this call to decide whether the row may be changed.
    ''' </summary>
    Public Sub CEK_Posted()
        cmdJurnal_Head = New SqlClient.SqlCommand
        With cmdJurnal_Head
            .Connection = SQL_Conn.Open
            .CommandText = "Select (Posted) From Jurnal_Head Where No_Trx=@No_Trx"
            .Parameters.AddWithValue("@No_Trx", DGX(9, DGX.CurrentRow.Index).Value)
        End With
        Try
            ' Reset before reading so a value left from an earlier check cannot decide this one.
            Posted = False
            Reader = cmdJurnal_Head.ExecuteReader
            While Reader.Read
                ' With several matching rows, the last one read wins. If no Jurnal_Head row
                ' matches, Posted stays False.
                Posted = Reader.GetBoolean(0)
            End While
            SQL_Conn.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Deletes the journal header keyed by column 9. It runs last in the delete sequence, after its
    ''' detail rows.
    ''' </summary>
    Public Sub DELETE_HEAD_JURNAL()
        cmdJurnal_Head = New SqlClient.SqlCommand
        With cmdJurnal_Head
            .Connection = SQL_Conn.Open
            .CommandText = "Delete From Jurnal_Head Where No_Trx=@No_Trx"
            .Parameters.AddWithValue("@No_Trx", DGX(9, DGX.CurrentRow.Index).Value)
        End With
        Try
            cmdJurnal_Head.ExecuteNonQuery()
            SQL_Conn.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Deletes every journal detail row whose No_Trx equals column 9 of the current row.
    ''' </summary>
    Public Sub DELETE_DETAIL_JURNAL()
        cmdJurnal_Detail = New SqlClient.SqlCommand
        With cmdJurnal_Detail
            .Connection = SQL_Conn.Open
            .CommandText = "Delete From Jurnal_Detail Where No_Trx=@No_Trx"
            .Parameters.AddWithValue("@No_Trx", DGX(9, DGX.CurrentRow.Index).Value)
        End With
        Try
            cmdJurnal_Detail.ExecuteNonQuery()
            SQL_Conn.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Each branch filters TglFaktur between the two pickers, both at 00:00:00. On the end day,
    ''' only rows stamped exactly midnight match. For example, an end date of the 15th includes 15th
    ''' 00:00 but not 15th 09:30. Doubling single quotes keeps a supplier code that contains '
    ''' inside its SQL string literal. The "From Hutang" branch also requires Lunas=0.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        If Purchase_State = "From List Supplier" Then
            strSQLBeliHead = "Select * From Beli_Head Where TglFaktur BETWEEN '" & Format(dtDari.Value, "yyyy-MM-dd") & "T00:00:00' AND '" & Format(dtSampai.Value, "yyyy-MM-dd") & "T00:00:00' AND Supplier='" & Replace(Supplier_List.Kode_S, "'", "''") & "' Order By NoFaktur"
        ElseIf Purchase_State = "From Hutang" Then
            strSQLBeliHead = "Select * From Beli_Head Where TglFaktur BETWEEN '" & Format(dtDari.Value, "yyyy-MM-dd") & "T00:00:00' AND '" & Format(dtSampai.Value, "yyyy-MM-dd") & "T00:00:00' AND Supplier='" & Replace(Hutang_Faktur.txtKode_S.Text, "'", "''") & "' AND Lunas=0 Order By NoFaktur"
        ElseIf Purchase_State = "From Purchase_Return" Then
            strSQLBeliHead = "Select * From Beli_Head Where TglFaktur BETWEEN '" & Format(dtDari.Value, "yyyy-MM-dd") & "T00:00:00' AND '" & Format(dtSampai.Value, "yyyy-MM-dd") & "T00:00:00' AND Supplier='" & Replace(Purchase_Return.txtKode_S.Text, "'", "''") & "' Order By NoFaktur"
        Else
            strSQLBeliHead = "Select * From Beli_Head Where TglFaktur BETWEEN '" & Format(dtDari.Value, "yyyy-MM-dd") & "T00:00:00' AND '" & Format(dtSampai.Value, "yyyy-MM-dd") & "T00:00:00' Order By NoFaktur"
        End If
        ' The order is fill, then bind, then format. FORMAT_DGX indexes columns that exist only
        ' after binding.
        SELECT_BeliHead()
        DGX_BeliHead()
        FORMAT_DGX()
    End Sub

    ''' <summary>
    ''' For the two lookup states, this returns column 0 and column 11 to the calling form and
    ''' closes the list. Otherwise, editing needs Editing True and Posted False. The Purchase form
    ''' is then filled, its detail lines are copied to BeliDetailTemp, and the form is shown before
    ''' INS_DGX and SUM_DB run on it.
    ''' </summary>
    Private Sub DGX_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGX.CellDoubleClick
        ' A double-click on the header area or an empty grid leaves no current row, and every
        ' branch below reads CurrentRow.Index.
        If DGX.CurrentRow Is Nothing Then Exit Sub
        If Purchase_State = "From Hutang" Then
            With Hutang_Faktur
                .txtNoFakBeli.Text = DGX(0, DGX.CurrentRow.Index).Value
                ' The same column 11 value goes both to the editable field and to Sisa_Awal, so
                ' the caller keeps the starting amount even after the user changes the field.
                .txtNominal.Text = DGX(11, DGX.CurrentRow.Index).Value
                .Sisa_Awal = DGX(11, DGX.CurrentRow.Index).Value
                .txtNominal.Select()
            End With
            Me.Close()
        ElseIf Purchase_State = "From Purchase_Return" Then
            With Purchase_Return
                .txtNoFakBeli.Text = DGX(0, DGX.CurrentRow.Index).Value
                .Sisa_Faktur = DGX(11, DGX.CurrentRow.Index).Value
                .txtKodeBrg.Select()
            End With
            Me.Close()
        Else
            If Editing = True Then
                CEK_Posted()
                If Posted = True Then
                    MsgBox("Transaksi Sudah Ditutup. Perubahan tidak dapat dilakukan.", MsgBoxStyle.Information)
                Else
                    With Purchase
                        .btnSimpan.Enabled = True
                    End With
                    DGX_to_TEXT()
                    Detail_to_DetailTemp()
                    Purchase.Show()
                    Purchase.MdiParent = MDI_Parent
                    Purchase.INS_DGX()
                    Purchase.SUM_DB()
                End If
            Else
                MsgBox("Anda Tidak Memiliki Hak Untuk Melakukan Perubahan Data.", MsgBoxStyle.Exclamation)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only the Delete key acts. It needs the same Editing and Posted checks as editing, plus a Yes
    ''' answer.
    ''' </summary>
    Private Sub DGX_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGX.KeyDown
        If e.KeyCode = Keys.Delete Then
            If Editing = True Then
                CEK_Posted()
                If Posted = True Then
                    MsgBox("Transaksi Sudah Ditutup. Perubahan tidak dapat dilakukan.", MsgBoxStyle.Information)
                Else
                    Msg = MsgBox("Apakah Anda Yakin Akan Menghapus Transaksi Pembelian Nomor " & DGX(0, DGX.CurrentRow.Index).Value & "?", MsgBoxStyle.YesNo, "Confirm")
                    If Msg = vbYes Then
                        ' Each delete opens and closes its own connection and reports its own
                        ' error, so a failure in one does not stop the steps after it.
                        DEL_BeliDetail()
                        DEL_BeliHead()
                        DELETE_DETAIL_JURNAL()
                        DELETE_HEAD_JURNAL()
                        ' Reloads the list with the current state and dates, so the deleted
                        ' invoice disappears from the grid.
                        btnRefresh.PerformClick()
                    End If
                End If
            Else
                MsgBox("Anda Tidak Memiliki Hak Untuk Melakukan Penghapusan Data.", MsgBoxStyle.Exclamation)
            End If
        End If
    End Sub

    Private Sub Purchase_List_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Caps the form height at the parent's height minus the ribbon, the status strip and 30
        ' pixels. For example, a parent of 800 with a ribbon of 150 and a status strip of 22 gives
        ' at most 598.
        If Me.Size.Height > MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30 Then
            Me.Size = New Size(Me.Width, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30)
        End If
        StyleManager.ManagerStyle = CType(My.Settings.Style, DevComponents.DotNetBar.eStyle)
        Me.Icon = My.Resources.Apotek
        ' Style values 0 to 9 each pick a back colour. Any other value keeps the designer colour.
        ' FORMAT_DGX reuses this colour for alternating rows.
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
        ' A theme name not listed here leaves the current background image unchanged.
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
        ' These shared values are set from today's month as "MM" and year as "yyyy".
        Bulan = Format(Date.Today, "MM")
        Tahun = Format(Date.Today, "yyyy")
        ' Starts the range at day 01 of the current month.
        dtDari.Value = New Date(Date.Today.Year, Date.Today.Month, 1)
        ' The end date is set last, to today, and the refresh then shows the current month up to
        ' today on opening.
        dtSampai.Text = Date.Today
        btnRefresh.PerformClick()
    End Sub

    ''' <summary>
    ''' Opens the Purchase form in "New" mode instead of loading a selected row.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Purchase.Jenis_Purchase = "New"
        Purchase.txtKode_S.Text = "000"
        Purchase.Show()
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Any item clicked in this menu acts as the New button, whichever item it is.
    ''' </summary>
    Private Sub Menu_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles Menu.ItemClicked
        btnNew.PerformClick()
    End Sub
End Class
