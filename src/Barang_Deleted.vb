' Lists the rows of the Barang_Deleted table in the DGX grid and lets the user open one in the
' Barang form or delete rows. The form's Load event styles the form, then runs SELECT_Barang,
' DGX_Barang and FORMAT_DGX in that order. The data travels through the shared dsBarang dataset
' under the table name "MDT_Barang". Double-clicking a row copies its cells into the Barang form
' and closes this one. The Delete keys remove rows from the database and then run the same three
' steps again to refresh the grid.
Imports System.Data.SqlClient

Public Class Barang_Deleted


    ''' <summary>
    ''' Loads every row of Barang_Deleted, sorted by Kode, into dsBarang as "MDT_Barang" and keeps a
    ''' reference to that table in dtBarang. If the query fails, the error is shown in a message box
    ''' and the table may not exist, which is why Load checks for it before binding.
    ''' </summary>
    Sub SELECT_Barang()
        Try
            cmdBarang = New SqlClient.SqlCommand
            cmdBarang.Connection = SQL_Conn.Open
            cmdBarang.CommandType = CommandType.Text
            cmdBarang.CommandText = ("SELECT * FROM Barang_Deleted Order By Kode")
            daBarang = New SqlClient.SqlDataAdapter(cmdBarang)
            ' The dataset is emptied before filling, so each refresh after a delete replaces the
            ' rows instead of adding them after the old ones.
            dsBarang.Clear()
            daBarang.Fill(dsBarang, "MDT_Barang")
            SQL_Conn.Close()
            dtBarang = dsBarang.Tables("MDT_Barang")
        Catch ex As Exception
            MsgBox("Program Error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub

    Sub DGX_Barang()
        With DGX
            ' The grid is bound through the dataset's view manager with the table name as
            ' DataMember, so it always shows "MDT_Barang" as it now stands in dsBarang.
            .DataSource = dsBarang.DefaultViewManager
            .DataMember = "MDT_Barang"
        End With
    End Sub

    ''' <summary>
    ''' Column positions follow the order that SELECT * returns. The double-click handler reads the
    ''' same positions 0 to 13, so a change to the table's columns affects both places.
    ''' </summary>
    Sub FORMAT_DGX()
        With DGX
            .AllowUserToAddRows = False
            ' Alternating rows take the form's back colour, so this call must come after Load has
            ' set that colour.
            .AlternatingRowsDefaultCellStyle.BackColor = Me.BackColor
            .Columns(0).Width = 100
            .Columns(1).Width = 250
            .Columns(2).Width = 50
            .Columns(3).Width = 70
            .Columns(4).Width = 40
            .Columns(4).HeaderText = "S.Grsr"
            With .Columns(5)
                .Width = 70
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                ' For example, 1234567 is shown as "1,234,567" under a culture that groups digits
                ' with commas, and 0 is shown as "0".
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
                .Width = 50
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
            .Columns(10).Width = 48
            With .Columns(11)
                .Width = 60
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .HeaderText = "Minimum"
            End With
            With .Columns("Consignor")
                .Width = 80
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .HeaderText = "Consignor"
            End With
            With .Columns("Stocked")
                .Width = 50
            End With
            With .Columns("BKP")
                .Width = 50
            End With
            With .Columns("Gambar")
                .Visible = False
            End With
        End With
    End Sub

    Private Sub Input_Barang_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' If the parent window is at least 1200 pixels wide, the form's width is fixed at 1137.
        ' Otherwise the form takes the parent's full width, and its height stays as it is in both
        ' cases.
        If MDI_Parent.Size.Width >= 1200 Then
            Me.Size = New Size(1137, Me.Height)
        Else
            Me.Size = New Size(MDI_Parent.Width, Me.Height)
        End If
        StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek
        ' Each style number from 0 to 9 sets one back colour. Any other number leaves the back
        ' colour unchanged.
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
        ' A theme name that is not listed here leaves the current background image in place. Only
        ' "None" removes it.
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
        SELECT_Barang()
        ' Binding and formatting run only if the table was created, because FORMAT_DGX would fail
        ' on columns that do not exist.
        If dsBarang.Tables.Contains("MDT_Barang") Then
            DGX_Barang()
            FORMAT_DGX()
        End If
    End Sub

    Private Sub DGX_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGX.CellDoubleClick
        ' The Barang form's fields are filled in a fixed order. Each CEK_ call runs after the
        ' fields set before it, so moving a call changes which values are already filled in when
        ' it runs.
        If DGX.RowCount > 0 Then
            With Barang
                .txtKodeBrg.Text = DGX.Item(0, DGX.CurrentRow.Index).Value
                .CEK_Barang()
                .txtNama.Text = DGX.Item(1, DGX.CurrentRow.Index).Value
                .txtKodeJenis.Text = DGX.Item(2, DGX.CurrentRow.Index).Value
                .CEK_Jenis()
                .txtSatuan.Text = DGX.Item(3, DGX.CurrentRow.Index).Value
                .txtSatuan_G.Text = DGX.Item(4, DGX.CurrentRow.Index).Value
                .txtHPP.Text = DGX.Item(5, DGX.CurrentRow.Index).Value
                .txtHarga_G.Text = DGX.Item(6, DGX.CurrentRow.Index).Value
                .txtHarga.Text = DGX.Item(7, DGX.CurrentRow.Index).Value
                .txtStock_A.Text = DGX.Item(8, DGX.CurrentRow.Index).Value
                .txtDisc.Text = DGX.Item(9, DGX.CurrentRow.Index).Value
                .chkStatus.Checked = DGX.Item(10, DGX.CurrentRow.Index).Value
                .txtMinimum.Text = DGX.Item(11, DGX.CurrentRow.Index).Value
                .txtConsignor.Text = DGX.Item(12, DGX.CurrentRow.Index).Value
                .chkStocked.Checked = DGX.Item(13, DGX.CurrentRow.Index).Value
                .CEK_Stock_Awal()
                .CEK_Stock()
                .CEK_Consignor()
            End With
            ' This form closes only after a row has been copied. A double-click on an empty grid
            ' does nothing.
            Me.Close()
        End If
    End Sub

    Private Sub DGX_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGX.KeyDown
        ' Delete without Ctrl, including Shift+Delete, deletes by code. Ctrl+Delete, which matches
        ' KeyData exactly, clears the whole table. Ctrl+Shift+Delete matches neither branch.
        If e.KeyCode = Keys.Delete And Not e.Control Then
            If DGX.RowCount < 1 Then Exit Sub
            Msg = MsgBox("Menghapus Barang Duplikat dengan Kode " & DGX.Item(0, DGX.CurrentRow.Index).Value & " Akan Menghapus Semua Barang Duplikat Dengan Kode Yang Sama. Lanjutkan?", MsgBoxStyle.YesNo)
            If Msg = MsgBoxResult.Yes Then
                Dim cmdHapus As New SqlClient.SqlCommand
                With cmdHapus
                    .Connection = SQL_Conn.Open
                    ' The filter is the selected row's Kode, passed as a parameter, so every row
                    ' with the same Kode is deleted, not only the selected row.
                    .CommandText = "DELETE FROM Barang_Deleted WHERE Kode=@Kode"
                    .Parameters.AddWithValue("@Kode", DGX.Item(0, DGX.CurrentRow.Index).Value)
                    .ExecuteNonQuery()
                End With
                ' After a delete, the data is queried, bound and formatted again so the grid shows
                ' the table as it now is.
                SELECT_Barang()
                DGX_Barang()
                FORMAT_DGX()
            End If
        ElseIf e.KeyData = Keys.Control + Keys.Delete Then
            If DGX.RowCount < 1 Then Exit Sub
            Msg = MsgBox("Hapus Semua Barang Duplikat?", MsgBoxStyle.YesNo)
            If Msg = MsgBoxResult.Yes Then
                Dim cmdHapus As New SqlClient.SqlCommand
                With cmdHapus
                    .Connection = SQL_Conn.Open
                    ' This statement has no WHERE clause, so it removes every row in
                    ' Barang_Deleted once the user confirms.
                    .CommandText = "DELETE FROM Barang_Deleted"
                    .ExecuteNonQuery()
                End With
                SELECT_Barang()
                DGX_Barang()
                FORMAT_DGX()
            End If
        End If
    End Sub
End Class
