' Cashier start screen with four centred buttons: sales, a per-cashier report, a switch to the
' main window, and exit. Exiting is allowed only while the shared status flags show no sales or
' purchase form open, and it can first back up the database to a time-stamped file.
Imports System.Data.SqlClient
Imports DevComponents.DotNetBar

Public Class Kasir_Menu

#Region "Variable"

    Dim Main_Width As Integer
    Dim Main_Height As Integer
    Dim Control_Size As Integer

#End Region

#Region "Declare"

    ''' <summary>
    ''' Any error is shown in a message box and swallowed, so the caller carries on.
    ''' </summary>
    Sub Query(ByVal Text As String)
        Try
            Dim QCommand As New SqlCommand(Text, SQL_Conn.Open)
            QCommand.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

#End Region

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Dim File_Dest As String
        ' "D:\Apotek.Bak" becomes "D:\Apotek", two spaces, the ddMMyy HH-mm timestamp and ".Bak".
        Dim temp_db As String = My.Settings.Backup.Replace(".Bak", "")
        File_Dest = "" & temp_db & "  " & Format(Now, "ddMMyy HH-mm") & ".Bak"
        If Sales_Form_Status = 0 And Sales_Form_Status2 = 0 And Purchase_Form_Status = 0 Then
            Msg = MsgBox("Backup Database ?", vbYesNoCancel)
            If Msg = vbYes Then
                Dim file_Status As Boolean = My.Computer.FileSystem.FileExists(String.Concat("", File_Dest, ""))
                If file_Status Then My.Computer.FileSystem.DeleteFile(String.Concat("", File_Dest, ""))
                ' Doubling single quotes keeps the path a valid T-SQL string literal.
                Query("BACKUP Database Apotek TO DISK='" & File_Dest.Replace("'", "''") & "' WITH FORMAT")
            ElseIf Msg = vbCancel Then
                ' Yes and No both fall through to End, which stops the application even if the
                ' backup failed.
                Exit Sub
            End If
            End
        Else
            MsgBox("Tidak Dapat Melanjutkan. Form Penjualan Atau Form Pembelian Belum Ditutup.")
            If Sales_Form_Status = 1 Then
                Sales.Focus()
            ElseIf Sales_Form_Status2 = 1 Then
                Sales_Faktur.Focus()
            ElseIf Purchase_Form_Status = 1 Then
                Purchase.Focus()
            End If
        End If
    End Sub

    Private Sub Main_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize

        Main_Width = Me.Size.Width
        Main_Height = Me.Size.Height
        Control_Size = btnSales.Size.Width

        ' Centres a 2x2 grid that uses btnSales width as the cell size with a 20-pixel gap. On an
        ' 800x600 form with 100-pixel buttons, the grid starts at 280,180 and 400,300.
        btnSales.Location = New Point(Main_Width / 2 - Control_Size - 20, Main_Height / 2 - Control_Size - 20)
        btnReport.Location = New Point(Main_Width / 2, Main_Height / 2 - Control_Size - 20)
        btnSwitch.Location = New Point(Main_Width / 2 - Control_Size - 20, Main_Height / 2)
        btnExit.Location = New Point(Main_Width / 2, Main_Height / 2)
    End Sub


    Private Sub btnSales_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSales.Click
        With Sales
            .FormBorderStyle = Windows.Forms.FormBorderStyle.None
            .Show()
        End With
    End Sub


    Private Sub btnSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSwitch.Click
        Me.Hide()
        MDI_Parent.Show()
    End Sub

    Private Sub btnReport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnReport.Click
        ReportType = "Periodic Sales Per Kasir"
        With Reports
            .CR.Dock = DockStyle.Fill
            .lblReport.Visible = False
            .lblReport.Text = ReportType
            .Show()
            .Focus()
            ' Clicking Preview in code loads the report for the ReportType set above as soon as
            ' the form opens.
            .btnPreview.PerformClick()
            .WindowState = FormWindowState.Maximized
        End With
    End Sub

End Class
