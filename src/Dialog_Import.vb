' Loads rows into the Barang table from an Excel workbook or a CSV file that the user picks. They
' are either appended or, after a confirmation, replace every existing row. The public Methode
' field picks the source. "Excel" sends an OPENROWSET query that SQL Server runs itself. Any other
' value bulk-loads the CSV into the Barang_Temp staging table and then copies it into Barang. The
' Load handler sets append mode as the default and applies the configured DotNetBar style with a
' matching background colour.
Imports System.Data.SqlClient
Imports System.IO
Imports DevComponents.DotNetBar

Public Class Dialog_Import
    ''' <summary>
    ''' Set by the caller before the dialog is shown. Only the exact string "Excel" selects the
    ''' Excel branch, so any other value, including Nothing, leads to the CSV branch.
    ''' </summary>
    Public Methode As String
    ''' <summary>
    ''' Four paths: source (Excel or CSV) by mode (replace or add). Replace asks for confirmation
    ''' before the file dialog opens, so declining or cancelling changes nothing.
    ''' </summary>
    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
        If Methode = "Excel" Then
            If rdoReplace.Checked Then
                Msg = MsgBox("Perhatian. Semua Data Barang Yang Ada Saat Ini Akan Dihapus dan Digantikan dengan Data Barang yang akan diimport. Lanjutkan?", MsgBoxStyle.Critical + MsgBoxStyle.YesNo)
                If Msg = vbYes Then
                    If ImportFileDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                        ' Declared outside the Try so the Catch can roll back. It stays Nothing if
                        ' opening the connection throws.
                        Dim trans As SqlTransaction = Nothing
                        Try
                            Dim cmd As New SqlCommand With {.Connection = SQL_Conn.Open}
                            trans = cmd.Connection.BeginTransaction()
                            cmd.Transaction = trans
                            ' The DELETE and the INSERT share one transaction, so if the workbook
                            ' can't be read, the rollback restores the deleted rows.
                            cmd.CommandText = "DELETE FROM Barang"
                            cmd.ExecuteNonQuery()
                            ' OPENROWSET is executed by SQL Server, so the path must be reachable
                            ' from the server. The path sits inside a SQL literal, so its single
                            ' quotes are doubled: C:\x\it's.xls becomes C:\x\it''s.xls. HDR=YES
                            ' takes the first sheet row as column names. The sheet must be named
                            ' Barang, and SELECT * needs its columns to match Barang's count and
                            ' order.
                            cmd.CommandText = "Insert into Barang Select * " & _
                                              "FROM OPENROWSET('Microsoft.Jet.OLEDB.4.0','Excel 8.0;Database=" & Replace(ImportFileDialog.FileName, "'", "''") & ";HDR=YES', 'SELECT * FROM [Barang$]')"
                            cmd.ExecuteNonQuery()
                            trans.Commit()
                            cmd = Nothing
                            MsgBox("Import Sukses", MsgBoxStyle.Information)
                        Catch ex As Exception
                            ' A transaction's Connection becomes Nothing once it has been
                            ' committed or rolled back, so this skips Rollback when Commit already
                            ' finished.
                            If trans IsNot Nothing AndAlso trans.Connection IsNot Nothing Then trans.Rollback()
                            MsgBox(ex.Message, MsgBoxStyle.Critical)
                        End Try
                    End If
                End If
            Else
                If ImportFileDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    Try
                        Dim cmd As New SqlCommand With {.Connection = SQL_Conn.Open}
                        ' A single statement, so no transaction is opened here.
                        cmd.CommandText = "Insert into Barang Select * " & _
                                          "FROM OPENROWSET('Microsoft.Jet.OLEDB.4.0','Excel 8.0;Database=" & Replace(ImportFileDialog.FileName, "'", "''") & ";HDR=YES', 'SELECT * FROM [Barang$]')"
                        cmd.ExecuteNonQuery()
                        cmd = Nothing
                        MsgBox("Import Sukses", MsgBoxStyle.Information)
                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Critical)
                    End Try
                End If
            End If
        Else
            If rdoReplace.Checked Then
                Msg = MsgBox("Perhatian. Semua Data Barang Yang Ada Saat Ini Akan Dihapus dan Digantikan dengan Data Barang yang akan diimport. Lanjutkan?", MsgBoxStyle.Critical + MsgBoxStyle.YesNo)
                If Msg = vbYes Then
                    If CSVImport.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                        Try
                            Dim cmd As New SqlCommand With {.Connection = SQL_Conn.Open}
                            ' The staging table is emptied first so rows from an earlier import
                            ' aren't copied into Barang again.
                            cmd.CommandText = "DELETE FROM Barang_Temp"
                            cmd.ExecuteNonQuery()
                            cmd = Nothing
                        Catch ex As Exception
                            MsgBox(ex.Message, MsgBoxStyle.Critical)
                            Exit Sub
                        End Try
                        ' Each step has its own Try, and an error in any step ends the import
                        ' after it is shown.
                        Try
                            Dim cmd As New SqlCommand With {.Connection = SQL_Conn.Open}
                            ' The path is rebuilt from the directory and SafeFileName, each with
                            ' quotes doubled: C:\data\it's.csv becomes 'C:\data\it''s.csv'. BULK
                            ' INSERT reads the file on the server. FIRSTROW = 2 skips the header
                            ' line, and KEEPNULLS stores empty fields as NULL rather than column
                            ' defaults.
                            cmd.CommandText = "BULK INSERT Barang_Temp FROM '" & Replace(Path.GetDirectoryName(CSVImport.FileName), "'", "''") & "\" & Replace(CSVImport.SafeFileName, "'", "''") & "' WITH (FIRSTROW = 2, FIELDTERMINATOR = ',',  ROWTERMINATOR = '\n',KEEPNULLS)"
                            cmd.ExecuteNonQuery()
                            cmd = Nothing
                        Catch ex As Exception
                            MsgBox(ex.Message, MsgBoxStyle.Critical)
                            Exit Sub
                        End Try
                        Try
                            Dim cmd As New SqlCommand With {.Connection = SQL_Conn.Open}
                            ' Barang is cleared only after the file has loaded into staging, so a
                            ' CSV that fails to load leaves the current rows in place.
                            cmd.CommandText = "DELETE FROM Barang"
                            cmd.ExecuteNonQuery()
                            cmd = Nothing
                        Catch ex As Exception
                            MsgBox(ex.Message, MsgBoxStyle.Critical)
                            Exit Sub
                        End Try
                        Try
                            Dim cmd As New SqlCommand With {.Connection = SQL_Conn.Open}
                            ' SELECT * needs Barang_Temp to have the same columns in the same
                            ' order as Barang.
                            cmd.CommandText = "INSERT INTO Barang SELECT * FROM Barang_Temp"
                            cmd.ExecuteNonQuery()
                            cmd = Nothing
                        Catch ex As Exception
                            MsgBox(ex.Message, MsgBoxStyle.Critical)
                            Exit Sub
                        End Try
                        MsgBox("Import Sukses", MsgBoxStyle.Information)
                    End If
                End If
            Else
                ' Same staging sequence as the replace branch but without clearing Barang, so the
                ' file's rows are added to the existing ones.
                If CSVImport.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    Try
                        Dim cmd As New SqlCommand With {.Connection = SQL_Conn.Open}
                        cmd.CommandText = "DELETE FROM Barang_Temp"
                        cmd.ExecuteNonQuery()
                        cmd = Nothing
                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Critical)
                        Exit Sub
                    End Try
                    Try
                        Dim cmd As New SqlCommand With {.Connection = SQL_Conn.Open}
                        cmd.CommandText = "BULK INSERT Barang_Temp FROM '" & Replace(Path.GetDirectoryName(CSVImport.FileName), "'", "''") & "\" & Replace(CSVImport.SafeFileName, "'", "''") & "' WITH (FIRSTROW = 2, FIELDTERMINATOR = ',',  ROWTERMINATOR = '\n',KEEPNULLS)"
                        cmd.ExecuteNonQuery()
                        cmd = Nothing
                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Critical)
                        Exit Sub
                    End Try
                    Try
                        Dim cmd As New SqlCommand With {.Connection = SQL_Conn.Open}
                        cmd.CommandText = "INSERT INTO Barang SELECT * FROM Barang_Temp"
                        cmd.ExecuteNonQuery()
                        cmd = Nothing
                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Critical)
                        Exit Sub
                    End Try
                    MsgBox("Import Sukses", MsgBoxStyle.Information)
                End If
            End If
        End If
    End Sub

    Private Sub Dialog_Import_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Append is the default, so replacing needs an explicit choice each time the dialog opens.
        rdoAdd.Checked = True
        StyleManager.ManagerStyle = My.Settings.Style
        Icon = My.Resources.Apotek

        ' Each style is tested separately. A style not listed here keeps the background colour set
        ' in the designer.
        If My.Settings.Style = eStyle.Office2007Blue Then
            BackColor = Color.FromArgb(194, 217, 247)
        End If
        If My.Settings.Style = eStyle.Office2007Silver Then
            BackColor = Color.FromArgb(202, 205, 214)
        End If
        If My.Settings.Style = eStyle.Office2007Black Then
            BackColor = Color.FromArgb(125, 125, 125)
        End If
        If My.Settings.Style = eStyle.Office2007VistaGlass Then
            BackColor = Color.FromArgb(238, 243, 250)
        End If
        If My.Settings.Style = eStyle.Office2010Silver Then
            BackColor = Color.WhiteSmoke
        End If
        If My.Settings.Style = eStyle.Office2010Blue Then
            BackColor = Color.FromArgb(207, 221, 238)
        End If
        If My.Settings.Style = eStyle.Office2010Black Then
            BackColor = Color.FromArgb(211, 211, 211)
        End If
        If My.Settings.Style = eStyle.Windows7Blue Then
            BackColor = Color.WhiteSmoke
        End If
        If My.Settings.Style = eStyle.VisualStudio2010Blue Then
            BackColor = Color.FromArgb(208, 215, 226)
        End If
        If My.Settings.Style = eStyle.Metro Then
            BackColor = Color.White
        End If
    End Sub
End Class
