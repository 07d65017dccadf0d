''' <summary>
''' Lists the By_Op transactions whose Tanggal falls between the two date pickers, shows them in the
''' grid and puts their summed Jumlah in txtTotal. The Refresh button drives the cycle. It sets the
''' query text, then SELECT_By_Op fills the shared dataset, DGX_By_Op binds the grid to that table,
''' and SUM_By_Op runs its own sum query. Double-clicking a row opens the By_Op form with that row
''' loaded, and the New button opens the same form empty. Pressing Delete removes the current row
''' after confirmation and refreshes.
''' </summary>
Public Class By_OP_List
    ''' <summary>
    ''' Holds the last sum read by SUM_By_Op and is set to 0 whenever that query throws.
    ''' </summary>
    Dim By_Opr As Double

    Sub SELECT_By_Op()
        Try
            cmdBy_Op = New SqlClient.SqlCommand
            With cmdBy_Op
                .Connection = SQL_Conn.Open
                .CommandType = CommandType.Text
                .CommandText = strSQLBy_Op
                ' Dates go as the pickers' dates, without the time. BETWEEN
                ' includes both end days.
                .Parameters.AddWithValue("@Dari", dtDari.Value.Date)
                .Parameters.AddWithValue("@Sampai", dtSampai.Value.Date)
            End With
            daBy_Op = New SqlClient.SqlDataAdapter(cmdBy_Op)

            ' Fill appends rows, so the dataset is emptied first; otherwise each refresh would
            ' stack the new rows onto the previous results.
            dsBy_Op.Clear()
            daBy_Op.Fill(dsBy_Op, "MDT_By_Op")
            SQL_Conn.Close()
            dtBy_Op = dsBy_Op.Tables("MDT_By_Op")
        Catch ex As Exception
            MsgBox("Program error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub

    Sub DGX_By_Op()

        With DGX
            ' The grid is bound by table name, so DataMember must match the name given to Fill.
            .DataSource = dsBy_Op.DefaultViewManager
            .DataMember = "MDT_By_Op"

            ' Column 2 is Jumlah, the same column DGX_to_TEXT reads into txtJumlah. The format
            ' adds group separators and drops decimals, so 1500000 shows as 1,500,000.
            .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns(2).DefaultCellStyle.Format = "###,##0"
        End With
    End Sub

    Sub DEL_By_Op()
        Dim SqlComm As New SqlClient.SqlCommand
        With SqlComm
            .Connection = SQL_Conn.Open
            .CommandText = "DELETE FROM By_Op WHERE NoTrx=@NoTrx"
            .Parameters.Clear()
            ' Column 0 of the current row holds NoTrx, which identifies the row to delete.
            .Parameters.AddWithValue("@NoTrx", DGX(0, DGX.CurrentRow.Index).Value)
        End With

        Try
            SqlComm.ExecuteNonQuery()
            SQL_Conn.Close()

        Catch ex As Exception
            MessageBox.Show(ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub

    Sub SUM_By_Op()
        cmdSumBy_Op = New SqlClient.SqlCommand
        With cmdSumBy_Op
            .Connection = SQL_Conn.Open
            .CommandText = "SELECT SUM(Jumlah) FROM By_Op WHERE Tanggal BETWEEN @Dari AND @Sampai"
            .Parameters.AddWithValue("@Dari", dtDari.Value.Date)
            .Parameters.AddWithValue("@Sampai", dtSampai.Value.Date)
        End With
        Try
            Reader = cmdSumBy_Op.ExecuteReader
            While (Reader.Read())
                ' If no rows fall in the range, SUM returns NULL, and converting it to Double
                ' throws, so the catch leaves By_Opr at 0.
                By_Opr = Reader.GetValue(0)
            End While
        Catch ex As Exception
            By_Opr = 0
            SQL_Conn.Close()
        End Try
        SQL_Conn.Close()
        txtTotal.Text = Format(CDec(By_Opr), "###,##0")
    End Sub

    Sub DGX_to_TEXT()
        With By_Op
            .btnSimpan.Text = "Update"
            .Status = "Edit"
            ' Columns 0 to 3 are read in table order as NoTrx, Tanggal, Jumlah and Ket.
            .txtNoTrx.Text = DGX(0, DGX.CurrentRow.Index).Value
            .dtTanggal.Value = DGX(1, DGX.CurrentRow.Index).Value
            .txtJumlah.Text = Format(CDec(DGX(2, DGX.CurrentRow.Index).Value), "###,##0")
            .txtKet.Text = DGX(3, DGX.CurrentRow.Index).Value
            .Show()
        End With
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew1.Click
        With By_Op
            .Status = "New"
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        strSQLBy_Op = ("Select * From By_Op Where Tanggal BETWEEN @Dari AND @Sampai Order By NoTrx")
        SELECT_By_Op()
        DGX_By_Op()
        SUM_By_Op()
    End Sub

    Private Sub DGX_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGX.CellDoubleClick
        ' CurrentRow is Nothing when the grid has no rows, so there is nothing to edit.
        If DGX.CurrentRow Is Nothing Then Exit Sub
        DGX_to_TEXT()
    End Sub

    Private Sub DGX_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGX.KeyDown
        If e.KeyCode = Keys.Delete Then
            Msg = MsgBox("Apakah Anda Yakin Akan Menghapus Transaksi By_Op Nomor " & DGX(0, DGX.CurrentRow.Index).Value & "?", MsgBoxStyle.YesNo, "Confirm")
            If Msg = vbYes Then
                DEL_By_Op()
                ' Rerunning the whole refresh reloads both the grid and the total, so the deleted
                ' row drops out of each.
                btnRefresh.PerformClick()

            End If
        End If
    End Sub

    Private Sub By_OP_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Keeps the form inside the area left below the ribbon and above the status strip, with a
        ' 30-pixel margin. For example, a parent height of 800 with a 150 ribbon and a 22 strip
        ' caps the form at 598.
        If Me.Size.Height > MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30 Then
            Me.Size = New Size(Me.Width, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30)
        End If
        StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek

        ' Each Style value from 0 to 9 picks a back colour; any other value leaves the colour
        ' unchanged.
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

        ' Periode awal - akhir bulan   
        Bulan = Format(Today, "MM")
        Tahun = Format(Today, "yyyy")
        ' Only the start picker is set here, to the first day of the current month, so any day in
        ' March gives 1 March.
        dtDari.Value = New Date(Date.Today.Year, Date.Today.Month, 1)

        ' The refresh runs after the picker is set so that the first query uses the new start
        ' date.
        btnRefresh.PerformClick()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
