' Lists sales return headers whose date falls between two pickers and lets a user with delete
' rights remove one with the Delete key. A refresh sets the query text, fills the shared dataset
' and binds the grid to it. A delete reads every key from fixed column positions of the grid's
' current row. It first checks the journal's posted flag and, for "Potong Nota" returns, adds the
' grid's column 4 value back to the invoice's remaining amount. It then removes the return,
' receivable and journal rows and refreshes the grid.
Imports System.Data.SqlClient
Public Class Sales_Return_List
    Public ReturJualHead_State As String
    Sub SELECT_ReturJualHead()
        Try
            ' strSQLReturJualHead must already hold a query with @Dari and @Sampai, which
            ' btnRefresh_Click sets before calling here.
            cmdReturJualHead = New SqlCommand
            With cmdReturJualHead
                .Connection = SQL_Conn.Open
                .CommandType = CommandType.Text
                .CommandText = strSQLReturJualHead
                ' The pickers' dates are sent without the time. BETWEEN includes both end dates.
                .Parameters.AddWithValue("@Dari", dtDari.Value.Date)
                .Parameters.AddWithValue("@Sampai", dtSampai.Value.Date)
            End With
            daReturJualHead = New SqlDataAdapter(cmdReturJualHead)
            ' Clearing first stops rows from an earlier range from being added to the new result.
            dsReturJualHead.Clear()
            daReturJualHead.Fill(dsReturJualHead, "MDT_ReturJualHead")
            SQL_Conn.Close()
            ' The table name must match the DataMember that DGX_ReturJualHead binds to.
            dtReturJualHead = dsReturJualHead.Tables("MDT_ReturJualHead")
        Catch ex As Exception
            MsgBox("Program error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Binding goes through the dataset's view manager plus a DataMember, so the grid shows the
    ''' table that SELECT_ReturJualHead filled.
    ''' </summary>
    Sub DGX_ReturJualHead()
        With Me.DGX
            .DataSource = dsReturJualHead.DefaultViewManager
            .DataMember = "MDT_ReturJualHead"
        End With
    End Sub
    ''' <summary>
    ''' Column 0 of the current row holds the NoTrx key. Each delete helper opens and closes its own
    ''' connection, so a failure here only shows a message and the caller's next delete still runs.
    ''' </summary>
    Sub DEL_ReturJualHead()
        Dim Del_ReturJualHead As New SqlCommand
        With Del_ReturJualHead
            .Connection = SQL_Conn.Open
            .CommandText = "DELETE FROM ReturJualHead WHERE NoTrx=@NoTrx"
            .Parameters.Clear()
            .Parameters.AddWithValue("@NoTrx", Me.DGX.Item(0, Me.DGX.CurrentRow.Index).Value)
        End With
        Try
            Del_ReturJualHead.ExecuteNonQuery()
            SQL_Conn.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Uses the same column 0 NoTrx key as the header delete, so the rows in ReturJual for this
    ''' return are removed.
    ''' </summary>
    Sub DEL_ReturJual()
        Dim Del_ReturJual As New SqlCommand
        With Del_ReturJual
            .Connection = SQL_Conn.Open
            .CommandText = "DELETE FROM ReturJual WHERE NoTrx=@NoTrx"
            .Parameters.Clear()
            .Parameters.AddWithValue("@NoTrx", Me.DGX.Item(0, Me.DGX.CurrentRow.Index).Value)
        End With
        Try
            Del_ReturJual.ExecuteNonQuery()
            SQL_Conn.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' The receivable row is matched on column 8, not on the invoice number in column 7 that the
    ''' JualHead helpers use.
    ''' </summary>
    Sub DEL_Piutang()
        Dim Del_Piutang As New SqlCommand
        With Del_Piutang
            .Connection = SQL_Conn.Open
            .CommandText = "DELETE FROM Piutang WHERE NoFaktur=@NoFaktur"
            .Parameters.Clear()
            .Parameters.AddWithValue("@NoFaktur", Me.DGX.Item(8, Me.DGX.CurrentRow.Index).Value)
        End With
        Try
            Del_Piutang.ExecuteNonQuery()
            SQL_Conn.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Filled by CEK_JualHead and read by UPDATE_Jual_Head, which relies on CEK_JualHead having run
    ''' first for the same row.
    ''' </summary>
    Dim Sisa_Faktur As Double
    ''' <summary>
    ''' Gate for the delete handler: it stays False unless the invoice lookup ran without an
    ''' exception, and the handler stops when it is False.
    ''' </summary>
    Private Jual_Head_OK As Boolean
    Sub CEK_JualHead()
        Dim JualHead_CEK As New SqlCommand
        With JualHead_CEK
            .Connection = SQL_Conn.Open
            .CommandText = "SELECT * FROM JualHead WHERE NoFaktur=@NoFaktur"
            .Parameters.AddWithValue("@NoFaktur", Me.DGX.Item(7, Me.DGX.CurrentRow.Index).Value)
        End With
        ' Reset before each lookup so a result from an earlier delete cannot let this one through.
        Jual_Head_OK = False
        Try
            Reader = JualHead_CEK.ExecuteReader
            While Reader.Read
                ' Sisa_Faktur is a form-level field. If no invoice row matches, it keeps its value
                ' from before.
                Sisa_Faktur = Reader.Item("Sisa_Faktur")
            End While
            Reader.Close()
            SQL_Conn.Close()
            ' Only reached when the read and the closes succeed. A matching row is not required
            ' for this to become True.
            Jual_Head_OK = True
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub
    Sub UPDATE_Jual_Head()
        Dim Update_JualHead As New SqlCommand
        With Update_JualHead
            .Connection = SQL_Conn.Open
            .Parameters.AddWithValue("@NoFaktur", Me.DGX.Item(7, Me.DGX.CurrentRow.Index).Value)
            ' The new remaining amount is the stored remainder plus the return row's column 4
            ' value. For example, a remainder of 50000 with 20000 in column 4 gives 70000.
            .Parameters.AddWithValue("@Sisa_Faktur", Sisa_Faktur + Me.DGX.Item(4, Me.DGX.CurrentRow.Index).Value)
            ' Any sum above zero marks the invoice as not paid (Lunas 0), so 70000 gives 0. A sum
            ' of zero or less marks it paid (Lunas 1), as with a remainder of 20000 and -20000 in
            ' column 4.
            If Sisa_Faktur + Me.DGX.Item(4, Me.DGX.CurrentRow.Index).Value > 0 Then
                .Parameters.AddWithValue("@Lunas", 0)
            Else
                .Parameters.AddWithValue("@Lunas", 1)
            End If
            .CommandText = "UPDATE JualHead SET  Lunas=@Lunas,Sisa_Faktur=@Sisa_Faktur " & _
                            "Where NoFaktur=@NoFaktur"
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            ' The connection is closed after the try block, so it is closed on both success and
            ' failure.
            SQL_Conn.Close()
        End With
    End Sub
    Sub CEK_Posted()
        cmdJurnal_Head = New SqlClient.SqlCommand
        With cmdJurnal_Head
            .Connection = SQL_Conn.Open
            .CommandText = "Select (Posted) From Jurnal_Head Where No_Trx=@No_Trx"
            ' Column 6 holds the journal transaction number shared by Jurnal_Head and
            ' Jurnal_Detail.
            .Parameters.AddWithValue("@No_Trx", Me.DGX.Item(6, Me.DGX.CurrentRow.Index).Value)
            Try
                Posted = False
                Reader = cmdJurnal_Head.ExecuteReader
                ' If several journal heads match, the last row read sets Posted.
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
    Sub DELETE_HEAD_JURNAL()
        cmdJurnal_Head = New SqlClient.SqlCommand
        With cmdJurnal_Head
            .Connection = SQL_Conn.Open
            .CommandText = "Delete From Jurnal_Head Where No_Trx=@No_Trx"
            .Parameters.AddWithValue("@No_Trx", Me.DGX.Item(6, Me.DGX.CurrentRow.Index).Value)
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
    ''' Detail rows are removed before the head row; both use the same column 6 key.
    ''' </summary>
    Sub DELETE_DETAIL_JURNAL()
        cmdJurnal_Detail = New SqlClient.SqlCommand
        With cmdJurnal_Detail
            .Connection = SQL_Conn.Open
            .CommandText = "Delete From Jurnal_Detail Where No_Trx=@No_Trx"
            .Parameters.AddWithValue("@No_Trx", Me.DGX.Item(6, Me.DGX.CurrentRow.Index).Value)
            Try
                .ExecuteNonQuery()
                SQL_Conn.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                SQL_Conn.Close()
            End Try
        End With
    End Sub
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        ' Rows come back sorted by NoTrx, and the date parameters are bound in
        ' SELECT_ReturJualHead.
        strSQLReturJualHead = "Select * From ReturJualHead  WHERE Tanggal BETWEEN @Dari AND @Sampai Order By NoTrx"
        SELECT_ReturJualHead()
        DGX_ReturJualHead()
    End Sub
    Private Sub DGX_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGX.KeyDown
        If e.KeyCode = Keys.Delete Then
            ' Every helper below reads DGX.CurrentRow, so an empty grid has to be ruled out first.
            If DGX.RowCount > 0 Then
                ' Editing is the delete right checked here; without it only a warning is shown.
                If Editing = True Then
                    ' If no journal row matches column 6, Posted is False.
                    CEK_Posted()
                    If Posted = True Then
                        MsgBox("Transaksi Sudah Ditutup. Perubahan tidak dapat dilakukan.", MsgBoxStyle.Information)
                    Else
                        Msg = MsgBox("Apakah Anda Yakin Akan Menghapus Transaksi ReturJualHead Nomor " & Me.DGX.Item(0, Me.DGX.CurrentRow.Index).Value & "?", MsgBoxStyle.YesNo, "Confirm")
                        If Msg = MsgBoxResult.Yes Then
                            ' Only returns of type "Potong Nota" in column 5 change the invoice.
                            ' Other types go straight to the deletes.
                            If Me.DGX.Item(5, Me.DGX.CurrentRow.Index).Value = "Potong Nota" Then
                                CEK_JualHead()
                                ' If the invoice lookup failed, the handler leaves before anything
                                ' is updated or deleted.
                                If Not Jual_Head_OK Then Exit Sub
                                UPDATE_Jual_Head()
                            End If
                            ' All five deletes read the same current row, so the refresh must come
                            ' last: reloading the grid would change CurrentRow.
                            DEL_ReturJualHead()
                            DEL_ReturJual()
                            DEL_Piutang()
                            DELETE_DETAIL_JURNAL()
                            DELETE_HEAD_JURNAL()
                            btnRefresh.PerformClick()
                        End If
                    End If
                Else
                    MsgBox("Anda Tidak Memiliki Hak Untuk Melakukan Penghapusan Data.", MsgBoxStyle.Exclamation)
                End If
            End If
        End If
    End Sub
    Private Sub ReturJualHead_List_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Keeps the form inside the MDI area below the ribbon and above the status strip, with 30
        ' pixels spare. For example, a parent 800 high with a 150 ribbon and a 22 status strip
        ' caps the height at 598.
        If Me.Size.Height > MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30 Then
            Me.Size = New Size(Me.Width, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30)
        End If
        StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek
        ' Style values 0 to 9 each set a back color. Any other value leaves the designer's color.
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
        Bulan = Format(Date.Today, "MM")
        Tahun = Format(Date.Today, "yyyy")
        ' The default range runs from the first of the current month to today.
        dtDari.Value = New Date(Date.Today.Year, Date.Today.Month, 1)
        dtSampai.Text = Date.Today
        ' Loads the grid at once with the default month-to-date range.
        btnRefresh.PerformClick()
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    Private Sub AddToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddToolStripMenuItem.Click
        ' The menu item reuses the New button's handler, so both open the entry form the same way.
        btnNew.PerformClick()
    End Sub
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ' Opens the sales return entry form as a child of the MDI parent and brings it to the
        ' front.
        With Sales_Return
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub
End Class
