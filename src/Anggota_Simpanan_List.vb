' Lists member deposit transactions for a date range, optionally limited to one customer. Refresh
' drives the whole flow: it builds the query text, loads the rows into a dataset bound to the
' grid, formats the amount columns and sums SP, SW and SS for the same range. Deleting a row first
' checks whether its journal is posted. It then removes the deposit row, the journal head and the
' journal detail, reading column 0 as the deposit number and column 6 as the journal number. The
' command, adapter, dataset, Reader and Posted variables are shared between the methods, so each
' must be set by its producer before a later method reads it.
Imports System.Data.SqlClient
Public Class Anggota_Simpanan_List
    ''' <summary>
    ''' When this equals "From List Customer", refresh filters by Customer_List.Kode_C; any other
    ''' value lists every customer's rows.
    ''' </summary>
    Public Anggota_Simpanan_State As String
    ''' <summary>
    ''' Set only by DEL_Anggota_Simpanan, and True only when its delete threw; the Delete key
    ''' handler reads it to skip the journal deletes.
    ''' </summary>
    Dim lastWriteFailed As Boolean
    ''' <summary>
    ''' Runs whatever text is in strSQLAnggota_Simpanan, so that must be assigned first, as
    ''' btnRefresh_Click does.
    ''' </summary>
    Sub SELECT_Anggota_Simpanan()
        Try
            cmdAnggota_Simpanan = New SqlCommand
            cmdAnggota_Simpanan.Connection = SQL_Conn.Open
            cmdAnggota_Simpanan.CommandType = CommandType.Text
            cmdAnggota_Simpanan.CommandText = strSQLAnggota_Simpanan
            daAnggota_Simpanan = New SqlDataAdapter(cmdAnggota_Simpanan)
            ' The dataset is cleared before Fill so rows from a previous range do not pile up in
            ' the same table.
            dsAnggota_Simpanan.Clear()
            daAnggota_Simpanan.Fill(dsAnggota_Simpanan, "MDT_Anggota_Simpanan")
            SQL_Conn.Close()
            ' On an error this line is skipped, and dtAnggota_Simpanan keeps the table it
            ' referenced before.
            dtAnggota_Simpanan = dsAnggota_Simpanan.Tables("MDT_Anggota_Simpanan")
        Catch ex As Exception
            MsgBox("Program Error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub
    Public Sub DG_Anggota_Simpanan()
        With DG
            ' The DataMember name must match the table name used in Fill, or the grid binds to
            ' nothing.
            .DataSource = dsAnggota_Simpanan.DefaultViewManager
            .DataMember = "MDT_Anggota_Simpanan"
        End With
    End Sub
    Sub DEL_Anggota_Simpanan()
        Dim cmd As New SqlCommand
        ' Reset first, so a failure left over from an earlier delete cannot block this one.
        lastWriteFailed = False
        With cmd
            .Connection = SQL_Conn.Open
            .CommandText = "DELETE FROM Anggota_Simpanan WHERE NoTrx=@NoTrx"
            .Parameters.Clear()
            ' The caller has already checked that CurrentRow is not Nothing before this reads
            ' column 0.
            .Parameters.AddWithValue("@NoTrx", DG(0, DG.CurrentRow.Index).Value)
        End With

        Try
            cmd.ExecuteNonQuery()
            SQL_Conn.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            SQL_Conn.Close()
            lastWriteFailed = True
        End Try
    End Sub
    ''' <summary>
    ''' The column indexes depend on the column order returned by Select *. Under a culture that
    ''' uses a comma as its group separator, 1234567 displays as 1,234,567.
    ''' </summary>
    Public Sub Format_DG()
        With Me.DG
            With .Columns(3)
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
            With .Columns(4)
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
            With .Columns(5)
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
        End With
    End Sub
    ''' <summary>
    ''' The bounds are passed as date-only parameters. If no row matches, SUM returns NULL, CDec
    ''' throws on it, and the catch sets every box to 0.
    ''' </summary>
    Public Sub SUM_DB()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .CommandText = "Select SUM(SP),SUM(SW),SUM(SS) From Anggota_Simpanan Where TglTrx BETWEEN @Dari AND @Sampai"
            .Parameters.AddWithValue("@Dari", dtDari.Value.Date)
            .Parameters.AddWithValue("@Sampai", dtSampai.Value.Date)
        End With
        Try
            Reader = cmd.ExecuteReader()
            While Reader.Read
                txtSP.Text = Format(CDec(Reader.GetValue(0)), "###,##0")
                txtSW.Text = Format(CDec(Reader.GetValue(1)), "###,##0")
                txtSS.Text = Format(CDec(Reader.GetValue(2)), "###,##0")
            End While
        Catch ex As Exception
            txtSP.Text = 0
            txtSW.Text = 0
            txtSS.Text = 0
        End Try
        ' Closing here runs after both the success path and the catch.
        SQL_Conn.Close()
    End Sub
    ''' <summary>
    ''' Reads the Posted flag of the journal whose No_Trx is in grid column 6. Any error is shown,
    ''' and Posted keeps the False set before the query.
    ''' </summary>
    Sub CEK_Posted()
        cmdJurnal_Head = New SqlCommand
        With cmdJurnal_Head
            .Connection = SQL_Conn.Open
            .CommandText = "Select (Posted) From Jurnal_Head Where No_Trx=@No_Trx"
            .Parameters.AddWithValue("@No_Trx", DG(6, DG.CurrentRow.Index).Value)
        End With

        Try
            Posted = False
            Reader = cmdJurnal_Head.ExecuteReader()
            ' Posted is assigned only when a journal row matches. If none matches, it stays
            ' False.
            While Reader.Read
                Posted = Reader.GetBoolean(0)
            End While
            SQL_Conn.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Removes the journal head by the column 6 value. A failure is only shown to the user, so the
    ''' caller still goes on to the detail delete and the refresh.
    ''' </summary>
    Sub DELETE_HEAD_JURNAL()
        cmdJurnal_Head = New SqlCommand
        With cmdJurnal_Head
            .Connection = SQL_Conn.Open
            .CommandText = "Delete From Jurnal_Head Where No_Trx=@No_Trx"
            .Parameters.AddWithValue("@No_Trx", DG(6, DG.CurrentRow.Index).Value)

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
    ''' Uses the same column 6 key as the head delete. Like that method, it reports no failure back
    ''' to the caller.
    ''' </summary>
    Sub DELETE_DETAIL_JURNAL()
        cmdJurnal_Detail = New SqlCommand
        With cmdJurnal_Detail
            .Connection = SQL_Conn.Open
            .CommandText = "Delete From Jurnal_Detail Where No_Trx=@No_Trx"
            .Parameters.AddWithValue("@No_Trx", DG(6, DG.CurrentRow.Index).Value)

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
    ''' Opens the entry form in "New" mode inside the MDI parent, with its save button captioned
    ''' "Simpan".
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        With Anggota_Simpanan
            .Status = "New"
            .btnSimpan.Text = "Simpan"
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' Both bounds become midnight literals. For example, the 1st to the 15th of a month gives
    ''' '...-01T00:00:00' to '...-15T00:00:00'. Quotes in the customer code are doubled, so O'Neil
    ''' is written as O''Neil inside the literal. Formatting has to follow the binding, because the
    ''' grid columns exist only after it.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        If Anggota_Simpanan_State = "From List Customer" Then
            strSQLAnggota_Simpanan = "Select * From Anggota_Simpanan Where TglTrx BETWEEN '" & Format(dtDari.Value, "yyyy-MM-dd") & "T00:00:00' AND '" & Format(dtSampai.Value, "yyyy-MM-dd") & "T00:00:00' And Customer='" & Replace(Customer_List.Kode_C, "'", "''") & "' Order By NoTrx"
        Else
            strSQLAnggota_Simpanan = "Select * From Anggota_Simpanan Where TglTrx BETWEEN '" & Format(dtDari.Value, "yyyy-MM-dd") & "T00:00:00' AND '" & Format(dtSampai.Value, "yyyy-MM-dd") & "T00:00:00' Order By NoTrx"
        End If
        SELECT_Anggota_Simpanan()
        DG_Anggota_Simpanan()
        Format_DG()
        SUM_DB()
    End Sub

    ''' <summary>
    ''' Editing is not offered here; a double-click only tells the user to delete the transaction
    ''' and enter it again.
    ''' </summary>
    Private Sub DG_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DG.CellDoubleClick
        MsgBox("Anda tidak dapat melakukan perubahan terhadap transaksi ini. Untuk merubah transaksi ini, hapuslah traansaksi terlebih dahulu, kemudian masukkan transaksi baru.", MsgBoxStyle.Exclamation)
    End Sub

    Private Sub DG_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DG.KeyDown
        If e.KeyCode = Keys.Delete Then
            If DG.CurrentRow Is Nothing Then Exit Sub
            ' Must run before the check below, since it is what sets Posted for the current row.
            CEK_Posted()
            If Posted = True Then
                MsgBox("Transaksi Sudah Ditutup. Perubahan tidak dapat dilakukan.", MsgBoxStyle.Information)
                Exit Sub
            End If

            Msg = MsgBox("Apakah Anda Yakin Akan Menghapus Transaksi Simpanan Anggota Nomor " & DG(0, DG.CurrentRow.Index).Value & "?", MsgBoxStyle.YesNo, "Confirm")
            If Msg = vbYes Then
                ' These three deletes run in this order. Each one opens and closes the connection
                ' and catches its own error. The journal is kept when the deposit's delete fails.
                DEL_Anggota_Simpanan()
                If lastWriteFailed Then Exit Sub
                DELETE_HEAD_JURNAL()
                DELETE_DETAIL_JURNAL()
                ' Reloads the grid and the totals for the same range after the deletes.
                btnRefresh.PerformClick()
            End If
        End If
    End Sub

    Private Sub Anggota_Simpanan_List_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Caps the height at the parent's height minus the ribbon, the status strip and 30 pixels.
        ' For example, 800 − 150 − 22 − 30 gives 598.
        If Me.Size.Height > MDI_Parent.Height - MDI_Parent.ribbonControl.Height - (MDI_Parent.StatusStrip.Height) - 30 Then
            Me.Size = New System.Drawing.Size(Me.Width, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - (MDI_Parent.StatusStrip.Height) - 30)
        End If
        Me.StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek
        ' Style values 0 to 9 pick a colour; any other value leaves BackColor unchanged.
        If My.Settings.Style = 0 Then Me.BackColor = Color.FromArgb(194, 217, 247)
        If My.Settings.Style = 1 Then Me.BackColor = Color.FromArgb(202, 205, 214)
        If My.Settings.Style = 2 Then Me.BackColor = Color.FromArgb(125, 125, 125)
        If My.Settings.Style = 3 Then Me.BackColor = Color.FromArgb(238, 243, 250)
        If My.Settings.Style = 4 Then Me.BackColor = Color.WhiteSmoke
        If My.Settings.Style = 5 Then Me.BackColor = Color.FromArgb(207, 221, 238)
        If My.Settings.Style = 6 Then Me.BackColor = Color.FromArgb(211, 211, 211)
        If My.Settings.Style = 7 Then Me.BackColor = Color.WhiteSmoke
        If My.Settings.Style = 8 Then Me.BackColor = Color.FromArgb(208, 215, 226)
        If My.Settings.Style = 9 Then Me.BackColor = Color.White
        ' A theme name not listed here leaves the background image as it is.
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
        ' These take the two-digit month and four-digit year of today as strings.
        Bulan = Format(Date.Today, "MM")
        Tahun = Format(Date.Today, "yyyy")
        ' This uses day 1 of the current month as the start date.
        dtDari.Value = New Date(Date.Today.Year, Date.Today.Month, 1)
        dtSampai.Text = Date.Today
        ' Load ends by refreshing, so the list opens showing the current month to date.
        btnRefresh.PerformClick()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ' The report type is stored in the shared ReportType and shown in the report form's label.
        ReportType = "Simpanan Anggota"
        With Reports
            .MdiParent = MDI_Parent
            .lblReport.Text = ReportType
            .Show()
            .Focus()
            ' The dates are copied after Show (whose Load sets both to today) and before the
            ' preview, so that the report uses this form's range.
            .dtDari.Value = dtDari.Value
            .dtSampai.Value = dtSampai.Value
            .btnPreview.PerformClick()
        End With
    End Sub

    Private Sub AddToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddToolStripMenuItem.Click
        btnNew.PerformClick()
    End Sub
End Class
