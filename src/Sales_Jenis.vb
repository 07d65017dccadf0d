' Lets the user choose a goods category (Jenis) by code and open the "Periodic Sales Per Jenis"
' report for it. Pressing Enter in the code box runs CEK_JENIS, which looks the code up in the
' Jenis table, shows the category name and enables Preview only when a row is found. F5 or the
' search button opens the Jenis lookup form instead, and checking chkAll enables Preview without a
' lookup. Preview writes the shared ReportType, then shows the Reports form and clicks its own
' preview button. The class relies on SQL_Conn, Reader, Msg, ReportType, Jenis, Reports and
' MDI_Parent, which are declared outside it.
Option Explicit On
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports DevComponents.DotNetBar

Public Class Sales_Jenis

    ''' <summary>
    ''' Runs the lookup for the code in txtKodeJenis and sets btnPreview.Enabled from the result. A
    ''' missing code and a failed query both leave Preview disabled.
    ''' </summary>
    Sub CEK_JENIS()
        Dim MyCommand As New SqlCommand
        With MyCommand
            .Connection = SQL_Conn.Open
            .CommandText = "Select * From Jenis WHERE KodeJenis=@KodeJenis"
            ' The code goes in as a parameter, so its text is never joined into the SQL string.
            .Parameters.AddWithValue("@KodeJenis", txtKodeJenis.Text)
            Try
                Reader = .ExecuteReader()
                If Reader.Read Then
                    ' Only the first matching row is read, and its second column (index 1) is
                    ' shown as the category name.
                    txtNamaJenis.Text = Reader.GetValue(1)
                    btnPreview.Enabled = True
                Else
                    Msg = MsgBox("Jenis barang dengan kode " & txtKodeJenis.Text & " Tidak ditemukan. Masukkan kembali Kode Jenis  atau tekan F5 Untuk Mencari", MsgBoxStyle.Exclamation)
                    btnPreview.Enabled = False
                End If
                ' On success the connection is closed here, after the reader has been used.
                SQL_Conn.Close()
            Catch ex As Exception
                ' On any error the connection is still closed, the name is cleared and Preview is
                ' disabled.
                SQL_Conn.Close()
                txtNamaJenis.Text = ""
                btnPreview.Enabled = False

            End Try
        End With
    End Sub

    ''' <summary>
    ''' Despite its name, this handles txtKodeJenis. F5 opens the Jenis form with the same Status as
    ''' btnCari, so both paths lead to the same lookup.
    ''' </summary>
    Private Sub txtKodeBarang_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKodeJenis.KeyDown
        If e.KeyCode = Keys.Enter Then
            CEK_JENIS()
        End If
        If e.KeyCode = Keys.F5 Then
            With Jenis
                .Status = "Sales Jenis"
                .MdiParent = MDI_Parent
                .Show()
                .Focus()
            End With
        End If
    End Sub
    Private Sub Sales_Itemized_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The form's height is capped to the MDI client space minus a 30-pixel margin, and the
        ' width is kept. For example, a parent 800 high with a 150 ribbon and a 25 status strip
        ' gives at most 595, so a 650-high form shrinks to 595.
        If Me.Size.Height > MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30 Then
            Me.Size = New Size(Me.Width, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30)
        End If
        Me.StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek
        ' Each style value sets its own background colour. A style not listed here keeps the
        ' designer colour.
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Office2007Blue Then
            Me.BackColor = Color.FromArgb(194, 217, 247)
        End If
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Office2007Silver Then
            Me.BackColor = Color.FromArgb(202, 205, 214)
        End If
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Office2007Black Then
            Me.BackColor = Color.FromArgb(125, 125, 125)
        End If
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Office2007VistaGlass Then
            Me.BackColor = Color.FromArgb(238, 243, 250)
        End If
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Office2010Silver Then
            Me.BackColor = Color.WhiteSmoke
        End If
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Windows7Blue Then
            Me.BackColor = Color.FromArgb(207, 221, 238)
        End If
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Office2010Blue Then
            Me.BackColor = Color.FromArgb(211, 211, 211)
        End If
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Office2010Black Then
            Me.BackColor = Color.WhiteSmoke
        End If
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.VisualStudio2010Blue Then
            Me.BackColor = Color.FromArgb(208, 215, 226)
        End If
        If My.Settings.Style = DevComponents.DotNetBar.eStyle.Metro Then
            Me.BackColor = Color.White
        End If
        ' A theme name not listed here leaves the current background image as it is.
        If My.Settings.Theme = "Silver" Then
            Me.BackgroundImage = My.Resources.Silver
            Me.BackgroundImageLayout = Windows.Forms.ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Light Blue" Then
            Me.BackgroundImage = My.Resources.Light_Blue
            Me.BackgroundImageLayout = Windows.Forms.ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Green Doted" Then
            Me.BackgroundImage = My.Resources.Green_Doted
            Me.BackgroundImageLayout = Windows.Forms.ImageLayout.Tile
        ElseIf My.Settings.Theme = "Pink" Then
            Me.BackgroundImage = My.Resources.Pink
            Me.BackgroundImageLayout = Windows.Forms.ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Yellow" Then
            Me.BackgroundImage = My.Resources.Yellow
            Me.BackgroundImageLayout = Windows.Forms.ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Violet" Then
            Me.BackgroundImage = My.Resources.Violet
            Me.BackgroundImageLayout = Windows.Forms.ImageLayout.Stretch
        ElseIf My.Settings.Theme = "None" Then
            Me.BackgroundImage = Nothing
        End If
        ' Preview starts disabled until a lookup succeeds or chkAll is checked.
        btnPreview.Enabled = False
    End Sub

    ''' <summary>
    ''' Pressing Enter moves focus from dtDari to dtSampai and then to the code box.
    ''' </summary>
    Private Sub dtDari_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtDari.KeyDown
        If e.KeyCode = Keys.Enter Then
            dtSampai.Select()
        End If
    End Sub

    Private Sub dtSampai_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtSampai.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtKodeJenis.Select()
        End If
    End Sub

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        ' ReportType is set before Reports is shown and its preview is clicked, and it is also
        ' copied into the hidden lblReport.
        ReportType = "Periodic Sales Per Jenis"
        With Reports
            .MdiParent = MDI_Parent
            .CR.Dock = DockStyle.Fill
            .lblReport.Visible = False
            .lblReport.Text = ReportType
            .Show()
            .Focus()
            .btnPreview.PerformClick()
        End With
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub chkAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAll.CheckedChanged
        ' Unchecking disables Preview even after a successful lookup, so Enter must be pressed on
        ' the code again to re-enable it.
        If chkAll.Checked = True Then
            btnPreview.Enabled = True
        Else
            btnPreview.Enabled = False
        End If
    End Sub

    Private Sub btnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCari.Click
        With Jenis
            .Status = "Sales Jenis"
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

End Class
