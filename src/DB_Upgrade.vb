' Upgrades the application's SQL Server schema from a form. StartButton_Click asks the user to
' confirm, clears the log and the shared error count, then calls the table, column, view, version
' and copy steps in a fixed order, adding 10 to the progress bar after each. Each step runs SQL on
' a command whose connection comes from Public_Var.SQL_Conn.Open(), and some steps read their
' statement text from .sql files in a "DB Upgrade" folder beside the executable. Most failures are
' appended to Log.txt and added to ErrorCount, which picks the closing message. The log is then
' shown in RT2.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Environment

<ComClass()> Public Class DB_Upgrade
    Dim con As SqlConnection
    Dim cmd As SqlCommand
    ''' <summary>
    ''' Log path beside the executable. Every step appends its failures here, and StartButton_Click
    ''' deletes the file at the start of each run.
    ''' </summary>
    Dim FileName As String = "" & Application.StartupPath & "\Log.txt"
    ''' <summary>
    ''' Folder holding the .sql scripts, with a trailing backslash, so a script name can be appended
    ''' directly.
    ''' </summary>
    Dim SQLFile As String = "" & Application.StartupPath & "\DB Upgrade\"
    ''' <summary>
    ''' Shared across all the step methods and reset to 0 only in StartButton_Click. After the last
    ''' step, its value chooses between the success message and the message that reports the error
    ''' count.
    ''' </summary>
    Dim ErrorCount As Integer
    ''' <summary>
    ''' Replaces Barang_Temp by dropping it and then running dbo.Barang_Temp.sql from the script
    ''' folder.
    ''' </summary>
    <ComVisible(False)> Public Sub CREATE_TABLE()
        Try
            Dim SqlCmd As New SqlCommand
            With SqlCmd
                Try
                    .Connection = Public_Var.SQL_Conn.Open()
                    ' A failed drop, such as when the table does not exist yet, is logged but not
                    ' counted. The create step below still runs.
                    .CommandText = "DROP TABLE [dbo].[Barang_Temp]"
                    .ExecuteNonQuery()
                Catch ex As Exception
                    File.AppendAllText(FileName, String.Format("{0}{1}", NewLine, "  -" & ex.Message))
                End Try
                Try
                    .Connection = Public_Var.SQL_Conn.Open()
                    ' The whole script file is sent as one command. A failure here, such as a
                    ' missing file or an object that already exists, is counted.
                    .CommandText = File.ReadAllText("" & SQLFile & "dbo.Barang_Temp.sql")
                    .ExecuteNonQuery()
                Catch ex As Exception
                    ErrorCount = ErrorCount + 1
                    File.AppendAllText(FileName, String.Format("{0}{1}", NewLine, "  -" & ex.Message))
                End Try
            End With
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The COL_LENGTH guards make the column additions safe to repeat. A column that is already
    ''' there is skipped without an error. The No_Trx changes further down have no guard and run on
    ''' every upgrade.
    ''' </summary>
    Public Sub UPDATE_TABLE()
        ' Each statement has its own Try, so a failure is logged and counted and the later
        ' statements still run.
        Try
            'Tab Pembelian Setelah Stok Opname
            Dim SqlCmd As New SqlCommand
            With SqlCmd
                .Connection = Public_Var.SQL_Conn.Open()
                'Tab Setelah Period
                Try
                    ' COL_LENGTH returns NULL when the table or the column is missing. If
                    ' BeliHead_AfterPeriod itself is missing, the ALTER runs and fails, and that
                    ' failure is counted.
                    .CommandText = "IF COL_LENGTH('BeliHead_AfterPeriod', 'Disc_Akhir') IS NULL ALTER TABLE BeliHead_AfterPeriod ADD [Disc_Akhir] Numeric(18,2)"
                    .ExecuteNonQuery()
                Catch ex As Exception
                    ErrorCount = ErrorCount + 1
                    File.AppendAllText(FileName, String.Format("{0}{1}", NewLine, "  -" & ex.Message))
                End Try
                Try
                    .CommandText = "IF COL_LENGTH('BeliHead_AfterPeriod', 'PPN') IS NULL ALTER TABLE BeliHead_AfterPeriod ADD [PPN] Nvarchar(50)"
                    .ExecuteNonQuery()
                Catch ex As Exception
                    ErrorCount = ErrorCount + 1
                    File.AppendAllText(FileName, String.Format("{0}{1}", NewLine, "  -" & ex.Message))
                End Try

                ' Each group takes its connection from a fresh Open() call before its statements.
                ' The command object is reused for the whole group.
                .Connection = Public_Var.SQL_Conn.Open()
                Try
                    .CommandText = "IF COL_LENGTH('BeliHead_InPeriod', 'Disc_Akhir') IS NULL ALTER TABLE BeliHead_InPeriod ADD [Disc_Akhir] Numeric(18,2)"
                    .ExecuteNonQuery()
                Catch ex As Exception
                    ErrorCount = ErrorCount + 1
                    File.AppendAllText(FileName, String.Format("{0}{1}", NewLine, "  -" & ex.Message))
                End Try
                Try
                    .CommandText = "IF COL_LENGTH('BeliHead_InPeriod', 'PPN') IS NULL ALTER TABLE BeliHead_InPeriod ADD [PPN] Nvarchar(50)"
                    .ExecuteNonQuery()
                Catch ex As Exception
                    ErrorCount = ErrorCount + 1
                    File.AppendAllText(FileName, String.Format("{0}{1}", NewLine, "  -" & ex.Message))
                End Try

                'Tab Hutang
                .Connection = Public_Var.SQL_Conn.Open()
                Try
                    .CommandText = "IF COL_LENGTH('Hutang_InPeriod', 'Beli_ID') IS NULL ALTER TABLE Hutang_InPeriod ADD [Beli_ID] Nvarchar(12)"
                    .ExecuteNonQuery()
                Catch ex As Exception
                    ErrorCount = ErrorCount + 1
                    File.AppendAllText(FileName, String.Format("{0}{1}", NewLine, "  -" & ex.Message))
                End Try
                Try
                    .CommandText = "IF COL_LENGTH('Hutang_AfterPeriod', 'Beli_ID') IS NULL ALTER TABLE Hutang_AfterPeriod ADD [Beli_ID] Nvarchar(12)"
                    .ExecuteNonQuery()
                Catch ex As Exception
                    ErrorCount = ErrorCount + 1
                    File.AppendAllText(FileName, String.Format("{0}{1}", NewLine, "  -" & ex.Message))
                End Try


                'Physical Design Jurnal
                Try
                    ' Changing No_Trx to NOT NULL fails if any existing row holds NULL in that
                    ' column. SQL Server then rejects the change, and the failure is logged and
                    ' counted like the others.
                    .CommandText = "ALTER TABLE Jurnal_Closed ALTER COLUMN [No_Trx] nvarchar(50) NOT NULL"
                    .ExecuteNonQuery()
                Catch ex As Exception
                    ErrorCount = ErrorCount + 1
                    File.AppendAllText(FileName, String.Format("{0}{1}", NewLine, "  -" & ex.Message))
                End Try

                Try
                    .CommandText = "ALTER TABLE Jurnal_Detail ALTER COLUMN [No_Trx] nvarchar(50) NOT NULL"
                    .ExecuteNonQuery()
                Catch ex As Exception
                    ErrorCount = ErrorCount + 1
                    File.AppendAllText(FileName, String.Format("{0}{1}", NewLine, "  -" & ex.Message))
                End Try

                Try
                    .CommandText = "ALTER TABLE Jurnal_Detail_Temp ALTER COLUMN [No_Trx] nvarchar(50) NOT NULL"
                    .ExecuteNonQuery()
                Catch ex As Exception
                    ErrorCount = ErrorCount + 1
                    File.AppendAllText(FileName, String.Format("{0}{1}", NewLine, "  -" & ex.Message))
                End Try

                Try
                    .CommandText = "ALTER TABLE Jurnal_Head ALTER COLUMN [No_Trx] nvarchar(50) NOT NULL"
                    .ExecuteNonQuery()
                Catch ex As Exception
                    ErrorCount = ErrorCount + 1
                    File.AppendAllText(FileName, String.Format("{0}{1}", NewLine, "  -" & ex.Message))
                End Try

                Try
                    .CommandText = "ALTER TABLE Jurnal_PA ALTER COLUMN [No_Trx] nvarchar(50) NOT NULL"
                    .ExecuteNonQuery()
                Catch ex As Exception
                    ErrorCount = ErrorCount + 1
                    File.AppendAllText(FileName, String.Format("{0}{1}", NewLine, "  -" & ex.Message))
                End Try

                Try
                    .CommandText = "ALTER TABLE Jurnal_PI ALTER COLUMN [No_Trx] nvarchar(50) NOT NULL"
                    .ExecuteNonQuery()
                Catch ex As Exception
                    ErrorCount = ErrorCount + 1
                    File.AppendAllText(FileName, String.Format("{0}{1}", NewLine, "  -" & ex.Message))
                End Try


            End With
        Catch ex As Exception
            ' This is reached only by errors outside the per-statement Try blocks, such as a
            ' failure while getting the connection. Statements after that point in the With block
            ' are then skipped.
            ErrorCount = ErrorCount + 1
            File.AppendAllText(FileName, String.Format("{0}{1}", NewLine, "  -" & ex.Message))
        End Try
    End Sub

    ''' <summary>
    ''' Sends no statements. StartButton_Click still adds 10 to the progress bar after calling it.
    ''' </summary>
    Public Sub DROP_VIEW()
        Try
            Dim SqlCmd As New SqlCommand
            With SqlCmd
            End With
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds two views: Supplier_Detail with a guarded drop, and History_Detail with an
    ''' unguarded drop whose failure is ignored.
    ''' </summary>
    Public Sub CREATE_VIEW()
        Dim SqlCmd As New SqlCommand
        With SqlCmd
            .Connection = Public_Var.SQL_Conn.Open()
            Try
                ' The drop and the create share one Try. If the drop throws, the script for
                ' Supplier_Detail is not run, and the error is counted once.
                .CommandText = "IF OBJECT_ID('dbo.Supplier_Detail', 'V') IS NOT NULL DROP VIEW [dbo].[Supplier_Detail]"
                .ExecuteNonQuery()
                .CommandText = File.ReadAllText("" & SQLFile & "dbo.Supplier_Detail.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                ErrorCount = ErrorCount + 1
                File.AppendAllText(FileName, String.Format("{0}{1}", NewLine, "  -" & ex.Message))
            End Try
            ' If the view does not exist, the DROP fails, and that failure is neither logged nor
            ' counted.
            Try
                .CommandText = "DROP VIEW [dbo].[History_Detail]"
                .ExecuteNonQuery()
            Catch ex As Exception
            End Try
            Try
                .CommandText = File.ReadAllText("" & SQLFile & "History_Detail.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                ' Errors mentioning "already" are not logged. Other errors are logged and counted.
                If ex.Message.ToString.Contains("already") Then
                Else
                    ErrorCount = ErrorCount + 1
                    File.AppendAllText(FileName, String.Format("{0}{1}", NewLine, "  -" & ex.Message))
                End If
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Writes the running version into the Ver table.
    ''' </summary>
    Public Sub UPDATE_VER()
        'Tab Version
        Try
            Dim SqlCmd As New SqlCommand
            With SqlCmd
                .Connection = Public_Var.SQL_Conn.Open()
                ' Ver is left with a single row holding the current AppVer. Errors here go to a
                ' message box and are counted.
                .CommandText = "DELETE FROM Ver"
                .ExecuteNonQuery()
                .CommandText = "INSERT INTO Ver VALUES (@Ver)"
                ' CStr turns Public_Var.AppVer into text so it can be bound as the @Ver parameter.
                ' The value is sent as a parameter rather than joined into the SQL text. If the
                ' INSERT fails after the DELETE has succeeded, Ver is left with no rows.
                .Parameters.AddWithValue("@Ver", CStr(Public_Var.AppVer))
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            ErrorCount = ErrorCount + 1
            File.AppendAllText(FileName, String.Format("{0}{1}", NewLine, "  -" & ex.Message))
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Takes a fresh snapshot of Lokasi_Barang into the table Lokasi_Barang_Table, then gives the
    ''' copy a primary key on Idx.
    ''' </summary>
    Public Sub COPY_Barang()
        Try
            Dim SqlCmd As New SqlCommand
            With SqlCmd
                ' Lets the form process pending messages, such as repainting the progress bar,
                ' before the copy starts.
                Application.DoEvents()
                .CommandType = CommandType.Text
                .Connection = Public_Var.SQL_Conn.Open()
                ' The table is dropped first because SELECT INTO fails when the target table
                ' already exists. The drop keeps the step repeatable.
                .CommandText = "IF OBJECT_ID('Lokasi_Barang_Table', 'U') IS NOT NULL DROP TABLE Lokasi_Barang_Table "
                .ExecuteNonQuery()
                ' SELECT INTO creates the table from the source's columns and copies every row at
                ' the moment it runs. Later changes to Lokasi_Barang do not reach the copy.
                .CommandText = "SELECT * INTO Lokasi_Barang_Table FROM Lokasi_Barang "
                .ExecuteNonQuery()
                ' This fails if Idx holds duplicates or NULLs in the copied rows. The copy then
                ' stays without a key, and the error is counted and shown in a message box.
                .CommandText = "ALTER TABLE Lokasi_Barang_Table ADD PRIMARY KEY (Idx)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            ErrorCount = ErrorCount + 1
            File.AppendAllText(FileName, String.Format("{0}{1}", NewLine, "  -" & ex.Message))
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the six steps in the order shown. The table and column changes come before the views
    ''' that may depend on them. Nothing is run unless the user answers Yes.
    ''' </summary>
    Private Sub StartButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartButton.Click
        ' Six steps of 10 each bring the bar from 0 to 60. That value lets OKButton_Click tell
        ' that the run has finished.
        PB.Value = 0
        MsgBox("Pastikan Versi Sebelum Upgrade Adalah Versi 9.0 Atau Lebih", MsgBoxStyle.Exclamation)
        Public_Var.Msg = MsgBox("Lanjutkan Proses Upgrade?", MsgBoxStyle.YesNo)
        If Public_Var.Msg = MsgBoxResult.Yes Then
            ErrorCount = 0
            ' File.Delete does not throw when the file is missing. The log therefore starts fresh
            ' on each run, with a timestamped header line.
            File.Delete(FileName)
            File.AppendAllText(FileName, String.Format("{0}{1}", NewLine, "Proses Upgrade Database : " & Now & ""))
            CREATE_TABLE()
            PB.Value = PB.Value + 10
            UPDATE_TABLE()
            PB.Value = PB.Value + 10
            DROP_VIEW()
            PB.Value = PB.Value + 10
            CREATE_VIEW()
            PB.Value = PB.Value + 10
            UPDATE_VER()
            PB.Value = PB.Value + 10
            COPY_Barang()
            PB.Value = PB.Value + 10
            ' Both branches load the same log into RT2. The only difference is the message: with
            ' ErrorCount = 3, it reports the upgrade as finished with 3 errors.
            If ErrorCount > 0 Then
                MsgBox("Upgrade Database Sukses Dengan " & ErrorCount & " Error", MsgBoxStyle.Exclamation)
                If File.Exists(FileName) Then
                    RT2.LoadFile(FileName, RichTextBoxStreamType.PlainText)
                End If
            Else
                MsgBox("Upgrade Database Sukses", MsgBoxStyle.Information)
                If File.Exists(FileName) Then
                    RT2.LoadFile(FileName, RichTextBoxStreamType.PlainText)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Closes the form only when PB is 0, before any run, or 60, after all six steps. At any other
    ''' value the click does nothing.
    ''' </summary>
    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        If Me.PB.Value = 0 Or Me.PB.Value = 60 Then
            Me.Close()
        End If
    End Sub
End Class
