' Event handlers for the Barang item form. They restrict numeric boxes to digits and periods, move
' focus between fields, and open the search, barcode, type, deleted-item and import forms. They
' also purge duplicate item codes in the database and pick or reset the item picture. HPP and
' tax-inclusive HPP stay in step both ways, guarded by the Source field. Each selling price stays
' in step with its margin percentage both ways, guarded by Source2. Item data is exported to CSV
' by writing a DataTable row by row, and to Excel through a template file filled by the SQL Server
' OPENROWSET call.
Imports System.Data
Imports System.Data.SqlClient
Imports System.IO

Partial Public Class Barang
    Inherits DevComponents.DotNetBar.Office2007Form

    Friend WithEvents txtHarga As System.Windows.Forms.TextBox
    Friend WithEvents txtHarga_G As System.Windows.Forms.TextBox
    Friend WithEvents txtHPP As System.Windows.Forms.TextBox
    Friend WithEvents txtKodeBrg As System.Windows.Forms.TextBox
    Friend WithEvents btnSimpan As System.Windows.Forms.Button
    Friend WithEvents chkStocked As System.Windows.Forms.CheckBox
    Friend WithEvents btnCari As System.Windows.Forms.Button
    Friend WithEvents txtStock_A As System.Windows.Forms.TextBox
    Friend WithEvents PicGambar As System.Windows.Forms.PictureBox
    Friend WithEvents LblLokasiGambar As System.Windows.Forms.Label
    Friend WithEvents OFDAmbil_Gambar As System.Windows.Forms.OpenFileDialog
    Friend WithEvents txtKodeJenis As System.Windows.Forms.ComboBox
    Friend WithEvents btnExport As System.Windows.Forms.Button
    Friend WithEvents ExportFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents txtHPPIncl As System.Windows.Forms.TextBox
    Friend WithEvents txtIndikasi As System.Windows.Forms.TextBox
    Friend WithEvents CSVFile As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ContextMenuImport As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents txtMarginHGS As System.Windows.Forms.TextBox
    Friend WithEvents txtMarginHG As System.Windows.Forms.TextBox
    Friend WithEvents txtMarginH As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Form-level Harga and HPP are shadowed by the same-named locals declared inside the price and
    ''' margin handlers, which use only those locals.
    ''' </summary>
    Dim Status As String
    Dim HPP As Double
    Dim Harga, Harga_G As Integer
    ''' <summary>
    ''' Names the price or margin box that last got focus, or "Cek". The price and margin
    ''' TextChanged handlers read it so that only the box being typed in drives the other.
    ''' </summary>
    Dim Source2 As String
    ''' <summary>
    ''' InStr returns 0 when the typed character is not a digit or a period, and Asc 8 is Backspace.
    ''' Any other key is cancelled by blanking KeyChar, so only digits, periods and Backspace reach
    ''' the box. Because periods are accepted, decimal values can be typed.
    ''' </summary>
    Private Sub txtHarga_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtHarga.KeyPress
        If InStr("0123456789.", e.KeyChar) = 0 And Asc(e.KeyChar) <> 8 Then
            e.KeyChar = ""
        End If
    End Sub

    ''' <summary>
    ''' Same digit, period and Backspace filter, for the grosir price box.
    ''' </summary>
    Private Sub txtHarga_G_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtHarga_G.KeyPress
        If InStr("0123456789.", e.KeyChar) = 0 And Asc(e.KeyChar) <> 8 Then
            e.KeyChar = ""
        End If
    End Sub

    ''' <summary>
    ''' Same filter for the discount box.
    ''' </summary>
    Private Sub txtDisc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDisc.KeyPress
        If InStr("0123456789.", e.KeyChar) = 0 And Asc(e.KeyChar) <> 8 Then
            e.KeyChar = ""
        End If
    End Sub

    ''' <summary>
    ''' Same filter for the initial stock box.
    ''' </summary>
    Private Sub txtStock_A_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtStock_A.KeyPress
        If InStr("0123456789.", e.KeyChar) = 0 And Asc(e.KeyChar) <> 8 Then
            e.KeyChar = ""
        End If
    End Sub

    ''' <summary>
    ''' Same filter for the minimum stock box.
    ''' </summary>
    Private Sub txtMinimum_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMinimum.KeyPress
        If InStr("0123456789.", e.KeyChar) = 0 And Asc(e.KeyChar) <> 8 Then
            e.KeyChar = ""
        End If
    End Sub

    Private Sub btnAllBarcode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAllBarcode.Click
        ' Opens the shared Barcode form inside the MDI parent in "All" mode, so barcodes are not
        ' limited to the current item.
        With Barcode
            .MdiParent = MDI_Parent
            .BarcodeStatus = "All"
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub btnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCari.Click
        ' The "Barang" status tells the shared search form which caller to fill in when a result
        ' is picked.
        With Find_Barang
            .Status = "Barang"
            .Show()
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' Runs only after the user confirms, because every copy of a duplicated code is moved out of
    ''' Barang.
    ''' </summary>
    Private Sub btnRemoveDuplicate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveDuplicate.Click
        Msg = MsgBox("Proses Ini Akan Membutuhkan Sedikit Waktu. Anda Yakin Akan Menjalankan Perintah Ini?", MsgBoxStyle.YesNo)
        If Msg = MsgBoxResult.Yes Then
            Dim cmd As New SqlCommand
            With cmd
                .Connection = SQL_Conn.Open
                Try
                    Application.DoEvents()
                    ' Barang_Duplicate is emptied and rebuilt, so it holds one row per Kode
                    ' occurring more than once, with that Kode's row count. If this step fails the
                    ' Sub exits, so the purge loop never runs against a stale list.
                    .CommandText = "DELETE FROM Barang_Duplicate"
                    .ExecuteNonQuery()
                    .CommandText = "INSERT INTO Barang_Duplicate SELECT Kode,Count(*) FROM Barang GROUP BY Kode HAVING Count(*) > 1"
                    .ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical)
                    Exit Sub
                End Try
            End With
            Dim i As Integer
            Try
                cmdDuplicate = New SqlCommand
                With cmdDuplicate
                    .Connection = SQL_Conn.Open
                    .CommandType = CommandType.Text
                    .CommandText = "SELECT * From Barang_Duplicate"
                End With
                daDuplicate = New SqlDataAdapter(cmdDuplicate)
                ' Clearing the dataset first keeps rows from an earlier run out of MDT_Duplicate.
                dsDuplicate.Clear()
                daDuplicate.Fill(dsDuplicate, "MDT_Duplicate")
                dtDuplicate = dsDuplicate.Tables("MDT_Duplicate")
                i = 0
                ' For each duplicated Kode, every matching row is first copied into Barang_Deleted
                ' and then deleted from Barang. The copy must precede the delete or the rows would
                ' be lost. DoEvents keeps the window responsive during long purges.
                For Each r As DataRow In dtDuplicate.Rows
                    Application.DoEvents()
                    With cmd
                        .Connection = SQL_Conn.Open
                        .Parameters.Clear()
                        .Parameters.AddWithValue("@Kode", r(0))
                        .CommandText = "INSERT INTO Barang_Deleted SELECT * FROM Barang WHERE Kode=@Kode"
                        .ExecuteNonQuery()
                        .CommandText = "DELETE FROM Barang Where Kode=@Kode"
                        .ExecuteNonQuery()
                        ' r(1) is the row count stored for this Kode, so i totals rows removed.
                        ' Example: code A three times and code B twice gives 5.
                        i = i + r(1)
                    End With
                Next
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical)
            End Try
            ' Runs after the Catch as well, so after an error it reports the rows counted before
            ' the failure.
            MsgBox("Sukses Membersihkan " & i & " Entri Duplikat", MsgBoxStyle.Information)
        End If
    End Sub

    ''' <summary>
    ''' Reloads the initial stock for the newly chosen location, then puts the cursor in the stock
    ''' box for editing.
    ''' </summary>
    Private Sub cboLocation_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboLocation.SelectedIndexChanged
        CEK_Stock_Awal()
        txtStock_A.Select()
    End Sub
    
    Private Sub btnUpdateStock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdateStock.Click
        UPDATE_Stock_Awal()
    End Sub

    ''' <summary>
    ''' Resets the form for a new entry. FIRST_LOAD runs before the code box is enabled and the
    ''' fields are cleared, and the save button is relabelled and disabled.
    ''' </summary>
    Private Sub btnBaru_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBaru.Click
        FIRST_LOAD()
        txtKodeBrg.Enabled = True
        CLEAR_TEXT()
        btnSimpan.Text = "Simpan"
        btnSimpan.Enabled = False
    End Sub

    Private Sub CariToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        btnCari.PerformClick()
    End Sub

    Private Sub btnDeleted_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleted.Click
        With Barang_Deleted
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' Nothing is checked while no type is chosen. If the type equals the Jasa setting, the tick is
    ''' reverted. The reverting assignment raises this handler again, but with Checked False it
    ''' changes nothing.
    ''' </summary>
    Private Sub chkStocked_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkStocked.CheckedChanged
        If txtKodeJenis.Text = "" Then Exit Sub
        If chkStocked.Checked = True And txtKodeJenis.Text = My.Settings.Jasa Then
            MsgBox("Jasa Tidak Bisa Di Stock", MsgBoxStyle.Information)
            chkStocked.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Enter in the initial stock box jumps straight to the save button.
    ''' </summary>
    Private Sub txtStock_A_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtStock_A.KeyDown
        If e.KeyCode = Keys.Enter Then
            btnSimpan.Select()
        End If
    End Sub

    Private Sub txtStock_A_KeyPress1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtStock_A.KeyPress
        If InStr("0123456789.", e.KeyChar) = 0 And Asc(e.KeyChar) <> 8 Then
            e.KeyChar = ""
        End If
    End Sub

    ''' <summary>
    ''' The dialog result is not checked. A cancelled first pick leaves FileName empty and changes
    ''' nothing, while a later cancel keeps the previous file's name. The label keeps the chosen
    ''' image path alongside the preview.
    ''' </summary>
    Private Sub AmbilGambarBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AmbilGambarBtn.Click
        OFDAmbil_Gambar.Filter = "Image File (*.jpg;*.jpeg;*.bmp;*.png)|*.jpg;*.jpeg;*.bmp;*.png"
        OFDAmbil_Gambar.RestoreDirectory = True
        OFDAmbil_Gambar.ShowDialog()
        If OFDAmbil_Gambar.FileName = "" Then
            Exit Sub
        Else
            PicGambar.SizeMode = PictureBoxSizeMode.StretchImage
            PicGambar.ImageLocation = OFDAmbil_Gambar.FileName
            LblLokasiGambar.Text = OFDAmbil_Gambar.FileName
        End If
    End Sub

    Private Sub HapusGambarBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HapusGambarBtn.Click
        ' Points both the label and the preview at the default Gambar.png under the application's
        ' Gambar folder.
        LblLokasiGambar.Text = "" & Application.StartupPath & "\Gambar\Gambar.png"
        PicGambar.ImageLocation = LblLokasiGambar.Text
    End Sub

    ''' <summary>
    ''' Opens the type form in input mode inside the MDI parent.
    ''' </summary>
    Private Sub btnJenis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJenis.Click
        With Jenis
            .Status = "Input Jenis"
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' Source records which HPP box last got focus ("HPP" or "HPP Incl"), so only that box's
    ''' TextChanged drives the other.
    ''' </summary>
    Dim Source As String
    ''' <summary>
    ''' Multiplier that converts HPP to its tax-inclusive value and back.
    ''' </summary>
    Dim PPN_Val As Double

    ''' <summary>
    ''' When the user types in HPP, the inclusive box is recomputed. Its TextChanged then exits
    ''' because Source is "HPP", which stops a feedback loop. Example with PPN_Val 1.1: HPP 10,000
    ''' gives 11,000. An empty HPP sets the inclusive box to 0.
    ''' </summary>
    Private Sub txtHPP_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtHPP.TextChanged
        If Source = "HPP Incl" Then Exit Sub
        If txtHPP.Text = "" Then
            txtHPPIncl.Text = Format(0, "###,##0")
        Else
            Dim Temp As Double = CDbl(txtHPP.Text) * PPN_Val 'Tambahkan Pajak
            txtHPPIncl.Text = Format(CDec(Temp), "###,##0")
        End If
    End Sub

    ''' <summary>
    ''' Mirror of the HPP handler. Dividing by PPN_Val strips the tax, so 11,000 with PPN_Val 1.1
    ''' gives 10,000. Source "HPP" blocks the echo from that handler.
    ''' </summary>
    Private Sub txtHPPIncl_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtHPPIncl.TextChanged
        If Source = "HPP" Then Exit Sub
        If txtHPPIncl.Text = "" Then
            txtHPP.Text = Format(0, "###,##0")
        Else
            Dim Temp As Double = CDbl(txtHPPIncl.Text) / PPN_Val 'Hilangkan Pajak
            txtHPP.Text = Format(CDec(Temp), "###,##0")
        End If
    End Sub
    Private Sub txtHPP_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHPP.GotFocus
        Source = "HPP"
    End Sub

    Private Sub txtHPPIncl_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHPPIncl.GotFocus
        Source = "HPP Incl"
    End Sub

    ''' <summary>
    ''' Enter moves on to the type box only when Indikasi is not empty.
    ''' </summary>
    Private Sub txtIndikasi_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIndikasi.KeyDown
        If e.KeyCode = Keys.Enter And txtIndikasi.Text <> "" Then
            txtKodeJenis.Select()
        End If
    End Sub

    ''' <summary>
    ''' The chosen file is replaced by a copy of the Exported.xls template from the startup folder.
    ''' CopyFile here does not overwrite, so an existing target is deleted first. SQL Server then
    ''' inserts every Barang row into the template's Barang sheet through OPENROWSET with the Jet
    ''' provider. The path is opened by the database server, so it must be reachable from there.
    ''' Single quotes are doubled because the path sits inside a SQL string literal.
    ''' </summary>
    Private Sub ExportToExcelToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportToExcelToolStripMenuItem.Click
        ExportFileDialog.FileName = "Exported.xls"
        If ExportFileDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            If My.Computer.FileSystem.FileExists("" & ExportFileDialog.FileName & "") Then
                My.Computer.FileSystem.DeleteFile("" & ExportFileDialog.FileName & "")
            End If
            My.Computer.FileSystem.CopyFile("" & Application.StartupPath & "\Exported\Exported.xls", "" & ExportFileDialog.FileName & "")
            Dim cmd As New SqlCommand
            With cmd
                Try
                    .Connection = SQL_Conn.Open
                    .CommandText = "insert into OPENROWSET('Microsoft.Jet.OLEDB.4.0','Excel 8.0;Database=" & Replace(ExportFileDialog.FileName, "'", "''") & ";','SELECT * FROM [Barang$]') select * from Barang"
                    .ExecuteNonQuery()
                    MsgBox("Export Sukses", MsgBoxStyle.Information)
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical)
                End Try
            End With
        End If
    End Sub

    ''' <summary>
    ''' Commas in Nama and Indikasi are replaced by periods in the Barang table itself before
    ''' exporting, because CreateCSVFile writes values unquoted. A failed update only shows its
    ''' message, and the export continues.
    ''' </summary>
    Private Sub ExportToCSVToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportToCSVToolStripMenuItem.Click
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .CommandText = "UPDATE Barang SET Nama=REPLACE(Nama, ',', '.'),Indikasi=REPLACE(Indikasi, ',', '.');"
        End With
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        ' SELECT_Exported runs before dtExported is read, so the table reflects the comma
        ' replacement.
        SELECT_Exported()
        Dim dtExport As DataTable = dtExported
        If CSVFile.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Try
                CreateCSVFile(dtExport, System.IO.Path.GetDirectoryName(CSVFile.FileName) & System.IO.Path.GetFileName(CSVFile.FileName))
                MsgBox("Export Sukses", MsgBoxStyle.Information)
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Writes dt as comma-separated text, overwriting any existing file. The path written is
    ''' CSVFile.FileName, whatever strFilePath was passed in. The header is each DataColumn's
    ''' ToString, which gives its name. Nulls become empty fields and nothing is quoted, so a row A,
    ''' null, 5 becomes "A,,5".
    ''' </summary>
    Public Sub CreateCSVFile(ByVal dt As DataTable, ByVal strFilePath As String)
        strFilePath = CSVFile.FileName
        Dim sw As New StreamWriter(strFilePath, False)
        Dim iColCount As Integer = dt.Columns.Count
        For i As Integer = 0 To iColCount - 1
            sw.Write(dt.Columns(i))
            If i < iColCount - 1 Then
                sw.Write(",")
            End If
        Next
        sw.Write(sw.NewLine)
        For Each dr As DataRow In dt.Rows
            For i As Integer = 0 To iColCount - 1
                If Not Convert.IsDBNull(dr(i)) Then
                    sw.Write(dr(i).ToString)
                End If
                If i < iColCount - 1 Then
                    sw.Write(",")
                End If
            Next
            sw.Write(sw.NewLine)
        Next
        sw.Close()
    End Sub

    Private Sub btnImport_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnImport.MouseClick
        ' Opens the import menu at the click coordinates, positioned relative to btnExport.
        ContextMenuImport.Show(btnExport, e.Location)
    End Sub

    Private Sub ImportFromExcelToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportFromExcelToolStripMenuItem.Click
        ' Methode is set before the modal ShowDialog so the dialog knows which file format to
        ' read.
        With Dialog_Import
            .Methode = "Excel"
            .ShowDialog()
        End With
    End Sub

    Private Sub ImportFromCSVToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportFromCSVToolStripMenuItem.Click
        With Dialog_Import
            .Methode = "CSV"
            .ShowDialog()
        End With
    End Sub

    ''' <summary>
    ''' Runs both exports in sequence, CSV and then Excel. Each dialog can be cancelled on its own,
    ''' while the comma replacement in Barang always runs first. The Excel part repeats the template
    ''' copy and OPENROWSET insert of the menu version.
    ''' </summary>
    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .CommandText = "UPDATE Barang SET Nama=REPLACE(Nama, ',', '.'),Indikasi=REPLACE(Indikasi, ',', '.');"
        End With
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        CSVFile.FileName = "Exported.csv"
        SELECT_Exported()
        Dim dtExport As DataTable = dtExported
        If CSVFile.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Try
                CreateCSVFile(dtExport, System.IO.Path.GetDirectoryName(CSVFile.FileName) & System.IO.Path.GetFileName(CSVFile.FileName))
                MsgBox("Export Sukses", MsgBoxStyle.Information)
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical)
            End Try
        End If
        ExportFileDialog.FileName = "Exported.xls"
        If ExportFileDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            If My.Computer.FileSystem.FileExists("" & ExportFileDialog.FileName & "") Then
                My.Computer.FileSystem.DeleteFile("" & ExportFileDialog.FileName & "")
            End If
            My.Computer.FileSystem.CopyFile("" & Application.StartupPath & "\Exported\Exported.xls", "" & ExportFileDialog.FileName & "")
            Dim cmd2 As New SqlCommand
            With cmd2
                Try
                    .Connection = SQL_Conn.Open
                    .CommandText = "insert into OPENROWSET('Microsoft.Jet.OLEDB.4.0','Excel 8.0;Database=" & Replace(ExportFileDialog.FileName, "'", "''") & ";','SELECT * FROM [Barang$]') select * from Barang"
                    .ExecuteNonQuery()
                    MsgBox("Export Sukses", MsgBoxStyle.Information)
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical)
                End Try
            End With
        End If
    End Sub

    ''' <summary>
    ''' Marks the retail price as the driving box, so its changes recompute the retail margin.
    ''' </summary>
    Private Sub txtHarga_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHarga.GotFocus
        Source2 = "Harga"
    End Sub

    ''' <summary>
    ''' Margin is the markup over HPP in percent. Example: HPP 8,000 and Harga 10,000 give (10,000 -
    ''' 8,000) / 8,000 × 100 = 25. An empty or non-positive HPP sets the margin to 0 and avoids
    ''' dividing by zero. The "Cek" state also lets code elsewhere trigger a recompute.
    ''' </summary>
    Private Sub txtHarga_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtHarga.TextChanged
        If Source2 = "Harga" Or Source2 = "Cek" Then
            If txtHPP.Text = "" OrElse CDbl(txtHPP.Text) <= 0 Then
                txtMarginH.Text = 0
                Exit Sub
            End If
            If txtHarga.Text = "" Then Exit Sub
            Dim HPP As Double = CDbl(txtHPP.Text)
            Dim Harga As Double = CDbl(txtHarga.Text)
            txtMarginH.Text = ((Harga - HPP) / HPP) * 100
            txtMarginH.Text = Format(CDec(txtMarginH.Text), "###,##0.#0")
        End If
    End Sub

    ''' <summary>
    ''' With focus here, txtHarga_TextChanged ignores the price change this box's handler writes
    ''' back.
    ''' </summary>
    Private Sub txtMarginH_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMarginH.GotFocus
        Source2 = "MarginH"
    End Sub

    ''' <summary>
    ''' Enter, with a value present, moves to the grosir margin, and the Left arrow returns to the
    ''' retail price.
    ''' </summary>
    Private Sub txtMarginH_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMarginH.KeyDown
        If e.KeyCode = Keys.Enter And txtMarginH.Text <> "" Then
            txtMarginHG.Select()
        ElseIf e.KeyCode = Keys.Left Then
            txtHarga.Select()
        End If
    End Sub

    Private Sub txtMarginH_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMarginH.KeyPress
        If InStr("0123456789.", e.KeyChar) = 0 And Asc(e.KeyChar) <> 8 Then
            e.KeyChar = ""
        End If
    End Sub

    ''' <summary>
    ''' Inverse of the margin formula: price = HPP + margin% × HPP. Example: HPP 8,000 and 25 give
    ''' 10,000, formatted as "10,000". An empty margin sets the price to 0, and a missing or
    ''' non-positive HPP leaves the price untouched.
    ''' </summary>
    Private Sub txtMarginH_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMarginH.TextChanged
        If Source2 <> "MarginH" Then Exit Sub
        If txtHPP.Text = "" OrElse CDbl(txtHPP.Text) <= 0 Then
            Exit Sub
        End If
        If txtMarginH.Text = "" Then
            txtHarga.Text = 0
        Else
            Dim HPP As Double = CDbl(txtHPP.Text)
            Dim PercentageHPP As Double = CDbl(txtMarginH.Text)
            txtHarga.Text = HPP + ((PercentageHPP / 100) * HPP)
            txtHarga.Text = Format(CDec(txtHarga.Text), "###,##0")
        End If
    End Sub

    ''' <summary>
    ''' Marks the grosir price as driver for the grosir margin.
    ''' </summary>
    Private Sub txtHarga_G_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHarga_G.GotFocus
        Source2 = "Harga_G"
    End Sub

    ''' <summary>
    ''' Same markup calculation as the retail price, using Harga_G and writing the grosir margin.
    ''' </summary>
    Private Sub txtHarga_G_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtHarga_G.TextChanged
        If Source2 = "Harga_G" Or Source2 = "Cek" Then
            If txtHPP.Text = "" OrElse CDbl(txtHPP.Text) <= 0 Then
                txtMarginHG.Text = 0
                Exit Sub
            End If
            If txtHarga_G.Text = "" Then Exit Sub
            Dim HPP As Double = CDbl(txtHPP.Text)
            Dim Harga_G As Double = CDbl(txtHarga_G.Text)
            txtMarginHG.Text = ((Harga_G - HPP) / HPP) * 100
            txtMarginHG.Text = Format(CDec(txtMarginHG.Text), "###,##0.#0")
        End If
    End Sub
    
    ''' <summary>
    ''' With focus here, the grosir price handler ignores the price written back from this margin.
    ''' </summary>
    Private Sub txtMarginHG_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMarginHG.GotFocus
        Source2 = "MarginHG"
    End Sub
    
    ''' <summary>
    ''' Enter moves on to the third margin box, and the Left arrow returns to the grosir price.
    ''' </summary>
    Private Sub txtMarginHG_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMarginHG.KeyDown
        If e.KeyCode = Keys.Enter And txtMarginHG.Text <> "" Then
            txtMarginHGS.Select()
        ElseIf e.KeyCode = Keys.Left Then
            txtHarga_G.Select()
        End If
    End Sub

    Private Sub txtMarginHG_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMarginHG.KeyPress
        If InStr("0123456789.", e.KeyChar) = 0 And Asc(e.KeyChar) <> 8 Then
            e.KeyChar = ""
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the grosir price from HPP and the grosir margin, using the same formula and
    ''' empty-input rules as the retail margin.
    ''' </summary>
    Private Sub txtMarginHG_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMarginHG.TextChanged
        If Source2 <> "MarginHG" Then Exit Sub
        If txtHPP.Text = "" OrElse CDbl(txtHPP.Text) <= 0 Then
            Exit Sub
        End If
        If txtMarginHG.Text = "" Then
            txtHarga_G.Text = 0
        Else
            Dim HPP As Double = CDbl(txtHPP.Text)
            Dim PercentageHPP As Double = CDbl(txtMarginHG.Text)
            txtHarga_G.Text = HPP + ((PercentageHPP / 100) * HPP)
            txtHarga_G.Text = Format(CDec(txtHarga_G.Text), "###,##0")
        End If
    End Sub

    ''' <summary>
    ''' A value matching neither "Harga" nor "Harga_G" keeps both retail and grosir price handlers
    ''' from recomputing while this box has focus.
    ''' </summary>
    Private Sub txtHarga_GS_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHarga_GS.GotFocus
        Source2 = "Harga_GS"
    End Sub
End Class
