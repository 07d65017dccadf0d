''' <summary>
''' A Windows Forms form that shows a chart of accounts as a tree: under the root node sit
''' categories, then groups, headers and account entries. Each node's key is its database ID as
''' text, and the key's length (1, 2, 6 or 10 characters) is how every handler tells which level a
''' node is on. Loading the form builds only the category level. Selecting a node queries and adds
''' that node's children, so the tree fills in lazily. The query methods share the SQL strings,
''' Reader and SQL_Conn: a caller sets the string, calls the method, reads Reader and then closes
''' SQL_Conn. The New and Edit buttons open the dialog for the right level, passing IDs taken from
''' the selected node and its ancestors.
''' </summary>
Public Class Account

    ''' <summary>
    ''' Loads the whole Akun_Category table through a data adapter into the "MDT_AkunCategory" table
    ''' of dsAkunCategory, closes the connection, then points dtAkunCategory at that table for
    ''' TREE_Category to walk.
    ''' </summary>
    Public Sub SELECT_Akun_Category()
        Try
            cmdAkunCategory = New SqlClient.SqlCommand

            With cmdAkunCategory
                .Connection = SQL_Conn.Open
                .CommandType = CommandType.Text
                .CommandText = "Select * From Akun_Category Order By ID"
            End With
            daAkunCategory = New SqlClient.SqlDataAdapter(cmdAkunCategory)
            ' The dataset is cleared before Fill so that repeated loads replace the rows instead
            ' of appending duplicates.
            dsAkunCategory.Clear()
            daAkunCategory.Fill(dsAkunCategory, "MDT_AkunCategory")
            SQL_Conn.Close()
            dtAkunCategory = dsAkunCategory.Tables("MDT_AkunCategory")

        Catch ex As Exception
            MsgBox("Program Error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Runs strSQLAkunGroup, which the caller must set first, and leaves an open Reader on
    ''' SQL_Conn; the caller reads it and then closes the connection.
    ''' </summary>
    Public Sub SELECT_Akun_Group()
        Try
            cmdAkunGroup = New SqlClient.SqlCommand

            With cmdAkunGroup
                .Connection = SQL_Conn.Open
                .CommandText = strSQLAkunGroup
            End With
            Reader = cmdAkunGroup.ExecuteReader


        Catch ex As Exception
            MsgBox("Program Error" & ex.Message)
            SQL_Conn.Close()
            Reader = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Same pattern as SELECT_Akun_Group, using strSQLAkunHeader; the caller reads the open Reader
    ''' and closes SQL_Conn.
    ''' </summary>
    Public Sub SELECT_Akun_Header()
        Try
            cmdAkunHeader = New SqlClient.SqlCommand

            With cmdAkunHeader
                .Connection = SQL_Conn.Open
                .CommandText = strSQLAkunHeader
            End With
            Reader = cmdAkunHeader.ExecuteReader


        Catch ex As Exception
            MsgBox("Program Error" & ex.Message)
            SQL_Conn.Close()
            Reader = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Same pattern again for account entries, using strSQLAkun.
    ''' </summary>
    Public Sub SELECT_Akun()
        Try
            cmdAkun = New SqlClient.SqlCommand

            With cmdAkun
                .Connection = SQL_Conn.Open
                .CommandText = strSQLAkun
            End With
            Reader = cmdAkun.ExecuteReader


        Catch ex As Exception
            MsgBox("Program Error" & ex.Message)
            SQL_Conn.Close()
            Reader = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the category level under the root node. Each row becomes a node keyed by its first
    ''' column, with the text "ID name". For example, row (3, "Assets") gives key "3" and text "3
    ''' Assets".
    ''' </summary>
    Public Sub TREE_Category()
        SELECT_Akun_Category()
        Dim z As Integer
        TreeView.Nodes(0).Nodes.Clear()
        For z = 0 To dtAkunCategory.Rows.Count - 1
            Dim idcat, namacat As String
            ' Columns are read by position, so the order of Akun_Category's columns matters here
            ' because of "Select *".
            idcat = dtAkunCategory.Rows(z)(0)
            namacat = dtAkunCategory.Rows(z)(1)

            TreeView.Nodes(0).Nodes.Add(idcat, idcat & " " & namacat)

        Next
        TreeView.ExpandAll()
    End Sub

    ''' <summary>
    ''' Loads the children of the selected node, choosing the table by the key length: 1 queries
    ''' groups by CID, 2 queries headers by GID, and 6 queries accounts by HID. Existing children
    ''' are cleared first, so selecting a node again does not duplicate them. The n0..n2 indexes
    ''' walk from the root to the selected node.
    ''' </summary>
    Public Sub EXPAND_Selection()
        If TreeView.SelectedNode.Name <> "root" Then

            If TreeView.SelectedNode.Name.Length = 1 Then
                Dim n0 As Integer = TreeView.SelectedNode.Index
                TreeView.Nodes(0).Nodes(n0).Nodes.Clear()
                ' The key goes through CInt, so only a whole number is placed in the query text. A
                ' category keyed "3" yields "...Where CID=3 Order By GID".
                strSQLAkunGroup = "Select (GID),(GroupName) From Akun_Group Where CID=" & Format(CInt(TreeView.SelectedNode.Name), "") & " Order By GID"
                SELECT_Akun_Group()
                Do While Reader IsNot Nothing AndAlso Reader.Read
                    With TreeView
                        .Nodes(0).Nodes(n0).Nodes.Add(Reader.GetValue(0).ToString, Reader.GetValue(0).ToString + " " + Reader.GetValue(1))
                    End With
                Loop
                TreeView.ExpandAll()
                ' Closing the connection here also ends the Reader that SELECT_Akun_Group left
                ' open.
                SQL_Conn.Close()
            End If

            ' These blocks are separate If statements, but a key has only one length, so at most
            ' one of them runs.
            If TreeView.SelectedNode.Name.Length = 2 Then
                Dim n0 As Integer = TreeView.SelectedNode.Parent.Index
                Dim n1 As Integer = TreeView.SelectedNode.Index
                TreeView.Nodes(0).Nodes(n0).Nodes(n1).Nodes.Clear()
                strSQLAkunHeader = "Select (HID),(Header_Name) From Akun_Header Where GID=" & Format(CInt(TreeView.SelectedNode.Name), "") & " Order By HID"
                SELECT_Akun_Header()
                Do While Reader IsNot Nothing AndAlso Reader.Read
                    With TreeView
                        .Nodes(0).Nodes(n0).Nodes(n1).Nodes.Add(Reader.GetValue(0).ToString, Reader.GetValue(0).ToString + " " + Reader.GetValue(1))
                    End With
                Loop
                TreeView.ExpandAll()
                SQL_Conn.Close()
            End If

            ' Account keys are 10 characters long and have no branch here, so selecting an account
            ' adds nothing below it.
            If TreeView.SelectedNode.Name.Length = 6 Then
                Dim n0 As Integer = TreeView.SelectedNode.Parent.Parent.Index
                Dim n1 As Integer = TreeView.SelectedNode.Parent.Index
                Dim n2 As Integer = TreeView.SelectedNode.Index
                TreeView.Nodes(0).Nodes(n0).Nodes(n1).Nodes(n2).Nodes.Clear()
                strSQLAkun = "Select (KodeAkun),(NamaAkun) From Akun_Daftar Where HID=" & Format(CInt(TreeView.SelectedNode.Name), "") & " Order By KodeAkun"
                SELECT_Akun()
                Do While Reader IsNot Nothing AndAlso Reader.Read
                    With TreeView
                        .Nodes(0).Nodes(n0).Nodes(n1).Nodes(n2).Nodes.Add(Reader.GetValue(0).ToString, Reader.GetValue(0).ToString + " " + Reader.GetValue(1))
                    End With
                Loop
                TreeView.ExpandAll()
                SQL_Conn.Close()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Shrinks the form's height to fit the MDI parent's client area, minus the ribbon, the status
    ''' strip and a 30-pixel margin. It then applies the saved style and theme, and builds the
    ''' category level.
    ''' </summary>
    Private Sub Account_List_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        If Me.Size.Height > MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30 Then
            Me.Size = New Size(Me.Width, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30)
        End If
        ' Style values 0 to 9 each map to a back colour below; any other value leaves the default
        ' colour.
        StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek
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

        ' Unmatched theme names leave the background image as the designer set it; only "None"
        ' removes it.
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

        TREE_Category()
    End Sub

    ''' <summary>
    ''' Whenever any node expands, the root node's image is reset to image index 0.
    ''' </summary>
    Private Sub TreeView_AfterExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView.AfterExpand
        TreeView.Nodes(0).ImageIndex = 0
    End Sub

    ''' <summary>
    ''' Each selection queries the database again, so the children of the selected node reflect the
    ''' current data.
    ''' </summary>
    Private Sub TreeView_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView.AfterSelect

        EXPAND_Selection()

    End Sub

    ''' <summary>
    ''' Opens the add dialog one level below the selected node. Root opens Account_Category, a
    ''' category opens Account_Group, a group opens Account_Header, and a header opens
    ''' Account_Daftar. Each dialog is given the IDs of the selected node and its ancestors. "root"
    ''' is four characters long, so none of the length checks match it.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click, AddChildToolStripMenuItem.Click
        If TreeView.SelectedNode.Name = "root" Then
            With Account_Category
                .Status = "Add New"
                .btnSave.Text = "Save"
                .ShowDialog()
            End With
        End If
        If TreeView.SelectedNode.Name.Length = 1 Then
            With Account_Group
                .Status = "Add New"
                .btnSave.Text = "Save"
                .ID = CInt(TreeView.SelectedNode.Name)
                .ShowDialog()
            End With
        End If

        If TreeView.SelectedNode.Name.Length = 2 Then
            With Account_Header
                .Status = "Add New"
                .btnSave.Text = "Save"
                .ID = CInt(TreeView.SelectedNode.Parent.Name)
                .GID = CInt(TreeView.SelectedNode.Name)
                .ShowDialog()
            End With
        End If

        If TreeView.SelectedNode.Name.Length = 6 Then
            With Account_Daftar
                .Status = "Add New"
                .btnSave.Text = "Save"
                .ID = CInt(TreeView.SelectedNode.Parent.Parent.Name)
                .GID = CInt(TreeView.SelectedNode.Parent.Name)
                .HID = CInt(TreeView.SelectedNode.Name)
                .ShowDialog()
            End With
        End If
    End Sub

    ''' <summary>
    ''' A right-click opens the context menu but does not select the node under the cursor. Add and
    ''' Edit from the menu therefore act on the node selected before the click.
    ''' </summary>
    Private Sub TreeView_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TreeView.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ContextMenu.Show(TreeView, e.Location)
        End If
    End Sub

    ''' <summary>
    ''' Opens the edit dialog for the selected node's own level, passing its ancestor IDs. After the
    ''' dialog closes, the parent node is selected again. That fires AfterSelect, which reloads the
    ''' parent's children and shows the changes.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click, EditToolStripMenuItem.Click
        If TreeView.SelectedNode.Name <> "root" Then
            If TreeView.SelectedNode.Name.Length = 1 Then
                With Account_Category
                    .ID = CInt(TreeView.SelectedNode.Name)
                    .Status = "Edit"
                    .ShowDialog()
                    ' This runs after the modal dialog has closed, so it affects the form the next
                    ' time it is shown.
                    .btnDelete.Enabled = True
                End With
            End If

            If TreeView.SelectedNode.Name.Length = 2 Then
                Dim n0 As String = TreeView.SelectedNode.Parent.Name
                With Account_Group
                    .ID = CInt(TreeView.SelectedNode.Parent.Name)
                    .GID = CInt(TreeView.SelectedNode.Name)
                    .Status = "Edit"
                    .ShowDialog()
                    .btnDelete.Enabled = True
                End With
                ' Reselecting the parent changes SelectedNode to a shorter key. The later checks
                ' are for longer keys, so they cannot match the new node.
                TreeView.SelectedNode = TreeView.Nodes(0).Nodes(n0)
            End If

            If TreeView.SelectedNode.Name.Length = 6 Then
                Dim n0, n1 As String
                n0 = TreeView.SelectedNode.Parent.Parent.Name
                n1 = TreeView.SelectedNode.Parent.Name
                With Account_Header
                    .ID = CInt(TreeView.SelectedNode.Parent.Parent.Name)
                    .GID = CInt(TreeView.SelectedNode.Parent.Name)
                    .HID = CInt(TreeView.SelectedNode.Name)
                    .Status = "Edit"
                    .ShowDialog()
                    .btnDelete.Enabled = True
                End With
                TreeView.SelectedNode = TreeView.Nodes(0).Nodes(n0).Nodes(n1)
            End If

            If TreeView.SelectedNode.Name.Length = 10 Then
                Dim n0, n1, n2 As String
                n0 = TreeView.SelectedNode.Parent.Parent.Parent.Name
                n1 = TreeView.SelectedNode.Parent.Parent.Name
                n2 = TreeView.SelectedNode.Parent.Name
                With Account_Daftar
                    .ID = CInt(TreeView.SelectedNode.Parent.Parent.Parent.Name)
                    .GID = CInt(TreeView.SelectedNode.Parent.Parent.Name)
                    .HID = CInt(TreeView.SelectedNode.Parent.Name)
                    ' The account code is passed as text rather than through CInt, unlike the
                    ' other IDs.
                    .KodeAkun = TreeView.SelectedNode.Name
                    .Status = "Edit"
                    .ShowDialog()
                    .btnDelete.Enabled = True
                End With
                TreeView.SelectedNode = TreeView.Nodes(0).Nodes(n0).Nodes(n1).Nodes(n2)
            End If

        End If

    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
