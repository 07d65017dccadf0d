' Maintains the Salesman table through a form: a grid lists every row sorted by name, and two text
' boxes feed insert, update and delete commands. After each successful command, Atur clears the
' inputs, restores the button states and reloads the grid. Double-clicking a row copies it into
' the boxes, stores its name in OldSalesman and switches the form from insert mode to edit mode.
' Saving first calls CEK_Salesman, which sets Index so that the insert is skipped for a name that
' already exists.
Imports System.Data.SqlClient

Public Class Salesman
    Inherits DevComponents.DotNetBar.Office2007Form

    Public Status_Form As String
    ''' <summary>
    ''' Set by CEK_Salesman: True only when a row with the typed name was found. SimpanBtn_Click
    ''' reads it to decide whether to insert.
    ''' </summary>
    Public Index As Boolean
    ''' <summary>
    ''' Holds the name of the row last double-clicked, so an update can still find that row after
    ''' the name box is edited. It keeps that value until the next double-click.
    ''' </summary>
    Private OldSalesman As Object

    ''' <summary>
    ''' Reloads the whole table into a new DataSet and binds a DataView of it to DG. Column 1 is
    ''' formatted as a whole number with thousands separators, so a target of 1234567 shows as
    ''' 1,234,567. Any error is only shown in a message box.
    ''' </summary>
    Sub Data_Record()
        Try
            Ds = New DataSet
            Tabel = "SELECT * FROM Salesman Order By Salesman Asc"
            Grid = New SqlDataAdapter(Tabel, SQL_Conn.Open)
            Grid.Fill(Ds, "MDT_Salesman")
            Dim dv As DataView = New DataView( _
                                            Ds.Tables("MDT_Salesman"))
            DG.DataSource = dv
            ' Column positions follow the table's column order from SELECT *. The double-click and
            ' delete handlers rely on the same indexes 0 and 1.
            DG.Columns(0).Width = 260

            With DG.Columns(1)
                .Width = 100
                .DefaultCellStyle.Format = "###,##0"
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            End With
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Looks up the typed name with a parameterized query. A match sets Index to True and warns the
    ''' user, and no match sets it to False. A failed query also leaves Index False, so the caller
    ''' goes on to insert.
    ''' </summary>
    Sub CEK_Salesman()
        Dim komen As New SqlCommand
        With komen
            .Connection = SQL_Conn.Open
            .CommandText = "Select * From Salesman" & _
                            " Where Salesman=@Salesman"
            .Parameters.AddWithValue("@Salesman", txtSalesman.Text)
            Try

                Reader = .ExecuteReader
                If Reader.Read = True Then
                    Index = True
                    Reader.Close()
                    MsgBox("Nama Salesman Sama", MsgBoxStyle.Critical)
                Else
                    Index = False
                    Reader.Close()
                End If

            Catch ex As Exception
                Index = False
            End Try
        End With
    End Sub
    ''' <summary>
    ''' Returns the form to insert mode: both boxes are emptied, only Save is enabled, and the grid
    ''' is reloaded.
    ''' </summary>
    Sub Atur()
        txtSalesman.Text = ""
        txtTarget.Text = ""

        btnSave.Enabled = True
        btnUpdate.Enabled = False
        HapusBtn.Enabled = False
        Data_Record()
    End Sub
    ''' <summary>
    ''' Chooses a background colour from the numeric Style setting and a background image from the
    ''' Theme setting. Values not listed here leave the form's existing look, and Green Doted is the
    ''' only theme that is tiled rather than stretched.
    ''' </summary>
    Private Sub FrmKlpMenu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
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

        Atur()
    End Sub

    Private Sub SimpanBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' A blank name or target cancels the save without any message.
        If txtSalesman.Text = "" Or txtTarget.Text = "" Then Exit Sub
        ' The duplicate check has to run before the insert. When Index is True, the name exists
        ' and the warning has already been shown.
        CEK_Salesman()
        If Index = True Then Exit Sub

        Try
            With DMLSql
                .Connection = SQL_Conn.Open
                .CommandType = CommandType.Text
                ' The values are given by position, so the table must have exactly these two
                ' columns in this order.
                .CommandText = "Insert into Salesman values(@Salesman,@Target)"
                ' DMLSql is shared by all three write handlers, so parameters left from an earlier
                ' command must be cleared or they would be sent twice.
                .Parameters.Clear()
                .Parameters.AddWithValue("@Salesman", txtSalesman.Text)
                .Parameters.AddWithValue("@Target", txtTarget.Text)
                .ExecuteNonQuery()
                Atur()

            End With
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Rewrites both columns of the row loaded by the last double-click, which lets a salesman be
    ''' renamed. Unlike saving, no duplicate-name check runs first.
    ''' </summary>
    Private Sub UbahBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        If txtSalesman.Text = "" Or txtTarget.Text = "" Then Exit Sub
        Try
            With DMLSql
                .Connection = SQL_Conn.Open
                .CommandType = CommandType.Text
                .CommandText = "update Salesman set Salesman = @Salesman" & _
                               ",Target=@Target where Salesman = @OldSalesman"
                .Parameters.Clear()
                .Parameters.AddWithValue("@Salesman", txtSalesman.Text)
                .Parameters.AddWithValue("@Target", txtTarget.Text)
                ' The record is found by the name of the row that was loaded for editing.
                .Parameters.AddWithValue("@OldSalesman", OldSalesman)
                .ExecuteNonQuery()
                Atur()
            End With
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes by the name in column 0 of DG's current row, not by the text box, so the row
    ''' selected at click time is the one removed. If there is no current row, the error is caught
    ''' and shown.
    ''' </summary>
    Private Sub HapusBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HapusBtn.Click
        Try
            With DMLSql
                .Connection = SQL_Conn.Open
                .CommandType = CommandType.Text
                .CommandText = "Delete from Salesman where Salesman = @Salesman"
                .Parameters.Clear()
                .Parameters.AddWithValue("@Salesman", DG.Item(0, DG.CurrentRow.Index).Value)
                .ExecuteNonQuery()
                Atur()
            End With
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub TutupBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TutupBtn.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' This is a second handler for the same Load event, so Atur also runs here.
    ''' </summary>
    Private Sub FrmKlpBhnBaku_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Atur()
    End Sub

    ''' <summary>
    ''' Fills both boxes from the current row and enables Update and Delete. OldSalesman must be set
    ''' here because the update finds the row by it.
    ''' </summary>
    Private Sub DgKlpMenu_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DG.DoubleClick
        Try
            OldSalesman = DG.Item(0, DG.CurrentRow.Index).Value
            txtSalesman.Text = DG.Item(0, DG.CurrentRow.Index).Value
            txtTarget.Text = DG.Item(1, DG.CurrentRow.Index).Value
            btnSave.Enabled = False
            btnUpdate.Enabled = True
            HapusBtn.Enabled = True
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub txtTarget_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTarget.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter moves focus to Save or Update, whichever the current mode has enabled.
            If btnSave.Enabled = True Then btnSave.Focus() Else btnUpdate.Focus()
        End If
    End Sub

    Private Sub txtTarget_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTarget.KeyPress
        ' Only digits, the dot and Backspace (code 8) get through, and any other key is cancelled
        ' by changing it to character 0. For example, typing "a" gives InStr 0 and code 97, so it
        ' is dropped.
        If InStr("0123456789.", e.KeyChar) = 0 And Asc(e.KeyChar) <> 8 Then
            e.KeyChar = ChrW(0)
        End If
    End Sub

    Private Sub txtSalesman_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSalesman.KeyDown
        ' Enter in the name box moves on to the target box.
        If e.KeyCode = Keys.Enter Then txtTarget.Select()
    End Sub
End Class
