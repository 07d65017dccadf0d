' A customer list form that loads rows from Customer_Detail into a grid and shows the total Saldo
' of the same rows in txtSaldo. The query strings strSQLCustomer and strSQLSumCustomer are shared
' state: the load and refresh handlers set them to list every customer, and typing in either
' search box switches them to a name or code filter. Each reload runs SELECT_Customer,
' DGX_Customer, FORMAT_DGX and SUM_DB in that order, because binding needs the filled data set and
' formatting needs the bound columns. The context menu passes the code in column 0 of the current
' row to the customer, payable, sales, report and special price forms.
Imports System.Data.SqlClient

Public Class Customer_List

    Public Kode_C As String

    Public Sub SELECT_Customer()
        Try
            cmdCustomer = New SqlCommand
            cmdCustomer.Connection = SQL_Conn.Open
            cmdCustomer.CommandType = CommandType.Text
            cmdCustomer.CommandText = strSQLCustomer
            cmdCustomer.Parameters.AddWithValue("@Kode", txtCariKode.Text)
            cmdCustomer.Parameters.AddWithValue("@Nama", txtCariNama.Text)
            daCustomer = New SqlDataAdapter(cmdCustomer)
            dsCustomer.Clear()
            daCustomer.Fill(dsCustomer, "MDT_Customer")
            SQL_Conn.Close()
            dtCustomer = dsCustomer.Tables("MDT_Customer")
        Catch ex As Exception
            ' On any failure the connection is closed and the grid keeps whatever dsCustomer
            ' already held.
            MsgBox("Program error" & ex.Message)
            SQL_Conn.Close()
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Binds through the data set's view manager with the table name as member, so the grid shows
    ''' MDT_Customer as filled by SELECT_Customer.
    ''' </summary>
    Public Sub DGX_Customer()
        With DGX
            .DataSource = dsCustomer.DefaultViewManager
            .DataMember = "MDT_Customer"
        End With
    End Sub

    ''' <summary>
    ''' Runs the sum query with the same two parameters as SELECT_Customer, so the total covers
    ''' exactly the rows in the grid.
    ''' </summary>
    Public Sub SUM_DB()
        Dim cmd As New SqlClient.SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .Parameters.AddWithValue("@Kode", txtCariKode.Text)
            .Parameters.AddWithValue("@Nama", txtCariNama.Text)
            .CommandText = strSQLSumCustomer
        End With
        Try
            Reader = cmd.ExecuteReader
            ' Sum returns a single row, so the loop sets the text once; for example, a total of
            ' 1234567 is shown as 1,234,567 under a culture that uses comma grouping.
            While Reader.Read
                txtSaldo.Text = Format(CDec(Reader.GetValue(0)), "###,##0")
            End While
        Catch ex As Exception
            txtSaldo.Text = 0
        End Try
        SQL_Conn.Close()
    End Sub

    ''' <summary>
    ''' Assumes the query returns at least 13 columns in a fixed order: column 0 is the code read by
    ''' the menu handlers, columns 5 through 11 are right-aligned amounts, and column 12 is hidden.
    ''' A change to the column order in Customer_Detail shifts these settings.
    ''' </summary>
    Public Sub FORMAT_DGX()
        With DGX
            .EditMode = DataGridViewEditMode.EditProgrammatically
            .AlternatingRowsDefaultCellStyle.BackColor = MyBase.BackColor
            .AllowUserToAddRows = False
            .AlternatingRowsDefaultCellStyle.BackColor = MyBase.BackColor
            .Columns(0).Width = 60
            .Columns(1).Width = 190
            With .Columns(5)
                .Width = 70
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                ' The trailing 0 placeholder keeps a zero amount visible as "0" instead of an
                ' empty cell.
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
            With .Columns(9)
                .Width = 70
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
            With .Columns(10)
                .Width = 70
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
            With .Columns(11)
                .Width = 70
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
            .Columns(12).Visible = False
        End With
    End Sub

    Private Sub Find_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Limits the form's height to the parent's height minus the ribbon, the status strip and
        ' 30 pixels. For example, a parent of 800 with a 150 ribbon and a 22 strip gives a limit
        ' of 598, so a 650-pixel form is shrunk to 598 and its width is kept.
        If MyBase.Size.Height > MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30 Then
            Me.Size = New System.Drawing.Size(MyBase.Width, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30)
        End If

        Me.StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek
        ' Style values 0 to 9 each pick a back colour; any other value leaves the form's default
        ' colour.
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

        ' A theme name that matches none of these branches leaves the background image unchanged.
        If My.Settings.Theme = "Silver" Then
            Me.BackgroundImage = My.Resources.Silver : Me.BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Light Blue" Then
            Me.BackgroundImage = My.Resources.Light_Blue : Me.BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Green Doted" Then
            Me.BackgroundImage = My.Resources.Green_Doted : Me.BackgroundImageLayout = ImageLayout.Tile
        ElseIf My.Settings.Theme = "Pink" Then
            Me.BackgroundImage = My.Resources.Pink : Me.BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Yellow" Then
            Me.BackgroundImage = My.Resources.Yellow : Me.BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Violet" Then
            Me.BackgroundImage = My.Resources.Violet : Me.BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "None" Then
            Me.BackgroundImage = Nothing
        End If

        txtCariNama.Select()
        ' The starting queries have no search filter; every query in this form excludes code
        ' '000'.
        strSQLCustomer = "Select * From Customer_Detail Where Kode<>'000' Order By Kode"
        strSQLSumCustomer = "Select Sum(Saldo) From Customer_Detail Where Kode<>'000'"
        ' Lets the form paint before the possibly slow database load starts.
        System.Windows.Forms.Application.DoEvents()
        Call SELECT_Customer()
        Call DGX_Customer()
        Call FORMAT_DGX()
        Call SUM_DB()
    End Sub

    Private Sub txtCariNama_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCariNama.KeyDown
        ' Enter runs whichever filter the last TextChanged event set, so the search text is only
        ' applied on Enter.
        If e.KeyCode = Keys.Enter Then
            System.Windows.Forms.Application.DoEvents()
            Call SELECT_Customer()
            Call DGX_Customer()
            Call FORMAT_DGX()
            Call SUM_DB()
        End If
        If e.KeyCode = Keys.Down Then
            DGX.Focus()
        End If
        ' Both Escape and End close the form.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        If e.KeyCode = Keys.End Then
            Me.Close()
        End If
    End Sub

    Private Sub txtCariNama_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCariNama.TextChanged
        ' Editing the name box replaces any code filter, so only the box last edited filters the
        ' list. The search text is passed as a parameter and concatenated with the wildcards
        ' inside SQL, so it matches anywhere in the name.
        strSQLCustomer = "Select * From Customer_Detail Where Nama Like '%' + @Nama + '%' And Kode<>'000' Order By Kode"
        strSQLSumCustomer = "Select Sum(Saldo) From Customer_Detail Where Nama Like '%' + @Nama + '%' And Kode<>'000'"
    End Sub

    Private Sub txtCariKode_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCariKode.KeyDown
        If e.KeyCode = Keys.Enter Then
            Call SELECT_Customer()
            Call DGX_Customer()
            Call FORMAT_DGX()
            Call SUM_DB()
        End If
        If e.KeyCode = Keys.Down Then
            DGX.Focus()
        End If
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        If e.KeyCode = Keys.End Then
            Me.Close()
        End If
    End Sub

    Private Sub txtCariKode_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCariKode.TextChanged
        ' Same pattern as the name search but matching anywhere in the code, so "01" also matches
        ' a code such as "101".
        strSQLCustomer = "Select * From Customer_Detail Where Kode Like '%' + @Kode + '%' And Kode<>'000' Order By Kode"
        strSQLSumCustomer = "Select Sum(Saldo) From Customer_Detail Where Kode Like '%' + @Kode + '%' And Kode<>'000'"
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        With Customer
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' Handles the refresh button: it resets both queries to the unfiltered form and reloads, while
    ''' the search boxes keep their text.
    ''' </summary>
    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        strSQLCustomer = "Select * From Customer_Detail Where Kode<>'000' Order By Kode"
        strSQLSumCustomer = "Select Sum(Saldo) From Customer_Detail Where Kode<>'000'"
        System.Windows.Forms.Application.DoEvents()
        Call SELECT_Customer()
        Call DGX_Customer()
        Call FORMAT_DGX()
        Call SUM_DB()
    End Sub

    Private Sub DGX_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DGX.MouseDown
        ' The menu opens only on a left click and only when the grid has rows, so the handlers
        ' below can read a current row.
        If DGX.RowCount > 0 Then
            If e.Button = Windows.Forms.MouseButtons.Left Then
                ContextMenu.Show(DGX, e.Location)
            End If
        End If
    End Sub

    Private Sub EditDataToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditDataToolStripMenuItem1.Click
        With Customer
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
            ' The code is copied into the customer form after it is shown, and then CEK_Customer
            ' is called.
            .txtKode.Text = DGX.Item(0, DGX.CurrentRow.Index).Value
            Call .CEK_Customer()
        End With
    End Sub

    Private Sub TampilkanPembayaranPiutangToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TampilkanPembayaranPiutangToolStripMenuItem1.Click
        ' Kode_C receives the selected code before the payable list is shown and refreshed, so it
        ' already holds the code when that list reloads.
        Kode_C = DGX.Item(0, DGX.CurrentRow.Index).Value
        With Piutang_List
            .MdiParent = MDI_Parent
            .Piutang_State = "From List Customer"
            .Show()
            .Focus()
            .btnRefresh.PerformClick()
        End With
    End Sub

    Private Sub TampilkanPenjualanToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TampilkanPenjualanToolStripMenuItem1.Click
        ' Kode_C is set before the state flag and Show, as in the payable handler above.
        Kode_C = DGX.Item(0, DGX.CurrentRow.Index).Value
        With Sales_List
            .Sales_List_State = "From List Customer"
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ReportType = "Customers"
        With Reports
            .MdiParent = MDI_Parent
            .lblReport.Text = ReportType
            .Show()
            .Focus()
            ' The start date is built as " 01/01/" plus the current year, so it converts to 1
            ' January of this year whether the culture reads month or day first.
            Tahun = Format(Date.Today, "yyyy")
            .dtDari.Value = " 01/01/" & Tahun & ""
            ' The wait cursor is shown only while the report preview runs.
            .Cursor = Cursors.WaitCursor
            .btnPreview.PerformClick()
            .Cursor = Cursors.Default
        End With
    End Sub

    Private Sub CetakDetailCustomerIniToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CetakDetailCustomerIniToolStripMenuItem.Click
        ReportType = "Customers_Detail"
        With Reports
            ' The selected customer's code is set before the report form is shown, so it is in
            ' place when preview is triggered.
            .txtKode.Text = DGX.Item(0, DGX.CurrentRow.Index).Value
            .MdiParent = MDI_Parent
            .lblReport.Text = ReportType
            .Show()
            .Focus()
            Tahun = Format(Date.Today, "yyyy")
            .dtDari.Value = " 01/01/" & Tahun & ""
            .btnPreview.PerformClick()
        End With
    End Sub

    Private Sub AddToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddToolStripMenuItem.Click
        ' Reuses the New button's handler, so both ways of adding open the same form.
        btnNew.PerformClick()
    End Sub

    Private Sub AddEditSpecialPriceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddEditSpecialPriceToolStripMenuItem.Click
        With CSP
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
            ' As in the edit handler, the code is set after Show and CEK_Customer is called on the
            ' special price form.
            .txtKode.Text = DGX.Item(0, DGX.CurrentRow.Index).Value
            Call .CEK_Customer()
        End With
    End Sub
End Class
