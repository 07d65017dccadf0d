' Lists sales heads from Jual_Head in the grid DGX for a date range and acts on the selected row.
' A query string is built into the shared strSQLJualHead, then SELECT_JualHead fills dsJualHead,
' DGX_JualHead binds it and FORMAT_DGX lays out the columns, in that order, because the layout
' needs the bound columns to exist. Opening a row with a double-click or Enter goes through
' GET_CODE, which refuses posted journals, copies the row and its details into the Sales form and
' the JualDetailTemp table, then closes this form. Pressing Delete, when Editing allows it, writes
' History rows and then deletes the invoice's detail, head, card and journal rows. The database
' methods take their keys from DGX.CurrentRow: the invoice number in column 0 and the journal
' number in column 9.
Imports System.Data.SqlClient

Public Class Sales_List

    ''' <summary>
    ''' Picks the behaviour: "From List Customer" filters by Customer_List.Kode_C and drops the POS
    ''' filter; "From Sales" lets GET_CODE open a row for editing; any other value makes GET_CODE
    ''' only show a message.
    ''' </summary>
    Public Sales_List_State As String
    Public Sales_List_User As String
    ''' <summary>
    ''' Set by DEL_JualDetailTemp and read by GET_CODE, which stops before copying details when
    ''' clearing the staging rows failed.
    ''' </summary>
    Private TempCleared As Boolean

    ''' <summary>
    ''' Runs whatever strSQLJualHead holds, so a caller must set it first. The dataset is cleared
    ''' before the fill so that rows from the previous query don't pile up. dtJualHead is reassigned
    ''' only after a successful fill.
    ''' </summary>
    Public Sub SELECT_JualHead()
        Try
            cmdJualHead = New SqlClient.SqlCommand
            With cmdJualHead
                .Connection = SQL_Conn.Open
                .CommandType = CommandType.Text
                .CommandText = strSQLJualHead
            End With
            daJualHead = New SqlClient.SqlDataAdapter(cmdJualHead)
            dsJualHead.Clear()
            daJualHead.Fill(dsJualHead, "MDT_JualHead")
            SQL_Conn.Close()
            dtJualHead = dsJualHead.Tables("MDT_JualHead")
        Catch ex As Exception
            MsgBox("Program error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub

    Public Sub DGX_JualHead()
        With DGX
            ' The DataMember must match the table name used in SELECT_JualHead's Fill, or the grid
            ' binds nothing.
            .DataSource = dsJualHead.DefaultViewManager
            .DataMember = "MDT_JualHead"
            .EditMode = DataGridViewEditMode.EditProgrammatically
            .AlternatingRowsDefaultCellStyle.BackColor = Me.BackColor
        End With
    End Sub

    ''' <summary>
    ''' Deletes the head row whose NoFaktur equals column 0 of the current grid row, so a row must
    ''' be selected.
    ''' </summary>
    Public Sub DEL_JualHead()
        Dim cmdDeleteHead As New SqlCommand
        With cmdDeleteHead
            .Connection = SQL_Conn.Open
            .CommandText = "DELETE FROM JualHead WHERE NoFaktur=@NoFaktur"
            .Parameters.Clear()
            .Parameters.AddWithValue("@NoFaktur", DGX.Item(0, DGX.CurrentRow.Index).Value)
        End With
        Try
            cmdDeleteHead.ExecuteNonQuery()
            SQL_Conn.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Same key as DEL_JualHead, but this table names the invoice column NoFak.
    ''' </summary>
    Public Sub DEL_JualDetail()
        Dim cmdDeleteDetail As New SqlCommand
        With cmdDeleteDetail
            .Connection = SQL_Conn.Open
            .CommandText = "DELETE FROM JualDetail WHERE NoFak=@NoFak"
            .Parameters.Clear()
            .Parameters.AddWithValue("@NoFak", DGX.Item(0, DGX.CurrentRow.Index).Value)
        End With
        Try
            cmdDeleteDetail.ExecuteNonQuery()
            SQL_Conn.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub

    Public Sub DEL_Card()
        Dim cmdDeleteCard As New SqlCommand
        With cmdDeleteCard
            .Connection = SQL_Conn.Open
            .CommandText = "DELETE FROM CardDetail WHERE NoFaktur=@NoFaktur"
            .Parameters.Clear()
            .Parameters.AddWithValue("@NoFaktur", DGX.Item(0, DGX.CurrentRow.Index).Value)
        End With
        Try
            cmdDeleteCard.ExecuteNonQuery()
            SQL_Conn.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Copies the selected row into Sales by column position, so Jual_Head's column order must
    ''' match these indexes. Columns 14 and 15 are read even though FORMAT_DGX hides them. The
    ''' amounts are shown with group separators, e.g. 1500000 becomes "1,500,000" under a culture
    ''' that uses comma separators.
    ''' </summary>
    Public Sub DGX_to_TEXT()
        With Sales
            ' Marks the Sales form as editing an existing invoice.
            .Jenis_Sales = "Edit"
            .txtNoFak.Text = DGX.Item(0, DGX.CurrentRow.Index).Value
            .lblDate.Text = DGX.Item(1, DGX.CurrentRow.Index).Value
            .txtKode_C.Text = DGX.Item(3, DGX.CurrentRow.Index).Value
            .txtTotal.Text = Format(CDec(DGX.Item(5, DGX.CurrentRow.Index).Value), "###,##0")
            .txtTotalDisc.Text = Format(CDec(DGX.Item(6, DGX.CurrentRow.Index).Value), "###,##0")
            .txtBayar.Text = Format(CDec(DGX.Item(7, DGX.CurrentRow.Index).Value), "###,##0")
            .txtSisa.Text = Format(CDec(DGX.Item(8, DGX.CurrentRow.Index).Value), "###,##0")
            .txtJurnal_ID.Text = DGX.Item(9, DGX.CurrentRow.Index).Value
            .cboSalesType.Text = DGX.Item(14, DGX.CurrentRow.Index).Value
            .txtKodeDokter.Text = DGX.Item(15, DGX.CurrentRow.Index).Value
        End With
    End Sub

    ''' <summary>
    ''' Clears the staging rows for this invoice and records in TempCleared whether that worked.
    ''' </summary>
    Public Sub DEL_JualDetailTemp()
        cmdJualDetailTemp = New SqlCommand
        With cmdJualDetailTemp
            .Connection = SQL_Conn.Open
            .CommandText = "DELETE FROM JualDetailTemp WHERE NoFak=@NoFak"
            .Parameters.AddWithValue("@NoFak", DGX.Item(0, DGX.CurrentRow.Index).Value)
            ' Any failure here is shown, and the load stops.
            Try
                .ExecuteNonQuery()
                TempCleared = True
            Catch ex As Exception
                TempCleared = False
                MessageBox.Show(ex.Message)
            End Try
        End With
        SQL_Conn.Close()
    End Sub

    ''' <summary>
    ''' Copies the invoice's detail rows into the staging table. DISTINCT collapses fully identical
    ''' rows, and the source column Nama lands in NamaBrg. GET_CODE calls this right after
    ''' DEL_JualDetailTemp, so no staging rows for the invoice are left when the copy starts.
    ''' </summary>
    Public Sub Detail_to_DetailTemp()
        cmdJualDetailTemp = New SqlCommand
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
    ''' Needs at least 16 bound columns. Column 3 (customer code) is hidden while column 4 shows the
    ''' customer name, and columns 10 to 15 stay in the row for DGX_to_TEXT but are hidden.
    ''' </summary>
    Public Sub FORMAT_DGX()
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
                ' Shows amounts with group separators, e.g. 25000 displays as "25,000".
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
            .Columns(12).Visible = False
            .Columns(13).Visible = False
            .Columns(14).Visible = False
            .Columns(15).Visible = False
        End With
    End Sub

    ''' <summary>
    ''' Deletes the journal head keyed by column 9, the same value DGX_to_TEXT puts in txtJurnal_ID.
    ''' DGX_KeyDown calls this after DELETE_DETAIL_JURNAL.
    ''' </summary>
    Public Sub DELETE_HEAD_JURNAL()
        cmdJurnal_Head = New SqlCommand
        With cmdJurnal_Head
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

    Public Sub DELETE_DETAIL_JURNAL()
        cmdJurnal_Detail = New SqlCommand
        With cmdJurnal_Detail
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
    ''' If no journal row matches, Posted is False. With several rows, the last
    ''' one read wins.
    ''' </summary>
    Public Sub CEK_Posted()
        cmdJurnal_Head = New SqlCommand
        With cmdJurnal_Head
            .Connection = SQL_Conn.Open
            .CommandText = "Select (Posted) From Jurnal_Head Where No_Trx=@No_Trx"
            .Parameters.AddWithValue("@No_Trx", DGX.Item(9, DGX.CurrentRow.Index).Value)
            Try
                ' Reset before reading so that a True left over from a previously checked row does
                ' not block this one.
                Posted = False
                Reader = cmdJurnal_Head.ExecuteReader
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
    ''' Only the first card row is read, with columns 1 to 4 taken by position. If an error is
    ''' raised, CardStatus is set to False.
    ''' </summary>
    Public Sub CEK_CARD()
        Dim cmdCekCard As New SqlClient.SqlCommand

        With cmdCekCard
            .Connection = SQL_Conn.Open
            .Parameters.AddWithValue("@NoFaktur", DGX.Item(0, DGX.CurrentRow.Index).Value)
            .CommandText = "SELECT * FROM CardDetail WHERE NoFaktur=@NoFaktur"
        End With
        Try
            Reader = cmdCekCard.ExecuteReader
            ' A card row marks the sale as card-paid and preloads Payment_Card, so the Sales form
            ' can show the earlier card payment.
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
            Sales.CardStatus = False
            MessageBox.Show(ex.Message)
        End Try
        SQL_Conn.Close()
    End Sub

    ''' <summary>
    ''' Opens the selected invoice in the Sales form, but only for "From Sales" and only when its
    ''' journal is not posted.
    ''' </summary>
    Public Sub GET_CODE()
        ' Posted is checked first, so a closed transaction is never copied into the staging table
        ' or the form.
        CEK_Posted()
        If Posted = True Then
            MsgBox("Transaksi Sudah Ditutup. Perubahan tidak dapat dilakukan.", MsgBoxStyle.Information)
            Exit Sub
        End If
        If Sales_List_State = "From Sales" Then
            DEL_JualDetailTemp()
            ' Stops if the old staging rows could not be removed, so the copy below never adds to
            ' stale rows.
            If Not TempCleared Then Exit Sub
            ' Sales' fields are filled before Sales is shown and before its CEK_Customer, INS_DGX
            ' and SUM_ routines run.
            DGX_to_TEXT()
            Detail_to_DetailTemp()
            With Sales
                .Show()
                .CEK_Customer()
                .INS_DGX()
                .SUM_DB()
                ' SUM_BRG and SUM_JASA run only when the Usaha_Jasa setting is on.
                If My.Settings.Usaha_Jasa Then
                    .SUM_BRG()
                    .SUM_JASA()
                End If
                .SUM_NonBKP()
                .BayarToolStripMenuItem.Enabled = True
                .CardPaymentToolStripMenuItem.Enabled = True
            End With
            Me.Close()
            CEK_CARD()
            ' Without Editing rights the invoice opens read-only: the grid is edited only
            ' programmatically and item and customer entry is disabled. With rights, grid cells
            ' edit on enter.
            If Editing = False Then
                With Sales
                    .DGX.EditMode = DataGridViewEditMode.EditProgrammatically
                    .txtKode_C.Enabled = False
                    .btnCari.Enabled = False
                    .btnBrowse.Enabled = False
                    .btnPending.Enabled = False
                    .txtKodeBarang.Enabled = False
                    .txtNamaBarang.Enabled = False
                    .btnCariBarang.Enabled = False
                    .txtQty.Enabled = False
                    .txtHarga.Enabled = False
                    .txtDisc.Enabled = False
                    .txtDisc2.Enabled = False
                End With
            Else
                With Sales
                    .DGX.EditMode = DataGridViewEditMode.EditOnEnter
                End With
            End If
        Else
            MsgBox("Untuk melakukan perubahan terhadap transaksi ini, bukalah transaksi Penjualan, kemudian Klik 'Browse Transaksi'", MsgBoxStyle.Information)
        End If
    End Sub

    ''' <summary>
    ''' Reads the invoice's detail rows ordered by Idx and writes one History row per detail row,
    ''' e.g. three detail rows give three inserts. The invoice date and customer name come from grid
    ''' columns 1 and 4, and the time comes from the current clock.
    ''' </summary>
    Public Sub INS_MANY_History()
        Dim data_set As New DataSet
        Dim tabel As New DataTable
        Dim cmdInsert_History As New SqlClient.SqlCommand
        Dim cmdInsert_Temp As SqlClient.SqlCommand
        Dim dataAdapter_History As SqlClient.SqlDataAdapter
        Try
            cmdInsert_Temp = New SqlClient.SqlCommand
            With cmdInsert_Temp
                .Connection = SQL_Conn.Open
                .CommandType = CommandType.Text
                .CommandText = "Select * From Jual_Detail Where NoFak=@NoFak Order By Idx"
                .Parameters.AddWithValue("@NoFak", DGX.Item(0, DGX.CurrentRow.Index).Value)
            End With
            dataAdapter_History = New SqlClient.SqlDataAdapter(cmdInsert_Temp)
            data_set.Clear()
            dataAdapter_History.Fill(data_set, "MDT_Temp")
            tabel = data_set.Tables("MDT_Temp")
            For Each BRS As DataRow In tabel.Rows
                ' Keeps the form responsive while the rows are inserted one at a time.
                Application.DoEvents()
                With cmdInsert_History
                    .Connection = SQL_Conn.Open
                    ' The INSERT lists no columns, so the History table's column order must match
                    ' this values list.
                    .CommandText = "Insert INTO History Values(@NoFak,@Idx,@TglFak,@Jam,@Customer,@KodeBrg,@NamaBrg,@Harga,@Discount,@Qty,@UserID)"
                    ' The same command is reused on every pass, so the parameters from the
                    ' previous row must be removed.
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@NoFak", BRS(0))
                    .Parameters.AddWithValue("@Idx", BRS(1))
                    .Parameters.AddWithValue("@TglFak", DGX.Item(1, DGX.CurrentRow.Index).Value)
                    .Parameters.AddWithValue("@Jam", FormatDateTime(Now, DateFormat.ShortTime))
                    .Parameters.AddWithValue("@Customer", DGX.Item(4, DGX.CurrentRow.Index).Value)
                    ' Detail fields are taken by position: 3 is the item code, 4 the name, and 6
                    ' to 8 the price, discount and quantity.
                    .Parameters.AddWithValue("@KodeBrg", BRS(3))
                    .Parameters.AddWithValue("@NamaBrg", BRS(4))
                    .Parameters.AddWithValue("@Harga", Convert.ToDecimal(BRS(6)))
                    .Parameters.AddWithValue("@Discount", Convert.ToDecimal(BRS(7)))
                    .Parameters.AddWithValue("@Qty", Convert.ToDecimal(BRS(8)))
                    .Parameters.AddWithValue("@UserID", User_ID)
                    Try
                        ' A failed insert shows its message and the loop goes on with the next
                        ' row.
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

    ''' <summary>
    ''' Rebuilds the query for the chosen dates and reloads the grid. Both bounds use 00:00:00, so
    ''' with Dari = Sampai = today only a TglFaktur of exactly today at 00:00:00 matches. Single
    ''' quotes in the customer code are doubled before being placed in the string.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        If Sales_List_State = "From List Customer" Then
            strSQLJualHead = "Select * From Jual_Head WHERE TglFaktur BETWEEN '" & Format(dtDari.Value, "yyyy-MM-dd") & "T00:00:00' AND '" & Format(dtSampai.Value, "yyyy-MM-dd") & "T00:00:00' And Customer='" & Replace(Customer_List.Kode_C, "'", "''") & "' Order By NoFaktur"
        Else
            strSQLJualHead = "Select * From Jual_Head WHERE SalesType='POS' AND TglFaktur BETWEEN '" & Format(dtDari.Value, "yyyy-MM-dd") & "T00:00:00' AND '" & Format(dtSampai.Value, "yyyy-MM-dd") & "T00:00:00' Order By NoFaktur"
        End If
        SELECT_JualHead()
        DGX_JualHead()
        FORMAT_DGX()
    End Sub

    Private Sub DGX_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGX.CellDoubleClick
        ' GET_CODE and every method it calls read DGX.CurrentRow, so the call is skipped when no
        ' row is selected.
        If DGX.CurrentRow Is Nothing Then Exit Sub
        GET_CODE()
    End Sub

    Private Sub DGX_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGX.KeyDown
        If DGX.RowCount <= 0 Then Exit Sub
        ' A delete needs Editing rights, an unposted journal and a Yes to the confirmation, in
        ' that order.
        If e.KeyCode = Keys.Delete Then
            If Editing Then
                If DGX.RowCount > 0 Then
                    CEK_Posted()
                    If Posted = True Then
                        MsgBox("Transaksi Sudah Ditutup. Perubahan tidak dapat dilakukan.", MsgBoxStyle.Information)
                        Exit Sub
                    End If
                    Msg = MsgBox("Apakah Anda Yakin Akan Menghapus Transaksi JualHead Nomor " & DGX.Item(0, DGX.CurrentRow.Index).Value & "?", MsgBoxStyle.YesNo, "Confirm")
                    If Msg = vbYes Then
                        ' History is written first because it reads the Jual_Detail rows. The
                        ' deletes follow: detail, head, card, journal detail, then journal head.
                        INS_MANY_History()
                        DEL_JualDetail()
                        DEL_JualHead()
                        DEL_Card()
                        DELETE_DETAIL_JURNAL()
                        DELETE_HEAD_JURNAL()
                        ' Re-queries so that the deleted invoice disappears from the grid.
                        btnRefresh.PerformClick()
                    Else
                        Exit Sub
                    End If
                End If
            Else
                MsgBox("Anda Tidak Memiliki Hak Untuk Melakukan Perubahan Data.", MsgBoxStyle.Exclamation)
            End If
        ElseIf e.KeyCode = Keys.Enter Then
            GET_CODE()
        End If
    End Sub

    Private Sub Sales_List_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek
        ' A Style outside 0 to 9 keeps the form's existing BackColor. FORMAT_DGX reuses this
        ' colour for alternating grid rows.
        If My.Settings.Style = 0 Then
            Me.BackColor = Color.FromArgb(194, 217, 247)
        ElseIf My.Settings.Style = 1 Then
            Me.BackColor = Color.FromArgb(202, 205, 214)
        ElseIf My.Settings.Style = 2 Then
            Me.BackColor = Color.FromArgb(125, 125, 125)
        ElseIf My.Settings.Style = 3 Then
            Me.BackColor = Color.FromArgb(238, 243, 250)
        ElseIf My.Settings.Style = 4 Then
            Me.BackColor = Color.WhiteSmoke
        ElseIf My.Settings.Style = 5 Then
            Me.BackColor = Color.FromArgb(207, 221, 238)
        ElseIf My.Settings.Style = 6 Then
            Me.BackColor = Color.FromArgb(211, 211, 211)
        ElseIf My.Settings.Style = 7 Then
            Me.BackColor = Color.WhiteSmoke
        ElseIf My.Settings.Style = 8 Then
            Me.BackColor = Color.FromArgb(208, 215, 226)
        ElseIf My.Settings.Style = 9 Then
            Me.BackColor = Color.White
        End If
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
        With cboCari
            ' These items are column names, and txtCari_TextChanged puts the chosen one straight
            ' into the search query.
            .Items.Add("Nama")
            .Items.Add("NoFaktur")
            .Text = "NoFaktur"
        End With
        dtDari.Value = Date.Today.Date
        dtSampai.Value = Date.Today.Date
        txtCari.Select()
        ' Sets both dates to today and loads the grid when the form opens.
        btnRefresh.PerformClick()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
        ' Only when not opened from the customer list does closing call Sales.FIRST_LOAD.
        If Sales_List_State = "From List Customer" Then
        Else
            Sales.FIRST_LOAD()
        End If
    End Sub

    Private Sub txtCariFaktur_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCari.KeyDown
        ' Enter moves focus to the grid, where a second Enter opens the row through DGX_KeyDown.
        If e.KeyCode = Keys.Enter And DGX.RowCount > 0 Then
            DGX.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Re-queries on every keystroke. In "From List Customer" mode the search text is ignored and
    ''' only the customer filter applies. Otherwise the column named by cboCari is matched with
    ''' LIKE, e.g. cboCari "NoFaktur" and text "12" give NoFaktur Like '%12%'. Empty text gives the
    ''' same query as btnRefresh.
    ''' </summary>
    Private Sub txtCariFaktur_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCari.TextChanged
        If txtCari.Text <> "" Then
            If Sales_List_State = "From List Customer" Then
                strSQLJualHead = "Select * From Jual_Head WHERE TglFaktur BETWEEN '" & Format(dtDari.Value, "yyyy-MM-dd") & "T00:00:00' AND '" & Format(dtSampai.Value, "yyyy-MM-dd") & "T00:00:00' And Customer='" & Replace(Customer_List.Kode_C, "'", "''") & "' Order By NoFaktur"
            Else
                strSQLJualHead = "Select * From Jual_Head WHERE SalesType='POS' AND TglFaktur BETWEEN '" & Format(dtDari.Value, "yyyy-MM-dd") & "T00:00:00' AND '" & Format(dtSampai.Value, "yyyy-MM-dd") & "T00:00:00' AND " & cboCari.Text & " Like '%" & Replace(txtCari.Text, "'", "''") & "%' Order By NoFaktur"
            End If
        Else
            If Sales_List_State = "From List Customer" Then
                strSQLJualHead = "Select * From Jual_Head WHERE TglFaktur BETWEEN '" & Format(dtDari.Value, "yyyy-MM-dd") & "T00:00:00' AND '" & Format(dtSampai.Value, "yyyy-MM-dd") & "T00:00:00' And Customer='" & Replace(Customer_List.Kode_C, "'", "''") & "' Order By NoFaktur"
            Else
                strSQLJualHead = "Select * From Jual_Head WHERE SalesType='POS' AND TglFaktur BETWEEN '" & Format(dtDari.Value, "yyyy-MM-dd") & "T00:00:00' AND '" & Format(dtSampai.Value, "yyyy-MM-dd") & "T00:00:00' Order By NoFaktur"
            End If
        End If
        Application.DoEvents()
        SELECT_JualHead()
        DGX_JualHead()
        FORMAT_DGX()
    End Sub

End Class
