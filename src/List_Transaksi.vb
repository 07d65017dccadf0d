' Lists journal headers of one transaction type between two dates and lets the user open, create
' or delete them through the entry form that matches List_Type. btnRefresh writes the query into
' StrSQLJurnal_Head, SELECT_Jurnal_Head fills table "MDT_Jurnal_Head" of dsJurnal_Head,
' DGX_Jurnal_Head binds the grid and FORMAT_DGX styles it. Opening a row copies its number and
' date into the entry form and its detail lines into Jurnal_Detail_Temp before the form is shown.
' Deleting removes the head row and then the detail rows with the same No_Trx. Column positions in
' DGX carry meaning: 0 is No_Trx, 1 the date, 4 the closed flag.
Imports System.Data.SqlClient
Public Class List_Transaksi
    Public Jenis_Trx As String

    ''' <summary>
    ''' Runs whatever is in StrSQLJurnal_Head, so that string must be set first, as btnRefresh does.
    ''' On failure the message is shown, the connection closed, and dtJurnal_Head keeps its previous
    ''' value.
    ''' </summary>
    Public Sub SELECT_Jurnal_Head()
        Try
            cmdJurnal_Head = New SqlClient.SqlCommand
            With cmdJurnal_Head
                .Connection = SQL_Conn.Open
                .CommandType = CommandType.Text
                .CommandText = StrSQLJurnal_Head
            End With
            daJurnal_Head = New SqlDataAdapter(cmdJurnal_Head)
            ' Empties the dataset so a refresh replaces the grid rows instead of appending to
            ' them.
            dsJurnal_Head.Clear()

            daJurnal_Head.Fill(dsJurnal_Head, "MDT_Jurnal_Head")
            SQL_Conn.Close()
            dtJurnal_Head = dsJurnal_Head.Tables("MDT_Jurnal_Head")
        Catch ex As Exception
            MsgBox("Program error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Binding goes through the DefaultViewManager with DataMember naming the table. FORMAT_DGX
    ''' runs afterwards because the columns it addresses by index exist only once the grid is bound.
    ''' </summary>
    Public Sub DGX_Jurnal_Head()
        With DGX
            .DataSource = dsJurnal_Head.DefaultViewManager
            .DataMember = "MDT_Jurnal_Head"
        End With
        FORMAT_DGX()
    End Sub


    Public Sub DEL_Jurnal_Head()
        Dim cmd As New SqlClient.SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .CommandText = "DELETE FROM Jurnal_Head WHERE No_Trx=@No_Trx"
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", DGX.Item(0, DGX.CurrentRow.Index).Value)
        End With
        Try
            cmd.ExecuteNonQuery()
            cmd.CommandText = "DELETE FROM Jurnal_Detail WHERE No_Trx=@No_Trx"
            cmd.ExecuteNonQuery()
            SQL_Conn.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Assumes the column order of Jurnal_Head: the first two columns are narrow, the third is
    ''' hidden, and the fourth is right-aligned as a whole number with group separators. With
    ''' "###,##0", 1234567 shows as 1,234,567 in a culture that uses commas. Editing is programmatic
    ''' only, so a double-click opens the entry form instead of editing the cell.
    ''' </summary>
    Public Sub FORMAT_DGX()
        With DGX
            .EditMode = DataGridViewEditMode.EditProgrammatically
            ' Alternating rows take the form colour, which List_Transaksi_Load sets from the style
            ' setting.
            .AlternatingRowsDefaultCellStyle.BackColor = Me.BackColor
            .Columns(0).Width = 70
            .Columns(1).Width = 70
            .Columns(2).Visible = False
            With .Columns(3)
                .Width = 185
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
        End With
    End Sub

    ''' <summary>
    ''' Copies number and date from the current row into the entry form chosen by List_Type. A
    ''' List_Type other than the five codes leaves every form untouched.
    ''' </summary>
    Public Sub DGX_to_TEXT()
        Select Case List_Type
            Case "BKK"
                With Transaksi_Kas_Keluar
                    .txtNo.Text = DGX.Item(0, DGX.CurrentRow.Index).Value
                    .dtTanggal.Value = DGX.Item(1, DGX.CurrentRow.Index).Value
                End With
            Case "BKM"
                With Transaksi_Kas_Masuk
                    .txtNo.Text = DGX.Item(0, DGX.CurrentRow.Index).Value
                    .dtTanggal.Value = DGX.Item(1, DGX.CurrentRow.Index).Value
                End With
            Case "MUT"
                With Transaksi_Mutasi
                    .txtNo.Text = DGX.Item(0, DGX.CurrentRow.Index).Value
                    .dtTanggal.Value = DGX.Item(1, DGX.CurrentRow.Index).Value
                End With
            Case "NON"
                With Transaksi_NonKas
                    .txtNo.Text = DGX.Item(0, DGX.CurrentRow.Index).Value
                    .dtTanggal.Value = DGX.Item(1, DGX.CurrentRow.Index).Value
                End With
            Case "JUM"
                With Transaksi_Jurnal
                    .txtNo.Text = DGX.Item(0, DGX.CurrentRow.Index).Value
                    .dtTanggal.Value = DGX.Item(1, DGX.CurrentRow.Index).Value
                End With
        End Select
    End Sub


    ''' <summary>
    ''' Copies every detail line of the selected transaction, column for column, from Jurnal_Detail
    ''' into Jurnal_Detail_Temp with one INSERT…SELECT. The entry form can then work on those lines.
    ''' </summary>
    Public Sub Detail_To_Temp()
        Dim cmd As New SqlClient.SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .CommandText = "Insert Into Jurnal_Detail_Temp " & _
            "(No_Trx,Tanggal,Idx,KodeAkun,NamaAkun,Debet,Kredit,Keterangan)" & _
            "SELECT No_Trx,Tanggal,Idx, KodeAkun, NamaAkun,Debet, Kredit, Keterangan FROM Jurnal_Detail WHERE No_Trx=@No_Trx"
            .Parameters.AddWithValue("@No_Trx", DGX.Item(0, DGX.CurrentRow.Index).Value)
        End With
        Try
            cmd.ExecuteNonQuery()
            SQL_Conn.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        ' Both bounds are midnight of the picked days, so a row dated later than midnight on the
        ' Sampai day falls outside the range. With both pickers on the same day, only rows stamped
        ' exactly at midnight match. Rows are further limited to the current List_Type and sorted
        ' by number.
        StrSQLJurnal_Head = "Select * From Jurnal_Head " & _
        "Where Tanggal BETWEEN '" & Format(dtDari.Value, "yyyy-MM-dd") & "T00:00:00' AND '" & Format(dtSampai.Value, "yyyy-MM-dd") & "T00:00:00' " & _
        "AND Jenis_Trx='" & List_Type & "' Order By No_Trx"
        SELECT_Jurnal_Head()
        DGX_Jurnal_Head()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Opens the entry form for the current List_Type in "New" state as a child of MDI_Parent.
    ''' Unlisted types do nothing.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Select Case List_Type
            Case "BKK"
                With Transaksi_Kas_Keluar
                    .Status = "New"
                    .MdiParent = MDI_Parent
                    .Show()
                    .Focus()
                End With
            Case "BKM"
                With Transaksi_Kas_Masuk
                    .Status = "New"
                    .MdiParent = MDI_Parent
                    .Show()
                    .Focus()
                End With
            Case "MUT"
                With Transaksi_Mutasi
                    .Status = "New"
                    .MdiParent = MDI_Parent
                    .Show()
                    .Focus()
                End With
            Case "NON"
                With Transaksi_NonKas
                    .Status = "New"
                    .MdiParent = MDI_Parent
                    .Show()
                    .Focus()
                End With
            Case "JUM"
                With Transaksi_Jurnal
                    .Status = "New"
                    .MdiParent = MDI_Parent
                    .Show()
                    .Focus()
                End With
        End Select
    End Sub

    ''' <summary>
    ''' A true value in column 4 marks a closed transaction, which only gets a message. Otherwise
    ''' the chosen form is put in "Edit" state. Its header fields and temp detail lines are filled
    ''' before Show and After_Submit run, so the form sees the selected transaction when it appears.
    ''' </summary>
    Private Sub DGX_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGX.CellDoubleClick
        ' Double-clicking an empty grid or header area can leave no current row, and every later
        ' step indexes CurrentRow.
        If DGX.CurrentRow Is Nothing Then Exit Sub
        If DGX.Item(4, DGX.CurrentRow.Index).Value = True Then
            MsgBox("Transaksi Ini Telah Ditutup. Batalkan Tutup Buku Untuk Melakukan Perubahan")
        Else
            Select Case List_Type
                Case "BKK"
                    With Transaksi_Kas_Keluar
                        .Status = "Edit"
                        .MdiParent = MDI_Parent
                        DGX_to_TEXT()
                        Detail_To_Temp()
                        .Show()
                        .After_Submit()
                        .Focus()
                    End With
                Case "BKM"
                    With Transaksi_Kas_Masuk
                        .Status = "Edit"
                        .MdiParent = MDI_Parent
                        DGX_to_TEXT()
                        Detail_To_Temp()
                        .Show()
                        .After_Submit()
                        .Focus()
                    End With
                Case "MUT"
                    With Transaksi_Mutasi
                        .Status = "Edit"
                        .MdiParent = MDI_Parent
                        DGX_to_TEXT()
                        Detail_To_Temp()
                        .Show()
                        .After_Submit()
                        .Focus()
                    End With
                Case "NON"
                    With Transaksi_NonKas
                        .Status = "Edit"
                        .MdiParent = MDI_Parent
                        DGX_to_TEXT()
                        Detail_To_Temp()
                        .Show()
                        .After_Submit()
                        .Focus()
                    End With
                Case "JUM"
                    With Transaksi_Jurnal
                        .Status = "Edit"
                        .MdiParent = MDI_Parent
                        DGX_to_TEXT()
                        Detail_To_Temp()
                        .Show()
                        .After_Submit()
                        .Focus()
                    End With
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Delete asks for confirmation, quoting the transaction number, unless the row is closed.
    ''' After deleting, it reruns the refresh, which rebuilds the query from the current date
    ''' pickers and type.
    ''' </summary>
    Private Sub DGX_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGX.KeyDown
        If e.KeyCode = Keys.Delete AndAlso DGX.CurrentRow IsNot Nothing Then
            ' Column 4 is the closed flag, as in DGX_CellDoubleClick.
            If DGX.Item(4, DGX.CurrentRow.Index).Value = True Then
                MsgBox("Transaksi Sudah Ditutup. Perubahan tidak dapat dilakukan.", MsgBoxStyle.Information)
            ElseIf MsgBox("Apakah Anda Yakin Akan Menghapus Transaksi Nomor " & DGX.Item(0, DGX.CurrentRow.Index).Value & "?", MsgBoxStyle.YesNo, "Confirm") = vbYes Then
                DEL_Jurnal_Head()
                btnRefresh.PerformClick()
            End If
        End If
    End Sub

    Private Sub List_Transaksi_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Keeps the form within the parent's client space: parent height minus ribbon, status
        ' strip and a 30-pixel margin. For example, a parent of 800, ribbon of 150 and strip of 22
        ' give a limit of 598, so a 650-high form shrinks to 598 and keeps its width.
        If Me.Size.Height > MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30 Then
            Me.Size = New Size(Me.Width, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30)
        End If

        '-------Begin Of Style Warna------------'
        StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek

        ' Each style index from 0 to 9 sets its own background colour. Any other index leaves the
        ' designer colour, which FORMAT_DGX then uses for alternating rows.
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
        '-------END OF STYLE---------------------------'

        '--------Begin Of Theme------------'
        If My.Settings.Theme = "Silver" Then
            Me.BackgroundImage = My.Resources.Silver
            Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Light Blue" Then
            Me.BackgroundImage = My.Resources.Light_Blue
            Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Green Doted" Then
            Me.BackgroundImage = My.Resources.Green_Doted
            Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Tile
        ElseIf My.Settings.Theme = "Pink" Then
            Me.BackgroundImage = My.Resources.Pink
            Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Yellow" Then
            Me.BackgroundImage = My.Resources.Yellow
            Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Violet" Then
            Me.BackgroundImage = My.Resources.Violet
            Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        ElseIf My.Settings.Theme = "None" Then
            Me.BackgroundImage = Nothing
        End If
    End Sub

    ''' <summary>
    ''' The context-menu Add entry goes through the New button, so both follow the same List_Type
    ''' dispatch.
    ''' </summary>
    Private Sub AddToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddToolStripMenuItem.Click
        btnNew.PerformClick()
    End Sub
End Class
