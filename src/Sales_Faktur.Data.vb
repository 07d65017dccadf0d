' Data-access half of a sales invoice form. It loads items, accounts and salesmen into combo
' boxes, fills the sales header and detail tables from SQL text held in shared strings, and
' reserves a new invoice number. Each method takes its connection from SQL_Conn.Open, runs one
' command or fill, and calls SQL_Conn.Close. FIRST_LOAD resets the form for a new cash sale:
' GET_NUM computes the next number into txtNoFak, then INS_NUM inserts a JualHead row with it.
' DELETE_JualHead removes whichever number txtNoFak holds at the time it is called.
#Region "Imports"
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports System.Drawing.Printing
#End Region

Partial Public Class Sales_Faktur
    Inherits DevComponents.DotNetBar.Office2007Form

#Region "A. Declaration"
#End Region

#Region "Function atau Sub Routine"
    Public Sub FIRST_LOAD()
        txtKode_C.Text = "000"
        CEK_Customer()
        btnSimpan.Enabled = False
        txtKode_C.Enabled = True
        ' The order matters: INS_NUM inserts whatever txtNoFak holds, which GET_NUM has just set.
        ' Once that row exists, the next GET_NUM's MAX query counts past it.
        GET_NUM()
        INS_NUM()
        ' A journal number is taken and inserted only when the Auto_Journal setting is on.
        If My.Settings.Auto_Journal = True Then
            GET_NUM_JURNAL()
            INS_NUM_JURNAL()
        End If
        lblDate.Text = Format(Date.Today.Date, "dd MMMM yyyy")
        Status_Sales = "Cash Sales"
        SimpanToolStripMenuItem.Enabled = False
        BayarToolStripMenuItem.Enabled = False
        lblBayar.Enabled = False
        ' This replaces the formatted date set above with Date.Today converted to text in the
        ' current culture's format.
        lblDate.Text = Date.Today
        txtKode_C.Select()

        ' The quantity and discount checkboxes start ticked from the Auto_Qty and Auto_Disc flags.
        ' A preset discount also selects percent mode.
        If Auto_Qty = True Then
            chkQty.CheckState = CheckState.Checked
        End If
        If Auto_Disc = True Then
            chkDisc.CheckState = CheckState.Checked
            rdoPercent.Checked = True
        End If
        EditDG = False
        txtKodeBarang.Enabled = True

    End Sub

    ''' <summary>
    ''' Both item combos bind to the same DataTable, so they share one CurrencyManager in the form's
    ''' binding context. Picking a code moves the name combo to the same row, and picking a name
    ''' does the reverse.
    ''' </summary>
    Public Sub Populate_Combo()
        Try
            cmdcboBarang = New SqlClient.SqlCommand
            With cmdcboBarang
                .Connection = SQL_Conn.Open
                .CommandType = CommandType.Text
                .CommandText = "Select * From Barang"
            End With
            dacboBarang = New SqlClient.SqlDataAdapter(cmdcboBarang)
            ' Emptying the dataset first keeps a reload from appending a second copy of every
            ' item.
            dscboBarang.Clear()
            dacboBarang.Fill(dscboBarang, "MDT_cboBarang")
            SQL_Conn.Close()
            dtcboBarang = dscboBarang.Tables("MDT_cboBarang")

            With txtKodeBarang
                .DataSource = dscboBarang.Tables("MDT_cboBarang")
                .DisplayMember = "Kode"
                .ValueMember = "Kode"
                ' The shown text is cleared after binding, so neither combo displays the first
                ' item before the user picks one.
                .Text = ""
            End With

            With txtNamaBarang
                .DataSource = dscboBarang.Tables("MDT_cboBarang")
                .DisplayMember = "Nama"
                .ValueMember = "Nama"
                .Text = ""
            End With

        Catch ex As Exception
            MsgBox("Program Error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' This runs strSQLJualHead, which the caller must set before calling. After the first call
    ''' dtJualHead refers to the dataset's own table, so clearing it keeps Fill from appending onto
    ''' the previous rows.
    ''' </summary>
    Public Sub SELECT_JualHead()
        Try
            dtJualHead.Clear()
            cmdJualHead = New SqlClient.SqlCommand
            With cmdJualHead
                .Connection = SQL_Conn.Open
                .CommandType = CommandType.Text
                .CommandText = strSQLJualHead
            End With
            daJualHead = New SqlClient.SqlDataAdapter(cmdJualHead)
            daJualHead.Fill(dsJualHead, "MDT_JualHead")
            dtJualHead = dsJualHead.Tables("MDT_JualHead")
            SQL_Conn.Close()
        Catch ex As Exception
            MsgBox("Program error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' The in-memory header rows are emptied as well. The Try wraps only the execute, so the
    ''' connection is closed whether or not the delete fails.
    ''' </summary>
    Public Sub DELETE_JualHead()
        dtJualHead.Clear()
        cmdJualHead = New SqlClient.SqlCommand
        With cmdJualHead
            .Connection = SQL_Conn.Open
            .CommandType = CommandType.Text
            .CommandText = "Delete From JualHead Where NoFaktur=@NoFaktur"
            .Parameters.AddWithValue("@NoFaktur", txtNoFak.Text)
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            SQL_Conn.Close()
        End With
    End Sub

    ''' <summary>
    ''' This follows the same pattern as SELECT_JualHead, using the query in strSQLJualDetailTemp
    ''' and the table MDT_JualDetailTemp.
    ''' </summary>
    Public Sub SELECT_JualDetailTemp()
        Try
            dtJualDetailTemp.Clear()
            cmdJualDetailTemp = New SqlClient.SqlCommand
            With cmdJualDetailTemp
                .Connection = SQL_Conn.Open
                .CommandType = CommandType.Text
                .CommandText = strSQLJualDetailTemp
            End With
            daJualDetailTemp = New SqlClient.SqlDataAdapter(cmdJualDetailTemp)
            daJualDetailTemp.Fill(dsJualDetailTemp, "MDT_JualDetailTemp")
            dtJualDetailTemp = dsJualDetailTemp.Tables("MDT_JualDetailTemp")
            SQL_Conn.Close()
        Catch ex As Exception
            MsgBox("Program error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' This follows the same pattern, using strSQLJualDetail and the table MDT_JualDetail.
    ''' </summary>
    Public Sub SELECT_JualDetail()
        Try
            dtJualDetail.Clear()
            cmdJualDetail = New SqlClient.SqlCommand
            With cmdJualDetail
                .Connection = SQL_Conn.Open
                .CommandType = CommandType.Text
                .CommandText = strSQLJualDetail
            End With
            daJualDetail = New SqlClient.SqlDataAdapter(cmdJualDetail)
            daJualDetail.Fill(dsJualDetail, "MDT_JualDetail")
            dtJualDetail = dsJualDetail.Tables("MDT_JualDetail")
            SQL_Conn.Close()
        Catch ex As Exception
            MsgBox("Program error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Only accounts with CF=1 are loaded. The combo shows NamaAkun, holds KodeAkun and preselects
    ''' MDI_Parent.Kas.
    ''' </summary>
    Public Sub SELECT_Akun()
        Try
            cmdAkun = New SqlClient.SqlCommand
            With cmdAkun
                .Connection = SQL_Conn.Open
                .CommandType = CommandType.Text
                .CommandText = "Select * From Akun_Daftar Where CF=1"
            End With
            daAkun = New SqlClient.SqlDataAdapter(cmdAkun)
            dsAkun.Clear()
            daAkun.Fill(dsAkun, "MDT_Akun")
            SQL_Conn.Close()
            dtAkun = dsAkun.Tables("MDT_Akun")
        Catch ex As Exception
            MsgBox("Program Error" & ex.Message)
            SQL_Conn.Close()
        End Try

        ' The binding runs even if the load above failed. In that case it binds whatever dsAkun
        ' already holds.
        With cboAkun
            .DataSource = dsAkun.Tables("MDT_Akun")
            .DisplayMember = "NamaAkun"
            .ValueMember = "KodeAkun"

            ' Appending "" below turns a Nothing SelectedValue into an empty string for txtNokun.
            .SelectedValue = MDI_Parent.Kas
        End With
        ' Mono raises no SelectedIndexChanged for the binding above, which fills txtNokun on .NET.
        txtNokun.Text = cboAkun.SelectedValue & ""
    End Sub

    Public Sub SELECT_Salesman()
        Try
            cmdSalesman = New SqlClient.SqlCommand
            With cmdSalesman
                .Connection = SQL_Conn.Open
                .CommandType = CommandType.Text
                .CommandText = "Select * From Salesman"
            End With
            daSalesman = New SqlClient.SqlDataAdapter(cmdSalesman)
            dsSalesman.Clear()
            daSalesman.Fill(dsSalesman, "MDT_Salesman")
            SQL_Conn.Close()
            dtSalesman = dsSalesman.Tables("MDT_Salesman")
        Catch ex As Exception
            MsgBox("Program Error" & ex.Message)
            SQL_Conn.Close()
        End Try

        With cboSalesman
            ' With ten salesmen or fewer, the combo only allows picking from the list. Above ten,
            ' it keeps the style set elsewhere.
            If dtSalesman.Rows.Count <= 10 Then .DropDownStyle = ComboBoxStyle.DropDownList
            .DataSource = dsSalesman.Tables("MDT_Salesman")
            .DisplayMember = "Salesman"
            .ValueMember = "Salesman"
        End With
    End Sub

    ''' <summary>
    ''' This finds the highest invoice number for this terminal and today's date, then adds one.
    ''' </summary>
    Public Sub GET_NUM()
        Dim Number As Integer
        Dim ID As String
        Dim prefix As String
        Dim NewNumber As Integer
        Dim str() As String = {"F", My.Settings.Terminal_ID, "", Format(Today, "yyMMdd"), "%"}
        Dim cmd As New SqlClient.SqlCommand("SELECT MAX([NoFaktur]) AS MaxID FROM JualHead WHERE NoFaktur LIKE @Pattern", SQL_Conn.Open)
        cmd.Parameters.AddWithValue("@Pattern", String.Concat(str))
        Dim val As Object = cmd.ExecuteScalar

        ' If no invoice matches the pattern yet, numbering starts at 1.
        If val Is DBNull.Value Then
            Number = 1
            ID = 1
        Else
            ' The first nine characters are dropped and the rest is converted to Integer. For
            ' example, a remaining "007" becomes 7, then 8.
            Number = val.Remove(0, 9)
            Number = Number + 1
            ID = (Number).ToString
        End If
        ' The count is padded to three digits: 8 gives prefix "00" and "008", and 42 gives "042".
        ' A four-digit count matches no case, so prefix stays Nothing and concatenates as empty,
        ' giving "1000".
        Select Case ID.Length
            Case 1
                prefix = "00"
            Case 2
                prefix = "0"
            Case 3
                prefix = ""
        End Select

        ' The number is rebuilt from the same parts as the LIKE pattern, so the next search finds
        ' it.
        ID = "F" & My.Settings.Terminal_ID & "" & Format(DateTime.Today, "yyMMdd") & "" & prefix & Number.ToString
        txtNoFak.Text = ID
        SQL_Conn.Close()
    End Sub

    ''' <summary>
    ''' This reserves the number in txtNoFak by inserting a JualHead row that holds only that key.
    ''' An insert error is shown in a message box, and the connection is closed on both paths.
    ''' </summary>
    Public Sub INS_NUM()
        cmdJualHead = New SqlClient.SqlCommand
        With cmdJualHead
            .Connection = SQL_Conn.Open
            .CommandText = "Insert Into JualHead(NoFaktur)VALUES(@NoFaktur)"
            .Parameters.Clear()
            .Parameters.AddWithValue("@NoFaktur", txtNoFak.Text)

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
End Class
