' Shows sales history rows for a chosen date range and cashier in a grid, and can export them or
' delete that range. On load the form sizes and themes itself, fills the cashier list, sets the
' range to the current month and then triggers a refresh. A refresh stores the SQL text in
' strSQLHistory. SELECT_History then fills the shared dsHistory, DGX_History binds the grid to it,
' and FORMAT_DGX styles the columns. They run in that order because formatting needs bound
' columns. Export and delete both work from the same dsHistory and date pickers.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports ExcelLibrary.SpreadSheet
Imports ExcelLibrary.BinaryFileFormat
Public Class History_List
    Inherits DevComponents.DotNetBar.Office2007Form

    '--------History_List----------
    Public History_State, strSQLHistory, strSQLInsertHistory As String
    Public cmdHistory As SqlCommand
    Public daHistory As SqlDataAdapter
    Public drHistory As SqlDataReader
    ''' <summary>
    ''' dsHistory is filled in place and stays bound to the grid, so each refresh clears and refills
    ''' its MDT_History table rather than building a new set.
    ''' </summary>
    Public dsHistory As New DataSet
    Public dtHistory As New DataTable
    Public dvHistory As DataView
    Private ExcelPath As String

    Sub SELECT_History()
        Try
            cmdHistory = New SqlCommand
            With cmdHistory
                .Connection = SQL_Conn.Open
                .CommandType = CommandType.Text
                .CommandText = strSQLHistory
                ' Dates are sent as the pickers' dates, without the time. @Kasir
                ' is sent even when the query does not use it.
                .Parameters.AddWithValue("@Kasir", cboKasir.Text)
                .Parameters.AddWithValue("@Dari", dtDari.Value.Date)
                .Parameters.AddWithValue("@Sampai", dtSampai.Value.Date)
            End With
            daHistory = New SqlDataAdapter(cmdHistory)
            ' Clear drops the rows but keeps the table and its columns, so the grid binding stays
            ' valid and old rows are not mixed with new ones.
            dsHistory.Clear()
            daHistory.Fill(dsHistory, "MDT_History")
            SQL_Conn.Close()
            dtHistory = dsHistory.Tables("MDT_History")
        Catch ex As Exception
            ' Any error is only shown; the caller still binds and formats whatever dsHistory
            ' holds.
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Sub DGX_History()
        With DGX
            ' Binding through DefaultViewManager plus a DataMember lets the grid follow the
            ' MDT_History table by name across refills.
            .DataSource = dsHistory.DefaultViewManager
            .DataMember = "MDT_History"
        End With
    End Sub

    ''' <summary>
    ''' The query must return every column named here; a missing name makes Columns(...) return
    ''' Nothing and the property access throws.
    ''' </summary>
    Sub FORMAT_DGX()
        With DGX
            .EditMode = DataGridViewEditMode.EditProgrammatically
            .AlternatingRowsDefaultCellStyle.BackColor = Me.BackColor
            .Columns("NoFak").Width = 85
            .Columns("Idx").Width = 30
            .Columns("TglFak").Width = 75
            .Columns("Jam").Width = 50
            .Columns("Customer").Width = 100
            .Columns("KodeBrg").Visible = False
            .Columns("NamaBrg").Width = 150
            With .Columns("Harga")
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Width = 70
                ' This pattern groups thousands and shows at most two decimals, dropping trailing
                ' zeros: under a culture with comma grouping, 1500 shows as 1,500 and 12.50 as
                ' 12.5.
                .DefaultCellStyle.Format = "###,##0.##"
            End With
            With .Columns("Discount")
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Width = 60
                .DefaultCellStyle.Format = "###,##0.##"
            End With
            With .Columns("Qty")
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Width = 30
                .DefaultCellStyle.Format = "###,##0.##"
            End With
            With .Columns("Sub Total")
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Width = 70
                .DefaultCellStyle.Format = "###,##0.##"
            End With
            With .Columns("Sub Discount")
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Width = 60
                .DefaultCellStyle.Format = "###,##0.##"
            End With
            With .Columns("Grand Total")
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Width = 70
                .DefaultCellStyle.Format = "###,##0.##"
            End With
            .Columns("UserID").Width = 50
            .Columns("UserName").Visible = False
        End With
    End Sub

    ''' <summary>
    ''' Deletes from History, while refresh reads History_Detail, every row whose TglFak lies within
    ''' the pickers' inclusive range. The cashier choice is not applied, so rows of all cashiers on
    ''' those dates go.
    ''' </summary>
    Sub DEL_History()
        Dim cmdHistoryDEL As New SqlCommand
        With cmdHistoryDEL
            .Connection = SQL_Conn.Open
            .CommandText = "DELETE FROM History WHERE TglFak BETWEEN @Dari AND @Sampai"
            .Parameters.Clear()
            .Parameters.AddWithValue("@Dari", dtDari.Value.Date)
            .Parameters.AddWithValue("@Sampai", dtSampai.Value.Date)
        End With
        Try
            cmdHistoryDEL.ExecuteNonQuery()
            SQL_Conn.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Fills cboKasir with an all-cashiers entry followed by one "User_ID - UserName" entry per
    ''' user; user K01 named KASIR1 gives "K01 - KASIR1". If the query fails, Coxdt stays the empty
    ''' table created above, so only the all-cashiers entry is added. Items are appended, so a
    ''' second call would list every user twice.
    ''' </summary>
    Sub SELECT_Kasir()
        Dim Coxmd As SqlCommand
        Dim Coxda As SqlDataAdapter
        Dim Coxds As New DataSet
        Dim Coxdt As New DataTable
        Dim Coxdr As DataRow
        Try
            Coxmd = New SqlCommand
            With Coxmd
                .Connection = SQL_Conn.Open
                .CommandType = CommandType.Text
                .CommandText = "Select User_ID,UserName From Users"
            End With
            Coxda = New SqlDataAdapter(Coxmd)
            Coxds.Clear()
            Coxda.Fill(Coxds, "MDT_Kasir")
            SQL_Conn.Close()
            Coxdt = Coxds.Tables("MDT_Kasir")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
        cboKasir.Items.Add("SEMUA KASIR")
        For Each Coxdr In Coxdt.Rows
            With cboKasir
                .Items.Add(Coxdr(0) & " - " & Coxdr(1))
            End With
        Next
        ' Selecting the all-cashiers entry makes the first refresh use the unfiltered query.
        cboKasir.Text = "SEMUA KASIR"
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        If cboKasir.Text = "SEMUA KASIR" Then
            strSQLHistory = "Select * From History_Detail WHERE TglFak BETWEEN @Dari AND @Sampai Order By NoFak"
        Else
            ' The filter rebuilds the combo text in SQL with the same " - " separator as
            ' SELECT_Kasir, so "K01 - KASIR1" matches only rows whose UserID and UserName join to
            ' exactly that string.
            strSQLHistory = "Select * From History_Detail WHERE UserID+' - '+UserName=@Kasir AND TglFak BETWEEN @Dari AND @Sampai Order By NoFak"
        End If
        SELECT_History()
        DGX_History()
        FORMAT_DGX()
    End Sub

    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        Dim Export As DialogResult = ExportFolder.ShowDialog
        If Export = DialogResult.OK Then
            Dim ExportLapRinciPBMcmd As New SqlCommand
            ExcelPath = "" & ExportFolder.SelectedPath & "\Histosy Pembatalan.xls"
            ' It passes dsHistory as left by the last refresh together with the combo's current
            ' text. Changing the combo without refreshing therefore sends text that differs from
            ' the filter used for those rows.
            WriteXLSFile(ExcelPath, dsHistory, cboKasir.Text)
        End If
    End Sub

    Private Sub History_List_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Shrinks the form so it fits between the parent's ribbon and status strip with 30 pixels
        ' to spare: a parent 800 high with a 150 ribbon and a 22 strip caps the height at 598.
        If Me.Size.Height > MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30 Then Me.Size = New Size(Me.Width, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30)
        '--Style Form--
        StyleManager.ManagerStyle = My.Settings.Style
        ' Each style number from 0 to 9 gets its own back color, which FORMAT_DGX also uses for
        ' alternating rows; any other value leaves the color unchanged.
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

        '--Theme--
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
        ' The cashier list and both dates are set before the refresh click, since the chosen query
        ' and its parameters read them.
        SELECT_Kasir()
        Bulan = Format(Date.Today, "MM")
        Tahun = Format(Date.Today, "yyyy")
        ' The range starts on day 1 of the current month.
        dtDari.Value = New Date(Date.Today.Year, Date.Today.Month, 1)
        dtSampai.Text = Date.Today
        btnRefresh.PerformClick()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' Editing is checked first, so users without change rights never reach the confirmation or
        ' the delete.
        If Editing = False Then
            MsgBox("Anda Tidak Memiliki Hak Untuk Melakukan Perubahan Data.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Msg = MsgBox("Hapus History?", MsgBoxStyle.YesNo)
        If Msg = MsgBoxResult.Yes Then
            DEL_History()
            ' Refreshing afterwards reloads the grid from the database with the current cashier
            ' and dates.
            btnRefresh.PerformClick()
        End If
    End Sub
End Class
