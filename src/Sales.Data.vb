' Code for the sales form that resets the screen for a new cash sale, binds the item code and name
' boxes to the Barang table, and reads or deletes invoice header and temporary detail rows. Each
' data method takes a connection from SQL_Conn.Open, runs one command and closes it again, and
' shows any error in a message box. The two SELECT methods run whatever SQL is in strSQLJualHead
' or strSQLJualDetailTemp, so the caller must set that string first.
Imports System.Data
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Object
Imports System.IO.Ports
Imports System.Globalization.DateTimeFormatInfo
Partial Public Class Sales
    Inherits DevComponents.DotNetBar.Office2007Form

    Sub FIRST_LOAD()
        ' GET_NUM runs before INS_NUM, and the journal pair runs only when the Auto_Journal
        ' setting is on.
        Call GET_NUM()
        Call INS_NUM()
        If My.Settings.Auto_Journal = True Then
            Call GET_NUM_JURNAL()
            Call INS_NUM_JURNAL()
        End If
        lblDate.Text = Format(Date.Today.Date, "dd MMMM yyyy")
        Status_Sales = "Cash Sales"
        SimpanToolStripMenuItem.Enabled = False
        BayarToolStripMenuItem.Enabled = False
        CardPaymentToolStripMenuItem.Enabled = False
        PendingTransaksiToolStripMenuItem.Enabled = False
        ' Status_Sales was set to "Cash Sales" just above, so this block runs on every call.
        If Status_Sales = "Cash Sales" Then
            txtKode_C.Enabled = True
            ' Code "000" is looked up through CEK_Customer to fill in the default customer, and
            ' the doctor box gets the same code.
            txtKode_C.Text = "000"
            Call CEK_Customer()
            txtKodeDokter.Text = "000"
            Call CEK_Dokter()
        End If
        Jenis_Sales = "New"
        Pending = False
        CardStatus = False
        ' This replaces the "dd MMMM yyyy" text set earlier, so the label shows Today in the
        ' default date format.
        lblDate.Text = System.DateTime.Today
        btnBrowse.Enabled = True
        If Customer_Based = True Then
            txtKode_C.Select()
        Else
            txtKodeBarang.Select()
        End If
        ' These flags can only check the boxes here; they never clear a box that was already
        ' checked.
        If Auto_Qty = True Then chkQty.CheckState = CheckState.Checked
        If Auto_Disc = True Then
            chkDisc.CheckState = CheckState.Checked
            rdoPercent.Checked = True
        End If
        txtKode_C.Enabled = True
        btnCari.Enabled = True
        btnBrowse.Enabled = True
        btnPending.Enabled = True
        txtKodeBarang.Enabled = True
        txtNamaBarang.Enabled = True
        btnCariBarang.Enabled = True
        txtQty.Enabled = True
        txtHarga.Enabled = True
        txtDisc.Enabled = True
        txtDisc2.Enabled = True

        NonBKP = 0
        With cboSalesType
            ' The list is cleared before it is refilled, so calling this again adds no duplicate
            ' sale types.
            .Items.Clear()
            .Items.Add("Resep")
            .Items.Add("UPDS")
            .Items.Add("Bebas/OTC")
        End With
        cboSalesType.Text = "UPDS"
        txtStock.Text = ""

    End Sub

#Region "Populate Combo"
    Public Sub Populate_Combo()
        Try

            cmdcboBarang = New SqlCommand
            With cmdcboBarang
                .Connection = SQL_Conn.Open
                .CommandType = CommandType.Text
                .CommandText = "Select * From Barang"
            End With
            dacboBarang = New SqlDataAdapter(cmdcboBarang)
            ' Clearing first stops a second call from adding the same Barang rows again.
            dscboBarang.Clear()
            dacboBarang.Fill(dscboBarang, "MDT_cboBarang")
            SQL_Conn.Close()


            dtcboBarang = dscboBarang.Tables("MDT_cboBarang")

            ' Both boxes use the same DataTable, so on one form they share one position and
            ' picking a code also selects its name.
            With txtKodeBarang
                .DataSource = dscboBarang.Tables("MDT_cboBarang")
                .DisplayMember = "Kode"
                .ValueMember = "Kode"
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
#End Region


#Region "Select Data"


    Sub SELECT_JualHead()
        Try
            ' After the first call dtJualHead is the dataset table itself, so this clears it
            ' before Fill adds new rows.
            dtJualHead.Clear()

            cmdJualHead = New SqlCommand
            With cmdJualHead
                .Connection = SQL_Conn.Open
                .CommandType = CommandType.Text
                .CommandText = strSQLJualHead
            End With

            daJualHead = New SqlDataAdapter(cmdJualHead)
            daJualHead.Fill(dsJualHead, "MDT_JualHead")
            dtJualHead = dsJualHead.Tables("MDT_JualHead")
            SQL_Conn.Close()

        Catch ex As Exception
            MsgBox("Program error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub

    Sub DELETE_JualHead()
        dtJualHead.Clear()

        cmdJualHead = New SqlCommand

        With cmdJualHead
            ' The connection is opened outside the Try, so an open failure is not caught here.
            ' Only ExecuteNonQuery is guarded, and the connection is closed after it whether it
            ' succeeded or not.
            .Connection = SQL_Conn.Open
            .CommandType = CommandType.Text
            .CommandText = "Delete From JualHead Where NoFaktur=@NoFaktur"
            .Parameters.AddWithValue("@NoFaktur", txtNoFak.Text)
        End With


        Try
            cmdJualHead.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

        SQL_Conn.Close()

    End Sub

    Sub SELECT_JualDetailTemp()
        Try
            ' Works like SELECT_JualHead, with strSQLJualDetailTemp as the query and
            ' MDT_JualDetailTemp as the target table.
            dtJualDetailTemp.Clear()

            cmdJualDetailTemp = New SqlCommand
            With cmdJualDetailTemp
                .Connection = SQL_Conn.Open
                .CommandType = CommandType.Text
                .CommandText = strSQLJualDetailTemp
            End With

            daJualDetailTemp = New SqlDataAdapter(cmdJualDetailTemp)
            daJualDetailTemp.Fill(dsJualDetailTemp, "MDT_JualDetailTemp")
            dtJualDetailTemp = dsJualDetailTemp.Tables("MDT_JualDetailTemp")
            SQL_Conn.Close()

        Catch ex As Exception
            MsgBox("Program error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub


#End Region

End Class
