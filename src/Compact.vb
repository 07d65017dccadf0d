' Compacts the database at the Datasource setting into a temporary file in the startup folder,
' copies it back over the original, then deletes the temporary file. SQL_Conn is closed first. The
' progress bar rises a quarter per step, and any exception is shown in a message box.
Imports System.IO
Imports JRO.JetEngine
Imports System.Data.OleDb
Imports Scripting.FileSystemObject

Public Class Compact
    Public Provider As String
    Public Password As String

    Private Sub btnCompact_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCompact.Click
        SQL_Conn.Close()
        Provider = "Microsoft.Jet.OLEDB.4.0"
        Password = "Jet OLEDB:Database Password=YOUR_DATABASE_PASSWORD"
        Dim CnString As String
        Dim objCo As JRO.JetEngine
        Dim TargetString As String
        Dim sourceFile, targetFile As String

        Try
            sourceFile = My.Settings.Datasource
            targetFile = "\Compacted.mdb"
            objCo = New JRO.JetEngine

            ' Both strings share the provider and password, and the leading backslash in
            ' targetFile separates it from the startup folder.
            CnString = String.Concat("Provider=", Provider, ";", _
             "Data Source=", My.Settings.Datasource, ";", Password, ";")
            TargetString = String.Concat("Provider=", Provider, ";", _
                               "Jet OLEDB:Engine Type=", 5, ";", _
                               "Data Source=", Application.StartupPath, "", targetFile, ";", Password, ";")

            PB.Value = 0
            PB.Value += 25
            'compact the database
            objCo.CompactDatabase(CnString, TargetString)
            PB.Value += 25
            ' This runs only after compaction succeeds, since an exception jumps straight to
            ' Catch, and True lets the copy overwrite the original.
            System.IO.File.Copy(Application.StartupPath & targetFile, sourceFile, True)
            PB.Value += 25
            System.IO.File.Delete(Application.StartupPath & targetFile)
            PB.Value += 25

            SQL_Conn.Close()
            MsgBox("Sukses", MsgBoxStyle.Information, "Compact")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub
End Class
