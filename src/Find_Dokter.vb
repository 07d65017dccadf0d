' Lets the user look up a doctor record and hand its code back to whichever form opened this one.
' Load and each keystroke in either search box rebuild the SQL text and call SELECT_Dokter, which
' refills the MDT_Dokter table; DG_Dokter then binds the grid to it and FORMAT_DG sizes its
' columns. The caller must set Status before showing the form, because GET_KODE uses it to choose
' which form's text box gets the code from the first grid column. Double-click or Enter in the
' grid runs GET_KODE.
Imports System.Data.SqlClient

Public Class Find_Dokter
    ''' <summary>
    ''' Compared by exact string in GET_KODE; any value other than the four listed makes picking a
    ''' row do nothing.
    ''' </summary>
    Public Status As String
    Private strCari As String = ""
    Public Sub SELECT_Dokter()
        Try
            cmdDokter = New SqlCommand
            cmdDokter.Connection = SQL_Conn.Open
            cmdDokter.CommandType = CommandType.Text
            cmdDokter.CommandText = strSQLDokter
            cmdDokter.Parameters.AddWithValue("@Cari", "%" & strCari & "%")
            daDokter = New SqlDataAdapter(cmdDokter)
            ' Clearing the data set first stops rows from the previous search from piling up under
            ' the new results.
            dsDokter.Clear()
            daDokter.Fill(dsDokter, "MDT_Dokter")
            SQL_Conn.Close()
            dtDokter = dsDokter.Tables("MDT_Dokter")
        Catch ex As Exception
            MsgBox("Program error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Binds through the data set's view manager with MDT_Dokter as the member, so the grid shows
    ''' that table by name.
    ''' </summary>
    Public Sub DG_Dokter()
        With DG
            .DataSource = dsDokter.DefaultViewManager
            .DataMember = "MDT_Dokter"
        End With
    End Sub

    ''' <summary>
    ''' Needs at least three result columns; with fewer, Columns(2) throws.
    ''' </summary>
    Public Sub FORMAT_DG()
        With DG
            .AllowUserToAddRows = False

            .Columns(0).Width = 60
            .Columns(1).Width = 330
            .Columns(2).Width = 100
        End With
    End Sub

    Public Sub GET_KODE()
        ' Nothing to return when the grid is empty or no row is current.
        If DG.CurrentRow Is Nothing Then Exit Sub
        If Status = "Sales" Then
            ' Column 0 holds the code. Here the form closes before the doctor check runs and focus
            ' moves on.
            Sales.txtKodeDokter.Text = DG(0, DG.CurrentRow.Index).Value
            Me.Close()
            Sales.CEK_Dokter()
            Sales.txtKodeBarang.Select()
        ElseIf Status = "Input Dokter" Then
            Dokter.txtKode.Text = DG(0, DG.CurrentRow.Index).Value
            Me.Close()
            Dokter.CEK_Dokter()
            Dokter.txtNama.Select()
        ElseIf Status = "Dokters_Detail" Then
            ' Sets the code, then clicks Preview before this form closes.
            Reports.txtKode.Text = DG(0, DG.CurrentRow.Index).Value
            Reports.btnPreview.PerformClick()
            Me.Close()

        ElseIf Status = "Sales Report" Then
            Anggota.txtCID.Text = DG(0, DG.CurrentRow.Index).Value
            Anggota.txtNama.Select()
            Me.Close()
        End If
    End Sub

    Private Sub Find_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        StyleManager.ManagerStyle = My.Settings.Style
        Icon = My.Resources.Apotek
        ' Styles 0 to 9 each pick a back colour; any other value keeps the designer's colour.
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
            BackColor = Color.FromArgb(255, 255, 255)
        End If
        If My.Settings.Style = 5 Then
            BackColor = Color.FromArgb(207, 221, 238)
        End If
        If My.Settings.Style = 6 Then
            BackColor = Color.FromArgb(211, 211, 211)
        End If
        If My.Settings.Style = 7 Then
            BackColor = Color.FromArgb(252, 252, 252)
        End If
        If My.Settings.Style = 8 Then
            BackColor = Color.FromArgb(208, 215, 226)
        End If
        If My.Settings.Style = 9 Then
            BackColor = Color.White
        End If
        ' An unlisted theme leaves the background image as it was.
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
        txtCariNama.Select()
        ' The first listing has no name filter and, like every query here, leaves out code '000'.
        strSQLDokter = "Select * From Dokter Where Kode<>'000' Order By Kode"
        SELECT_Dokter()
        ' Skips binding when the table was never created, such as when the first query failed.
        If dsDokter.Tables("MDT_Dokter") Is Nothing Then Exit Sub
        DG_Dokter()
        FORMAT_DG()
    End Sub

    Public Sub DG_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DG.CellDoubleClick
        GET_KODE()
    End Sub
    Private Sub txtCariNama_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCariNama.KeyDown
        ' Enter or Down moves focus to the grid, where Enter then picks the current row through
        ' DG_KeyDown; Escape or End closes the form.
        If e.KeyCode = Keys.Enter Then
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
    Private Sub txtCariNama_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCariNama.TextChanged
        strCari = txtCariNama.Text
        ' Filters on name; the code box's handler runs the same steps but filters on Kode.
        strSQLDokter = "Select * From Dokter Where Nama Like @Cari And Kode<>'000' Order By Kode"
        SELECT_Dokter()
        DG_Dokter()
        FORMAT_DG()
    End Sub
    Private Sub DG_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DG.KeyDown
        If e.KeyCode = Keys.Enter Then
            GET_KODE()
        End If
    End Sub

    Private Sub txtCariKode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCariKode.KeyDown
        If e.KeyCode = Keys.Enter Then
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
    Private Sub txtCariKode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCariKode.TextChanged
        strCari = txtCariKode.Text
        strSQLDokter = "Select * From Dokter Where Kode Like @Cari And Kode<>'000' Order By Kode"
        SELECT_Dokter()
        DG_Dokter()
        FORMAT_DG()
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ' Opens the doctor entry form with Form_Status "From Sales" and presses its New button so
        ' a fresh record can be entered.
        With Dokter
            .Form_Status = "From Sales"
            .Show()
            .Focus()
            .btnNew.PerformClick()
        End With
    End Sub
End Class
