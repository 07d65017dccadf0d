' Lists purchase return headers within a date range in the DGX grid, and deletes a selected return
' together with its related records. btnRefresh sets strSQLReturBeliHead, then
' SELECT_ReturBeliHead fills dsReturBeliHead and DGX_ReturBeliHead binds the grid to it. The
' form's Load sets the range to the current month and triggers that refresh. Pressing Delete on
' the grid runs a fixed chain: CEK_Posted blocks closed transactions and a confirmation follows.
' For "Potong Nota" returns, the returned amount is then added back to the purchase invoice's
' remaining balance. After that the return head, return lines, debt rows and journal detail and
' head are deleted before the list is refreshed.
Imports System.Data.SqlClient
Public Class Purchase_Return_List
    Public ReturBeliHead_State As String
    ''' <summary>
    ''' Remaining balance of the purchase invoice, written by CEK_BeliHead and read by
    ''' UPDATE_Beli_Head, so the two must run in that order.
    ''' </summary>
    Private Sisa_Faktur As Double

    Sub SELECT_ReturBeliHead()
        Try
            cmdReturBeliHead = New SqlCommand
            cmdReturBeliHead.Connection = SQL_Conn.Open
            cmdReturBeliHead.CommandType = CommandType.Text
            cmdReturBeliHead.CommandText = strSQLReturBeliHead
            cmdReturBeliHead.Parameters.AddWithValue("@Dari", dtDari.Value.Date)
            cmdReturBeliHead.Parameters.AddWithValue("@Sampai", dtSampai.Value.Date)

            daReturBeliHead = New SqlDataAdapter(cmdReturBeliHead)
            ' Clearing first keeps rows from an earlier refresh from staying in or merging into
            ' the new result.
            dsReturBeliHead.Clear()
            daReturBeliHead.Fill(dsReturBeliHead, "MDT_ReturBeliHead")
            SQL_Conn.Close()
            dtReturBeliHead = dsReturBeliHead.Tables("MDT_ReturBeliHead")
        Catch ex As Exception
            MsgBox("Program error" + ex.Message)
            ' Closing here as well lets the next helper open SQL_Conn again after a failed fill.
            SQL_Conn.Close()
        End Try
    End Sub
    Sub DGX_ReturBeliHead()
        With DGX
            ' Binding through DefaultViewManager with a DataMember makes the grid show the named
            ' table inside dsReturBeliHead.
            .DataSource = dsReturBeliHead.DefaultViewManager
            .DataMember = "MDT_ReturBeliHead"
        End With
    End Sub
    Sub DEL_ReturBeliHead()
        Dim DEL_ReturBeliHead_Cmd As New SqlCommand

        With DEL_ReturBeliHead_Cmd
            .Connection = SQL_Conn.Open
            .CommandText = "DELETE FROM ReturBeliHead WHERE NoTrx=@NoTrx"
            .Parameters.Clear()
            ' Column 0 of the current row holds the return number used as NoTrx.
            .Parameters.AddWithValue("@NoTrx", DGX.Item(0, DGX.CurrentRow.Index).Value)
        End With

        Try
            DEL_ReturBeliHead_Cmd.ExecuteNonQuery()
            SQL_Conn.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            SQL_Conn.Close()
            Exit Sub
        End Try
    End Sub
    Sub DEL_ReturBeli()
        Dim DEL_ReturBeli_Cmd As New SqlCommand

        With DEL_ReturBeli_Cmd
            .Connection = SQL_Conn.Open
            ' Removes the return's line rows using the same column 0 value that DEL_ReturBeliHead
            ' uses.
            .CommandText = "DELETE FROM ReturBeli WHERE NoTrx=@NoTrx"
            .Parameters.Clear()
            .Parameters.AddWithValue("@NoTrx", DGX.Item(0, DGX.CurrentRow.Index).Value)
        End With

        Try
            DEL_ReturBeli_Cmd.ExecuteNonQuery()
            SQL_Conn.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            SQL_Conn.Close()
            Exit Sub
        End Try
    End Sub
    Sub DEL_Hutang()
        Dim DEL_Hutang_Cmd As New SqlCommand

        With DEL_Hutang_Cmd
            .Connection = SQL_Conn.Open
            .CommandText = "DELETE FROM Hutang WHERE NoFaktur=@NoFaktur"
            .Parameters.Clear()
            ' Debt rows are matched on NoFaktur from column 8, not the column 7 invoice number
            ' that the BeliHead helpers use.
            .Parameters.AddWithValue("@NoFaktur", DGX.Item(8, DGX.CurrentRow.Index).Value)
        End With

        Try
            DEL_Hutang_Cmd.ExecuteNonQuery()
            SQL_Conn.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            SQL_Conn.Close()
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Reads the remaining balance of the invoice in column 7 into Sisa_Faktur. If no row matches,
    ''' Sisa_Faktur keeps its previous value, and with several rows the last one read wins. An
    ''' exception leaves the field unchanged and shows nothing.
    ''' </summary>
    Sub CEK_BeliHead()
        Dim CEK_BeliHead_cmd As New SqlCommand

        With CEK_BeliHead_cmd
            .Connection = SQL_Conn.Open
            .CommandText = "SELECT * FROM BeliHead WHERE NoFaktur=@NoFaktur"
            .Parameters.AddWithValue("@NoFaktur", DGX.Item(7, DGX.CurrentRow.Index).Value)
        End With

        Try
            Reader = CEK_BeliHead_cmd.ExecuteReader
            While Reader.Read
                Sisa_Faktur = Reader.Item("Sisa_Faktur")
            End While
        Catch ex As Exception
        End Try
    End Sub
    Sub UPDATE_Beli_Head()
        Dim UPDATE_BeliHead_cmd As New SqlCommand

        With UPDATE_BeliHead_cmd
            .Connection = SQL_Conn.Open
            .Parameters.AddWithValue("@NoFaktur", DGX.Item(7, DGX.CurrentRow.Index).Value)
            ' New balance is Sisa_Faktur plus the return amount in column 4. For example, 100000 +
            ' 25000 = 125000 is above 0, so Lunas is 0, while 0 + 0 = 0 gives Lunas 1. Lunas
            ' becomes 1 only when the sum is zero or less.
            .Parameters.AddWithValue("@Sisa_Faktur", Sisa_Faktur + DGX.Item(4, DGX.CurrentRow.Index).Value)
            If Sisa_Faktur + DGX.Item(4, DGX.CurrentRow.Index).Value > 0 Then
                .Parameters.AddWithValue("@Lunas", 0)
            Else
                .Parameters.AddWithValue("@Lunas", 1)
            End If
            ' CommandText is assigned after the parameters; only the state at ExecuteNonQuery
            ' matters.
            .CommandText = "UPDATE BeliHead SET  Lunas=@Lunas,Sisa_Faktur=@Sisa_Faktur Where NoFaktur=@NoFaktur"
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            SQL_Conn.Close()
        End With

    End Sub


    ''' <summary>
    ''' Column 6 holds the journal transaction number checked against Jurnal_Head.
    ''' </summary>
    Sub CEK_Posted()
        cmdJurnal_Head = New SqlCommand
        With cmdJurnal_Head
            .Connection = SQL_Conn.Open
            .CommandText = "Select (Posted) From Jurnal_Head Where No_Trx=@No_Trx"
            .Parameters.AddWithValue("@No_Trx", DGX.Item(6, DGX.CurrentRow.Index).Value)
        End With
        Try
            ' Resetting first means a transaction with no journal row counts as not posted, and a
            ' failed read also leaves it not posted.
            Posted = False
            Reader = cmdJurnal_Head.ExecuteReader
            While Reader.Read
                ' With several matching rows, the last value read decides.
                Posted = Reader.GetBoolean(0)
            End While
            SQL_Conn.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            SQL_Conn.Close()
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' DGX_KeyDown calls this after DELETE_DETAIL_JURNAL, so the detail rows are removed before
    ''' their head.
    ''' </summary>
    Sub DELETE_HEAD_JURNAL()
        cmdJurnal_Head = New SqlCommand
        With cmdJurnal_Head
            .Connection = SQL_Conn.Open
            .CommandText = "Delete From Jurnal_Head Where No_Trx=@No_Trx"
            .Parameters.AddWithValue("@No_Trx", DGX.Item(6, DGX.CurrentRow.Index).Value)
        End With
        Try
            cmdJurnal_Head.ExecuteNonQuery()
            SQL_Conn.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            SQL_Conn.Close()
            Exit Sub
        End Try
    End Sub
    Sub DELETE_DETAIL_JURNAL()
        cmdJurnal_Detail = New SqlCommand
        With cmdJurnal_Detail
            .Connection = SQL_Conn.Open
            .CommandText = "Delete From Jurnal_Detail Where No_Trx=@No_Trx"
            .Parameters.AddWithValue("@No_Trx", DGX.Item(6, DGX.CurrentRow.Index).Value)
        End With
        Try
            cmdJurnal_Detail.ExecuteNonQuery()
            SQL_Conn.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            SQL_Conn.Close()
            Exit Sub
        End Try
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        ' SELECT_ReturBeliHead reads this shared text; results come ordered by NoTrx.
        strSQLReturBeliHead = "Select * From ReturBeliHead " & _
                               " WHERE Tanggal BETWEEN @Dari AND @Sampai" & _
                               " Order By NoTrx"

        SELECT_ReturBeliHead()
        DGX_ReturBeliHead()
    End Sub

    Private Sub DGX_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGX.KeyDown
        If e.KeyCode = Keys.Delete Then
            ' The row count check keeps the helpers' current-row lookups off an empty grid.
            ' Editing decides whether deletion is allowed at all.
            If DGX.RowCount > 0 Then
                If Editing = True Then
                    ' A posted journal stops the whole chain before any confirmation or change.
                    CEK_Posted()
                    If Posted = True Then
                        MsgBox("Transaksi Sudah Ditutup. Perubahan tidak dapat dilakukan.", MsgBoxStyle.Information)
                        Exit Sub
                    End If
                    Msg = MsgBox("Apakah Anda Yakin Akan Menghapus Transaksi ReturBeliHead Nomor " & DGX.Item(0, DGX.CurrentRow.Index).Value & "?", MsgBoxStyle.YesNo, "Confirm")
                    If Msg = vbYes Then
                        ' Only "Potong Nota" returns change BeliHead. CEK_BeliHead must run first
                        ' because it loads the Sisa_Faktur that UPDATE_Beli_Head adds to.
                        If DGX.Item(5, DGX.CurrentRow.Index).Value = "Potong Nota" Then
                            CEK_BeliHead()
                            UPDATE_Beli_Head()
                        End If
                        ' Each delete runs as its own command with its own connection open, in
                        ' this order: return head, return lines, debt, journal detail, journal
                        ' head.
                        DEL_ReturBeliHead()
                        DEL_ReturBeli()
                        DEL_Hutang()
                        DELETE_DETAIL_JURNAL()
                        DELETE_HEAD_JURNAL()
                        ' Rerunning the query drops the deleted return from the grid.
                        btnRefresh.PerformClick()
                    End If
                Else
                    MsgBox("Anda Tidak Memiliki Hak Untuk Melakukan Penghapusan Data.", MsgBoxStyle.Exclamation)
                End If
            End If

        End If
    End Sub

    Private Sub ReturBeliHead_List_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Caps the form height so it fits in the MDI parent below the ribbon and status strip. For
        ' example, a parent of 800, ribbon of 150 and strip of 22 give a limit of 598, so a form
        ' 700 high shrinks to 598 and keeps its width.
        If Me.Size.Height > MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30 Then
            Me.Size = New Size(Me.Width, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30)
        End If
        StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek
        ' Each Style value from 0 to 9 picks a back color; any other value leaves the current
        ' color.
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
        ' Themes match exact strings; an unrecognised name keeps the current background image.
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
        ' Bulan and Tahun receive the two-digit month and four-digit year as strings; for example,
        ' month 3 becomes "03".
        Bulan = Format(Date.Today, "MM")
        Tahun = Format(Date.Today, "yyyy")
        ' Sets the start date to the first day of the current month.
        dtDari.Value = New Date(Date.Today.Year, Date.Today.Month, 1)
        ' The range runs from the first of the month to today, and the refresh below fills the
        ' list as soon as the form opens.
        dtSampai.Text = Date.Today

        btnRefresh.PerformClick()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub AddToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddToolStripMenuItem.Click
        ' Reuses btnNew's handler so both entry points open the form the same way.
        btnNew.PerformClick()
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ' Purchase_Return is shown as an MDI child of MDI_Parent and given focus.
        With Purchase_Return
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub
End Class
