' Lists doctor records in a grid, refilters them as the user types a name or a code, and opens the
' doctor editor for a new record or the selected one. Each reload runs three steps in order: a
' caller puts a query in the shared strSQLDokter, SELECT_Dokter fills the "MDT_Dokter" table of
' the shared dsDokter, DGX_Dokter binds the grid to it, and FORMAT_DGX sets the column widths. The
' search term goes to the query as the @Cari parameter. Closing the form sets the state of two
' other list forms to "Show All".
Imports System.Data.SqlClient

Public Class Dokter_List
    Public Kode_C As String
    Private Cari_Text As String = ""

    ''' <summary>
    ''' Runs whatever query strSQLDokter holds at the moment, so callers set it first. On any
    ''' exception it shows the message and closes the connection, and dtDokter keeps its previous
    ''' table.
    ''' </summary>
    Public Sub SELECT_Dokter()
        Try
            cmdDokter = New SqlCommand
            With cmdDokter
                .Connection = SQL_Conn.Open
                .CommandType = CommandType.Text
                .CommandText = strSQLDokter
                .Parameters.AddWithValue("@Cari", Cari_Text)
            End With
            daDokter = New SqlDataAdapter(cmdDokter)
            ' Fill appends rows, so without this clear each search would stack its results on top
            ' of the previous ones.
            dsDokter.Clear()
            daDokter.Fill(dsDokter, "MDT_Dokter")
            SQL_Conn.Close()
            dtDokter = dsDokter.Tables("MDT_Dokter")
        Catch ex As Exception
            MsgBox("Program error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub
    Public Sub DGX_Dokter()
        With DGX
            ' Binds through the dataset's view manager, and DataMember then picks the table that
            ' SELECT_Dokter filled.
            .DataSource = dsDokter.DefaultViewManager
            .DataMember = "MDT_Dokter"
        End With
    End Sub
    ''' <summary>
    ''' Column indexes 0 to 3 follow the column order of whichever query ran last. Fewer than four
    ''' columns makes the indexing throw.
    ''' </summary>
    Public Sub FORMAT_DGX()
        With DGX
            .AllowUserToAddRows = False
            .Columns(0).Width = 60
            .Columns(1).Width = 210
            .Columns(2).Width = 200
            .Columns(3).Width = 80
        End With
    End Sub
    Public Sub GET_KODE()

    End Sub
    ''' <summary>
    ''' Resets the view state of the sales and receivable lists when this form closes.
    ''' </summary>
    Private Sub Dokter_List_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Piutang_List.Piutang_State = "Show All"
        Sales_List.Sales_List_State = "Show All"
    End Sub

    Private Sub Find_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        StyleManager.ManagerStyle = My.Settings.Style
        Icon = My.Resources.Apotek
        ' Each style index from 0 to 9 gets its own back colour. Any other value keeps the
        ' designer colour.
        If My.Settings.Style = 0 Then
            BackColor = Color.FromArgb(194, 217, 247)
        End If
        If My.Settings.Style = 1 Then
            BackColor = Color.FromArgb(202, 205, 214)
        End If
        If My.Settings.Style = 2 Then
            BackColor = Color.FromArgb(125, 125, 125)
        End If
        If My.Settings.Style = 3 Then
            BackColor = Color.FromArgb(238, 243, 250)
        End If
        If My.Settings.Style = 4 Then
            BackColor = Color.WhiteSmoke
        End If
        If My.Settings.Style = 5 Then
            BackColor = Color.FromArgb(207, 221, 238)
        End If
        If My.Settings.Style = 6 Then
            BackColor = Color.FromArgb(211, 211, 211)
        End If
        If My.Settings.Style = 7 Then
            BackColor = Color.WhiteSmoke
        End If
        If My.Settings.Style = 8 Then
            BackColor = Color.FromArgb(208, 215, 226)
        End If
        If My.Settings.Style = 9 Then
            BackColor = Color.White
        End If
        Call txtCariNama.Select()
        ' The startup list shows every doctor except code '000', ordered by code.
        strSQLDokter = "Select * From Dokter Where Kode<>'000' Order By Kode"
        Call SELECT_Dokter()
        Call DGX_Dokter()
        Call FORMAT_DGX()
    End Sub

    Private Sub txtCariNama_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCariNama.KeyDown
        If e.KeyCode = Keys.Enter Then
            DGX.Focus()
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

    Private Sub txtCariNama_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCariNama.TextChanged
        Cari_Text = txtCariNama.Text
        ' The name search reads Dokter_Detail, not Dokter. The pattern is built in SQL around the
        ' parameter, so typing "an" matches any name that contains "an" anywhere.
        strSQLDokter = "Select * From Dokter_Detail Where Nama Like '%' + @Cari + '%' And Kode<>'000' Order By Kode"
        Call SELECT_Dokter()
        Call DGX_Dokter()
        Call FORMAT_DGX()
    End Sub

    Private Sub DGX_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGX.KeyDown
        If e.KeyCode = Keys.Enter Then
            GET_KODE()
        End If
    End Sub

    Private Sub txtCariKode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCariKode.KeyDown
        If e.KeyCode = Keys.Enter Then
            DGX.Focus()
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
        Cari_Text = txtCariKode.Text
        ' The code search is also a substring match. Typing "1" keeps every code that contains a
        ' 1, with '000' still excluded.
        strSQLDokter = "Select * From Dokter Where Kode Like '%' + @Cari + '%' And Kode<>'000' Order By Kode"
        Call SELECT_Dokter()
        Call DGX_Dokter()
        Call FORMAT_DGX()
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        With Dokter
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        ' Reloads the full list but leaves the text in both search boxes as it is.
        strSQLDokter = "Select * From Dokter Where Kode<>'000' Order By Kode"
        Call SELECT_Dokter()
        Call DGX_Dokter()
        Call FORMAT_DGX()
    End Sub

    Private Sub DGX_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DGX.MouseDown
        ' A left click anywhere on a grid that has rows opens the context menu at the click point.
        If DGX.RowCount > 0 Then
            If e.Button = MouseButtons.Left Then
                ContextMenu.Show(DGX, e.Location)
            End If
        End If
    End Sub

    Private Sub EditDataToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditDataToolStripMenuItem1.Click
        With Dokter
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
            ' Copies the code from column 0 of the current row into the editor before CEK_Dokter
            ' runs, so that CEK_Dokter sees this code.
            .txtKode.Text = CStr(DGX.Item(0, DGX.CurrentRow.Index).Value)
            .CEK_Dokter()
        End With
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
