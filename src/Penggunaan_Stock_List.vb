' Lists stock-usage headers for a chosen date range and lets the user open a row for editing or
' delete it with the Delete key. A refresh puts the query text in strSQLPStockHead, then
' SELECT_PStockHead fills dsPStockHead, DGX_PStockHead binds the grid and FORMAT_DGX styles its
' columns, in that order. Every row action reads the grid's current row, with column 0 as the
' transaction number and column 3 as the journal number. Before an edit or delete, the Editing
' flag must be True and CEK_Posted sets Posted, and a posted journal blocks both actions.
Imports System.Data.Sql
Imports System.Data.SqlClient

Public Class Penggunaan_Stock_List
    Public Penggunaan_BB_State As String
    ''' <summary>
    ''' Set only by DEL_PStockHead, True when the head delete ran without an exception. DGX_KeyDown
    ''' reads it to decide whether the journal rows are deleted as well.
    ''' </summary>
    Private PStockHead_Deleted As Boolean

#Region "SQL Function"
    Public Sub SELECT_PStockHead()
        Try
            cmdPStockHead = New SqlCommand
            cmdPStockHead.Connection = SQL_Conn.Open
            cmdPStockHead.CommandType = CommandType.Text
            cmdPStockHead.CommandText = strSQLPStockHead
            daPStockHead = New SqlDataAdapter(cmdPStockHead)
            ' Clearing first stops a repeated refresh from adding the new rows on top of the rows
            ' from the previous load.
            dsPStockHead.Clear()
            daPStockHead.Fill(dsPStockHead, "MDT_PStockHead")
            ' The adapter has already copied the rows into the data set, so the connection can be
            ' closed before dtPStockHead is taken from it.
            SQL_Conn.Close()
            dtPStockHead = dsPStockHead.Tables("MDT_PStockHead")
        Catch ex As Exception
            ' On failure dtPStockHead keeps whatever it held before this call.
            MsgBox("Program error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub

    Public Sub DGX_PStockHead()
        With DGX
            ' The grid is bound through the data set's view manager and picks its table by
            ' DataMember, which must match the name given in the Fill above.
            .DataSource = dsPStockHead.DefaultViewManager
            .DataMember = "MDT_PStockHead"
        End With
    End Sub

    Public Sub DEL_PStockHead()
        Dim cmdDel As New SqlCommand

        With cmdDel
            .Connection = SQL_Conn.Open
            .CommandText = "DELETE FROM PStockHead WHERE NoTrx=@NoTrx"
            .Parameters.Clear()
            ' The transaction number is taken from column 0 of the grid's current row.
            .Parameters.AddWithValue("@NoTrx", DGX.Item(0, DGX.CurrentRow.Index).Value)
        End With

        Try
            cmdDel.ExecuteNonQuery()
            SQL_Conn.Close()
            ' DGX_KeyDown only deletes the journal rows when this is True.
            PStockHead_Deleted = True
        Catch ex As Exception
            PStockHead_Deleted = False
            MessageBox.Show(ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub

    Public Sub DEL_PStockDetail()
        Dim cmdDel As New SqlCommand

        With cmdDel
            .Connection = SQL_Conn.Open
            .CommandText = "DELETE FROM PStockDetail WHERE NoTrx=@NoTrx"
            .Parameters.Clear()
            .Parameters.AddWithValue("@NoTrx", DGX.Item(0, DGX.CurrentRow.Index).Value)
        End With

        Try
            cmdDel.ExecuteNonQuery()
            SQL_Conn.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub


    Public Sub DGX_to_TEXT()
        With Penggunaan_Stock
            .Jenis_Penggunaan_BB = "Edit" 'Status Penggunaan_BB untuk Edit
            .txtNoTrx.Text = DGX.Item(0, DGX.CurrentRow.Index).Value
            .dtTanggal.Text = DGX.Item(1, DGX.CurrentRow.Index).Value
            ' The total is converted to Decimal and shown with digit grouping and no decimals, so
            ' 1500000 appears as 1,500,000 with the current culture's group separator.
            .txtGrandTotal.Text = Format(CDec(DGX.Item(2, DGX.CurrentRow.Index).Value), "###,##0")
            .txtJurnal_ID.Text = DGX.Item(3, DGX.CurrentRow.Index).Value
        End With
    End Sub

    Public Sub Detail_to_DetailTemp()
        cmdPStockDetailTemp = New SqlCommand

        With cmdPStockDetailTemp
            .Connection = SQL_Conn.Open
            ' Copies the selected transaction's detail rows into the temp table, mapping Nama to
            ' NamaBarang. DISTINCT skips rows that are identical in every selected column.
            ' DGX_CellDoubleClick runs this after DGX_to_TEXT and before the edit form's INS_DGX.
            .CommandText = "INSERT INTO PStockDetailTemp" & _
           "(NoTrx,Idx,Tanggal,KodeBarang,NamaBarang,HPP,Qty,SubTotal,UserID,Lokasi) SELECT Distinct NoTrx,Idx,Tanggal,KodeBarang,Nama,HPP,Qty,SubTotal,UserID,Lokasi FROM PStock_Detail" & _
                      " WHERE NoTrx=@NoTrx"
            .Parameters.AddWithValue("@NoTrx", DGX.Item(0, DGX.CurrentRow.Index).Value)
        End With

        Try
            cmdPStockDetailTemp.ExecuteNonQuery()
            SQL_Conn.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub

    Public Sub FORMAT_DGX()
        With DGX
            ' Users cannot type into the cells, so the list can only be changed through the edit
            ' form or the Delete key.
            .EditMode = DataGridViewEditMode.EditProgrammatically
            ' Alternate rows use the form's background colour, which the Load handler sets from
            ' the style setting.
            .AlternatingRowsDefaultCellStyle.BackColor = Me.BackColor
            .Columns(0).Width = 80
            ' Column widths and the numeric format assume the grid shows transaction number, date,
            ' grand total and journal number as columns 0 to 3, the same order DGX_to_TEXT reads.
            .Columns(1).Width = 60
            With .Columns(2)
                .Width = 80
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
            .Columns(3).Width = 70
        End With
    End Sub

    ''' <summary>
    ''' Posted is reset to False first. With no matching journal head it stays False, and with
    ''' several rows the last one wins.
    ''' </summary>
    Public Sub CEK_Posted()
        cmdJurnal_Head = New SqlCommand

        With cmdJurnal_Head
            .Connection = SQL_Conn.Open
            .CommandText = "Select (Posted) From Jurnal_Head Where No_Trx=@No_Trx"
            ' The journal is looked up by the journal number in column 3, not by the transaction
            ' number in column 0.
            .Parameters.AddWithValue("@No_Trx", DGX.Item(3, DGX.CurrentRow.Index).Value)
        End With

        Try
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
    End Sub

    Public Sub DELETE_HEAD_JURNAL()
        cmdJurnal_Head = New SqlCommand

        With cmdJurnal_Head
            .Connection = SQL_Conn.Open
            .CommandText = "Delete From Jurnal_Head Where No_Trx=@No_Trx"
            .Parameters.AddWithValue("@No_Trx", DGX.Item(3, DGX.CurrentRow.Index).Value)
        End With

        Try
            cmdJurnal_Head.ExecuteNonQuery()
            SQL_Conn.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub

    Public Sub DELETE_DETAIL_JURNAL()
        cmdJurnal_Detail = New SqlCommand

        With cmdJurnal_Detail
            .Connection = SQL_Conn.Open
            .CommandText = "Delete From Jurnal_Detail Where No_Trx=@No_Trx"
            .Parameters.AddWithValue("@No_Trx", DGX.Item(3, DGX.CurrentRow.Index).Value)
        End With

        Try
            cmdJurnal_Detail.ExecuteNonQuery()
            SQL_Conn.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub

#End Region

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        ' The dates go into the query as ISO 8601 literals, which SQL Server reads the same
        ' under any language setting. BETWEEN includes both end dates.
        strSQLPStockHead = "Select * From PStockHead Where Tanggal BETWEEN '" & Format(dtDari.Value, "yyyy-MM-dd") & "T00:00:00' AND '" & Format(dtSampai.Value, "yyyy-MM-dd") & "T00:00:00'"
        ' Order matters: the data set is filled before it is bound, and FORMAT_DGX needs the
        ' columns that the binding creates.
        SELECT_PStockHead()
        DGX_PStockHead()
        FORMAT_DGX()
    End Sub

    Private Sub DGX_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGX.CellDoubleClick
        ' A double-click with no current row returns here, before any method reads DGX.CurrentRow.
        If DGX.CurrentRow Is Nothing Then Exit Sub
        If Editing = True Then
            ' Posted is refreshed for the clicked row, so an earlier check on another row does not
            ' decide this one.
            Call CEK_Posted()
            If Posted = True Then
                MsgBox("Transaksi Sudah Ditutup. PeruStock tidak dapat dilakukan.", MsgBoxStyle.OkOnly + _
                       MsgBoxStyle.Information)
            Else
                With Penggunaan_Stock
                    .btnSimpan.Enabled = True
                End With

                ' The header fields are filled and the detail rows copied to the temp table before
                ' the edit form is shown and INS_DGX and SUM_DB are called on it.
                Call DGX_to_TEXT()
                Call Detail_to_DetailTemp()
                With Penggunaan_Stock
                    .MdiParent = MDI_Parent
                    .Show()
                    .INS_DGX()
                    .SUM_DB()
                End With
            End If
        Else
            MsgBox("Anda Tidak Memiliki Hak Untuk Melakukan Perubahan Data.", MsgBoxStyle.OkOnly + _
                 MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub DGX_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGX.KeyDown
        If e.KeyCode = Windows.Forms.Keys.Delete Then
            If Editing = True Then
                Call CEK_Posted()
                If Posted = True Then
                    MsgBox("Transaksi Sudah Ditutup. Perubahan tidak dapat dilakukan.", MsgBoxStyle.OkOnly + _
                           MsgBoxStyle.Information)
                Else
                    Msg = MsgBox("Apakah Anda Yakin Akan Menghapus Transaksi Nomor " & _
                                 DGX.Item(0, DGX.CurrentRow.Index).Value & "?", MsgBoxStyle.YesNo, "Confirm")
                    If Msg = vbYes Then
                        ' Detail rows go first, then the head. The journal rows are deleted only
                        ' when the head delete succeeded.
                        Call DEL_PStockDetail()
                        Call DEL_PStockHead()
                        If PStockHead_Deleted = True Then
                            Call DELETE_DETAIL_JURNAL()
                            Call DELETE_HEAD_JURNAL()
                        End If
                        ' The list reloads whether or not the deletes succeeded, so the grid shows
                        ' what is actually in the database.
                        btnRefresh.PerformClick()
                    End If
                End If
            Else
                MsgBox("Anda Tidak Memiliki Hak Untuk Melakukan Penghapusan Data.", MsgBoxStyle.OkOnly + _
                     MsgBoxStyle.Exclamation)
            End If
        End If
    End Sub

    Private Sub Penggunaan_BB_List_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The form height is capped at the parent height minus the ribbon, the status strip and 30
        ' pixels. With a parent 800 high, a ribbon of 150 and a status strip of 22, the cap is
        ' 598, so a form 650 high shrinks to 598.
        If Me.Size.Height > MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30 Then
            Me.Size = New Size(Me.Width, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30)
        End If
        StyleManager.ManagerStyle = CType(My.Settings.Style, DevComponents.DotNetBar.eStyle)
        Me.Icon = My.Resources.Apotek
        ' Style values 0 to 9 each set a back colour. Any other value leaves the colour set in the
        ' designer.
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
        '=========================================================================================================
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

        ' Bulan holds the two-digit month and Tahun the four-digit year, so month 3 gives "03".
        Bulan = Format(Date.Today, "MM")
        Tahun = Format(Date.Today, "yyyy")
        ' Uses the first day of the current month as the start date.
        dtDari.Value = New Date(Date.Today.Year, Date.Today.Month, 1)
        ' The end date is today, so the first list covers the current month up to today.
        dtSampai.Text = Date.Today

        ' Loads the list as soon as the form opens, using the date range set above.
        btnRefresh.PerformClick()
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        With Penggunaan_Stock
            .MdiParent = MDI_Parent
            ' "New" mode, as opposed to the "Edit" mode that DGX_to_TEXT sets for an existing row.
            .Jenis_Penggunaan_BB = "New" 'Status Penggunaan_BB untuk Penggunaan_BB
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub AddToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddToolStripMenuItem.Click
        ' The menu item runs the same code as the New button.
        btnNew.PerformClick()
    End Sub
End Class
