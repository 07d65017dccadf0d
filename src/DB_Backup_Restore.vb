' Backs up and restores the configured SQL Server database through file dialogs, checks the stored
' database version before opening the upgrade form, and launches helper tools. The button handlers
' reset the progress bar and call Process, which builds a BACKUP or RESTORE statement and sends it
' through Query to run on SQL_Conn.Open. The timer moves the progress bar forward in fixed steps
' on its own, separately from the SQL command, so the completion message depends only on how many
' ticks have passed.
Imports System.Data.SqlClient
Imports System.Threading

Public Class DB_Backup_Restore

    Dim con As SqlConnection
    Dim cmd As SqlCommand
   

    Dim FileName As String = "" & Application.StartupPath & "\Log.txt"
    Dim SQLFile As String = "" & Application.StartupPath & "\DB Upgrade\"
    Dim ErrorCount As Integer

    ''' <summary>
    ''' Runs a statement that returns no rows. On failure it turns the timer off, so the completion
    ''' message never shows, and then displays the error. The exception is not passed on, so the
    ''' caller carries on with its next steps.
    ''' </summary>
    Sub Query(ByVal [Text] As String)
        Try
            cmd = New SqlCommand([Text], SQL_Conn.Open)
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            Timer.Enabled = False
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub Timer_Tick(ByVal sender As System.Object, ByVal e As _
                                                  System.EventArgs) Handles Timer.Tick
        ' Each tick adds 10. For example, starting from 0 with a maximum of 100, ten ticks fill
        ' the bar and the eleventh shows the message.
        If PB.Value = PB.Maximum Then
            Timer.Enabled = False
            MsgBox("All Process Successfully Done")
        Else
            PB.Value += 10
        End If
    End Sub

    Sub Process(ByVal str As String)
        ' The text must match exactly. Any other value, such as "Detach", does nothing.
        If str = "Backup" Then
            SaveFileDialog.InitialDirectory = My.Settings.Backup
            SaveFileDialog.FileName = "Apotek.Bak"
            If SaveFileDialog.ShowDialog(Me) = DialogResult.OK Then
                ' Any file already at the chosen path is deleted so the backup is written to a
                ' fresh file.
                If My.Computer.FileSystem.FileExists("" & SaveFileDialog.FileName & "") Then
                    My.Computer.FileSystem.DeleteFile("" & SaveFileDialog.FileName & "")
                End If
                Timer.Enabled = True
                PB.Visible = True
                ' Closing brackets are doubled so the name stays inside its bracketed identifier,
                ' and quotes are doubled so the path stays inside its string literal. For example,
                ' O'Neil.Bak becomes O''Neil.Bak.
                Query("BACKUP Database [" & Replace(My.Settings.DBName, "]", "]]") & "] TO DISK='" & Replace(SaveFileDialog.FileName, "'", "''") & "' WITH FORMAT")
            End If
        ElseIf str = "Restore" Then
            If OpenFileDialog.ShowDialog(Me) = DialogResult.OK Then
                Timer.Enabled = True
                PB.Visible = True
                ' Switching to master and forcing single-user mode with immediate rollback drops
                ' other connections before RESTORE WITH REPLACE overwrites the database. Both
                ' statements run in one batch.
                Query("USE Master Alter Database [" & Replace(My.Settings.DBName, "]", "]]") & "] SET SINGLE_USER With ROLLBACK IMMEDIATE " & _
                      "RESTORE Database [" & Replace(My.Settings.DBName, "]", "]]") & "] FROM disk='" & Replace(OpenFileDialog.FileName, "'", "''") & "' WITH REPLACE")
                ' Returns the database to multi-user mode. This also runs when the restore failed,
                ' because Query does not pass the error on.
                Query("USE Master Alter Database [" & Replace(My.Settings.DBName, "]", "]]") & "] SET MULTI_USER")
                End If
        End If
    End Sub

    Private Sub cmbbackup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnbackup.Click
        PB.Value = 0
        Process("Backup")
    End Sub
    
    ''' <summary>
    ''' Reads every row of Ver, so DBVer ends up holding the last row's DB_Ver. With no rows, DBVer
    ''' keeps its earlier value.
    ''' </summary>
    Sub CEK_VER()
        Dim c As New SqlCommand
        With c
            .Connection = SQL_Conn.Open
            .CommandText = ("SELECT * FROM Ver")
        End With
        Try
            Reader = c.ExecuteReader
            Do While Reader.Read
                DBVer = CStr(Reader.Item("DB_Ver").ToString)
            Loop
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try


    End Sub
    Private Sub cmdrestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRestore.Click
        MsgBox("Perhatian. Restore Database Akan Mengembalikan Data Anda Ke Waktu Tertentu. Proses Ini dan Dapat Menghapus Data Transaksi Terbaru Anda. Proses Restore Biasanya Dilakukan Pada Saat Darurat Saja", MsgBoxStyle.Critical)
        ' Only a Yes answer starts the restore.
        Msg = MsgBox("Lanjutkan Proses Restore?", MsgBoxStyle.YesNo)
        If Msg = MsgBoxResult.Yes Then
            PB.Value = 0
            Process("Restore")
        End If

    End Sub

    Private Sub DB_Backup_Restore_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        StyleManager.ManagerStyle = CType(My.Settings.Style, DevComponents.DotNetBar.eStyle)
        Me.Icon = My.Resources.Apotek
        ' The background colour follows the style index. Values outside 0 to 8 leave the default
        ' colour.
        If My.Settings.Style = 0 Then BackColor = System.Drawing.Color.FromArgb(194, 217, 247)
        If My.Settings.Style = 1 Then BackColor = System.Drawing.Color.FromArgb(202, 205, 214)
        If My.Settings.Style = 2 Then BackColor = System.Drawing.Color.FromArgb(125, 125, 125)
        If My.Settings.Style = 3 Then BackColor = System.Drawing.Color.FromArgb(238, 243, 250)
        If My.Settings.Style = 4 Then BackColor = System.Drawing.Color.WhiteSmoke
        If My.Settings.Style = 5 Then BackColor = System.Drawing.Color.FromArgb(207, 221, 238)
        If My.Settings.Style = 6 Then BackColor = System.Drawing.Color.FromArgb(211, 211, 211)
        If My.Settings.Style = 7 Then BackColor = System.Drawing.Color.WhiteSmoke
        If My.Settings.Style = 8 Then BackColor = System.Drawing.Color.FromArgb(208, 215, 226)
    End Sub

    ''' <summary>
    ''' Process has no branch for "Detach", so this only resets the bar.
    ''' </summary>
    Private Sub btnDetach_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        PB.Value = 0
        Process("Detach")
    End Sub

    Private Sub btnQuery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuery.Click
        System.Diagnostics.Process.Start("" & Application.StartupPath & "\QueryExpress.exe", "")
    End Sub

   
    Private Sub btnUpdate_Database_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate_Database.Click
        CEK_VER()
        ' When the versions are equal, or the database is newer, the user is asked whether to
        ' continue. Otherwise the upgrade form opens at once.
        If DBVer = AppVer Then
            Msg = MsgBox("Versi Aplikasi Sudah Sama Dengan Versi Database. Upgrade Database Tidak Diperlukan. Tetap Lanjutkan Upgrade Database?", MsgBoxStyle.YesNo)
            If Msg = vbNo Then Exit Sub
        ElseIf DBVer > AppVer Then
            Msg = MsgBox("Versi Aplikasi Lebih Kecil Dari Versi Database. Upgrade Database Tidak Diperlukan. Tetap Lanjutkan Upgrade Database?", MsgBoxStyle.YesNo)
                    If Msg = vbNo Then Exit Sub
        End If
        Dim f As DB_Upgrade
        ' Uses the form's default instance, so repeated clicks show the same form.
        f = DB_Upgrade
        With f
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub btnCleaner_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCleaner.Click
        Dim f As History_Cleaner
        f = History_Cleaner
        With f
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub
End Class
