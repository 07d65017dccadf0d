' Lists the PecahStock rows whose Tanggal falls between the dtDari and dtSampai dates and shows
' them in the DGX grid. On load the form sizes and styles itself, sets the range from the first of
' the current month to today, and clicks btnRefresh. btnRefresh sets strSQLPecahStock, fills
' dsPecahStock, binds the grid and sizes its columns, in that order. The command, adapter, dataset
' and query text are shared variables, not locals, so SELECT_PecahStock depends on the query text
' being set first. Edits from the grid are refused with a message, and the context menu deletes
' the selected transaction by NoTrx after confirmation.
Imports System.Data.SqlClient
Public Class Pecah_Stock_List
    ''' <summary>
    ''' Runs whatever query is in strSQLPecahStock with the two date parameters. On any error it
    ''' shows the message and closes the connection, leaving dtPecahStock as it was.
    ''' </summary>
    Public Sub SELECT_PecahStock()
        Try
            cmdPecahStock = New SqlClient.SqlCommand
            With cmdPecahStock
                .Connection = SQL_Conn.Open
                .CommandType = CommandType.Text
                .CommandText = strSQLPecahStock
                ' Taking .Date drops the time of day, so both bounds are midnight of the picked
                ' days.
                .Parameters.AddWithValue("@Dari", dtDari.Value.Date)
                .Parameters.AddWithValue("@Sampai", dtSampai.Value.Date)
            End With

            daPecahStock = New SqlDataAdapter(cmdPecahStock)
            ' Clearing first stops each refresh from appending the same rows to the dataset again.
            dsPecahStock.Clear()
            daPecahStock.Fill(dsPecahStock, "MDT_PecahStock")

            SQL_Conn.Close()
            dtPecahStock = dsPecahStock.Tables("MDT_PecahStock")

        Catch ex As Exception
            MsgBox("Program error" & ex.Message)
            SQL_Conn.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Binds through the dataset's view manager, with DataMember selecting the filled
    ''' MDT_PecahStock table, so SELECT_PecahStock must run first.
    ''' </summary>
    Public Sub DGX_PecahStock()
        With DGX
            .DataSource = dsPecahStock.DefaultViewManager
            .DataMember = "MDT_PecahStock"
        End With
    End Sub

    ''' <summary>
    ''' Columns are sized by position, so the query must return at least five columns or indexing
    ''' throws.
    ''' </summary>
    Public Sub FORMAT_DGX()
        With DGX
            ' Cells can only be changed from code, not typed into by the user.
            .EditMode = DataGridViewEditMode.EditProgrammatically
            .AlternatingRowsDefaultCellStyle.BackColor = Me.BackColor
            .Columns(0).Width = 70
            .Columns(1).Width = 60
            .Columns(2).Width = 70
            .Columns(3).Width = 50
            .Columns(4).Width = 50
        End With
    End Sub

    ''' <summary>
    ''' The key comes from the first cell of the current row, so a row must be selected. The
    ''' connection opens before the Try, so an open failure is not caught here.
    ''' </summary>
    Public Sub DEL_PecahStock()
        Dim Cmd As New SqlClient.SqlCommand
        With Cmd
            .Connection = SQL_Conn.Open
            .CommandText = "DELETE FROM PecahStock WHERE NoTrx=@NoTrx"
            .Parameters.Clear()
            .Parameters.AddWithValue("@NoTrx", DGX.Item(0, DGX.CurrentRow.Index).Value)
        End With
        Try
            Cmd.ExecuteNonQuery()
            SQL_Conn.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        strSQLPecahStock = "Select * From PecahStock  WHERE Tanggal BETWEEN @Dari AND @Sampai Order By NoTrx"
        SELECT_PecahStock()
        DGX_PecahStock()
        FORMAT_DGX()
        FORMAT_DGX()
    End Sub

    ''' <summary>
    ''' The message says the data cannot be changed and that a transaction is undone by entering a
    ''' reverse transaction.
    ''' </summary>
    Private Sub DGX_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGX.CellDoubleClick
        If DGX.RowCount > 0 Then
            MsgBox("Anda tidak Dapat Melakukan Perubahan terhadap Data Ini. Untuk Membatalakan Transaksi Tertentu, Lakukan Transaksi Terbalik.", MsgBoxStyle.Information)
        End If
    End Sub

    Private Sub DGX_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGX.KeyDown
        If DGX.RowCount > 0 Then
            If e.KeyCode = Keys.Delete Then
                MsgBox("Anda tidak Dapat Melakukan Perubahan terhadap Data Ini. Untuk Membatalakan Transaksi Tertentu, Lakukan Transaksi Terbalik.", MsgBoxStyle.Information)
            End If
        End If
    End Sub

    Private Sub PecahStock_List_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Caps the height at the parent's height minus the ribbon, the status strip and 30 pixels;
        ' for example, 800 − 150 − 22 − 30 gives 598.
        If Me.Size.Height > ((MDI_Parent.Height - MDI_Parent.ribbonControl.Height) - MDI_Parent.StatusStrip.Height) - 30 Then
            Me.Size = New Size(Me.Width, ((MDI_Parent.Height - MDI_Parent.ribbonControl.Height) - MDI_Parent.StatusStrip.Height) - 30)
        End If

        StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek
        ' Style values 0 to 9 each pick a back colour, and any other value keeps the current one.
        ' FORMAT_DGX copies this colour to the grid's alternating rows.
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


        ' A theme name matching none of these leaves the background image unchanged.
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

        Bulan = Format(Date.Today, "MM")
        Tahun = Format(Date.Today, "yyyy")
        ' For a today of 15 March, the range starts on 1 March.
        dtDari.Value = New Date(Date.Today.Year, Date.Today.Month, 1)
        dtSampai.Text = Date.Today
        ' Clicking refresh here fills the grid as soon as the form opens.
        btnRefresh.PerformClick()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ' Opens the Pecah_Stock form as a child of the MDI parent window.
        With Pecah_Stock
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub HapusToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HapusToolStripMenuItem.Click
        If DGX.RowCount > 0 Then
            ' The prompt shows the NoTrx from the first column of the current row, the same value
            ' DEL_PecahStock deletes.
            Msg = MsgBox("Apakah Anda Yakin Akan Menghapus Transaksi PecahStock Nomor " & DGX.Item(0, DGX.CurrentRow.Index).Value & "?", MsgBoxStyle.YesNo, "Confirm")
            If Msg = MsgBoxResult.Yes Then
                DEL_PecahStock()
                ' Reloads with the unchanged date range so the deleted row disappears.
                btnRefresh.PerformClick()
            End If
        End If
    End Sub

    Private Sub AddToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddToolStripMenuItem.Click
        btnNew.PerformClick()
    End Sub
End Class
