''' <summary>
''' Builds a stock report screen: on load it styles the form, fills the item-type and location lists
''' from the database, and caches company details from the System table. Each report button closes
''' and reloads the shared Crystal report, fills its company parameters, and adds a selection
''' formula built from the checkboxes and combo values before binding it to the viewer. The company
''' fields read by GET_System must be filled before GET_PARAMETER_WITHOUT_DATE pushes them into a
''' report, and a report must be loaded before its parameters can be set. The query routines fill
''' shared command, adapter, dataset and table variables that other code reads.
''' </summary>
Public Class R_Stock
    Dim strSQLSumStock As String
    Sub SELECT_Stock()
        'Purpose     : Menampilkan data stock sesuai dengan strSQLStock
        Try
            ' Runs whatever query text strSQLStock holds when called, so the caller must set it
            ' first. The dataset is cleared before Fill so repeated calls replace rows instead of
            ' appending them. On failure the error is shown, the connection is closed, and dtStock
            ' keeps whatever table it pointed to before.
            cmdStock = New SqlClient.SqlCommand
            With cmdStock
                .Connection = SQL_Conn.Open
                .CommandType = CommandType.Text
                .CommandText = strSQLStock
            End With
            daStock = New SqlClient.SqlDataAdapter(cmdStock)
            dsStock.Clear()
            daStock.Fill(dsStock, "MDT_Stock")
            SQL_Conn.Close()
            dtStock = dsStock.Tables("MDT_Stock")
        Catch myerror As Exception
            MsgBox("Program error" & myerror.Message)
            SQL_Conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same clear, fill, close sequence as SELECT_Stock, but with a fixed query; the row
    ''' with KodeJenis 1000 never reaches the type list.
    ''' </summary>
    Sub SELECT_Jenis()
        'Purpose     : Menampilkan data jenis
        Try
            cmdJenis = New SqlClient.SqlCommand
            With cmdJenis
                .Connection = SQL_Conn.Open
                .CommandType = CommandType.Text
                .CommandText = "Select * From Jenis Where KodeJenis<>1000"
            End With
            daJenis = New SqlClient.SqlDataAdapter(cmdJenis)
            dsJenis.Clear()
            daJenis.Fill(dsJenis, "MDT_Jenis")
            SQL_Conn.Close()
            dtJenis = dsJenis.Tables("MDT_Jenis")
        Catch myerror As Exception
            MsgBox("Program Error" & myerror.Message)
            SQL_Conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Loads every location row into the shared location table that feeds cboLocation.
    ''' </summary>
    Sub SELECT_Lokasi()
        'Purpose     : Menampilkan data lokasi
        Try
            cmdLokasi = New SqlClient.SqlCommand
            With cmdLokasi
                .Connection = SQL_Conn.Open
                .CommandType = CommandType.Text
                .CommandText = "Select * From Lokasi"
            End With
            daLokasi = New SqlClient.SqlDataAdapter(cmdLokasi)
            dsLokasi.Clear()
            daLokasi.Fill(dsLokasi, "MDT_Lokasi")
            SQL_Conn.Close()
            dtLokasi = dsLokasi.Tables("MDT_Lokasi")
        Catch myerror As Exception
            MsgBox("Program Error" & myerror.Message)
            SQL_Conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Copies the first three columns into the shared company fields; if the table has several
    ''' rows, the last row read wins. Only the read loop is guarded, so an error from opening the
    ''' connection or running the query is not caught here. A failure while reading sets all three
    ''' fields to "-" so reports still get a value.
    ''' </summary>
    Sub GET_System()
        'Purpose     : Get data perusahaan dari table System
        cmdSystem = New SqlClient.SqlCommand
        With cmdSystem
            .Connection = SQL_Conn.Open
            .CommandText = "SELECT (NamaPerusahaan),(Alamat),(Tlp),(Promo) FROM System"
        End With
        Reader = cmdSystem.ExecuteReader
        Try
            While Reader.Read

                Naper = Reader.GetValue(0)
                Alamat = Reader.GetValue(1)
                Telpon = Reader.GetValue(2)
            End While
        Catch myerror As Exception
            Naper = "-"
            Alamat = "-"
            Telpon = "-"
            SQL_Conn.Close()
        End Try
        SQL_Conn.Close()
    End Sub
    ''' <summary>
    ''' Must run after cryRpt.Load, because the parameter definitions come from the loaded report,
    ''' and after GET_System, which fills Naper, Alamat and Telpon. For each parameter it takes the
    ''' current value collection, adds one discrete value, and applies the collection back so the
    ''' report uses it.
    ''' </summary>
    Sub GET_PARAMETER_WITHOUT_DATE()
        'Nama Perusahaan
        crParameterFieldDefinitions = Public_Var.cryRpt.DataDefinition.ParameterFields
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Naper")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = Naper
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        'Alamat Perusahaan
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Alamat")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = Alamat
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        'No Telpon Perusahaan
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Telpon")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = Telpon
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

    End Sub
    ''' <summary>
    ''' Applies the same collection, add, apply sequence to the two consignor parameters, but each
    ''' added discrete value is left without its Value being set.
    ''' </summary>
    Sub GET_Consignor()
        crParameterFieldDefinitions = Public_Var.cryRpt.DataDefinition.ParameterFields
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Consignor_Code")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Consignor_Name")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
    End Sub

    Private Sub Stock_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Fits the form inside the MDI parent by removing the ribbon, status strip and a 40-pixel
        ' margin; for example, a 1024 by 768 parent with a 150-pixel ribbon and a 22-pixel status
        ' strip gives 1004 by 556.
        Me.Size = New System.Drawing.Size(MDI_Parent.Width - 20, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 40)

        '/// Style
        StyleManager.ManagerStyle = My.Settings.Style
        '/// End Style

        Me.Icon = My.Resources.Apotek

        ' The style checks are separate Ifs against different theme values, so at most one
        ' matches; a style not listed keeps the form's designer BackColor.
        If My.Settings.Style = Privates.theme.blue Then
            Me.BackColor = Color.FromArgb(194, 217, 247)
        End If
        If My.Settings.Style = Privates.theme.Purple Then
            Me.BackColor = Color.FromArgb(202, 205, 214)
        End If
        If My.Settings.Style = Privates.theme.silver Then
            Me.BackColor = Color.FromArgb(125, 125, 125)
        End If
        If My.Settings.Style = Privates.theme.VS2005 Then
            Me.BackColor = Color.FromArgb(238, 243, 250)
        End If
        If My.Settings.Style = Privates.theme.Marine Then
            Me.BackColor = Color.WhiteSmoke
        End If
        If My.Settings.Style = Privates.theme.Metro Then
            Me.BackColor = Color.FromArgb(207, 221, 238)
        End If
        If My.Settings.Style = Privates.theme.metrodark Then
            Me.BackColor = Color.FromArgb(211, 211, 211)
        End If
        If My.Settings.Style = Privates.theme.blue2 Then
            Me.BackColor = Color.WhiteSmoke
        End If
        If My.Settings.Style = Privates.theme.Management Then
            Me.BackColor = Color.FromArgb(208, 215, 226)
        End If
        If My.Settings.Style = Privates.theme.Metro_White Then
            Me.BackColor = Color.White
        End If

        '/// BackgroundImage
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
            ' A theme name not covered here leaves the background image as it was.
            Me.BackgroundImage = Nothing
        End If
        '/// End BackgroundImage


        SELECT_Jenis()
        ' Text is cleared so no type appears selected; the report buttons then ask the user to
        ' pick a type before filtering by type.
        With cboJenis
            .DataSource = dsJenis.Tables("MDT_Jenis")
            .DisplayMember = "NamaJenis"
            .ValueMember = "KodeJenis"
            .Text = ""
        End With

        SELECT_Lokasi()
        With cboLocation
            .DataSource = dsLokasi.Tables("MDT_Lokasi")
            .DisplayMember = "Kode"
            .ValueMember = "Kode"
            ' Starts on the location saved in settings, shown and stored by its Kode value.
            .Text = My.Settings.Location
        End With

        ' These defaults mean the first report is limited to one location and covers all types.
        chkAllLocation.Checked = False
        chkAllJenis.Checked = True
        chkEmpty.Checked = False

        ' Caches company details once per load; every later report reuses these values.
        GET_System()

        ' With a single location, the user cannot change the location, cannot widen to all
        ' locations, and cannot open the report that ignores location.
        If My.Settings.MultiLocation = False Then
            cboLocation.Enabled = False
            chkAllLocation.Enabled = False
            btnStock_Without_Location.Enabled = False
        End If

    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        ' The report is closed before Load so the previous document is released and the new file
        ' starts with its own parameters and formula.
        Application.DoEvents()
        cryRpt.Close()

        ' Checked loads the report that includes empty stock; unchecked loads the variant that
        ' leaves it out.
        If chkEmpty.Checked = True Then
            cryRpt.Load(Application.StartupPath & "\Report\rpt_Stock.rpt")
        Else
            cryRpt.Load(Application.StartupPath & "\Report\rpt_Stock_Unempty.rpt")
        End If

        '# Get Parameter
        GET_PARAMETER_WITHOUT_DATE()

        '*** Semua Lokasi = True And Semua Jenis = False
        If chkAllLocation.Checked = True And chkAllJenis.Checked = False Then
            ' An empty type returns before the viewer is bound, so the viewer keeps showing its
            ' earlier output.
            If cboJenis.Text = "" Then
                MsgBox("Silahkan Pilih Jenis", MsgBoxStyle.Information)
                Exit Sub
            End If
            cryRpt.RecordSelectionFormula = "{Lokasi_Stock.Jenis}=" & cboJenis.SelectedValue & _
                                     " AND {Lokasi_Stock.Stocked}=True"

            '*** Semua Lokasi = False And Semua Jenis = True
        ElseIf chkAllLocation.Checked = False And chkAllJenis.Checked = True Then
            cryRpt.RecordSelectionFormula = "{Lokasi_Stock.Lokasi}='" & cboLocation.SelectedValue & _
                                   "' AND {Lokasi_Stock.Stocked}=True"
            '*** Semua Lokasi = False And Semua Jenis = False
        ElseIf chkAllLocation.Checked = False And chkAllJenis.Checked = False Then
            If cboJenis.Text = "" Then
                MsgBox("Silahkan Pilih Jenis", MsgBoxStyle.Information)
                Exit Sub
            End If
            cryRpt.RecordSelectionFormula = "{Lokasi_Stock.Lokasi}='" & cboLocation.SelectedValue & _
                                    "' AND {Lokasi_Stock.Jenis}=" & cboJenis.SelectedValue & _
                                     " AND {Lokasi_Stock.Stocked}=True"
        End If

        ' The viewer is bound only after the parameters and formula are set, and DBLogon runs
        ' last, on the bound report.
        CR.ReportSource = cryRpt
        DBLogon()
    End Sub

    Private Sub btnAtur_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Opens the default Stock_Atur instance as a child of the same MDI parent.
        Stock_Atur.MdiParent = MDI_Parent
        Stock_Atur.Show()
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Prints whatever report the viewer currently holds, so a report button must have been
        ' used first.
        CR.PrintReport()
    End Sub

    Private Sub btnStock_Awal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStock_Awal.Click
        Application.DoEvents()
        cryRpt.Close()
        ' Unlike Refresh, there is one report file for this view, so the empty-stock box does not
        ' change which file is loaded.
        cryRpt.Load(Application.StartupPath & "\Report\rpt_Stock_Awal.rpt")

        '# Get Parameter
        GET_PARAMETER_WITHOUT_DATE()

        '*** Semua Lokasi = True And Semua Jenis = False
        If chkAllLocation.Checked = True And chkAllJenis.Checked = False Then
            If cboJenis.Text = "" Then
                MsgBox("Silahkan Pilih Jenis", MsgBoxStyle.Information)
                Exit Sub
            End If
            cryRpt.RecordSelectionFormula = "{Lokasi_Stock.Jenis}=" & cboJenis.SelectedValue & _
                                     " AND {Lokasi_Stock.Stocked}=True"

            '*** Semua Lokasi = False And Semua Jenis = True
        ElseIf chkAllLocation.Checked = False And chkAllJenis.Checked = True Then
            cryRpt.RecordSelectionFormula = "{Lokasi_Stock.Lokasi}='" & cboLocation.SelectedValue & _
                                   "' AND {Lokasi_Stock.Stocked}=True"
            '*** Semua Lokasi = False And Semua Jenis = False
        ElseIf chkAllLocation.Checked = False And chkAllJenis.Checked = False Then
            If cboJenis.Text = "" Then
                MsgBox("Silahkan Pilih Jenis", MsgBoxStyle.Information)
                Exit Sub
            End If
            cryRpt.RecordSelectionFormula = "{Lokasi_Stock.Lokasi}='" & cboLocation.SelectedValue & _
                                    "' AND {Lokasi_Stock.Jenis}=" & cboJenis.SelectedValue & _
                                     " AND {Lokasi_Stock.Stocked}=True"
        End If

        CR.ReportSource = cryRpt
        DBLogon()
    End Sub

    Private Sub btnStockFisik_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStockFisik.Click
        Application.DoEvents()
        cryRpt.Close()
        ' Picks the physical-count report with or without empty stock, like the choice in
        ' btnRefresh_Click.
        If chkEmpty.Checked = True Then
            cryRpt.Load(Application.StartupPath & "\Report\rpt_StockFisik.rpt")
        Else
            cryRpt.Load(Application.StartupPath & "\Report\rpt_StockFisik_Unempty.rpt")
        End If
        '# Get Parameter
        GET_PARAMETER_WITHOUT_DATE()

        '** Semua Lokasi = True And Semua Jenis = False
        If chkAllLocation.Checked = True And chkAllJenis.Checked = False Then
            If cboJenis.Text = "" Then
                MsgBox("Silahkan Pilih Jenis", MsgBoxStyle.Information)
                Exit Sub
            End If
            cryRpt.RecordSelectionFormula = "{Lokasi_Stock.Jenis}=" & cboJenis.SelectedValue & _
                                     " AND {Lokasi_Stock.Stocked}=True"

            '** Semua Lokasi = False And Semua Jenis = True
        ElseIf chkAllLocation.Checked = False And chkAllJenis.Checked = True Then
            cryRpt.RecordSelectionFormula = "{Lokasi_Stock.Lokasi}='" & cboLocation.SelectedValue & _
                                   "' AND {Lokasi_Stock.Stocked}=True"
            '** Semua Lokasi = False And Semua Jenis = False
        ElseIf chkAllLocation.Checked = False And chkAllJenis.Checked = False Then
            If cboJenis.Text = "" Then
                MsgBox("Silahkan Pilih Jenis", MsgBoxStyle.Information)
                Exit Sub
            End If
            cryRpt.RecordSelectionFormula = "{Lokasi_Stock.Lokasi}='" & cboLocation.SelectedValue & _
                                    "' AND {Lokasi_Stock.Jenis}=" & cboJenis.SelectedValue & _
                                     " AND {Lokasi_Stock.Stocked}=True"
        End If
        CR.ReportSource = cryRpt
        DBLogon()
    End Sub

    Private Sub btnStock_Without_Location_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStock_Without_Location.Click
        Application.DoEvents()
        cryRpt.Close()
        ' This report reads the Stock table, so every branch ignores location, and the empty-stock
        ' box changes the formula rather than the file.
        cryRpt.Load(Application.StartupPath & "\Report\rpt_Stock_AllLocation.rpt")
        '# Get Parameter
        GET_PARAMETER_WITHOUT_DATE()

        '*** Semua Jenis = False And Stock Kosong = True
        If chkAllJenis.Checked = False And chkEmpty.Checked = True Then
            If cboJenis.Text = "" Then
                MsgBox("Silahkan Pilih Jenis", MsgBoxStyle.Information)
                Exit Sub
            End If
            cryRpt.RecordSelectionFormula = "{Stock.Jenis}=" & cboJenis.SelectedValue & _
                                     " AND {Stock.Stocked}=True"
            '*** Semua Jenis = False And Stock Kosong = False
        ElseIf chkAllJenis.Checked = False And chkEmpty.Checked = False Then
            If cboJenis.Text = "" Then
                MsgBox("Silahkan Pilih Jenis", MsgBoxStyle.Information)
                Exit Sub
            End If
            cryRpt.RecordSelectionFormula = "{Stock.Jenis}=" & cboJenis.SelectedValue & _
                                     " AND {Stock.Stock}<>0" & _
                                     " AND {Stock.Stocked}=True"
            '*** Semua Jenis = True And Stock Kosong = False
        ElseIf chkAllJenis.Checked = True And chkEmpty.Checked = False Then
            cryRpt.RecordSelectionFormula = "{Stock.Stock}<>0" & _
                                   " AND {Stock.Stocked}=True"
        End If
        ' Binds and logs on in the same order as the other report buttons, after the formula is
        ' set.
        CR.ReportSource = cryRpt
        DBLogon()
    End Sub
End Class
