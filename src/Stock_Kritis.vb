' Lists the items whose stock is below their minimum. On load, the form first copies the
' Stock_Kritis source into the table Stock_Kritis_Table, replacing any earlier copy. It then loads
' the rows where Stock is below Stock_Minimum into the dataset table "MDT_Stock_Kritis", binds the
' grid DGX to it and formats the grid's columns. This order is required: the query reads the copy,
' and the formatting uses column indexes that exist only after binding. Print opens the Reports
' form with ReportType "Stock Kritis".
Imports System.Data.SqlClient

Public Class Stock_Kritis
    Public Sub Copy_Stock_Kritis()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            Try
                ' SELECT INTO fails if its target table already exists, so the drop must come
                ' first. The OBJECT_ID check with type 'U' limits the drop to an existing user
                ' table.
                .CommandText = "IF OBJECT_ID(N'dbo.Stock_Kritis_Table', N'U') IS NOT NULL" & _
                               " BEGIN DROP Table Stock_Kritis_Table END"
                .ExecuteNonQuery()

                .CommandText = "SELECT * INTO Stock_Kritis_Table FROM Stock_Kritis"
                .ExecuteNonQuery()
            Catch ex As Exception
                ' The error is only shown and not rethrown, so the form load goes on to
                ' SELECT_Stock anyway.
                MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
            End Try
        End With
    End Sub
    Public Sub SELECT_Stock()
        Try
            cmdStock_Kritis = New SqlClient.SqlCommand
            With cmdStock_Kritis
                .Connection = SQL_Conn.Open
                .CommandType = CommandType.Text
                ' Stock must be strictly less than Stock_Minimum. Stock 3 with minimum 5 is
                ' listed, but Stock 5 with minimum 5 is not.
                .CommandText = "Select * FROM Stock_Kritis_Table WHERE Stock < Stock_Minimum"
            End With

            daStock_Kritis = New SqlClient.SqlDataAdapter(cmdStock_Kritis)
            ' Clearing first keeps a reload from adding the same rows again on top of the old
            ' ones.
            dsStock_Kritis.Clear()
            daStock_Kritis.Fill(dsStock_Kritis, "MDT_Stock_Kritis")
            ' The connection is closed on both the success path and the error path.
            SQL_Conn.Close()

            dtStock_Kritis = dsStock_Kritis.Tables("MDT_Stock_Kritis")
        Catch ex As Exception
            MsgBox("Program error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub
    Public Sub DGX_Stock()
        With DGX
            ' The DataMember name must match the table name used in Fill, or the grid shows
            ' nothing.
            .DataSource = dsStock_Kritis.DefaultViewManager
            .DataMember = "MDT_Stock_Kritis"
        End With
    End Sub
    Public Sub FORMAT_DGX()
        With DGX
            ' Users cannot type into cells; only code can change them.
            .EditMode = DataGridViewEditMode.EditProgrammatically
            .AlternatingRowsDefaultCellStyle.BackColor = BackColor
            ' Column widths are set by position, so they depend on the column order of the source
            ' table. At least eight columns must be bound, or the later index calls throw.
            .Columns(0).Width = 100
            .Columns(1).Width = 210
            .Columns(2).Width = 50
            With .Columns(3)
                .Width = 70
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                ' With a comma group separator, 1234.6 is shown as "1,235".
                .DefaultCellStyle.Format = "###,##0"
            End With
            With .Columns(4)
                .Width = 70
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
            With .Columns(5)
                .Width = 70
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
            .Columns(6).Width = 100
            .Columns(7).Visible = False
        End With
    End Sub
    Private Sub Stock_Kritis_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Application.DoEvents()
        Me.Cursor = Cursors.WaitCursor
        ' This caps the height at the space left inside the parent. A parent 800 high with a 150
        ' ribbon and a 22 status strip gives 800−150−22−30 = 598.
        If Me.Size.Height > MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30 Then
            Me.Size = New Size(Me.Width, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30)
        End If

        StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek
        ' Each style index from 0 to 9 picks a back color. Any other value keeps the current
        ' color.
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
        ' A theme name not listed here leaves the background image as it is.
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

        Copy_Stock_Kritis()
        SELECT_Stock()
        DGX_Stock()
        FORMAT_DGX()
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ReportType = "Stock Kritis"
        With Reports
            .MdiParent = MDI_Parent
            .lblReport.Text = ReportType
            .Show()
            .Focus()
            ' The preview runs as soon as the report form is shown, and the GroupBox is hidden
            ' only after that.
            .btnPreview.PerformClick()
            .GroupBox.Visible = False
        End With
    End Sub
End Class
