' Lets the user search customers by name or by code, then hands the chosen customer's code back to
' the form that opened this one. Each search sets strCari and the SQL text in strSQLCustomer.
' SELECT_Customer then fills the shared dataset, DGX_Customer binds the grid to it, and FORMAT_DGX
' sizes and hides columns. That order matters, because the formatting indexes columns that exist
' only after binding. The caller must set Status before showing the form, since GET_KODE and
' btnNew_Click choose their target form by that string.
Imports System.Data.SqlClient

Public Class Find_Customer
    ''' <summary>
    ''' Set by the opening form to one of the strings GET_KODE compares against; any other value
    ''' makes choosing a row do nothing.
    ''' </summary>
    Public Status As String
    Private strCari As String = ""

    Public Sub SELECT_Customer()
        Try
            ' A fresh command is built on each call, so parameters from earlier searches never
            ' pile up; the query text is whatever strSQLCustomer holds at this moment.
            cmdCustomer = New SqlClient.SqlCommand
            With cmdCustomer
                .Connection = SQL_Conn.Open
                .CommandType = CommandType.Text
                .CommandText = strSQLCustomer
                .Parameters.AddWithValue("@Cari", strCari)
            End With
            daCustomer = New SqlClient.SqlDataAdapter(cmdCustomer)
            ' Clearing first drops the rows of the previous search, so Fill replaces the result
            ' instead of appending to it.
            dsCustomer.Clear()
            daCustomer.Fill(dsCustomer, "MDT_Customer")
            ' The connection is closed on the success path here and on the error path in Catch;
            ' after an error the dataset stays as it was, empty if Clear had already run.
            SQL_Conn.Close()
            ' dtCustomer is pointed at the freshly filled table so other code reading it sees the
            ' latest search.
            dtCustomer = dsCustomer.Tables("MDT_Customer")
        Catch ex As Exception
            MsgBox("Program error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub

    Public Sub DGX_Customer()
        With DGX
            ' Binding through the view manager with a DataMember lets the grid show whatever
            ' SELECT_Customer last loaded into the MDT_Customer table.
            .DataSource = dsCustomer.DefaultViewManager
            .DataMember = "MDT_Customer"
        End With
    End Sub

    Public Sub FORMAT_DGX()
        With DGX
            ' Cells can be changed only from code, so the grid acts as a read-only picker for the
            ' user.
            .EditMode = DataGridViewEditMode.EditProgrammatically
            .AlternatingRowsDefaultCellStyle.BackColor = Me.BackColor
            .AllowUserToAddRows = False
            .AlternatingRowsDefaultCellStyle.BackColor = Me.BackColor
            ' Requires at least thirteen bound columns, or indexing Columns(12) throws; columns 3
            ' to 12 are hidden, leaving columns 0 to 2 shown at these widths.
            .Columns(0).Width = 60
            .Columns(1).Width = 330
            .Columns(2).Width = 100
            .Columns(3).Visible = False
            .Columns(4).Visible = False
            .Columns(5).Visible = False
            .Columns(6).Visible = False
            .Columns(7).Visible = False
            .Columns(8).Visible = False
            .Columns(9).Visible = False
            .Columns(10).Visible = False
            .Columns(11).Visible = False
            .Columns(12).Visible = False
        End With
    End Sub

    Public Sub GET_KODE()
        ' An empty grid makes Enter or double-click do nothing; column 0 of the current row is the
        ' customer code copied into the caller's text box.
        If DGX.RowCount > 0 Then
            If Status = "Sales" Then
                Sales.txtKode_C.Text = DGX.Item(0, DGX.CurrentRow.Index).Value
                ' In this branch and most others the form closes before the target's CEK_Customer
                ' runs and focus moves to that form's next input.
                Me.Close()
                Sales.CEK_Customer()
                Sales.txtKodeBarang.Select()
            ElseIf Status = "Sales_Faktur" Then
                Sales_Faktur.txtKode_C.Text = DGX.Item(0, DGX.CurrentRow.Index).Value
                Me.Close()
                Sales_Faktur.CEK_Customer()
                Sales_Faktur.txtKodeBarang.Select()
            ElseIf Status = "Sales_Return" Then
                Sales_Return.txtKode_C.Text = DGX.Item(0, DGX.CurrentRow.Index).Value
                Me.Close()
                Sales_Return.CEK_Customer()
                Sales_Return.txtNoFakJual.Select()
            ElseIf Status = "Sales_Order" Then
                Sales_Order.txtKode_C.Text = DGX.Item(0, DGX.CurrentRow.Index).Value
                Me.Close()
                Sales_Order.CEK_Customer()
                Sales_Order.txtKodeBarang.Select()
            ElseIf Status = "Piutang" Then
                Piutang.txtKode_S.Text = DGX.Item(0, DGX.CurrentRow.Index).Value
                Me.Close()
                Piutang.CEK_Customer()
                Piutang.cboAkun.Focus()
            ElseIf Status = "Piutang_Faktur" Then
                Piutang_Faktur.txtKode_C.Text = DGX.Item(0, DGX.CurrentRow.Index).Value
                Me.Close()
                Piutang_Faktur.CEK_Customer()
                Piutang_Faktur.btnCari.Focus()
            ElseIf Status = "Input Customer" Then
                Customer.txtKode.Text = DGX.Item(0, DGX.CurrentRow.Index).Value
                Me.Close()
                Customer.CEK_Customer()
                Customer.txtNama.Select()
            ElseIf Status = "Customers_Detail" Then
                ' Instead of a customer check, this branch triggers the report preview straight
                ' away with the chosen code.
                Reports.txtKode.Text = DGX.Item(0, DGX.CurrentRow.Index).Value
                Reports.btnPreview.PerformClick()
                Me.Close()
            ElseIf Status = "Input Anggota" Then
                Anggota.txtCID.Text = DGX.Item(0, DGX.CurrentRow.Index).Value
                Anggota.txtNama.Select()
                Me.Close()
            ElseIf Status = "Sales Report" Then
                Anggota.txtCID.Text = DGX.Item(0, DGX.CurrentRow.Index).Value
                Anggota.txtNama.Select()
                Me.Close()
            ElseIf Status = "Sales Customer" Then
                With Sales_Customer
                    .txtKodeCustomer.Text = DGX.Item(0, DGX.CurrentRow.Index).Value
                    .CEK_Customer()
                End With
                Me.Close()
            ElseIf Status = "CSP" Then
                With CSP
                    .txtKode.Text = DGX.Item(0, DGX.CurrentRow.Index).Value
                    .CEK_Customer()
                End With
                Me.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The background colour follows Style and the background image follows Theme; a value that
    ''' matches no branch leaves the form's default unchanged.
    ''' </summary>
    Private Sub Find_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Office2007Blue Then
            Me.BackColor = System.Drawing.Color.FromArgb(194, 217, 247)
        End If
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Office2007Silver Then
            Me.BackColor = System.Drawing.Color.FromArgb(202, 205, 214)
        End If
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Office2007Black Then
            Me.BackColor = System.Drawing.Color.FromArgb(125, 125, 125)
        End If
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Office2007VistaGlass Then
            Me.BackColor = System.Drawing.Color.FromArgb(238, 243, 250)
        End If
        If My.Settings.Style = 4 Then
            Me.BackColor = System.Drawing.Color.WhiteSmoke
        End If
        If My.Settings.Style = 5 Then
            Me.BackColor = System.Drawing.Color.FromArgb(207, 221, 238)
        End If
        If My.Settings.Style = 6 Then
            Me.BackColor = System.Drawing.Color.FromArgb(211, 211, 211)
        End If
        If My.Settings.Style = 7 Then
            Me.BackColor = System.Drawing.Color.WhiteSmoke
        End If
        If My.Settings.Style = 8 Then
            Me.BackColor = System.Drawing.Color.FromArgb(208, 215, 226)
        End If

        If My.Settings.Style = 9 Then
            Me.BackColor = System.Drawing.Color.White
        End If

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
            ' Only "None" clears the image; an unrecognised theme name keeps whatever image the
            ' form already had.
            Me.BackgroundImage = Nothing
        End If

        txtCariNama.Select()

        ' The first load lists every customer except code '000', sorted by code; this text has no
        ' @Cari, so the parameter SELECT_Customer adds has no effect here.
        strSQLCustomer = "Select * From Customer_Detail Where Kode<>'000' Order By Kode"
        Call Application.DoEvents()
        Call SELECT_Customer()
        ' If the query failed before the table was created, the grid stays unbound, so FORMAT_DGX
        ' never indexes columns that do not exist.
        If dsCustomer.Tables("MDT_Customer") Is Nothing Then Exit Sub
        Call DGX_Customer()
        Call FORMAT_DGX()
    End Sub

    Public Sub DGX_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGX.CellDoubleClick
        Call GET_KODE()
    End Sub

    Private Sub txtCariNama_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCariNama.KeyDown
        ' Enter on an empty name box reloads with the current query. After the box has been
        ' cleared, TextChanged has left strCari as "" and the name filter in place, so the filter
        ' becomes Like '%%'.
        If e.KeyCode = Keys.Enter And txtCariNama.Text = "" Then
            Call Application.DoEvents()
            Call SELECT_Customer()
            Call DGX_Customer()
            Call FORMAT_DGX()
            DGX.Focus()
        End If

        ' With text present, TextChanged has already filtered the grid, so Enter only moves focus
        ' to the results.
        If e.KeyCode = Keys.Enter And txtCariNama.Text <> "" Then
            DGX.Focus()
        End If

        If e.KeyCode = Keys.Down Then
            DGX.Focus()
        End If

        ' Escape and End both close the form without returning a code.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If

        If e.KeyCode = Keys.End Then
            Me.Close()
        End If
    End Sub

    Private Sub txtCariNama_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCariNama.TextChanged
        strCari = txtCariNama.Text
        ' Example: typing "Sum" sets @Cari to "Sum", giving Nama Like '%Sum%', which matches any
        ' name containing those letters; every keystroke runs a new query.
        strSQLCustomer = "Select * From Customer_Detail Where Nama Like '%' + @Cari + '%' And Kode<>'000' Order By Kode"

        Call Application.DoEvents()
        Call SELECT_Customer()
        Call DGX_Customer()
        Call FORMAT_DGX()
    End Sub

    Private Sub DGX_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGX.KeyDown
        If e.KeyCode = Keys.Enter Then
            Call GET_KODE()
        End If
    End Sub

    Private Sub txtCariKode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCariKode.KeyDown
        ' Enter re-runs whatever query is current without changing strCari or the SQL text.
        If e.KeyCode = Keys.Enter Then
            Call Application.DoEvents()
            Call SELECT_Customer()
            Call DGX_Customer()
            Call FORMAT_DGX()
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

    Private Sub txtCariKode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCariKode.TextChanged
        strCari = txtCariKode.Text
        ' This search reads the Customer table rather than Customer_Detail; FORMAT_DGX still needs
        ' at least thirteen columns from it.
        strSQLCustomer = "Select * From Customer Where Kode Like '%' + @Cari + '%' And Kode<>'000' Order By Kode"

        Call Application.DoEvents()
        Call SELECT_Customer()
        Call DGX_Customer()
        Call FORMAT_DGX()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ' Form_Status tells the Customer form which form started the new entry; only these three
        ' Status values set it, and any other leaves it as it was.
        With Customer
            If Status = "Sales" Then
                .Form_Status = "From Sales"
            ElseIf Status = "Sales_Faktur" Then
                .Form_Status = "From Sales Faktur"
            ElseIf Status = "Service" Then
                .Form_Status = "From Service"
            End If
            .Show()
            .Focus()
            ' After the Customer form is shown, its own New button is clicked so it opens ready
            ' for a blank entry.
            .btnNew.PerformClick()
        End With
    End Sub

    Private Sub AddToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddToolStripMenuItem.Click
        ' The menu item reuses the New button's handler, so both paths set Form_Status the same
        ' way.
        btnNew.PerformClick()
    End Sub

End Class
