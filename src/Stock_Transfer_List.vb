''' <summary>
''' Shows stock-transfer header records for a chosen date range and lets the user add, edit or
''' delete them. A refresh stores the query text in strSQLStock_Transfer_Head, then
''' SELECT_Stock_Transfer fills the "MDT_Stock_Transfer_Head" table of the shared dataset,
''' DGX_Stock_Transfer binds the grid to that table and FORMAT_DGX sizes its columns, in that order.
''' Loading the form styles it, sets the range from the 1st of the month to today and runs a
''' refresh. Delete, from the key or the menu, checks Editing, asks for confirmation, removes the
''' header and detail rows and then refreshes; Edit opens the Stock_Transfer form filled from the
''' selected row.
''' </summary>
Public Class Stock_Transfer_List
    Public Stock_Transfer_State As String

    Public Sub SELECT_Stock_Transfer()
        Try

            ' A new command is built on each call, and its SQL comes from
            ' strSQLStock_Transfer_Head, so callers must set that text first, as btnRefresh_Click
            ' does.
            cmdStock_Transfer_Head = New SqlClient.SqlCommand
            cmdStock_Transfer_Head.Connection = SQL_Conn.Open
            cmdStock_Transfer_Head.CommandType = CommandType.Text
            cmdStock_Transfer_Head.CommandText = strSQLStock_Transfer_Head
            daStock_Transfer_Head = New SqlClient.SqlDataAdapter(cmdStock_Transfer_Head)
            ' Clearing first makes a refresh replace the previous rows rather than add to them.
            dsStock_Transfer_Head.Clear()
            daStock_Transfer_Head.Fill(dsStock_Transfer_Head, "MDT_Stock_Transfer_Head")
            SQL_Conn.Close()
            dtStock_Transfer_Head = dsStock_Transfer_Head.Tables("MDT_Stock_Transfer_Head")

        Catch ex As Exception
            MsgBox("Program error" & ex.Message)
            ' The Close inside the Try is skipped once an exception is thrown, so the connection
            ' is also closed here.
            SQL_Conn.Close()
        End Try
    End Sub

    Public Sub DGX_Stock_Transfer()

        With DGX
            ' The grid finds the table by its name, so SELECT_Stock_Transfer must already have
            ' filled it.
            .DataSource = dsStock_Transfer_Head.DefaultViewManager
            .DataMember = "MDT_Stock_Transfer_Head"
        End With

    End Sub

    Public Sub FORMAT_DGX()
        'Format DGX
        With DGX
            ' Only code can change cells, so users cannot edit the list directly, and alternating
            ' rows use the form's themed BackColor. The grid needs at least five bound columns for
            ' the width settings that follow.
            .EditMode = DataGridViewEditMode.EditProgrammatically
            .AlternatingRowsDefaultCellStyle.BackColor = BackColor
            .Columns(0).Width = 70
            .Columns(1).Width = 60
            .Columns(2).Width = 50
            .Columns(3).Width = 50
            .Columns(4).Width = 70

        End With

    End Sub

    Public Sub DEL_Stock_Transfer()
        Try
            Dim CMD As New SqlClient.SqlCommand
            With CMD
                .Connection = SQL_Conn.Open
                .CommandText = "DELETE FROM Stock_Transfer_Head WHERE No_Trx=@No_Trx"
                ' The key is the first column of the current row. Both DELETE statements reuse
                ' this one parameter, because changing CommandText leaves the command's parameters
                ' in place.
                .Parameters.AddWithValue("@No_Trx", DGX.Item(0, DGX.CurrentRow.Index).Value)
                .ExecuteNonQuery()
                ' The header row is removed first, and then every detail row that has the same
                ' No_Trx.
                .CommandText = "DELETE FROM Stock_Transfer WHERE No_Trx=@No_Trx"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        ' Both pickers are formatted as yyyy-MM-dd and given a T00:00:00 suffix, so each end of
        ' the range sits at midnight of its day, and the rows are sorted by No_Trx.
        strSQLStock_Transfer_Head = "Select * From Stock_Transfer_Head " & _
         " WHERE Tanggal BETWEEN '" & Format(dtDari.Value, "yyyy-MM-dd") & "T00:00:00' AND '" & Format(dtSampai.Value, "yyyy-MM-dd") & "T00:00:00' Order By No_Trx"
        SELECT_Stock_Transfer()
        DGX_Stock_Transfer()
        FORMAT_DGX()
        FORMAT_DGX()
    End Sub

    Private Sub DGX_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGX.KeyDown
        ' Checking RowCount stops the Delete key from acting on an empty grid.
        If DGX.RowCount > 0 Then
            If e.KeyCode = Keys.Delete Then
                ' The key goes through the menu item, so it gets the same rights check and
                ' confirmation as a menu delete.
                HapusToolStripMenuItem.PerformClick()
            End If
        End If
    End Sub

    Private Sub Stock_Transfer_List_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Frm setting position
        If Me.Size.Height > MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30 Then
            ' The height is capped to fit the parent: with a parent of 800, a ribbon of 150 and a
            ' status strip of 22, the cap is 800-150-22-30 = 598. The width stays the same.
            Me.Size = New System.Drawing.Size(Me.Width, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30)
        End If
        ' Style values 0 to 9 each choose a back colour, and any other value keeps the default
        ' colour.
        StyleManager.ManagerStyle = My.Settings.Style
        Icon = My.Resources.Apotek
        'Warna Office 2007
        If My.Settings.Style = 0 Then BackColor = Color.FromArgb(194, 217, 247)
        If My.Settings.Style = 1 Then BackColor = Color.FromArgb(202, 205, 214)
        If My.Settings.Style = 2 Then BackColor = Color.FromArgb(125, 125, 125)
        If My.Settings.Style = 3 Then BackColor = Color.FromArgb(238, 243, 250)
        If My.Settings.Style = 4 Then BackColor = Color.WhiteSmoke

        'Warna Office 2010
        If My.Settings.Style = 5 Then BackColor = Color.FromArgb(207, 221, 238)
        If My.Settings.Style = 6 Then BackColor = Color.FromArgb(211, 211, 211)


        'Warna metro
        If My.Settings.Style = 7 Then BackColor = Color.WhiteSmoke
        If My.Settings.Style = 8 Then BackColor = Color.FromArgb(208, 215, 226)
        If My.Settings.Style = 9 Then BackColor = Color.White

        'Background
        If My.Settings.Theme = "Silver" Then
            BackgroundImage = My.Resources.Silver
            BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Light Blue" Then
            BackgroundImage = My.Resources.Light_Blue
            BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Green Doted" Then
            BackgroundImage = My.Resources.Green_Doted
            BackgroundImageLayout = ImageLayout.Tile
        ElseIf My.Settings.Theme = "Pink" Then
            BackgroundImage = My.Resources.Pink
            BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Yellow" Then
            BackgroundImage = My.Resources.Yellow
            BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Violet" Then
            BackgroundImage = My.Resources.Violet
            BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "None" Then
            BackgroundImage = Nothing
        End If
        ' Bulan and Tahun keep the current month and year as strings of two and four digits.
        Bulan = Format(Date.Today, "MM")
        Tahun = Format(Date.Today, "yyyy")
        ' The period starts on the 1st of the current month.
        dtDari.Value = New Date(Date.Today.Year, Date.Today.Month, 1)
        dtSampai.Text = Date.Today

        ' The refresh runs on load, so the list opens already filled for the default range.
        btnRefresh.PerformClick()

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Close()
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        With Stock_Transfer
            ' Status_Trx "New" opens the default Stock_Transfer form for a new transaction.
            .Status_Trx = "New"
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub HapusToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HapusToolStripMenuItem.Click
        If DGX.RowCount > 0 Then
            ' Without Editing rights the user only sees a message, and nothing is deleted.
            If Editing = True Then
                Msg = MsgBox("Apakah Anda Yakin Akan Menghapus Transaksi Stock_Transfer Nomor " & DGX.Item(0, DGX.CurrentRow.Index).Value & "?", MsgBoxStyle.YesNo, "Confirm")
                If Msg = vbYes Then
                    DEL_Stock_Transfer()
                    ' Reloading after the delete removes the deleted row from the grid.
                    btnRefresh.PerformClick()
                End If
            Else
                MsgBox("Anda Tidak Memiliki Hak Untuk Melakukan Perubahan Data.", MsgBoxStyle.Exclamation)
            End If
        End If
    End Sub

    Private Sub DGX_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DGX.MouseDown
        If DGX.RowCount > 0 Then
            If e.Button = System.Windows.Forms.MouseButtons.Left Then
                ' A left click opens the context menu at the pointer, but only when rows are
                ' present.
                ContextMenu.Show(DGX, e.Location)
            End If
        End If
    End Sub

    Private Sub AddToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddToolStripMenuItem.Click
        ' Add uses the same path as the New button.
        btnNew.PerformClick()
    End Sub

    Private Sub EditToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditToolStripMenuItem.Click
        If Editing = False Then
            MsgBox("Anda Tidak Mempunyai Hak Untuk Melakukan Perubahan.", MsgBoxStyle.Exclamation)
            Exit Sub
        Else
            With Stock_Transfer
                .Status_Trx = "Edit"
                .MdiParent = MDI_Parent
                .Show()
                .Focus()
                ' Columns 0 to 3 hold the number, date, source location and target location, and
                ' they are copied before the form loads its own detail grid.
                .txtNo_Trx.Text = DGX.Item(0, DGX.CurrentRow.Index).Value
                .dtTanggal.Value = DGX.Item(1, DGX.CurrentRow.Index).Value
                .cboLocationFrom.Text = DGX.Item(2, DGX.CurrentRow.Index).Value
                .cboLocationTo.Text = DGX.Item(3, DGX.CurrentRow.Index).Value
                .SELECT_Stock_Transfer()
                .DGX_Stock_Transfer()
                .FORMAT_DGX()
                .txtKodeBrg.Select()
                ' Save is enabled directly, since editing starts from a transaction that already
                ' exists.
                .btnSimpan.Enabled = True
            End With
        End If
    End Sub

End Class
