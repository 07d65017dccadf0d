' Builds the data behind the "Top Sales" report from a date range the user picks. Refresh first
' empties JualDetail_Perodic through DEL_PI, then COPY_PI fills it with the JualDetail rows whose
' TglFak falls between dtDari and dtSampai. DEL_PI reports success through the shared DelOK field,
' and Refresh stops if the delete failed. Preview stays disabled until a Refresh gets past the
' delete. Preview then hands the report name to the Reports form and triggers its own preview.
Imports System.Data.SqlClient
Imports DevComponents.DotNetBar

Public Class Sales_Top

    ''' <summary>
    ''' DEL_PI sets this and btnRefresh_Click reads it. It becomes True only after the delete
    ''' statement returns without an exception.
    ''' </summary>
    Private DelOK As Boolean

    ''' <summary>
    ''' Removes every row of JualDetail_Perodic, since the statement has no WHERE. A failure is
    ''' shown in a message box and not rethrown, so DelOK is the only signal back to the caller.
    ''' </summary>
    Public Sub DEL_PI()
        Dim CMD As New SqlCommand
        With CMD
            .Connection = SQL_Conn.Open
            .CommandText = "DELETE FROM JualDetail_Perodic "

            ' Reset before each attempt, so a failed delete does not inherit True from an earlier
            ' successful run.
            DelOK = False
            Try
                .ExecuteNonQuery()
                DelOK = True
                SQL_Conn.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                SQL_Conn.Close()
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Appends JualDetail rows column for column into the staging table. Errors are shown and
    ''' swallowed, the same way as in DEL_PI.
    ''' </summary>
    Public Sub COPY_PI()
        Dim CMD As New SqlCommand
        With CMD
            .Connection = SQL_Conn.Open
            .CommandText = _
                "Insert Into JualDetail_Perodic " & _
                "(NoFak,Idx,TglFak,KodeBrg,HPP,Harga,Discount,Qty,SubHPP,SubTotal,SubDiscount,UserID)" & _
                "SELECT NoFak,Idx,TglFak,KodeBrg,HPP,Harga,Discount,Qty,SubHPP,SubTotal,SubDiscount,UserID " & _
                "FROM JualDetail WHERE TglFak BETWEEN @Dari AND @Sampai"
            ' .Date sets both bounds to midnight, and BETWEEN includes both ends. If Dari is later
            ' than Sampai, no row matches and nothing is copied.
            .Parameters.Add("@Dari", SqlDbType.DateTime).Value = dtDari.Value.Date
            .Parameters.Add("@Sampai", SqlDbType.DateTime).Value = dtSampai.Value.Date
            Try
                .ExecuteNonQuery()
                SQL_Conn.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                SQL_Conn.Close()
            End Try
        End With
    End Sub

    Private Sub Sales_Itemized_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Keeps the form inside the MDI client area. For example, with parent 800, ribbon 150 and
        ' status strip 22, a taller form is shrunk to 800-150-22-30 = 598, and its width is kept.
        If Me.Size.Height > MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30 Then
            Me.Size = New System.Drawing.Size(Me.Width, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30)
        End If

        ''STYLE
        Me.StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek
        ' A style not listed in these lines leaves the designer's BackColor in place.
        If My.Settings.Style = Office2007Theme.Blue Then Me.BackColor = System.Drawing.Color.FromArgb(194, 217, 247)
        If My.Settings.Style = Office2007Theme.Black Then Me.BackColor = System.Drawing.Color.FromArgb(202, 205, 214)
        If My.Settings.Style = Office2007Theme.Silver Then Me.BackColor = System.Drawing.Color.FromArgb(125, 125, 125)
        If My.Settings.Style = Office2007Theme.VistaGlass Then Me.BackColor = System.Drawing.Color.FromArgb(238, 243, 250)
        If My.Settings.Style = Office2007Theme.ColorfulBlue Then Me.BackColor = System.Drawing.Color.WhiteSmoke
        If My.Settings.Style = Office2007Theme.ColorfulOrange Then Me.BackColor = System.Drawing.Color.FromArgb(207, 221, 238)
        If My.Settings.Style = Office2007Theme.ColorfulSilver Then Me.BackColor = System.Drawing.Color.FromArgb(211, 211, 211)
        If My.Settings.Style = Office2007Theme.Blue2010 Then Me.BackColor = System.Drawing.Color.WhiteSmoke
        If My.Settings.Style = Office2007Theme.Silver2010 Then Me.BackColor = System.Drawing.Color.FromArgb(208, 215, 226)
        If My.Settings.Style = Office2007Theme.Black2010 Then Me.BackColor = System.Drawing.Color.White
        ' A Theme value not matched below leaves the background image unchanged.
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
        ' No preview until Refresh has rebuilt the staging table.
        btnPreview.Enabled = False
        rdoQty.Checked = True
    End Sub

    Private Sub dtDari_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtDari.KeyDown
        ' Enter moves focus from dtDari to dtSampai, then to Refresh.
        If e.KeyCode = Keys.Enter Then
            dtSampai.Select()
        End If
    End Sub

    Private Sub dtSampai_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtSampai.KeyDown
        If e.KeyCode = Keys.Enter Then
            btnRefresh.Focus()
        End If
    End Sub

    Private Sub btnPreview_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        ' ReportType is set before Reports is shown, so the report form sees "Top Sales" when its
        ' preview runs.
        ReportType = "Top Sales"
        With Reports
            .MdiParent = MDI_Parent
            .CR.Dock = DockStyle.Fill
            .lblReport.Visible = False
            .lblReport.Text = ReportType
            .Show()
            .Focus()
            ' Clicking the report form's own Preview button in code starts the rendering without
            ' user action.
            .btnPreview.PerformClick()
        End With
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        ' After a full run the bar sits at 100, so the next click restarts it: 0, then 50, then
        ' 100.
        If Progress.Value = 100 Then Progress.Value = 0

        ' The delete must come first. Otherwise rows copied for an earlier range would stay in the
        ' table next to the new ones.
        DEL_PI()
        If Not DelOK Then
            btnPreview.Enabled = False
            Exit Sub
        End If
        Progress.Value += 50
        ' COPY_PI only shows errors and returns, so the progress step and the Preview button
        ' still run after a failed insert.
        COPY_PI()
        Progress.Value += 50

        btnPreview.Enabled = True
        btnPreview.Focus()
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
