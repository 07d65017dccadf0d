' A Windows form for adding, editing and deleting one row of the Akun_Group table, with the caller
' setting Status, ID and, for edits, GID before showing it. On load, "Add New" makes GET_ID
' propose the next group code, and "Edit" makes Bind_Text fill the text boxes from the stored row.
' Save and Delete call INS_Group or DELETE_Group, which report errors through the shared OpFailed
' flag. Only when that flag stays False does the click refresh the Account form, clear the fields
' and close.
Imports System.Data.SqlClient

Public Class Account_Group

    Public Status As String
    Dim cmdGroup As SqlCommand
    ''' <summary>
    ''' Set by INS_Group and DELETE_Group when their command throws, and reset to False by each
    ''' click handler before the call.
    ''' </summary>
    Dim OpFailed As Boolean
    Public ID, GID As Integer

    ''' <summary>
    ''' Builds the next group code by appending a counter to the ID text. It takes the largest GID
    ''' under this CID, drops its first character and adds one. For example, ID 5 with a maximum GID
    ''' of 57 gives "7", then 8, so txtGID becomes "58". With no rows for that CID the counter
    ''' starts at 1, giving "51".
    ''' </summary>
    Sub GET_ID()
        Dim IDNO As Integer
        Dim TMPID As Object
        Dim cmdID As New SqlCommand("SELECT MAX([GID]) AS MaxID FROM Akun_Group Where CID=@CID", SQL_Conn.Open)
        cmdID.Parameters.AddWithValue("@CID", ID)
        TMPID = cmdID.ExecuteScalar
        If TMPID Is DBNull.Value Then
            IDNO = 1
        Else
            Dim s As String = CStr(TMPID)
            IDNO = CInt(s.Remove(0, 1))
            IDNO = IDNO + 1
        End If
        Dim ID_NO As String = CStr(ID) & IDNO.ToString

        txtGID.Text = ID_NO
        SQL_Conn.Close()
    End Sub
    Sub INS_Group()
        cmdGroup = New SqlCommand

        With cmdGroup
            .Connection = SQL_Conn.Open
            .Parameters.Clear()
            .Parameters.AddWithValue("@ID", txtID.Text)
            .Parameters.AddWithValue("@GID", txtGID.Text)
            .Parameters.AddWithValue("@Name", txtGroupName.Text)
            If btnSave.Text = "Save" Then
                .CommandText = "Insert Into Akun_Group (CID,GID,GroupName) VALUES(@ID,@GID,@Name)"
            Else
                .CommandText = "UPDATE Akun_Group SET CID=@ID,GID=@GID,GroupName=@Name Where GID=@GID"
            End If

            Try
                .ExecuteNonQuery()
                SQL_Conn.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                SQL_Conn.Close()
                OpFailed = True
                Exit Sub
            End Try
        End With

        MsgBox("Data Tersimpan.", MsgBoxStyle.Information)
    End Sub
    Sub CLEAR_TEXT()
        txtID.Text = ""
        txtGID.Text = ""
        txtGroupName.Text = ""
    End Sub
    Sub CLEAR_Binding()
        txtID.DataBindings.Clear()
        txtGID.DataBindings.Clear()
        txtGroupName.DataBindings.Clear()
    End Sub
    ''' <summary>
    ''' Loads the row matching the GID field into the text boxes. If several rows match, the last
    ''' one read wins. If none match, the boxes keep their earlier values.
    ''' </summary>
    Sub Bind_Text()
        cmdGroup = New SqlCommand

        With cmdGroup
            .Connection = SQL_Conn.Open
            .CommandText = "Select (CID),(GID),(GroupName) From Akun_Group Where GID=@GID"
            .Parameters.AddWithValue("@GID", GID)
            Reader = cmdGroup.ExecuteReader

            Try
                Do While Reader.Read
                    txtID.Text = CStr(Reader.GetValue(0))
                    txtGID.Text = CStr(Reader.GetValue(1))
                    txtGroupName.Text = CStr(Reader.GetValue(2))
                Loop
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            SQL_Conn.Close()
        End With
    End Sub
    Sub DELETE_Group()
        cmdGroup = New SqlCommand

        With cmdGroup
            .Connection = SQL_Conn.Open
            .CommandText = "Delete FROM Akun_Group Where GID=@GID"
            .Parameters.AddWithValue("@GID", txtGID.Text)
            Try
                .ExecuteNonQuery()
                SQL_Conn.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                SQL_Conn.Close()
                OpFailed = True
                Exit Sub
            End Try
        End With
        MsgBox("Data Terhapus.", MsgBoxStyle.Information)
    End Sub
    Private Sub Account_Group_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A theme value matching none of these branches leaves the form's existing background as
        ' it is.
        If My.Settings.Theme = "Silver" Then
            Me.BackgroundImage = Global.Apotek.My.Resources.Resources.Silver
            Me.BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Light Blue" Then
            Me.BackgroundImage = Global.Apotek.My.Resources.Resources.Light_Blue
            Me.BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Green Doted" Then
            Me.BackgroundImage = Global.Apotek.My.Resources.Resources.Green_Doted
            Me.BackgroundImageLayout = ImageLayout.Tile
        ElseIf My.Settings.Theme = "Pink" Then
            Me.BackgroundImage = Global.Apotek.My.Resources.Resources.Pink
            Me.BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Yellow" Then
            Me.BackgroundImage = Global.Apotek.My.Resources.Resources.Yellow
            Me.BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Violet" Then
            Me.BackgroundImage = Global.Apotek.My.Resources.Resources.Violet
            Me.BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "None" Then
            Me.BackgroundImage = Nothing
        End If
        txtID.Text = CStr(ID)
        txtGroupName.Select()
        If Status = "Add New" Then
            GET_ID()
            txtGroupName.Select()
            ' Closes the form once the generated code is longer than two characters, for example
            ' "510" after ID 5 reaches counter 10.
            If txtGID.TextLength > 2 Then
                MsgBox("Tidak Bisa Dilanjutkan. Jumlah Maksimal Yang Bisa Ditambah Pada Level Ini Adalah 99.", MsgBoxStyle.Information)
                Me.Close()
            End If
            ' Save stays disabled until a group name is typed, and Delete stays off because no
            ' stored row exists yet.
            btnSave.Enabled = False
            btnDelete.Enabled = False
        End If
        If Status = "Edit" Then
            ' Clears any data bindings first, so the text boxes show only the values Bind_Text
            ' assigns.
            CLEAR_Binding()
            Bind_Text()
            ' This caption is what makes INS_Group run an UPDATE instead of an INSERT.
            btnSave.Text = "Update"
            btnSave.Enabled = True
        End If
    End Sub
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        OpFailed = False
        INS_Group()
        If OpFailed Then Exit Sub
        ' Runs only after a successful write, so the Account form's view reflects the change
        ' before this form closes.
        My.Forms.Account.EXPAND_Selection()
        CLEAR_TEXT()
        Me.Close()
    End Sub
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' Nothing is deleted unless the user answers Yes.
        Msg = MsgBox("Yakin Akan Menghapus Group " & txtGID.Text & "  " & txtGroupName.Text & "?", MsgBoxStyle.YesNo)
        If Msg = vbYes Then
            OpFailed = False
            DELETE_Group()
            If OpFailed Then Exit Sub
            My.Forms.Account.EXPAND_Selection()
            CLEAR_TEXT()
            Me.Close()
        End If
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        CLEAR_TEXT()
        Me.Close()
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub
    Private Sub txtGroupName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGroupName.KeyDown
        ' Enter moves focus to Save only when a name has been entered.
        If e.KeyCode = Keys.Enter And txtGroupName.Text <> "" Then
            btnSave.Focus()
        End If
    End Sub
    Private Sub txtGroupName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGroupName.TextChanged
        ' This handler also fires when Bind_Text fills the name in Edit mode, so an empty stored
        ' name leaves Save disabled.
        If txtGroupName.Text = "" Then
            btnSave.Enabled = False
        Else
            btnSave.Enabled = True
        End If
    End Sub
End Class
