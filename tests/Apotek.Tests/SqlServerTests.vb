Imports System.Data.SqlClient
Imports System.IO
Imports Apotek

''' <summary>
''' The database as the program reaches it: its own SQL_Connection with the default settings,
''' against the SQL Server stand-in.
''' </summary>
Public Class SqlServerTests
    Public Sub New()
        Host.Fresh()
    End Sub

    Private Function Run(sql As String, ParamArray args() As Object) As Object
        Dim result As Object = Nothing
        UI(Sub()
               Dim cmd As New SqlCommand(sql, Public_Var.SQL_Conn.Open())
               For i = 0 To args.Length - 1
                   cmd.Parameters.AddWithValue("@p" & i, args(i))
               Next
               result = cmd.ExecuteScalar()
               ' The connection is closed after each statement, so the next Run opens it again.
               Public_Var.SQL_Conn.Close()
           End Sub)
        Return result
    End Function

    <Fact>
    Public Sub RowsAreWrittenReadChangedAndDeleted()
        Run("INSERT INTO Jenis (KodeJenis, NamaJenis) VALUES (@p0, @p1)", 7, "Salep")
        Assert.Equal("Salep", Run("SELECT NamaJenis FROM Jenis WHERE KodeJenis = @p0", 7))
        Run("UPDATE Jenis SET NamaJenis = @p1 WHERE KodeJenis = @p0", 7, "Sirup")
        Assert.Equal("Sirup", Run("SELECT NamaJenis FROM Jenis WHERE KodeJenis = @p0", 7))
        Run("DELETE FROM Jenis WHERE KodeJenis = @p0", 7)
        ' ExecuteScalar returns Nothing once the row is gone.
        Assert.Null(Run("SELECT NamaJenis FROM Jenis WHERE KodeJenis = @p0", 7))
    End Sub

    <Fact>
    Public Sub TextComparesWithoutCaseAndJoinsWithPlus()
        Run("INSERT INTO Jenis (KodeJenis, NamaJenis) VALUES (@p0, @p1)", 8, "Tablet Salut")
        ' '%' + @p0 + '%' joins strings with +, and both 'SALUT' and 'tablet salut' match 'Tablet
        ' Salut', so comparisons ignore case.
        Assert.Equal(8, CInt(Run("SELECT KodeJenis FROM Jenis WHERE NamaJenis LIKE '%' + @p0 + '%'", "SALUT")))
        Assert.Equal(8, CInt(Run("SELECT KodeJenis FROM Jenis WHERE NamaJenis = @p0", "tablet salut")))
    End Sub

    <Fact>
    Public Sub DatesGivenAsPickerTextFindThePeriod()
        Run("INSERT INTO Anggota_Simpanan (NoTrx, TglTrx, SP) VALUES ('A1', @p0, 10)", New Date(2026, 3, 5))
        Run("INSERT INTO Anggota_Simpanan (NoTrx, TglTrx, SP) VALUES ('A2', @p0, 20)", New Date(2026, 4, 5))
        ' The bounds are text in month/day/year form; only the first row falls in the first range
        ' and only the second row in the second, whether the strings come as parameters or inline.
        Assert.Equal(10D, CDec(Run("SELECT SUM(SP) FROM Anggota_Simpanan WHERE TglTrx BETWEEN @p0 AND @p1", "3/1/2026", "3/31/2026")))
        Assert.Equal(20D, CDec(Run("SELECT SUM(SP) FROM Anggota_Simpanan WHERE TglTrx BETWEEN '4/1/2026' AND '4/30/2026'")))
        ' The column still comes back as a Date, not as text.
        Assert.IsType(Of Date)(Run("SELECT TglTrx FROM Anggota_Simpanan WHERE NoTrx = 'A1'"))
    End Sub

    <Fact>
    Public Sub SelectIntoAndUpdateFromJoinWork()
        Run("INSERT INTO Jenis (KodeJenis, NamaJenis) VALUES (9, 'Kapsul')")
        ' Dropping any earlier copy lets SELECT INTO create the table anew.
        Run("IF OBJECT_ID(N'dbo.Jenis_Copy', N'U') IS NOT NULL BEGIN DROP Table Jenis_Copy END")
        Run("SELECT * INTO Jenis_Copy FROM Jenis")
        ' The join updates only Jenis, so the copy keeps 'Kapsul'.
        Run("UPDATE Jenis SET Jenis.NamaJenis = 'X' FROM Jenis_Copy JOIN Jenis ON Jenis.KodeJenis = Jenis_Copy.KodeJenis WHERE Jenis.KodeJenis = 9")
        Assert.Equal("X", Run("SELECT NamaJenis FROM Jenis WHERE KodeJenis = 9"))
        Assert.Equal("Kapsul", Run("SELECT NamaJenis FROM Jenis_Copy WHERE KodeJenis = 9"))
    End Sub

    <Fact>
    Public Sub BadStatementRaisesSqlExceptionWithItsMessage()
        ' A failure in Run reaches the test as an Exception whose inner exception is the
        ' SqlException and whose message names the missing table.
        Dim ex = Assert.Throws(Of Exception)(Sub() Run("SELECT * FROM NoSuchTable"))
        Assert.IsType(Of SqlException)(ex.InnerException)
        Assert.Contains("NoSuchTable", ex.Message)
    End Sub

    <Fact>
    Public Sub BackupThenRestoreBringsTheDataBack()
        ' A new file name under the temp folder on each run, so FORMAT writes a fresh backup.
        Dim file = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N") & ".Bak")
        Run("INSERT INTO Jenis (KodeJenis, NamaJenis) VALUES (11, 'Puyer')")
        Run("BACKUP Database [" & Settings.DBName & "] TO DISK='" & file & "' WITH FORMAT")
        Run("DELETE FROM Jenis WHERE KodeJenis = 11")
        ' Switching to master and to single user WITH ROLLBACK IMMEDIATE ends the other
        ' connections to the database, which RESTORE WITH REPLACE needs before it overwrites it;
        ' the row deleted after the backup comes back.
        Run("USE Master Alter Database [" & Settings.DBName & "] SET SINGLE_USER With ROLLBACK IMMEDIATE RESTORE Database [" & Settings.DBName & "] FROM disk='" & file & "' WITH REPLACE")
        Assert.Equal("Puyer", Run("SELECT NamaJenis FROM Jenis WHERE KodeJenis = 11"))
    End Sub
End Class
