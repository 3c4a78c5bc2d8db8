Imports DataLayer
Imports MySql.Data.MySqlClient

''' <summary>
''' xUnit builds a new instance for each test, so every test gets its own DataAccess and a database
''' that the constructor has just reset.
''' </summary>
Public Class DataLayerTests
    ''' <summary>
    ''' Bound to the main test database; tests that need another database build their own DataAccess
    ''' from ConnStringFor.
    ''' </summary>
    Private ReadOnly da As New DataAccess(TestDb.ConnString)

    Public Sub New()
        ' Reset truncates the tables these tests write, so the row counts asserted below start
        ' from zero.
        TestDb.Reset()
    End Sub

    <Fact>
    Public Sub PerformCommandReturnsTheFirstValueOrZero()
        ' The two M1 rows sum to 2.5 + 4 = 6.5, which PerformCommand is expected to return as a
        ' Decimal.
        TestDb.Exec("INSERT INTO tblgctrans (MID, Amount) VALUES ('M1', 2.5), ('M1', 4)")
        Dim p() As MySqlParameter = {New MySqlParameter("@mid", "M1")}
        Assert.Equal(6.5D, da.PerformCommand("SELECT SUM(Amount) FROM tblgctrans WHERE MID = @mid", CommandType.Text, p))
        ' A query that matches no row is expected to give 0 rather than Nothing.
        Assert.Equal(0D, da.PerformCommand("SELECT Amount FROM tblgctrans WHERE MID = 'none'", CommandType.Text, Nothing))
        Assert.Equal("M1", da.PerformCommandStr("SELECT MID FROM tblgctrans LIMIT 1", CommandType.Text, Nothing))
    End Sub

    <Fact>
    Public Sub PerformCommandTransCommitsAllOrRollsBackTheMainCommand()
        Dim main As String = "INSERT INTO tblorderolid (OnlineID) VALUES (1)"
        ' The second extra command is Nothing; a count of 2 afterwards shows that it is passed
        ' over, while the main insert and the first extra insert both commit.
        da.PerformCommandTrans(main, CommandType.Text, Nothing, {"INSERT INTO tblorderolid (OnlineID) VALUES (2)", Nothing},
                               {CommandType.Text, CommandType.Text}, {Nothing, Nothing})
        ' COUNT(*) comes back from ExecuteScalar as an Object, so it is converted to Long before
        ' the comparison.
        Assert.Equal(2L, CLng(TestDb.Exec("SELECT COUNT(*) FROM tblorderolid")))

        ' The second command repeats a unique online ID, so the main insert of 3 is undone too.
        Dim ex = Assert.ThrowsAny(Of Exception)(
            Sub() da.PerformCommandTrans("INSERT INTO tblorderolid (OnlineID) VALUES (3)", CommandType.Text, Nothing,
                                         {"INSERT INTO tblorderolid (OnlineID) VALUES (1)"}, {CommandType.Text}, {Nothing}))
        ' The unique-key error from the server is expected to reach the caller with its message
        ' intact.
        Assert.Contains("Duplicate", ex.Message)
        ' Still 2 rows: the insert of 3 was undone along with the failing duplicate.
        Assert.Equal(2L, CLng(TestDb.Exec("SELECT COUNT(*) FROM tblorderolid")))
    End Sub

    <Fact>
    Public Sub GetDataSetRunsAProcedureWithParameters()
        TestDb.Exec("INSERT INTO tblorder (OrderNo, OnlineID) VALUES (7, 5101)")
        ' The stored-procedure parameter is passed by its bare name, unlike the @-prefixed
        ' parameters of the text queries.
        Dim p() As MySqlParameter = {New MySqlParameter("iOnlineID", 5101)}
        Dim table As DataTable = da.GetDataSet("usp_SelectOrderByOnlineID", CommandType.StoredProcedure, p).Tables(0)
        Assert.Equal(1, table.Rows.Count)
        Assert.Equal(7, table.Rows(0)("OrderNo"))
        ' A second query on the same instance returns its own columns only.
        Assert.Equal({"MID"}, da.GetDataSet("SELECT MID FROM tblgctrans", CommandType.Text, Nothing).Tables(0).Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName))
    End Sub

    <Fact>
    Public Sub SaveWritesAddedAndChangedRowsBack()
        TestDb.Exec("INSERT INTO tblgctrans (MID, Amount) VALUES ('M1', 1)")
        ' The same select text and parameter are passed to Save below, so they match the query
        ' that filled the data set.
        Dim ds As DataSet = da.GetDataSet("SELECT * FROM tblgctrans WHERE Amount > @min", CommandType.Text, {New MySqlParameter("@min", 0)})
        ds.Tables(0).Rows(0)("Amount") = 9D
        ' The values follow the column order of SELECT *; the leading Nothing leaves that column
        ' for the database to fill.
        ds.Tables(0).Rows.Add(Nothing, New Date(2026, 1, 2), "M2", 3D)
        da.Save(ds, "tblgctrans", "SELECT * FROM tblgctrans WHERE Amount > @min", CommandType.Text, {New MySqlParameter("@min", 0)})
        Dim saved As DataTable = TestDb.Rows("SELECT MID, Amount FROM tblgctrans ORDER BY AutoID")
        ' Amount reads back with four decimal places, so 9 becomes "9.0000"; ordering by AutoID
        ' puts the edited row before the added one.
        Assert.Equal({"M1:9.0000", "M2:3.0000"}, saved.Rows.Cast(Of DataRow).Select(Function(r) r("MID") & ":" & r("Amount")))
    End Sub

    <Fact>
    Public Sub TestConnectionThrowsForAWrongDatabase()
        da.TestConnection()
        da.TestGCConnection()
        ' Only the database name differs, so any failure comes from the missing database.
        Dim wrong As New DataAccess(TestDb.ConnStringFor("no_such_db"))
        Assert.ThrowsAny(Of Exception)(Sub() wrong.TestConnection())
        Assert.ThrowsAny(Of Exception)(Sub() wrong.TestGCConnection())
    End Sub

    <Fact>
    Public Sub BackUPOrdRestoredIntoAnEmptyDatabaseGivesTheSameRows()
        ' Parameters @0 and @1 carry a quote, a backslash and a line feed, and two columns are
        ' NULL, so the dump must escape the text and keep the nulls for the rows to match after
        ' the restore.
        TestDb.Exec("INSERT INTO tblorder (OrderNo, OrderType, OrderDate, CompanyName, OnlineID, InitOrdTot, OrderTag, OOADate) " &
                    "VALUES (1, 'Pick Up', '2026-12-15 10:30:05', @0, 5101, 12.3456, NULL, NULL), (2, 'Local', '2026-12-15 11:00:00', 'B', 0, 0.5, @1, NULL)",
                    "O'Hara \ Sons", "line1" & vbLf & "line2")
        ' One detail row makes the next auto-increment value of tblorderdetails 2, which the
        ' restored table is checked to keep.
        TestDb.Exec("INSERT INTO tblorderdetails (OrderNo, SKU, Description, Price) VALUES (1, 'PZ-L', 'Large Pizza', 18.5)")
        Dim file As String = Path.GetTempFileName()
        da.BackUPOrd(file)

        ' The target is dropped and recreated empty, so after the restore it holds only what the
        ' backup file creates.
        TestDb.Exec("DROP DATABASE IF EXISTS elronix_restore")
        TestDb.Exec("CREATE DATABASE elronix_restore")
        Dim restored As New DataAccess(TestDb.ConnStringFor("elronix_restore"))
        restored.Restore(file, "elronix_restore")

        For Each table In {"tblorder", "tblorderdetails", "tblorderdeposit"}
            Dim original As DataTable = TestDb.Rows("SELECT * FROM elronix." & table)
            Dim copy As DataTable = TestDb.Rows("SELECT * FROM elronix_restore." & table)
            Assert.Equal(original.Rows.Count, copy.Rows.Count)
            For i As Integer = 0 To original.Rows.Count - 1
                ' ItemArray compares every column, including the NULLs and the escaped text
                ' inserted above.
                Assert.Equal(original.Rows(i).ItemArray, copy.Rows(i).ItemArray)
            Next
        Next
        ' An AUTO_INCREMENT of 2 shows that the backup carries the table definition with its
        ' counter, not just the rows.
        Assert.Equal(2L, CLng(TestDb.Exec("SELECT AUTO_INCREMENT FROM information_schema.TABLES WHERE TABLE_SCHEMA = 'elronix_restore' AND TABLE_NAME = 'tblorderdetails'")))
    End Sub

    <Fact>
    Public Sub ExportOLSKUsWritesRowsOnlyAndImportFillsTheExistingTable()
        ' The NULL Name checks that nulls survive the export and the import.
        TestDb.Exec("INSERT INTO tblwoocom (Type, SKU, Name) VALUES ('simple', 'PZ-L', 'Large Pizza'), ('simple', 'BV-COLA', NULL)")
        Dim file As String = Path.GetTempFileName()
        da.ExportOLSKUs(file)
        ' The export holds rows only, so the import needs an existing table, created below with
        ' the same definition.
        Assert.DoesNotContain("CREATE TABLE", IO.File.ReadAllText(file))

        TestDb.Exec("DROP DATABASE IF EXISTS elronix_restore")
        TestDb.Exec("CREATE DATABASE elronix_restore")
        TestDb.Exec("CREATE TABLE elronix_restore.tblwoocom LIKE elronix.tblwoocom")
        ' Call lets the New expression be invoked as a statement.
        Call New DataAccess(TestDb.ConnStringFor("elronix_restore")).Import(file)
        ' Each row is joined with "|" into one string so that both tables compare as text; a
        ' DBNull joins as an empty string.
        Assert.Equal(TestDb.Rows("SELECT * FROM elronix.tblwoocom").Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r.ItemArray)),
                     TestDb.Rows("SELECT * FROM elronix_restore.tblwoocom").Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r.ItemArray)))
    End Sub

    <Fact>
    Public Sub RestoreOfAFileThatIsNotSqlGivesItsOwnMessage()
        Dim file As String = Path.GetTempFileName()
        ' A text file with no SQL is expected to be rejected with the same message prefix by all
        ' four readers, encrypted or not.
        IO.File.WriteAllText(file, "This is a shopping list, not a backup.")
        For Each restore As Action In {Sub() da.Restore(file, "elronix"), Sub() da.RestoreDecrypt(file, "elronix"),
                                       Sub() da.Import(file), Sub() da.ImportDecrypt(file)}
            Dim ex = Assert.ThrowsAny(Of Exception)(restore)
            Assert.StartsWith("The File You Are Trying To Restore Does Not Appear to Be a Valid ElroNix Backup File.", ex.Message)
        Next
    End Sub

    ''' <summary>
    ''' Every backup exports; the whole-database one, restored into an empty database, then takes
    ''' each of the others.
    ''' </summary>
    <Fact>
    Public Sub EveryBackupExportsAndRestores()
        TestDb.Exec("INSERT INTO tblinventory (SKU, PercentPrice1, Price1) VALUES ('PZ-L', '10', '18.50')")
        ' A new folder named with a GUID keeps this run's files apart from those of earlier runs.
        Dim dir As String = Path.Combine(Path.GetTempPath(), "backups-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        ' Backups are found by reflection: every public method whose name starts with BackUP, plus
        ' ExportOLSKUs, and each takes one file path.
        Dim backups = GetType(DataAccess).GetMethods().Where(Function(m) m.Name.StartsWith("BackUP") OrElse m.Name = "ExportOLSKUs").ToList()
        ' The count is pinned, so adding or renaming a backup method fails here instead of going
        ' untested.
        Assert.Equal(105, backups.Count)
        For Each m In backups
            ' Each file is named after its method, so the restore loop below can find it again.
            m.Invoke(da, {Path.Combine(dir, m.Name & ".sql")})
        Next

        TestDb.Exec("DROP DATABASE IF EXISTS elronix_restore")
        TestDb.Exec("CREATE DATABASE elronix_restore")
        Dim restored As New DataAccess(TestDb.ConnStringFor("elronix_restore"))
        ' BackUPE is treated as the whole-database backup: after restoring it, the restored
        ' database has as many tables as the original.
        restored.Restore(Path.Combine(dir, "BackUPE.sql"), "elronix_restore")
        Assert.Equal(TestDb.Exec("SELECT COUNT(*) FROM information_schema.TABLES WHERE TABLE_SCHEMA = 'elronix'"),
                     TestDb.Exec("SELECT COUNT(*) FROM information_schema.TABLES WHERE TABLE_SCHEMA = 'elronix_restore'"))
        For Each m In backups
            ' The backups without CREATE TABLE insert into the restored table, so it is emptied first.
            TestDb.Exec("DELETE FROM elronix_restore.tblinventory")
            ' Every file, BackUPE included, is restored again over the built database; any that
            ' throws fails the test.
            restored.Restore(Path.Combine(dir, m.Name & ".sql"), "elronix_restore")
        Next
    End Sub

    <Fact>
    Public Sub ExportToCSVQuotesFieldsHoldingTheSeparator()
        Dim table As New DataTable
        table.Columns.Add("Name")
        table.Columns.Add("Qty", GetType(Integer))
        ' The first field holds both the separator and a quote, so the expected line wraps it in
        ' quotes and doubles the inner quote.
        table.Rows.Add("a;""b", 2)
        table.Rows.Add("plain", DBNull.Value)
        Dim file As String = Path.GetTempFileName()
        Assert.True(da.ExportToCSV(table, file))
        ' Every line, the header included, ends with a separator, and the DBNull becomes an empty
        ' field.
        Assert.Equal({"Name;Qty;", """a;""""b"";2;", "plain;;"}, IO.File.ReadAllLines(file))
        ' A folder path under an existing file cannot be created, so ExportToCSV is expected to
        ' return False rather than throw.
        Assert.False(da.ExportToCSV(table, Path.Combine(file, "no-such-folder", "x.csv")))

        ' Main writes its sample table to TestFile.csv in the current folder and waits for a line.
        Dim here As String = Environment.CurrentDirectory
        ' The current folder and the console input are saved, so the Finally can restore them for
        ' later tests.
        Dim input As TextReader = Console.In
        Try
            Environment.CurrentDirectory = Path.GetDirectoryName(file)
            ' The single line feed answers Main's wait for a line, so the call returns.
            Console.SetIn(New StringReader(vbLf))
            da.Main()
            Dim lines As String() = IO.File.ReadAllLines("TestFile.csv")
            Assert.Equal(12, lines.Length)
            Assert.StartsWith("""string """";value 3"";3;True;1.732050807568", lines(4))
        Finally
            Environment.CurrentDirectory = here
            Console.SetIn(input)
        End Try
    End Sub

    <Fact>
    Public Sub RepairDBConvertsEveryTableToInnoDB()
        ' Switching one table to MyISAM gives RepairDB a table to convert.
        TestDb.Exec("ALTER TABLE tblgctrans ENGINE = MyISAM")
        da.GetDataSet("SELECT 1 AS One", CommandType.Text, Nothing)
        da.RepairDB()
        ' No table in the schema may be left on another engine.
        Assert.Equal(0L, CLng(TestDb.Exec("SELECT COUNT(*) FROM information_schema.TABLES WHERE TABLE_SCHEMA = 'elronix' AND ENGINE <> 'InnoDB'")))
    End Sub
End Class
