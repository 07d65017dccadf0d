' A Windows Forms activation dialog for the program. On load it fits its height under the parent
' window's ribbon and status strip, colors itself from the saved style, and shows the serial
' number held in Key_Code. The Check button looks up that serial's activation code in an online
' SQL table and fills it in. Submit compares the entered code with Code and saves it to settings
' only on a match. Closing the dialog while Status_Aktivasi is "Expired" ends the whole
' application.
Imports System.Data.SqlClient

Public Class Aktivasi
    Private Sub Aktivasi_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' End stops the process outright, so an expired install cannot continue past this dialog.
        If Status_Aktivasi = "Expired" Then
            End
        End If
    End Sub

    Private Sub Aktivasi_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Caps the height at the parent height minus ribbon, status strip and a 30-pixel margin;
        ' for a parent of 800, ribbon 150 and strip 22, the limit is 598.
        If Me.Size.Height > MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30 Then
            Me.Size = New System.Drawing.Size(Me.Width, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30)
        End If
        StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek
        ' Style indices 0 to 9 each map to one back color; any other value keeps the designer
        ' color.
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
        ' The serial shown here is the value btnCek sends as @SN.
        txtSN.Text = Key_Code
        lblWeb.Text = My.Settings.Web2
    End Sub

    Private Sub btnSubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSubmit.Click
        ' Exact, case-sensitive string match; the saved code is only used after the restart the
        ' message asks for.
        If txtActivationCode.Text = Code Then
            My.Settings.ActivationCode = txtActivationCode.Text
            My.Settings.Save()
            MsgBox("Aktivasi Berhasil. Silahkan Restrast Program. Terimakasih", MsgBoxStyle.Information)
        Else
            MsgBox("Kode Salah", MsgBoxStyle.Critical)
        End If
    End Sub

    Private Sub lblWeb_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblWeb.LinkClicked
        Dim homePage As String = "" & My.Settings.Web2 & ""
        System.Diagnostics.Process.Start(homePage)

    End Sub

    Private Sub btnCek_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCek.Click
        Cursor = Cursors.WaitCursor
        Dim Command As New SqlCommand
        With Command
            .Connection = SQL_Conn.Online
            ' Only the first matching row is read.
            .CommandText = "SELECT Activation_Code FROM [Saved Data] Where SN=@SN AND Software_Name='Apotek'"
            .Parameters.AddWithValue("@SN", txtSN.Text)
            .CommandTimeout = 60
            Try
                Reader = .ExecuteReader
                If Reader.Read = True Then
                    txtActivationCode.Text = Reader.Item("Activation_Code")
                    MsgBox("Sukses Menemukan Kode Aktivasi", MsgBoxStyle.Information)
                Else
                    MsgBox("Data Tidak Ditemukan", MsgBoxStyle.Critical)
                End If
            Catch ex As Exception
                MsgBox("Tidak Bisa Terhubung Dengan Internet. Mohon Cek Koneksi Internet Anda.", MsgBoxStyle.Critical)
            End Try
        End With
        Cursor = Cursors.Default
    End Sub

End Class
