' Shows the opening balances of accounts from Akun_Daftar in two grids: rows with CID=1 go to
' DGXAktiva and rows with CID=2 go to DGXPassiva. It sums each group, then shows the difference in
' txtBalance. Get_Aktiva and Get_Passiva must run before Get_Balance, because Get_Balance only
' reads the Aktiva and Passiva fields they set. Clicking a grid row copies that row into the
' Saldo_Update form. While Balance is not zero, the user cannot close this form.
Imports System.Data.SqlClient

Public Class Saldo_Awal

    ''' <summary>
    ''' The command and DataSet are created once and reused by every load and refresh, so each
    ''' Select_ method clears its DataSet before filling it.
    ''' </summary>
    Dim cmdAktiva As New SqlCommand
    Dim daAktiva As SqlDataAdapter
    Dim dsAktiva As New DataSet
    Dim dtAktiva As DataTable

    Dim cmdPassiva As New SqlCommand
    Dim daPassiva As SqlDataAdapter
    Dim dsPassiva As New DataSet
    Dim dtPassiva As DataTable

    ''' <summary>
    ''' The SUM_ methods set Aktiva and Passiva, and Get_Balance sets Balance from them. FormClosing
    ''' checks the Balance from the last Get_Balance call, not a fresh query.
    ''' </summary>
    Dim Aktiva As Double
    Dim Passiva As Double
    Dim Balance As Double

#Region "Aktiva"
    Sub Select_Aktiva()
        With cmdAktiva
            .Connection = SQL_Conn.Open
            .CommandType = CommandType.Text
            .CommandText = "Select (KodeAkun),(NamaAkun),(Saldo_Awal) From Akun_Daftar Where CID=1 Order By KodeAkun"
            daAktiva = New SqlDataAdapter(cmdAktiva)
            ' Fill appends to an existing table that has no primary key, so without this Clear
            ' each refresh would add a second copy of every row.
            dsAktiva.Clear()
            daAktiva.Fill(dsAktiva, "MDT_Aktiva")
            SQL_Conn.Close()
            dtAktiva = dsAktiva.Tables("MDT_Aktiva")
        End With
    End Sub
    Sub DGX_Aktiva()
        With DGXAktiva
            ' The DataMember must be the same name passed to Fill, or the grid binds to no table.
            .DataSource = dsAktiva.DefaultViewManager
            .DataMember = "MDT_Aktiva"
        End With
    End Sub
    Sub Format_DGX_Aktiva()
        With DGXAktiva
            ' Column indexes follow the SELECT order: 0 is KodeAkun, 1 is NamaAkun, 2 is
            ' Saldo_Awal.
            .Columns(0).Width = 70
            .Columns(2).Width = 100

            With .Columns(2)
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                ' This format shows whole numbers with group separators, so 1234567.8 displays as
                ' 1,234,568.
                .DefaultCellStyle.Format = "###,##0"
            End With
        End With
    End Sub
    ''' <summary>
    ''' When no row has CID=1, SUM returns DBNull. The assignment then throws, and the empty Catch
    ''' leaves Aktiva and txtAktiva at zero.
    ''' </summary>
    Sub SUM_Aktiva()
        Dim cmdSum_Aktiva As New SqlCommand
        With cmdSum_Aktiva
            .Connection = SQL_Conn.Open
            .CommandText = "Select Sum(Saldo_Awal) From Akun_Daftar Where CID=1"
            ' Resetting first means a failing query leaves zero, not the total from an earlier
            ' load.
            Aktiva = 0
            txtAktiva.Text = Format(CDec(0), "###,##0")
            Try
                Reader = cmdSum_Aktiva.ExecuteReader
                ' A SUM with no GROUP BY returns exactly one row, so this loop runs once.
                Do While Reader.Read
                    Aktiva = Reader.GetValue(0)
                    txtAktiva.Text = Format(CDec(Reader.GetValue(0)), "###,##0")
                Loop
            Catch ex As Exception

            End Try
            SQL_Conn.Close()
        End With
    End Sub
#End Region

#Region "Passiva"
    Sub Select_Passiva()
        With cmdPassiva
            .Connection = SQL_Conn.Open
            .CommandType = CommandType.Text
            .CommandText = "Select (KodeAkun),(NamaAkun),(Saldo_Awal) From Akun_Daftar Where CID=2 Order By KodeAkun"
            daPassiva = New SqlDataAdapter(cmdPassiva)
            dsPassiva.Clear()
            daPassiva.Fill(dsPassiva, "MDT_Passiva")
            SQL_Conn.Close()
            dtPassiva = dsPassiva.Tables("MDT_Passiva")
        End With
    End Sub
    Sub DGX_Passiva()
        With DGXPassiva
            .DataSource = dsPassiva.DefaultViewManager
            .DataMember = "MDT_Passiva"
        End With
    End Sub
    Sub Format_DGX_Passiva()
        With DGXPassiva
            .Columns(0).Width = 70
            .Columns(2).Width = 100

            With .Columns(2)
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
        End With
    End Sub
    ''' <summary>
    ''' Works the same way as SUM_Aktiva but for CID=2, including the reset to zero when the sum
    ''' fails or is DBNull.
    ''' </summary>
    Sub SUM_Passiva()
        Dim cmdSum_Passiva As New SqlCommand
        With cmdSum_Passiva
            .Connection = SQL_Conn.Open
            .CommandText = "Select Sum(Saldo_Awal) From Akun_Daftar Where CID=2"
            Passiva = 0
            txtPassiva.Text = Format(CDec(0), "###,##0")
            Try
                Reader = cmdSum_Passiva.ExecuteReader
                Do While Reader.Read
                    Passiva = Reader.GetValue(0)
                    txtPassiva.Text = Format(CDec(Reader.GetValue(0)), "###,##0")
                Loop
            Catch ex As Exception

            End Try
            SQL_Conn.Close()
        End With
    End Sub
#End Region

    ''' <summary>
    ''' Format_DGX_Aktiva must run after DGX_Aktiva, because the grid columns it sizes exist only
    ''' once the grid is bound.
    ''' </summary>
    Sub Get_Aktiva()
        Select_Aktiva()
        DGX_Aktiva()
        Format_DGX_Aktiva()
        SUM_Aktiva()
    End Sub
    ''' <summary>
    ''' Copies the selected row's code, name and opening balance into Saldo_Update, reading cells by
    ''' the same column indexes as the SELECT.
    ''' </summary>
    Sub DGX_Aktiva_to_Text()
        With Saldo_Update
            .txtKodeAkun.Text = DGXAktiva.Item(0, DGXAktiva.CurrentRow.Index).Value
            .txtNamaAkun.Text = DGXAktiva.Item(1, DGXAktiva.CurrentRow.Index).Value
            .txtAwal.Text = DGXAktiva.Item(2, DGXAktiva.CurrentRow.Index).Value
        End With
    End Sub
    Sub Get_Passiva()
        Select_Passiva()
        DGX_Passiva()
        Format_DGX_Passiva()
        SUM_Passiva()
    End Sub
    Sub DGX_Passiva_to_Text()
        With Saldo_Update
            .txtKodeAkun.Text = DGXPassiva.Item(0, DGXPassiva.CurrentRow.Index).Value
            .txtNamaAkun.Text = DGXPassiva.Item(1, DGXPassiva.CurrentRow.Index).Value
            .txtAwal.Text = DGXPassiva.Item(2, DGXPassiva.CurrentRow.Index).Value
        End With
    End Sub
    Sub Get_Balance()
        ' Example: Aktiva 5,000,000 and Passiva 4,750,000 give 250,000, which shows in red. Equal
        ' totals give 0, which shows in aquamarine.
        Balance = Aktiva - Passiva
        txtBalance.Text = Format(CDec(Balance), "###,##0")
        ' The two comparisons together mean any value other than zero.
        If Balance < 0 Or Balance > 0 Then
            txtBalance.BackColor = Color.Red
        Else
            txtBalance.BackColor = Color.Aquamarine
        End If
    End Sub
    Private Sub Saldo_Awal_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Balance here is only as current as the last load or refresh, so edits made in
        ' Saldo_Update count only after Refresh recalculates it.
        If Balance > 0 Or Balance < 0 Then
            MsgBox("Saldo Awal Belum Balance. Form Tidak Bisa Ditutup", MsgBoxStyle.Critical)
            ' Closing the program still closes the form.
            e.Cancel = e.CloseReason = CloseReason.UserClosing
        End If
    End Sub
    Private Sub Saldo_Awal_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Caps the height so the form fits between the parent's ribbon and status strip with a
        ' 30-pixel margin. For example, a parent 800 high with a 150 ribbon and a 22 strip gives
        ' at most 598.
        If Me.Size.Height > MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30 Then Me.Size = New Size(Me.Width, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30)
        StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek
        ' Each Style value from 0 to 9 picks a back color; any other value keeps the designer's
        ' color.
        If My.Settings.Style = 0 Then Me.BackColor = Color.FromArgb(194, 217, 247)
        If My.Settings.Style = 1 Then Me.BackColor = Color.FromArgb(202, 205, 214)
        If My.Settings.Style = 2 Then Me.BackColor = Color.FromArgb(125, 125, 125)
        If My.Settings.Style = 3 Then Me.BackColor = Color.FromArgb(238, 243, 250)
        If My.Settings.Style = 4 Then Me.BackColor = Color.WhiteSmoke
        If My.Settings.Style = 5 Then Me.BackColor = Color.FromArgb(207, 221, 238)
        If My.Settings.Style = 6 Then Me.BackColor = Color.FromArgb(211, 211, 211)
        If My.Settings.Style = 7 Then Me.BackColor = Color.WhiteSmoke
        If My.Settings.Style = 8 Then Me.BackColor = Color.FromArgb(208, 215, 226)
        If My.Settings.Style = 9 Then Me.BackColor = Color.White
        ' A theme name matched by none of these branches leaves the background image as it was.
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
        ' This is the same sequence as Refresh: both lists, then the balance that depends on their
        ' totals.
        Get_Aktiva()
        Get_Passiva()
        Get_Balance()
    End Sub
    Private Sub DGXAktiva_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DGXAktiva.CellMouseClick
        ' An empty grid has no current row, and reading its cells would then fail.
        If DGXAktiva.CurrentRow Is Nothing Then Exit Sub
        DGX_Aktiva_to_Text()
        With Saldo_Update
            ' Saldo_Update is shown as a child of the same MDI parent, so it opens inside the main
            ' window next to this form.
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub
    Private Sub DGXPassiva_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DGXPassiva.CellMouseClick
        If DGXPassiva.CurrentRow Is Nothing Then Exit Sub
        DGX_Passiva_to_Text()
        With Saldo_Update
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub
    Private Sub btnTree_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTree.Click
        ' Opens the Account form as an MDI child of the main window.
        With Account
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        ' Reloads both grids and totals from the database, so balances changed elsewhere show up
        ' and the close check uses the new Balance.
        Get_Aktiva()
        Get_Passiva()
        Get_Balance()
    End Sub
End Class
