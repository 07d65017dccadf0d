''' <summary>
''' A settings form that keeps a chosen account ID for each posting role, such as cash, inventory,
''' receivables, payables, sales and cost of goods. On load it sizes and styles itself, then
''' Read_Setting copies the Settings table into the text boxes. Each picker button stores a key
''' naming its field in Account_ID, sets StatusAkun, and shows Find_Account inside MDI_Parent.
''' Saving runs Delete_Setting, then INS_Setting, then asks MDI_Parent to reread Settings.
''' Setting_Saved carries the insert's outcome back to btnSave_Click, which turns on Auto_Journal
''' only when the insert succeeded.
''' </summary>
Public Class Conected_Account
    Public Account_ID As String
    ''' <summary>
    ''' These four members are used only by SELECT_Account, which fills them with the
    ''' Conected_Account table.
    ''' </summary>
    Dim cmdAccount As New SqlClient.SqlCommand
    Dim daAccount As SqlClient.SqlDataAdapter
    Dim dsAccount As New DataSet
    Dim dtAccount As DataTable
    ''' <summary>
    ''' False from the start of each INS_Setting call until its insert succeeds. btnSave_Click reads
    ''' it to decide whether to enable automatic journaling.
    ''' </summary>
    Private Setting_Saved As Boolean
    ''' <summary>
    ''' Reads the 19 columns of Settings by position, 0 to 18, so the table's column order must
    ''' match the order of the text boxes below. Each row overwrites the boxes, so with several rows
    ''' the last one wins. With no rows the boxes keep what they held.
    ''' </summary>
    Sub Read_Setting()
        Dim cmd As New SqlClient.SqlCommand
        With cmd
            .CommandText = "Select * From Settings"
            .Connection = SQL_Conn.Open
            Try
                ' Reader is a shared variable declared outside this form, so a later query that
                ' reuses it replaces this reader.
                Reader = .ExecuteReader
                Do While Reader.Read
                    ' A DBNull in any column cannot convert to String, so the assignment raises an
                    ' exception. The Catch below reports it, and the boxes after that column keep
                    ' their old text.
                    txtKas_ID.Text = Reader.GetValue(0)
                    txtPersediaan_ID.Text = Reader.GetValue(1)
                    txtPiutang_ID.Text = Reader.GetValue(2)
                    txtHutang_ID.Text = Reader.GetValue(3)
                    txtPenjualan_ID.Text = Reader.GetValue(4)
                    txtHPP_ID.Text = Reader.GetValue(5)
                    txtByDiscount_ID.Text = Reader.GetValue(6)
                    txtPndDisc_ID.Text = Reader.GetValue(7)
                    txtByRetur_ID.Text = Reader.GetValue(8)
                    txtPndHPP_ID.Text = Reader.GetValue(9)
                    txtByHPP_ID.Text = Reader.GetValue(10)
                    txtPndStok_ID.Text = Reader.GetValue(11)
                    txtByStok_ID.Text = Reader.GetValue(12)
                    txtLabaDitahan_ID.Text = Reader.GetValue(13)
                    txtSP.Text = Reader.GetValue(14)
                    txtSW.Text = Reader.GetValue(15)
                    txtSS.Text = Reader.GetValue(16)
                    txtJasa_ID.Text = Reader.GetValue(17)
                    txtPenggunaan_ID.Text = Reader.GetValue(18)
                Loop
            Catch ex As Exception
                MsgBox(ex.Message, vbCritical)
            End Try
            ' Sits after the Try, so the connection is closed whether the read succeeded or
            ' failed.
            SQL_Conn.Close()
        End With
    End Sub
    ''' <summary>
    ''' Clears every row so the insert that follows leaves Settings with a single row. It has no Try
    ''' of its own, so a failure here reaches btnSave_Click before INS_Setting runs.
    ''' </summary>
    Sub Delete_Setting()
        Dim cmd As New SqlClient.SqlCommand
        With cmd
            .CommandText = "Delete  From Settings"
            .Connection = SQL_Conn.Open
            .ExecuteNonQuery()
        End With
        SQL_Conn.Close()
    End Sub
    ''' <summary>
    ''' Inserts the current text box values as one Settings row. Each value is sent as the string
    ''' from its box, empty boxes included. On failure the message is shown, Setting_Saved stays
    ''' False, and the connection is still closed.
    ''' </summary>
    Sub INS_Setting()
        Setting_Saved = False
        Dim cmd As New SqlClient.SqlCommand
        With cmd
            .Parameters.AddWithValue("@Kas", txtKas_ID.Text)
            .Parameters.AddWithValue("@Persediaan", txtPersediaan_ID.Text)
            .Parameters.AddWithValue("@Piutang", txtPiutang_ID.Text)
            .Parameters.AddWithValue("@Hutang", txtHutang_ID.Text)
            .Parameters.AddWithValue("@Penjualan", txtPenjualan_ID.Text)
            .Parameters.AddWithValue("@HPP", txtHPP_ID.Text)
            .Parameters.AddWithValue("@ByDisc", txtByDiscount_ID.Text)
            .Parameters.AddWithValue("@PndDisc", txtPndDisc_ID.Text)
            .Parameters.AddWithValue("@ByRetur", txtByRetur_ID.Text)
            .Parameters.AddWithValue("@PndHPP", txtPndHPP_ID.Text)
            .Parameters.AddWithValue("@ByHPP", txtByHPP_ID.Text)
            .Parameters.AddWithValue("@PndStok", txtPndStok_ID.Text)
            .Parameters.AddWithValue("@ByStok", txtByStok_ID.Text)
            .Parameters.AddWithValue("@LabaDitahan", txtLabaDitahan_ID.Text)
            .Parameters.AddWithValue("@SP", txtSP.Text)
            .Parameters.AddWithValue("@SW", txtSW.Text)
            .Parameters.AddWithValue("@SS", txtSS.Text)
            .Parameters.AddWithValue("@Penjualan_Jasa", txtJasa_ID.Text)
            .Parameters.AddWithValue("@Penggunaan_Stock", txtPenggunaan_ID.Text)
            ' The column list and the VALUES list must stay in the same order. Read_Setting reads
            ' by ordinal in this same order (Kas at 0 through Penggunaan_Stock at 18), so a change
            ' here needs a matching change there and in the table.
            .CommandText = "Insert Into Settings (Kas,Persediaan,Piutang,Hutang,Penjualan,HPP,By_Disc,Pnd_Disc,By_Retur,Pnd_HPP,By_HPP,Pnd_Stok,By_Stok,Laba_Ditahan,SP,SW,SS,Penjualan_Jasa,Penggunaan_Stock)VALUES(@Kas,@Persediaan,@Piutang,@Hutang,@Penjualan,@HPP,@ByDisc,@PndDisc,@ByRetur,@PndHPP,@ByHPP,@PndStok,@ByStok,@LabaDitahan,@SP,@SW,@SS,@Penjualan_Jasa,@Penggunaan_Stock)"
            .Connection = SQL_Conn.Open
            Try
                .ExecuteNonQuery()
                ' Set only after ExecuteNonQuery returns without an exception. It is the single
                ' success signal btnSave_Click checks.
                Setting_Saved = True
                MsgBox("Pengaturan Tersimpan", MsgBoxStyle.Information)
                SQL_Conn.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                SQL_Conn.Close()
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Loads the whole Conected_Account table into dsAccount under the name MDT_Account and points
    ''' dtAccount at it. Clear comes first so a second call replaces the rows rather than adding to
    ''' them.
    ''' </summary>
    Sub SELECT_Account()
        With cmdAccount
            .Connection = SQL_Conn.Open
            .CommandType = CommandType.Text
            .CommandText = "Select * FROM Conected_Account"
            daAccount = New SqlClient.SqlDataAdapter(cmdAccount)
            dsAccount.Clear()
            daAccount.Fill(dsAccount, "MDT_Account")
            SQL_Conn.Close()
            dtAccount = dsAccount.Tables("MDT_Account")
        End With
    End Sub
    ''' <summary>
    ''' Fits the form inside the parent window, applies the stored style and theme, then loads the
    ''' saved account IDs.
    ''' </summary>
    Private Sub Conected_Account_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Caps the height at the parent's height minus the ribbon, the status strip and a 30 pixel
        ' margin. Example: parent 800, ribbon 150, strip 25 gives a cap of 595, so a 700 pixel
        ' form shrinks to 595 and keeps its width.
        If Me.Size.Height > MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30 Then
            Me.Size = New Size(Me.Width, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 30)
        End If
        StyleManager.ManagerStyle = My.Settings.Style
        Me.Icon = My.Resources.Apotek
        ' Style values 0 to 9 each pick a back color. Any other value leaves the color set in the
        ' designer.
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
        ' The Green Doted image is tiled and the other images are stretched. A theme name not
        ' listed here leaves the current background image in place.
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

        ' Runs after styling so the text boxes are filled from the database on every load.
        Read_Setting()
        ' The Koperasi group stays usable only when JenisUsaha equals "KOPERASI". Every other
        ' value disables it.
        If My.Settings.JenisUsaha <> "KOPERASI" Then
            Me.GroupKoperasi.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Every picker button follows this pattern: set the field key, mark the request as coming from
    ''' this form through StatusAkun, then show the shared Find_Account form as an MDI child and
    ''' focus it.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Account_ID = "Kas"
        StatusAkun = "Conected Account"
        With Find_Account
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Account_ID = "Persediaan"
        StatusAkun = "Conected Account"
        With Find_Account
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Account_ID = "Piutang"
        StatusAkun = "Conected Account"
        With Find_Account
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Account_ID = "Hutang"
        StatusAkun = "Conected Account"
        With Find_Account
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Account_ID = "Penjualan"
        StatusAkun = "Conected Account"
        With Find_Account
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Account_ID = "HPP"
        StatusAkun = "Conected Account"
        With Find_Account
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Account_ID = "ByDisc"
        StatusAkun = "Conected Account"
        With Find_Account
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Account_ID = "PndDisc"
        StatusAkun = "Conected Account"
        With Find_Account
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Account_ID = "ByRetur"
        StatusAkun = "Conected Account"
        With Find_Account
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        Account_ID = "PndHPP"
        StatusAkun = "Conected Account"
        With Find_Account
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        Account_ID = "ByHPP"
        StatusAkun = "Conected Account"
        With Find_Account
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        Account_ID = "PndStok"
        StatusAkun = "Conected Account"
        With Find_Account
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        Account_ID = "ByStok"
        StatusAkun = "Conected Account"
        With Find_Account
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' Fills the stock-usage field. Its key, "ByPenggunaanStok", does not match the text box or the
    ''' parameter name.
    ''' </summary>
    Private Sub Button19_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button19.Click
        Account_ID = "ByPenggunaanStok"
        StatusAkun = "Conected Account"
        With Find_Account
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' This key contains a space, unlike the LabaDitahan parameter name.
    ''' </summary>
    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        Account_ID = "Laba Ditahan"
        StatusAkun = "Conected Account"
        With Find_Account
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' Order matters: Delete_Setting empties the table, INS_Setting writes the new row, and the
    ''' parent then rereads it.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Delete_Setting()
        INS_Setting()
        ' Runs before the success check, so the parent rereads Settings even when the insert
        ' failed and the table is empty.
        MDI_Parent.Read_Setting()
        ' INS_Setting catches its own errors and reports the outcome in Setting_Saved. If the
        ' insert failed, Settings is left with no rows and automatic journaling is not switched on.
        If Not Setting_Saved Then
            Exit Sub
        End If
        ' Reached only after a successful insert. Auto_Journal is stored in user settings, and
        ' GET_Settings lets the parent pick up the changed values.
        My.Settings.Auto_Journal = True
        My.Settings.Save()
        MDI_Parent.GET_Settings()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Buttons 17, 16 and 15 fill SP, SW and SS in turn, so their numbers run opposite to the field
    ''' order.
    ''' </summary>
    Private Sub Button17_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button17.Click
        Account_ID = "SP"
        StatusAkun = "Conected Account"
        With Find_Account
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub
    Private Sub Button16_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button16.Click
        Account_ID = "SW"
        StatusAkun = "Conected Account"
        With Find_Account
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub
    Private Sub Button15_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button15.Click
        Account_ID = "SS"
        StatusAkun = "Conected Account"
        With Find_Account
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' Fills the service-sales field, the column Penjualan_Jasa, under the key "Jasa".
    ''' </summary>
    Private Sub Button18_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button18.Click
        Account_ID = "Jasa"
        StatusAkun = "Conected Account"
        With Find_Account
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

End Class
