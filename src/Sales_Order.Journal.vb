' Handles the back-end work of the sales order form: it writes sold lines to History, numbers and
' maintains journal headers, loads company details, feeds parameters to the Crystal report, and
' checks keyboard entry in the item fields. Journal work runs in a fixed order: GET_NUM_JURNAL
' puts a new number in txtJurnal_ID, INS_NUM_JURNAL inserts a header holding only that number, and
' UPDATE_HEAD_JURNAL fills in its date, type and amount. GET_System fills the shared Naper, NPWP,
' Alamat, Telpon and Promo fields, which GET_Parameter later passes to cryRpt. Most routines open
' their command through SQL_Conn.Open, and most close it again through SQL_Conn.Close.
Partial Public Class Sales_Order
    Inherits DevComponents.DotNetBar.Office2007Form

#Region "INSERT HISTORY"

    ''' <summary>
    ''' Writes one History row from the grid's current row, so DGX must have a current row when this
    ''' is called. Columns 1, 4, 5, 7, 8 and 9 give the index, item code, item name, price, discount
    ''' and quantity. The invoice number, date, customer and user come from the form. The time is
    ''' the current short time, not a stored one.
    ''' </summary>
    Sub INS_ONE_History()
        Dim cmd As New SqlClient.SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .CommandText = "Insert INTO History Values(@NoFak,@Idx,@TglFak,@Jam,@Customer,@KodeBrg,@NamaBrg,@Harga,@Discount,@Qty,@UserID)"
            .Parameters.Clear()
            .Parameters.AddWithValue("@NoFak", txtNoFak.Text)
            .Parameters.AddWithValue("@Idx", DGX.Item(1, DGX.CurrentRow.Index).Value)
            .Parameters.AddWithValue("@TglFak", lblDate.Text)
            .Parameters.AddWithValue("@Jam", FormatDateTime(Now, DateFormat.ShortTime))
            .Parameters.AddWithValue("@Customer", txtNama_C.Text)
            .Parameters.AddWithValue("@KodeBrg", DGX.Item(4, DGX.CurrentRow.Index).Value)
            .Parameters.AddWithValue("@NamaBrg", DGX.Item(5, DGX.CurrentRow.Index).Value)
            ' Price, discount and quantity go through Convert.ToDecimal, so an empty or
            ' non-numeric cell raises an exception here, before the Try that guards the insert.
            .Parameters.AddWithValue("@Harga", Convert.ToDecimal(DGX.Item(7, DGX.CurrentRow.Index).Value))
            .Parameters.AddWithValue("@Discount", Convert.ToDecimal(DGX.Item(8, DGX.CurrentRow.Index).Value))
            .Parameters.AddWithValue("@Qty", Convert.ToDecimal(DGX.Item(9, DGX.CurrentRow.Index).Value))
            .Parameters.AddWithValue("@UserID", lblUserID.Text)
            ' Only the insert itself is guarded. A failure is shown to the user and then the
            ' method returns normally.
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Copies every JualDetailTemp line for the current invoice into History, in Idx order. The
    ''' fields come from the same column positions that INS_ONE_History reads from the grid. If no
    ''' temp rows match, the loop does nothing and nothing is inserted.
    ''' </summary>
    Sub INS_MANY_History()
        Dim DS_TEMP As New DataSet
        Dim DT_TEMP As New DataTable
        Dim CMD1 As New SqlClient.SqlCommand
        Dim CMD2 As SqlClient.SqlCommand
        Dim DA_TEMP As SqlClient.SqlDataAdapter
        Dim ROW As DataRow

        Try
            CMD2 = New SqlClient.SqlCommand
            CMD2.Connection = SQL_Conn.Open
            CMD2.CommandType = CommandType.Text
            CMD2.CommandText = "Select * From JualDetailTemp Where NoFak=@NoFak Order By Idx"
            CMD2.Parameters.AddWithValue("@NoFak", txtNoFak.Text)
            DA_TEMP = New SqlClient.SqlDataAdapter(CMD2)
            DS_TEMP.Clear()
            DA_TEMP.Fill(DS_TEMP, "MDT_Temp")
            DT_TEMP = DS_TEMP.Tables("MDT_Temp")

            ' One command object serves every row. Parameters.Clear runs first on each pass, so
            ' the previous row's values never pile up in the parameter list.
            For Each ROW In DT_TEMP.Rows
                ' DoEvents lets the form repaint and respond while a long invoice is copied row by
                ' row.
                Application.DoEvents()

                With CMD1
                    .Connection = SQL_Conn.Open
                    .CommandText = "Insert INTO History Values(@NoFak,@Idx,@TglFak,@Jam,@Customer,@KodeBrg,@NamaBrg,@Harga,@Discount,@Qty,@UserID)"
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@NoFak", ROW(0))
                    .Parameters.AddWithValue("@Idx", ROW(1))
                    .Parameters.AddWithValue("@TglFak", lblDate.Text)
                    .Parameters.AddWithValue("@Jam", FormatDateTime(Now, DateFormat.ShortTime))
                    .Parameters.AddWithValue("@Customer", txtNama_C.Text)
                    .Parameters.AddWithValue("@KodeBrg", ROW(4))
                    .Parameters.AddWithValue("@NamaBrg", ROW(5))
                    .Parameters.AddWithValue("@Harga", Convert.ToDecimal(ROW(7)))
                    .Parameters.AddWithValue("@Discount", Convert.ToDecimal(ROW(8)))
                    .Parameters.AddWithValue("@Qty", Convert.ToDecimal(ROW(9)))
                    .Parameters.AddWithValue("@UserID", lblUserID.Text)
                    ' A failed insert for one row is reported and the loop moves on, so the rows
                    ' that succeeded stay in History.
                    Try
                        .ExecuteNonQuery()
                    Catch ex As Exception
                        MessageBox.Show(ex.Message)
                    End Try
                End With
            Next

        Catch ex As Exception
            MsgBox("Program Error" & vbNewLine & Err.Description)
        End Try
    End Sub

#End Region

#Region "GET Jurnal Auto ID"

    ''' <summary>
    ''' Builds the next journal number: a six-character date prefix from today's yyMMdd, followed by
    ''' a counter. The counter starts at 1001 when no header carries today's prefix. Otherwise it is
    ''' the highest existing number with its first six characters removed, plus one. For example, a
    ''' maximum of prefix plus "1004" gives 1004 + 1 = 1005, so the new number is the prefix
    ''' followed by "1005".
    ''' </summary>
    Sub GET_NUM_JURNAL()
        Dim ID As Integer
        Dim NO As String
        Dim CMD As New SqlClient.SqlCommand("SELECT MAX([No_Trx]) AS MaxID FROM Jurnal_Head WHERE No_Trx  LIKE '%" & Format(DateTime.Today.Date, "yyMMdd") & "%'", SQL_Conn.Open)
        Dim CheckId = CMD.ExecuteScalar
        ' MAX over no matching rows returns DBNull, not Nothing. That is why this test picks the
        ' first-number case.
        If CheckId Is DBNull.Value Then
            ID = 1001
        Else
            Dim stringID As String = CType(CheckId, String)
            ' Remove(0, 6) drops the date prefix. The rest must parse as an Integer, or CType
            ' throws.
            ID = CType(stringID.Remove(0, 6), Integer)
            ID = ID + 1
        End If
        NO = Format(DateTime.Today.Date, "yyMMdd") & ID.ToString
        txtJurnal_ID.Text = NO
        SQL_Conn.Close()
    End Sub

#End Region

#Region "INSERT HEADER & DETAIL Jurnal"

    ''' <summary>
    ''' Inserts a header row holding only No_Trx, taken from txtJurnal_ID. GET_NUM_JURNAL has to run
    ''' first so the text box holds a fresh number. UPDATE_HEAD_JURNAL fills in the other columns
    ''' later.
    ''' </summary>
    Sub INS_NUM_JURNAL()
        cmdJurnal_Head = New SqlClient.SqlCommand
        With cmdJurnal_Head
            .Connection = SQL_Conn.Open
            .CommandText = "Insert Into Jurnal_Head (No_Trx) VALUES(@No_Trx)"
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            ' The connection is closed on both the success and the failure path, so the next
            ' routine calling SQL_Conn.Open starts from a closed connection.
            Try
                .ExecuteNonQuery()
                SQL_Conn.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                SQL_Conn.Close()
            End Try
        End With
    End Sub

#End Region

#Region "UPDATE HEADER Jurnal"

    ''' <summary>
    ''' Fills in the header that INS_NUM_JURNAL created, finding it by the number in txtJurnal_ID.
    ''' Jenis_Trx is always "Auto". Nominal is the sum of the form-level Total and TotalHPP.
    ''' </summary>
    Sub UPDATE_HEAD_JURNAL()
        cmdJurnal_Head = New SqlClient.SqlCommand
        With cmdJurnal_Head
            .Connection = SQL_Conn.Open
            .CommandText = "UPDATE Jurnal_Head SET No_Trx=@No_Trx,Tanggal=@Tanggal,Jenis_Trx=@Jenis_Trx,Nominal=@Nominal WHERE No_Trx=@No_Trx"
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@Tanggal", lblDate.Text)
            .Parameters.AddWithValue("@Jenis_Trx", "Auto")
            ' For example, with Total 150000 and TotalHPP 90000, the header's Nominal becomes
            ' 240000.
            .Parameters.AddWithValue("@Nominal", Total + TotalHPP)
            Try
                .ExecuteNonQuery()
                SQL_Conn.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                SQL_Conn.Close()
            End Try
        End With
    End Sub

#End Region

#Region "DELETE HEADER & DETAIL Jurnal"

    ''' <summary>
    ''' Deletes only the header row for the number in txtJurnal_ID. The detail rows are removed
    ''' separately by DELETE_DETAIL_JURNAL, and the shown code does not fix any order between the
    ''' two.
    ''' </summary>
    Sub DELETE_HEAD_JURNAL()
        cmdJurnal_Head = New SqlClient.SqlCommand
        With cmdJurnal_Head
            .Connection = SQL_Conn.Open
            .CommandText = "Delete From Jurnal_Head Where No_Trx=@No_Trx"
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            Try
                .ExecuteNonQuery()
                SQL_Conn.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                SQL_Conn.Close()
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Deletes every Jurnal_Detail row carrying the number in txtJurnal_ID. If there are none, the
    ''' delete affects zero rows and no error is raised.
    ''' </summary>
    Sub DELETE_DETAIL_JURNAL()
        cmdJurnal_Detail = New SqlClient.SqlCommand
        With cmdJurnal_Detail
            .Connection = SQL_Conn.Open
            .CommandText = "Delete From Jurnal_Detail Where No_Trx=@No_Trx"
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            Try
                .ExecuteNonQuery()
                SQL_Conn.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                SQL_Conn.Close()
            End Try
        End With
    End Sub

#End Region

#Region "GET System"

    ''' <summary>
    ''' Loads the company name, tax number, address, phone and promo text into shared fields for the
    ''' printed receipt. The loop keeps overwriting the fields, so if System has several rows, the
    ''' last row read wins.
    ''' </summary>
    Sub GET_System()
        cmdSystem = New SqlClient.SqlCommand
        With cmdSystem
            .Connection = SQL_Conn.Open
            .CommandText = "SELECT (NamaPerusahaan),(NPWP),(Alamat),(Tlp),(Promo) FROM System"
        End With
        Reader = cmdSystem.ExecuteReader
        Try
            Do While Reader.Read
                Naper = Reader("NamaPerusahaan")
                NPWP = Reader("NPWP")
                Alamat = Reader("Alamat")
                Telpon = Reader("Tlp")
                Promo = Reader("Promo")
            Loop
        Catch ex As Exception
            Naper = "-"
            NPWP = "-"
            Alamat = "-"
            Telpon = "-"
            SQL_Conn.Close()
        End Try
        SQL_Conn.Close()
    End Sub

#End Region

#Region "Get Parameter"

    ''' <summary>
    ''' Pushes values into the parameter fields of cryRpt, so the report must already be loaded.
    ''' Every block follows the same steps: look the parameter up by name, take its current values,
    ''' add one discrete value, and apply. The company values come from the fields that GET_System
    ''' fills, so GET_System should run before this.
    ''' </summary>
    Sub GET_Parameter()
        ' Cust and Pay are captured from the text boxes at call time. Later edits to the form do
        ' not reach the report unless this runs again.
        Cust = txtNama_C.Text.ToString
        Pay = txtBayar.Text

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

        crParameterFieldLocation = crParameterFieldDefinitions("Promo")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = Promo
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions("Cust")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = Cust
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions("Pay")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = Pay
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions("KEMBALI")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        ' KEMBALI always receives the fixed text "SISA" rather than a computed amount.
        crParameterDiscreteValue.Value = "SISA"
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions("NPWP")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = NPWP
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions("Alamat_C")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = Alamat_C
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions("Region")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = Regions
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        ' JT gets only the date part of dtKirim, so the time of day never reaches the report.
        crParameterFieldLocation = crParameterFieldDefinitions("JT")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = dtKirim.Value.Date
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions("Reprint")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        ' Reprint is empty for a new sale and "Reprint" for any other Jenis_Sales value.
        If Jenis_Sales = "New" Then
            crParameterDiscreteValue.Value = ""
        Else
            crParameterDiscreteValue.Value = "Reprint"
        End If
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        ' The Barang and Jasa parameters are set only when the Usaha_Jasa setting is on. In that
        ' mode the report splits the goods total from the services total.
        If My.Settings.Usaha_Jasa = True Then
            crParameterFieldLocation = crParameterFieldDefinitions("Barang")
            crParameterValues = crParameterFieldLocation.CurrentValues
            crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
            crParameterDiscreteValue.Value = txtTotalBrg.Text
            crParameterValues.Add(crParameterDiscreteValue)
            crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

            crParameterFieldLocation = crParameterFieldDefinitions("Jasa")
            crParameterValues = crParameterFieldLocation.CurrentValues
            crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
            crParameterDiscreteValue.Value = txtTotalJasa.Text
            crParameterValues.Add(crParameterDiscreteValue)
            crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        End If
    End Sub

#End Region

#Region "Enter Key"

    ''' <summary>
    ''' Enter looks up the typed item code through CEK_BARANG. F5 opens Find_Barang as an MDI child
    ''' instead. Its Status is set to "Sales_Order" so the search window knows which form called it.
    ''' </summary>
    Private Sub txtKodeBarang_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKodeBarang.KeyDown
        If e.KeyCode = Keys.Enter Then
            CEK_BARANG()
        End If
        If e.KeyCode = Keys.F5 Then
            With Find_Barang
                .Status = "Sales_Order"
                .MdiParent = MDI_Parent
                .Show()
                .Focus()
            End With
        End If
    End Sub

    ''' <summary>
    ''' Same key handling as the code box, except Enter searches by item name through CEK_BARANG2.
    ''' </summary>
    Private Sub txtNamaBarang_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNamaBarang.KeyDown
        If e.KeyCode = Keys.Enter Then
            CEK_BARANG2()
        End If
        If e.KeyCode = Keys.F5 Then
            With Find_Barang
                .Status = "Sales_Order"
                .MdiParent = MDI_Parent
                .Show()
                .Focus()
            End With
        End If
    End Sub

    Private Sub txtQty_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtQty.KeyDown
        ' Enter is ignored while the quantity box is empty, so Qty_Entered only ever sees some
        ' text.
        If e.KeyCode = Keys.Enter And txtQty.Text <> "" Then
            Qty_Entered()
        End If
    End Sub

    ''' <summary>
    ''' Any key that is not a digit, a dot or backspace (character code 8) is replaced with Chr(0).
    ''' The text box then drops the keystroke.
    ''' </summary>
    Private Sub txtQty_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtQty.KeyPress
        If InStr("0123456789.", e.KeyChar) = 0 And Asc(e.KeyChar) <> 8 Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub txtHarga_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHarga.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' An empty price leaves the handler without calling Harga_Entered.
            If txtHarga.Text = "" Then
                Exit Sub
            Else
                Harga_Entered()
            End If
        End If
    End Sub

    Private Sub txtHarga_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtHarga.KeyPress
        If InStr("0123456789.", e.KeyChar) = 0 And Asc(e.KeyChar) <> 8 Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    ''' <summary>
    ''' Checks the first discount against the MaxDisc setting before applying it. In percent mode
    ''' the typed value is compared with MaxDisc directly. In rupiah mode the limit is MaxDisc
    ''' percent of the price in txtHarga. A value over the limit is replaced by the limit and not
    ''' applied, so pressing Enter again is needed to apply it.
    ''' </summary>
    Private Sub txtDisc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDisc.KeyDown
        If e.KeyCode = Keys.Enter And txtDisc.Text <> "" Then
            If rdoPercent.Checked = True Then
                If txtDisc.Text > My.Settings.MaxDisc Then
                    MessageBox.Show("Discount Maximum yang diizinkan adalah " & My.Settings.MaxDisc & "%")
                    txtDisc.Text = My.Settings.MaxDisc
                Else
                    Disc_Entered()
                End If
            ElseIf rdoRP.Checked = True Then
                Dim Harga As Double
                Dim Disc As Double
                Dim MaxDisc As Double
                Harga = txtHarga.Text
                Disc = txtDisc.Text
                ' For example, with MaxDisc 10 and a price of 50000, the limit is 10 / 100 * 50000
                ' = 5000. A typed 6000 is refused, and the box is reset to 5000.
                MaxDisc = My.Settings.MaxDisc / 100 * Harga
                If Disc > MaxDisc Then
                    MessageBox.Show("Discount Maximum yang diizinkan adalah " & Format(CDec(MaxDisc), "###,##0") & "")
                    txtDisc.Text = MaxDisc
                Else
                    ' In rupiah mode, applying a first discount also resets the second discount to
                    ' 0 and reapplies it. Any earlier second discount is dropped. The percent
                    ' branch does not do this.
                    Disc_Entered()
                    txtDisc2.Text = 0
                    Disc_Entered_2()
                End If
            End If
        End If
    End Sub


    Private Sub txtDisc2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDisc2.KeyDown
        ' This tests and re-validates txtDisc2, the second discount, against the limit before
        ' applying it. A second discount over the limit is reset to the cap and not applied.
        If e.KeyCode = Keys.Enter And txtDisc2.Text <> "" Then
            If rdoPercent.Checked = True Then
                If txtDisc2.Text > My.Settings.MaxDisc Then
                    MessageBox.Show("Discount Maximum yang diizinkan adalah " & My.Settings.MaxDisc & "%")
                    txtDisc2.Text = My.Settings.MaxDisc
                Else
                    Disc_Entered_2()
                End If
            ElseIf rdoRP.Checked = True Then
                Dim Harga As Double
                Dim Disc As Double
                Dim MaxDisc As Double
                Harga = txtHarga.Text
                Disc = txtDisc2.Text
                ' Same rupiah limit as for the first discount: MaxDisc percent of the price in
                ' txtHarga, checked against the second discount alone.
                MaxDisc = My.Settings.MaxDisc / 100 * Harga
                If Disc > MaxDisc Then
                    MessageBox.Show("Discount Maximum yang diizinkan adalah " & Format(CDec(MaxDisc), "###,##0") & "")
                    txtDisc2.Text = MaxDisc
                Else
                    Disc_Entered_2()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same keystroke filter as the quantity and price boxes: digits, the dot and backspace pass,
    ''' and everything else is dropped.
    ''' </summary>
    Private Sub txtDisc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDisc.KeyPress
        If InStr("0123456789.", e.KeyChar) = 0 And Asc(e.KeyChar) <> 8 Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub txtDisc2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDisc2.KeyPress
        If InStr("0123456789.", e.KeyChar) = 0 And Asc(e.KeyChar) <> 8 Then
            e.KeyChar = Chr(0)
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Resets the shared Sales_Form_Status2 flag to 0 when the form closes.
    ''' </summary>
    Private Sub Sales_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Sales_Form_Status2 = 0
    End Sub
End Class
