' A Windows form that builds daily sales reports and refreshes a snapshot of today's sales and
' stock. On load it applies the saved style and theme, fills the location list, and reads the
' report header values from System. It then calls DELETE followed by COPY, which clear today's
' rows from the daily tables and copy them again from JualDetail, Stock_Daily and
' Lokasi_Stock_Daily; DELETE must run first, or today's rows would be doubled. Each report button
' loads a Crystal Reports file, sets a record selection formula for the chosen date, fills the
' header parameters through GET_PARAMETER and binds the report to the viewer. SQL_Conn, cryRpt and
' the crParameter variables are shared objects used by several of these methods.
Imports System.Data
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Public Class R_Daily_Sales
    Dim strSQLSumStock As String
    ''' <summary>
    ''' Loads every row of Lokasi into dsLokasi under MDT_Lokasi. The dataset is cleared first so
    ''' repeated calls do not pile up rows, and the load handler binds cboLocation to that table.
    ''' </summary>
    Sub SELECT_Lokasi()
        Try
            cmdLokasi = New SqlClient.SqlCommand
            cmdLokasi.Connection = SQL_Conn.Open
            cmdLokasi.CommandType = CommandType.Text
            cmdLokasi.CommandText = "Select * From Lokasi"
            daLokasi = New SqlClient.SqlDataAdapter(cmdLokasi)
            dsLokasi.Clear()
            daLokasi.Fill(dsLokasi, "MDT_Lokasi")
            SQL_Conn.Close()
            dtLokasi = dsLokasi.Tables("MDT_Lokasi")
        Catch ex As Exception
            MsgBox("Program Error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Reads NamaPerusahaan, Alamat and Tlp into Naper, Alamat and Telpon. If several rows come
    ''' back, the last row's values are kept. If a read or CStr conversion inside the loop fails,
    ''' for example on a DBNull, all three are set to "-".
    ''' </summary>
    Sub GET_System()
        Dim sqlString As String
        cmdSystem = New SqlClient.SqlCommand
        With cmdSystem
            .Connection = SQL_Conn.Open
            sqlString = "SELECT (NamaPerusahaan),(Alamat),(Tlp),(Promo) FROM System"
            .CommandText = sqlString
        End With
        Reader = cmdSystem.ExecuteReader
        Try
            While Reader.Read
                Naper = CStr(Reader.GetValue(0))
                Alamat = CStr(Reader.GetValue(1))
                Telpon = CStr(Reader.GetValue(2))
            End While
        Catch ex As Exception
            Naper = "-"
            Alamat = "-"
            Telpon = "-"
            SQL_Conn.Close()
        End Try
        SQL_Conn.Close()
    End Sub
    ''' <summary>
    ''' Pushes Naper, Alamat and Telpon into the report parameters of the same names. cryRpt must
    ''' already hold a report that defines all three. Each block takes the parameter's current
    ''' values, adds one discrete value and applies the result back to the report.
    ''' </summary>
    Sub GET_PARAMETER()
        crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields
        crParameterFieldLocation = crParameterFieldDefinitions("Naper")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = Naper
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions("Alamat")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = Alamat
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions("Telpon")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = Telpon
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
    End Sub
    ''' <summary>
    ''' JualDetail_Daily is emptied completely. The two stock snapshot tables lose only rows dated
    ''' today, so the snapshots of earlier days are kept.
    ''' </summary>
    Sub DELETE()
        Dim CMD As New SqlClient.SqlCommand
        Try
            With CMD
                .Connection = SQL_Conn.Open
                .CommandText = "DELETE FROM JualDetail_Daily"
                .ExecuteNonQuery()
                .CommandText = "DELETE FROM Lokasi_Stock_Daily_Table WHERE Tanggal='" & Date.Today.Date & "'"
                .ExecuteNonQuery()
                .CommandText = "DELETE FROM Stock_Daily_Table WHERE Tanggal='" & Date.Today.Date & "'"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub
    ''' <summary>
    ''' Copies today's sales lines into JualDetail_Daily. It also copies the current stock and
    ''' per-location stock tables, stamping each row with today's date. Calling this without DELETE
    ''' first would add a second set of today's rows.
    ''' </summary>
    Sub COPY()
        Dim CMD As New SqlClient.SqlCommand
        Try
            With CMD
                .Connection = SQL_Conn.Open
                .CommandText = "INSERT INTO JualDetail_Daily(NoFak,Idx,TglFak,Jenis,KodeBrg,HPP,Harga,Discount,Qty,SubHPP,SubTotal,SubDiscount,UserID,Lokasi) SELECT " & _
                                " NoFak,Idx,TglFak,Jenis,KodeBrg,HPP,Harga,Discount,Qty,SubHPP,SubTotal,SubDiscount,UserID,Lokasi FROM JualDetail WHERE TglFak='" & Date.Today.Date & "'"
                .ExecuteNonQuery()
                .CommandText = "INSERT INTO Stock_Daily_Table(Tanggal,Kode,Awal,Jual,Stock) SELECT  '" & Date.Today.Date & "',Kode,Awal,Jual,Stock FROM Stock_Daily"
                .ExecuteNonQuery()
                .CommandText = "INSERT INTO Lokasi_Stock_Daily_Table(Tanggal,Lokasi,Kode,Awal,Jual,Stock) SELECT  '" & Date.Today.Date & "',Lokasi,Kode,Awal,Jual,Stock FROM Lokasi_Stock_Daily"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub
    Private Sub Stock_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load


        ' Fits the form inside the MDI parent, leaving room for the ribbon, the status strip and a
        ' margin.
        Me.Size = New Size(MDI_Parent.Width - 20, MDI_Parent.Height - MDI_Parent.ribbonControl.Height - MDI_Parent.StatusStrip.Height - 40)

        StyleManager.ManagerStyle = CType(My.Settings.Style, DevComponents.DotNetBar.eStyle)
        Me.Icon = My.Resources.Apotek

        ' The back colour follows the numeric style setting; a value outside 0 to 9 keeps the
        ' designer colour.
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
        Me.Text = "Sales And Stock Per " & Date.Today.Date & ""
        ' A theme name not listed here leaves the background image unchanged.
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
        SELECT_Lokasi()
        With cboLocation
            .DataSource = dsLokasi.Tables("MDT_Lokasi")
            .DisplayMember = "Kode"
            .ValueMember = "Kode"
            ' Setting Text after binding preselects the saved location when it matches a Kode in
            ' the list.
            .Text = My.Settings.Location
        End With
        chkAllLocation.Checked = False
        GET_System()
        ' The snapshot refresh runs every time the form opens, so today's daily tables reflect the
        ' data at that moment.
        DELETE()
        COPY()

        ' When multi-location is off, the user cannot change location or open the combined report,
        ' so only the saved location is used.
        If My.Settings.MultiLocation = False Then
            chkAllLocation.Enabled = False
            cboLocation.Enabled = False
            btnSalesGabungan.Enabled = False
        End If

    End Sub

    Private Sub btnSales_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSales.Click
        Application.DoEvents()
        ' Closing first releases any report previously loaded into the shared cryRpt before the
        ' next Load.
        cryRpt.Close()

        cryRpt.Load(Application.StartupPath & "\Report\rptSales_Daily_Location.rpt")
        ' Example: unchecked with location A selected, the formula filters on both the date and
        ' Lokasi = 'A'. When checked, only the date filter applies, so every location appears in
        ' the per-location layout.
        If chkAllLocation.Checked = True Then
            cryRpt.RecordSelectionFormula = "{Jual_Detail.TglFak}=#" & dtTanggal.Value.Date & "#"
        Else
            cryRpt.RecordSelectionFormula = "{Jual_Detail.TglFak}=#" & dtTanggal.Value.Date & "# AND {Jual_Detail.Lokasi}='" & cboLocation.SelectedValue & "'"
        End If
        ' Parameters are set after Load, because loading a file brings in that report's own
        ' parameter definitions.
        GET_PARAMETER()
        CR.ReportSource = cryRpt
        DBLogon()
    End Sub

    ''' <summary>
    ''' Combined report over all locations, filtered only by the picked date.
    ''' </summary>
    Private Sub btnSalesGabungan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalesGabungan.Click
        Application.DoEvents()
        cryRpt.Close()
        cryRpt.Load(Application.StartupPath & "\Report\rptSales_Daily.rpt")
        cryRpt.RecordSelectionFormula = "{Jual_Detail.TglFak}=#" & dtTanggal.Value.Date & "#"
        GET_PARAMETER()
        CR.ReportSource = cryRpt
        DBLogon()
        CR.ReportSource = cryRpt
        DBLogon()
    End Sub

End Class
