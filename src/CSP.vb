' Maintains per-customer item prices held in the CSP table. A customer code is looked up first; on
' success the code box is locked and the grid lists that customer's CSP rows. Every grid refresh
' runs the same steps in order: build strSQLCSP, SELECT_CSP fills dsCSP, DGX_CSP binds the grid,
' FORMAT_DGX styles the columns. Rows can be bulk-created from every Barang item, a price edited
' in the grid is written straight back, and Delete removes one row or all rows for the customer.
Imports System.Data.SqlClient
Imports DevComponents.DotNetBar
Public Class CSP

    ''' <summary>
    ''' Looks up the typed code in Customer_Detail. On a match it shows the name and disables
    ''' txtKode, which btnAddAll treats as the sign that a customer is loaded, then moves focus to
    ''' the name filter and loads the grid.
    ''' </summary>
    Sub CEK_Customer()
        Dim cmdCari As New SqlCommand

        With cmdCari
            .Connection = SQL_Conn.Open
            .CommandText = "Select * From Customer_Detail WHERE Kode=@Kode"
            .Parameters.AddWithValue("@Kode", txtKode.Text)
        End With

        Try
            Reader = cmdCari.ExecuteReader

            If Reader.Read Then
                txtNama.Text = Reader.Item("Nama")
                txtKode.Enabled = False
                txtCariNama.Select()

                ' Single quotes are doubled so a code containing ' stays inside the SQL string
                ' literal, e.g. A'1 becomes A''1.
                strSQLCSP = "SELECT * FROM CSP WHERE Customer='" & txtKode.Text.Replace("'", "''") & "' Order By NamaBrg"
                SELECT_CSP()
                DGX_CSP()
                FORMAT_DGX()
            Else
                Reader.Close()
                SQL_Conn.Close()
                MsgBox("Customer Tidak Ditemukan.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
            End If
        Catch ex As Exception
            MsgBox("Program Error" & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Runs whatever query is in strSQLCSP, so callers must set it first. dsCSP is cleared before
    ''' Fill so rows from an earlier customer or filter do not pile up in MDT_CSP.
    ''' </summary>
    Sub SELECT_CSP()
        Try
            cmdCSP = New SqlCommand
            cmdCSP.Connection = SQL_Conn.Open
            cmdCSP.CommandType = CommandType.Text
            cmdCSP.CommandText = strSQLCSP
            daCSP = New SqlDataAdapter(cmdCSP)
            dsCSP.Clear()
            daCSP.Fill(dsCSP, "MDT_CSP")
            dtCSP = dsCSP.Tables("MDT_CSP")
            SQL_Conn.Close()
        Catch ex As Exception
            MsgBox("Program error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Binding through DefaultViewManager with DataMember MDT_CSP points the grid at the table
    ''' SELECT_CSP just refilled.
    ''' </summary>
    Sub DGX_CSP()
        With DGX
            .DataSource = dsCSP.DefaultViewManager
            .DataMember = "MDT_CSP"
        End With
    End Sub

    ''' <summary>
    ''' Column positions follow the CSP column order used by the insert: 0 is the CSP key and 1 the
    ''' customer, both hidden since one customer is shown; 2 and 3 are item code and name,
    ''' read-only; 4 is the price, left editable.
    ''' </summary>
    Sub FORMAT_DGX()
        Try
            With DGX
                ' Alternate rows take the form back colour chosen in CSP_Load.
                .AlternatingRowsDefaultCellStyle.BackColor = MyBase.BackColor

                .Columns(0).Visible = False
                .Columns(1).Visible = False

                With .Columns(2)
                    .Width = 100
                    .ReadOnly = True
                End With

                With .Columns(3)
                    .Width = 200
                    .ReadOnly = True
                End With

                With .Columns(4)
                    .Width = 70
                    ' Shows whole numbers with group separators, e.g. 12500 displays as 12,500
                    ' under a culture using commas.
                    .DefaultCellStyle.Format = "###,##0"
                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                End With
            End With
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Applies the saved style index to the StyleManager and sets a matching form back colour; an
    ''' index outside 0 to 9 keeps the designer colour. The Theme setting then picks a background
    ''' image, and a name not listed leaves the image as it was.
    ''' </summary>
    Private Sub CSP_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek

        If My.Settings.Style = 0 Then
            MyBase.BackColor = Color.FromArgb(194, 217, 247)
        End If

        If My.Settings.Style = 1 Then
            MyBase.BackColor = Color.FromArgb(202, 205, 214)
        End If

        If My.Settings.Style = 2 Then
            MyBase.BackColor = Color.FromArgb(125, 125, 125)
        End If

        If My.Settings.Style = 3 Then
            MyBase.BackColor = Color.FromArgb(238, 243, 250)
        End If

        If My.Settings.Style = 4 Then
            MyBase.BackColor = Color.WhiteSmoke
        End If

        If My.Settings.Style = 5 Then
            MyBase.BackColor = Color.FromArgb(207, 221, 238)
        End If

        If My.Settings.Style = 6 Then
            MyBase.BackColor = Color.FromArgb(211, 211, 211)
        End If

        If My.Settings.Style = 7 Then
            MyBase.BackColor = Color.WhiteSmoke
        End If

        If My.Settings.Style = 8 Then
            MyBase.BackColor = Color.FromArgb(208, 215, 226)
        End If

        If My.Settings.Style = 9 Then
            MyBase.BackColor = Color.White
        End If

        If My.Settings.Theme = "Silver" Then
            Me.BackgroundImage = My.Resources.Silver
            Me.BackgroundImageLayout = ImageLayout.Stretch

        ElseIf My.Settings.Theme = "Light Blue" Then
            Me.BackgroundImage = My.Resources.Light_Blue
            Me.BackgroundImageLayout = ImageLayout.Stretch

        ElseIf My.Settings.Theme = "Green Doted" Then
            Me.BackgroundImage = My.Resources.Green_Doted
            ' This theme image is tiled instead of stretched.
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
    End Sub

    ''' <summary>
    ''' Enter runs the lookup; F5 behaves like clicking the search button.
    ''' </summary>
    Private Sub txtKode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKode.KeyDown
        If e.KeyCode = Keys.Enter Then
            CEK_Customer()

        ElseIf e.KeyCode = Keys.F5 Then
            btnSearch.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Opens Find_Customer inside the MDI parent with Status set to "CSP" before showing it.
    ''' </summary>
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        With Find_Customer
            .MdiParent = MDI_Parent
            .Status = "CSP"
            .Show()
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' Every keystroke reruns the query with LIKE '%text%', e.g. typing par lists each item of this
    ''' customer whose name contains par; an empty filter lists all of them.
    ''' </summary>
    Private Sub txtCariNama_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCariNama.TextChanged
        strSQLCSP = "SELECT * FROM CSP WHERE Customer='" & txtKode.Text.Replace("'", "''") & "' AND NamaBrg Like '%" & txtCariNama.Text.Replace("'", "''") & "%' Order By NamaBrg"
        SELECT_CSP()
        DGX_CSP()
        FORMAT_DGX()
    End Sub

    Private Sub btnAddAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddAll.Click
        ' txtKode is disabled only after CEK_Customer finds the customer, so nothing happens until
        ' one is loaded.
        If txtKode.Enabled Then
            Exit Sub
        End If

        PB.Value = 0

        Dim CSP As String
        Dim Customer As String = txtKode.Text
        Dim BKode As String
        Dim NamaBrg As String = txtNama.Text
        Dim Harga As String

        cmdBarang_CSP = New SqlCommand
        cmdBarang_CSP.Connection = SQL_Conn.Open
        cmdBarang_CSP.CommandType = CommandType.Text
        cmdBarang_CSP.CommandText = "SELECT * FROM Barang"
        daBarang_CSP = New SqlDataAdapter(cmdBarang_CSP)
        dsBarang_CSP.Clear()
        daBarang_CSP.Fill(dsBarang_CSP, "MDT_Barang_CSP")
        dtBarang_CSP = dsBarang_CSP.Tables("MDT_Barang_CSP")
        ' One progress step per Barang row, so the bar is full after the last item.
        PB.Maximum = dtBarang_CSP.Rows.Count

        For Each row As DataRow In dtBarang_CSP.Rows
            Try
                ' Lets the form repaint and the progress bar move during the long loop.
                Application.DoEvents()
                Me.Cursor = Cursors.WaitCursor

                ' The CSP key is the customer code followed by the item code, e.g. customer C01
                ' and item B100 give C01B100, which is also the key the grid edit and delete use.
                CSP = Customer + row.Item(0)
                BKode = row.Item(0)
                NamaBrg = row.Item(1)
                ' Barang column 1 is taken as the item name and column 7 as the starting price.
                Harga = row.Item(7)

                Dim cmdInput As New SqlCommand
                With cmdInput
                    .Connection = SQL_Conn.Open()
                    .CommandText = "INSERT INTO CSP VALUES(@CSP,@Customer,@BKode,@NamaBrg,@Harga)"
                    .Parameters.AddWithValue("@CSP", CSP)
                    .Parameters.AddWithValue("@Customer", Customer)
                    .Parameters.AddWithValue("@BKode", BKode)
                    .Parameters.AddWithValue("@NamaBrg", NamaBrg)
                    .Parameters.AddWithValue("@Harga", row.Item(7))
                    .ExecuteNonQuery()
                End With

                PB.Value += 1

            Catch ex As Exception
                ' A failed insert for one item only advances the bar, so the loop carries on with
                ' the next item.
                PB.Value += 1
            End Try
        Next

        ' Reloads the grid so the newly inserted rows appear, sorted by item name.
        strSQLCSP = "SELECT * FROM CSP WHERE Customer='" & txtKode.Text.Replace("'", "''") & "' Order By NamaBrg"
        SELECT_CSP()
        DGX_CSP()
        FORMAT_DGX()

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Asks for confirmation, then removes every CSP row for the loaded customer and reloads the
    ''' now shorter list.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Msg = MsgBox("Delete All Special Price For " & txtNama.Text & "?", MsgBoxStyle.YesNo + MsgBoxStyle.Question)

        If Msg = MsgBoxResult.Yes Then
            Dim cmdDelete As New SqlCommand
            With cmdDelete
                .Connection = SQL_Conn.Open
                .CommandText = "DELETE FROM CSP WHERE Customer=@Customer"
                .Parameters.AddWithValue("@Customer", txtKode.Text)

                Try
                    .ExecuteNonQuery()

                    strSQLCSP = "SELECT * FROM CSP WHERE Customer='" & txtKode.Text.Replace("'", "''") & "'"
                    SELECT_CSP()
                    DGX_CSP()
                    FORMAT_DGX()
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical)
                End Try
            End With
        End If
    End Sub

    ''' <summary>
    ''' Whichever cell was edited, the current row's column 4 price is written back, keyed by the
    ''' hidden CSP value in column 0.
    ''' </summary>
    Private Sub DGX_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGX.CellEndEdit
        Dim cmdEdit As New SqlCommand
        With cmdEdit
            .Connection = SQL_Conn.Open
            .CommandText = "UPDATE CSP SET Harga=@Harga WHERE CSP=@CSP"
            .Parameters.AddWithValue("@Harga", DGX.Item(4, DGX.CurrentRow.Index).Value)
            .Parameters.AddWithValue("@CSP", Me.DGX.Item(0, DGX.CurrentRow.Index).Value)
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical)

            End Try
        End With
    End Sub

    Private Sub DGX_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGX.KeyDown
        ' Stops when the grid is empty, before CurrentRow is used below.
        If DGX.RowCount < 1 Then
            Exit Sub
        End If

        'DELETE
        If e.KeyCode = Keys.Delete Then
            Msg = MsgBox("Delete?", vbYesNo + vbQuestion)
            If Msg = vbYes Then
                Dim cmdDelete As New SqlCommand
                With cmdDelete
                    .Connection = SQL_Conn.Open
                    .CommandText = "DELETE FROM CSP WHERE CSP=@CSP"
                    ' Deletes only the current row, found by its hidden CSP key, then reloads the
                    ' customer's list.
                    .Parameters.AddWithValue("@CSP", Me.DGX.Item(0, DGX.CurrentRow.Index).Value)

                    Try
                        .ExecuteNonQuery()

                        strSQLCSP = "SELECT * FROM CSP WHERE Customer='" & txtKode.Text.Replace("'", "''") & "'"
                        SELECT_CSP()
                        DGX_CSP()
                        FORMAT_DGX()
                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Critical)
                    End Try
                End With
            End If

            'ENTER
        ElseIf e.KeyCode = Keys.Enter Then
            ' Enter starts editing the current cell without selecting its whole text.
            DGX.BeginEdit(False)
        End If
    End Sub
End Class
