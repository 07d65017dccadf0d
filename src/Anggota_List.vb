' Shows a searchable grid of rows from Anggota_Daftar_Q with three column totals underneath. On
' load, on each edit of either search box, and on btnPreview, two shared SQL strings are set and
' the same four steps run in order: fill the shared dataset, bind the grid, format its columns,
' then sum. Formatting must come after binding, because FORMAT_DG indexes columns that exist only
' once the grid is bound. Picking a row hands its first cell to another form, chosen by
' Status_Form.
Imports System.Data.SqlClient
Public Class Anggota_List
    ''' <summary>
    ''' Set by the caller before showing the form. Only the exact text "From Simpanan" routes a pick
    ''' back to Anggota_Simpanan; any other value, Nothing included, opens Anggota.
    ''' </summary>
    Public Status_Form As String
    Public Sub SELECT_Anggota()
        Try
            cmdAnggota = New SqlClient.SqlCommand
            cmdAnggota.Connection = SQL_Conn.Open
            cmdAnggota.CommandType = CommandType.Text
            cmdAnggota.CommandText = strSQLAnggota
            cmdAnggota.Parameters.AddWithValue("@Kode", txtCariKode.Text)
            cmdAnggota.Parameters.AddWithValue("@Nama", txtCariNama.Text)
            daAnggota = New SqlClient.SqlDataAdapter(cmdAnggota)
            ' Clearing first makes a new search replace the previous rows instead of adding to
            ' them.
            dsAnggota.Clear()
            daAnggota.Fill(dsAnggota, "MDT_Anggota")
            SQL_Conn.Close()
            dtAnggota = dsAnggota.Tables("MDT_Anggota")
        Catch ex As Exception
            ' On failure the connection is still closed, so the next search can open it again.
            MsgBox("Program Error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub
    Public Sub DG_Anggota()
        With DG
            ' Binding through the view manager with DataMember picks the MDT_Anggota table. The
            ' grid's column order therefore follows the query's columns, which FORMAT_DG depends
            ' on.
            .DataSource = dsAnggota.DefaultViewManager
            .DataMember = "MDT_Anggota"
        End With
    End Sub
    ''' <summary>
    ''' Reads the single row of three sums returned by strSQLSumAnggota and writes them into the
    ''' three total boxes.
    ''' </summary>
    Public Sub SUM_DB()
        Dim cmdSUM As New SqlCommand
        With cmdSUM
            .Connection = SQL_Conn.Open
            .Parameters.AddWithValue("@Kode", txtCariKode.Text)
            .Parameters.AddWithValue("@Nama", txtCariNama.Text)
            .CommandText = strSQLSumAnggota
        End With
        Try
            Reader = cmdSUM.ExecuteReader
            While Reader.Read

                ' When no rows match, SUM returns NULL and CDec of DBNull throws, so the Catch
                ' shows 0 in all three boxes. A value of 1234567 displays as "1,234,567".
                txtSP.Text = Format(CDec(Reader.GetValue(0)), "###,##0")
                txtSW.Text = Format(CDec(Reader.GetValue(1)), "###,##0")
                txtSS.Text = Format(CDec(Reader.GetValue(2)), "###,##0")
            End While
        Catch ex As Exception
            txtSP.Text = 0
            txtSW.Text = 0
            txtSS.Text = 0
        End Try
        ' Runs after both the success and failure paths.
        SQL_Conn.Close()
    End Sub
    ''' <summary>
    ''' Works by position: columns 0, 1, 2, 4, 5 and 6 are sized, and column 3 keeps its default
    ''' width. The bound table needs at least seven columns for these lookups to succeed.
    ''' </summary>
    Public Sub FORMAT_DG()
        With DG
            .AllowUserToAddRows = False
            ' Alternate rows take the form colour chosen in Find_Load.
            .AlternatingRowsDefaultCellStyle.BackColor = Me.BackColor
            .Columns(0).Width = 30
            .Columns(0).HeaderText = "No."
            .Columns(1).Width = 30
            .Columns(1).HeaderText = "CID"
            .Columns(2).Width = 210
            With .Columns(4)
                .Width = 70
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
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
        End With
    End Sub
    ''' <summary>
    ''' Returns early when the grid has no current row, for example after a search that matched
    ''' nothing. Otherwise it takes the value in column 0 of that row.
    ''' </summary>
    Public Sub GET_KODE()
        If DG.CurrentRow Is Nothing Then Exit Sub
        If Status_Form = "From Simpanan" Then
            With Anggota_Simpanan
                .txtNoAnggota.Text = DG.Item(0, DG.CurrentRow.Index).Value
                .CEK_Anggota()
            End With
            ' Only this path closes the list; the other path leaves it open behind Anggota.
            Me.Close()
        Else
            With Anggota
                .MdiParent = MDI_Parent
                .Show()
                .Focus()
                .txtKode.Text = DG.Item(0, DG.CurrentRow.Index).Value
                .CEK_Anggota()
            End With
        End If
    End Sub
    Private Sub Find_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Caps the height at the parent's height minus the ribbon, the status strip and a 30-pixel
        ' margin. With a parent 800 high, a ribbon of 150 and a strip of 22, a 650-high form
        ' shrinks to 598; the width stays the same.
        If Me.Size.Height > MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30 Then
            Me.Size = New Size(Me.Width, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30)
        End If
        StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek
        ' Each Style value from 0 to 9 sets one back colour; any other value keeps the designer
        ' colour.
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
        ' Theme names must match exactly; an unknown name leaves the current background image in
        ' place.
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
        txtCariNama.Select()
        ' The first load is unfiltered.
        strSQLAnggota = "Select * From Anggota_Daftar_Q Order By NoAnggota"
        strSQLSumAnggota = "Select SUM(SP),SUM(SW),SUM(SS) From Anggota_Daftar_Q"
        SELECT_Anggota()
        DG_Anggota()
        FORMAT_DG()
        SUM_DB()
    End Sub

    Private Sub txtCariNama_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCariNama.KeyDown
        ' Return or Down moves focus to the grid so that arrow keys and Return act on rows; Escape
        ' or End closes the form.
        If e.KeyCode = Keys.Return Then
            DG.Focus()
        End If
        If e.KeyCode = Keys.Down Then
            DG.Focus()
        End If
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        If e.KeyCode = Keys.End Then
            Me.Close()
        End If
    End Sub

    Private Sub txtCariNama_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCariNama.TextChanged
        ' The typed text is passed as a parameter and wrapped in % on the server, so "ad" matches
        ' any Nama containing "ad". Only this box filters here; the code box is ignored, so
        ' whichever box was edited last decides the result.
        strSQLAnggota = "Select * From Anggota_Daftar_Q Where Nama Like '%' + @Nama + '%' Order By NoAnggota"
        strSQLSumAnggota = "Select Sum(SP),SUM(SW),SUM(SS) From Anggota_Daftar_Q Where Nama Like '%' + @Nama + '%'"
        SELECT_Anggota()
        DG_Anggota()
        FORMAT_DG()
        SUM_DB()
    End Sub

    Private Sub DG_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DG.DoubleClick
        GET_KODE()
    End Sub

    Private Sub DG_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DG.KeyDown
        If e.KeyCode = Keys.Return Then
            GET_KODE()
        End If
    End Sub

    Private Sub txtCariKode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCariKode.KeyDown
        If e.KeyCode = Keys.Return Then
            DG.Focus()
        End If
        If e.KeyCode = Keys.Down Then
            DG.Focus()
        End If
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        If e.KeyCode = Keys.End Then
            Me.Close()
        End If
    End Sub

    Private Sub txtCariKode_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCariKode.TextChanged
        ' Same pattern as the name search, but on NoAnggota using @Kode.
        strSQLAnggota = "Select * From Anggota_Daftar_Q Where NoAnggota Like '%' + @Kode + '%' Order By NoAnggota"
        strSQLSumAnggota = "Select Sum(SP),SUM(SW),SUM(SS) From Anggota_Daftar_Q Where NoAnggota Like '%' + @Kode + '%'"
        SELECT_Anggota()
        DG_Anggota()
        FORMAT_DG()
        SUM_DB()
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        With Anggota
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        ' Resets to the unfiltered query without clearing either search box, so the boxes can show
        ' text the grid no longer reflects.
        strSQLAnggota = "Select * From Anggota_Daftar_Q Order By NoAnggota"
        strSQLSumAnggota = "Select Sum(SP),SUM(SW),SUM(SS) From Anggota_Daftar_Q"
        SELECT_Anggota()
        DG_Anggota()
        FORMAT_DG()
        SUM_DB()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintPreview.Click
        ' ReportType is shared state and is set before Reports is shown. Clicking its preview
        ' button then builds the report straight away.
        ReportType = "Daftar Anggota"
        With Reports
            .MdiParent = MDI_Parent
            .lblReport.Text = ReportType
            .Show()
            .Focus()
            .btnPreview.PerformClick()
        End With
    End Sub

    Private Sub btnPrint_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ' The Print button reuses the preview handler, so both buttons open the same report.
        btnPrintPreview.PerformClick()
    End Sub

    Private Sub AddToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddToolStripMenuItem.Click
        ' The menu item behaves exactly like btnNew.
        btnNew.PerformClick()
    End Sub
End Class
