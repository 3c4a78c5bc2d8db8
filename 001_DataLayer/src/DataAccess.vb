' Gives the program one place to work with a MySQL database: scalar queries, a multi-command
' transaction, DataSet reads and adapter saves, dump files written with MySqlBackup, restores from
' such files, a CSV writer, and a pass that rebuilds tables as InnoDB. Each database method opens
' the shared connection if it is Closed, points the shared command at it, does its work, and
' closes the connection in a Finally block. The command, adapter and DataSet are fields reused by
' every call, so calls on one instance must not overlap. The export methods differ only in their
' ExportInfo flags and in the map of table names to SELECT statements that chooses what is
' written.
Imports MySql.Data.MySqlClient
Imports System.IO
Imports MySql.Data
Imports System.Text

''' <summary>
''' One instance holds one connection string and one set of ADO.NET objects. Every method below
''' borrows the same conn, cmd, da and ds, so the instance carries no per-call state except what a
''' method leaves in those fields.
''' </summary>
Public Class DataAccess
    ''' <summary>
    ''' Shared by every query, transaction and export. Each query method sets CommandType,
    ''' CommandText and Connection and clears Parameters before use, so the text and parameters of
    ''' an earlier call do not carry into the next one.
    ''' </summary>
    Private ReadOnly cmd As MySqlCommand
    ''' <summary>
    ''' The single connection used by all methods. It is opened when a method finds it Closed and
    ''' closed again in that method's Finally, so between calls it is normally closed.
    ''' </summary>
    Private ReadOnly conn As MySqlConnection
    ''' <summary>
    ''' Not ReadOnly because RepairDB replaces it with an adapter built on a SHOW TABLES query.
    ''' GetDataSet and Save then reuse whichever instance is current, after setting their own
    ''' SelectCommand on it.
    ''' </summary>
    Private da As MySqlDataAdapter
    ''' <summary>
    ''' One DataSet shared by GetDataSet and RepairDB. Both Reset it before filling, so a DataSet
    ''' that a caller received from GetDataSet is this same object and is emptied by the next call
    ''' to either method.
    ''' </summary>
    Private ReadOnly ds As DataSet

    ''' <summary>
    ''' Creates the ADO.NET objects up front and only stores the connection string, without opening.
    ''' A wrong host or bad credentials therefore first show up on the first method that opens conn,
    ''' or on TestConnection.
    ''' </summary>
    Public Sub New(myConnString As String)
        cmd = New MySqlCommand
        conn = New MySqlConnection
        da = New MySqlDataAdapter
        ds = New DataSet
        conn.ConnectionString = myConnString
    End Sub
    ''' <summary>
    ''' Lets a caller point the instance at another server or database after construction. Every
    ''' method closes conn in its Finally, so the string is normally changed while the connection is
    ''' closed, and the next call opens with the new value.
    ''' </summary>
    Public WriteOnly Property ConnectionString As String
        Set(value As String)
            conn.ConnectionString = value
        End Set
    End Property
    'Ejecutar un script que obligatoriamente retorne un resultado
    Public Function PerformCommand(ByVal commandText As String, ByVal commandType As CommandType, ByVal parameters() As MySqlParameter) As Decimal
        ' Runs one statement or stored procedure and returns the first column of the first row as
        ' a Decimal. Parameters.Clear runs before the new array is added, so parameters from the
        ' previous call never reach this one. Set commandType to StoredProcedure when commandText
        ' is a procedure name, and to Text for a SQL statement.
        Try
            ' Open is called only when the state is Closed. A connection that is already open is
            ' reused as it is.
            If conn.State = ConnectionState.Closed Then conn.Open()

            cmd.CommandType = commandType
            cmd.CommandText = commandText
            cmd.Connection = conn
            cmd.Parameters.Clear()

            ' Nothing means the command takes no parameters. Otherwise each MySqlParameter's name
            ' has to match a placeholder in commandText, or a procedure argument when commandType
            ' is StoredProcedure.
            If parameters IsNot Nothing Then cmd.Parameters.AddRange(parameters)

            ' ExecuteScalar reads only the first column of the first row. Any further rows or
            ' columns are ignored, and a query with no rows yields Nothing.
            Dim obj = cmd.ExecuteScalar
            ' Anything IsNumeric rejects becomes 0: Nothing from an empty result, DBNull from a
            ' SQL NULL, or text such as abc. A numeric value is converted to Decimal on return, so
            ' a COUNT(*) of 7 returns 7 and a DOUBLE of 12.5 returns 12.5. A real 0 and a missing
            ' row both return 0, so callers cannot tell them apart from the result alone.
            Return If(IsNumeric(obj), obj, 0)
        Catch ex As Exception
            Throw ex
        Finally
            ' Runs whether the command succeeded or threw. It closes the connection even if it was
            ' already open when the method was entered, so no caller can keep conn open across
            ' this call.
            conn.Close()
        End Try
    End Function

    'Ejecutar un script que obligatoriamente retorne un resultado
    Public Function PerformCommandStr(ByVal commandText As String, ByVal commandType As CommandType, ByVal parameters() As MySqlParameter) As String
        ' Same steps as PerformCommand, but the scalar comes back as a String without any numeric
        ' check. Use it for results such as names or codes, where a conversion to Decimal would
        ' lose the value or turn it into 0.
        Dim Result As String
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()

            ' As in PerformCommand, every command property is set again here, because an earlier
            ' call may have left a different type, text or parameter list on the shared cmd.
            cmd.CommandType = commandType
            cmd.CommandText = commandText
            cmd.Connection = conn
            cmd.Parameters.Clear()

            If parameters IsNot Nothing Then cmd.Parameters.AddRange(parameters)

            ' The Object from ExecuteScalar is converted to String on assignment. A numeric 5
            ' comes back as 5 in text form, and a query with no rows gives Nothing rather than an
            ' empty string.
            Result = cmd.ExecuteScalar()
            Return Result
        Catch ex As Exception
            Throw ex
        Finally
            ' Closes after success or failure, so the connection state after this method is always
            ' closed, as with the other query methods.
            conn.Close()
        End Try
    End Function


    ''' <summary>
    ''' Runs one primary command and then a batch of secondary commands in one transaction, and
    ''' commits only after the last one has finished. The three secondary arrays are parallel: index
    ''' i of commandTextSecondary, commandTypeSecondary and parametersSecondary describes one
    ''' command. The length of parametersSecondary sets the count, so the other two arrays must be
    ''' at least that long. Each element of parametersSecondary is an array of MySqlParameter, or
    ''' Nothing for a command that takes none.
    ''' </summary>
    Public Sub PerformCommandTrans(ByVal commandText As String, ByVal commandType As CommandType, ByVal parameters() As MySqlParameter, ByVal commandTextSecondary() As String, ByVal commandTypeSecondary() As CommandType, ByVal parametersSecondary() As Array)
        ' The open happens outside the Try, so a connection failure goes straight to the caller.
        ' No transaction exists yet at that point, so there is nothing to roll back.
        If conn.State = ConnectionState.Closed Then conn.Open()

        ' BeginTransaction requires an open connection, which is why it follows the open check.
        ' The transaction belongs to conn, and every command below runs on that same connection.
        Dim trans = conn.BeginTransaction
        Try
            cmd.CommandType = commandType
            cmd.CommandText = commandText
            cmd.Connection = conn
            cmd.Parameters.Clear()

            If parameters IsNot Nothing Then cmd.Parameters.AddRange(parameters)

            ' The primary command always runs first. ExecuteScalar only executes it here; its
            ' return value is discarded.
            cmd.ExecuteScalar()
            ' When parametersSecondary is Nothing, the whole secondary batch is skipped, even if
            ' command texts were passed.
            If parametersSecondary IsNot Nothing Then
                ' Example: two secondary commands arrive as arrays of length 2, so i runs 0 and 1.
                ' A longer commandTextSecondary has its extra entries ignored. A shorter one
                ' throws IndexOutOfRangeException inside the Try, which rolls back the primary
                ' command as well.
                For i = 0 To parametersSecondary.Length - 1
                    ' A Nothing text skips its slot entirely, so a caller can size the arrays once
                    ' and leave unused positions empty.
                    If commandTextSecondary(i) IsNot Nothing Then
                        cmd.CommandText = commandTextSecondary(i)
                        ' CommandType is set for each command because the primary command might be
                        ' a stored procedure while a secondary one is plain SQL, or the other way
                        ' round.
                        cmd.CommandType = commandTypeSecondary(i)
                        ' Cleared again so the parameters of the primary command, or of the
                        ' previous secondary command, are not sent with this one.
                        cmd.Parameters.Clear()
                        ' AddRange receives the untyped Array element. Its items are expected to
                        ' be MySqlParameter objects, matching the placeholders in
                        ' commandTextSecondary(i).
                        If parametersSecondary(i) IsNot Nothing Then cmd.Parameters.AddRange(parametersSecondary(i))
                        cmd.ExecuteScalar()
                    End If
                Next
            End If
            ' The single commit point. Nothing from this call is committed before every command in
            ' the batch has run without an exception.
            trans.Commit()
        Catch ex As Exception
            ' Undoes the primary command and every secondary command already executed, so the
            ' database is left as it was before the call. The exception then goes on to the
            ' caller.
            trans.Rollback()
            Throw ex
        Finally
            ' Runs after either the commit or the rollback has finished the transaction, returning
            ' conn to the closed state the other methods expect.
            conn.Close()
        End Try
    End Sub

    'Probar la conectividad
    Public Sub TestConnection()
        ' Checks that the current ConnectionString can reach the server and log in. If the
        ' connection is open, it is closed first so that Open makes a fresh connection with the
        ' current settings, and it is closed again right away. Failure shows up as the exception
        ' thrown by Open; success returns without a value.
        Try
            If conn.State = ConnectionState.Open Then conn.Close()
            conn.Open()
            conn.Close()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Runs the same close, open and close sequence as TestConnection on the same conn. It tests
    ''' whatever ConnectionString the instance holds at the time of the call.
    ''' </summary>
    Public Sub TestGCConnection()
        Try
            If conn.State = ConnectionState.Open Then conn.Close()
            conn.Open()
            conn.Close()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    'Recibir un conjunto de registros  
    Public Function GetDataSet(ByVal commandText As String, ByVal commandType As CommandType, ByVal parameters() As MySqlParameter) As DataSet
        ' Fills the shared DataSet from one query and returns it. The adapter uses cmd as its
        ' SelectCommand. The connection is opened here first so the Finally close applies on every
        ' path.
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()

            cmd.CommandType = commandType
            cmd.CommandText = commandText
            cmd.Connection = conn
            cmd.Parameters.Clear()
            ' ds is a field, so every call fills and returns the same DataSet instance. Reset
            ' removes its rows and tables, so each result holds only this query's columns. A
            ' caller still holding the result of an earlier call sees it emptied and refilled
            ' here.
            ds.Reset()
            ' Parameters are added after Reset and before Fill. Their order relative to Reset does
            ' not matter; both only need to come before Fill.
            If parameters IsNot Nothing Then cmd.Parameters.AddRange(parameters)

            ' The adapter may be the one RepairDB created. Assigning SelectCommand here replaces
            ' its SHOW TABLES query with this call's command.
            da.SelectCommand = cmd
            ' Fill adds one DataTable per result set, named Table, Table1 and so on. A query that
            ' returns no rows still produces a table with its columns.
            da.Fill(ds)
            ' Returns the field itself, not a copy. Callers that need the data past the next
            ' GetDataSet or RepairDB call must copy it first.
            Return ds
        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Function

    'Guardar datos 
    Sub Save(ByVal ds As DataSet, ByVal tableName As String, ByVal commandText As String, ByVal commandType As CommandType, Optional params As MySqlParameter() = Nothing)
        ' Writes the changes held in a DataSet's first table back to the database. The ds
        ' parameter here is the caller's DataSet and shadows the field. Its rows are expected to
        ' carry Added, Modified or Deleted states. commandText is the SELECT the command builder
        ' uses to find the target table and its key.
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            ' Renaming the first table to tableName is what lets Update(ds, tableName) find it.
            ' Any other tables in the DataSet are left untouched. A DataSet with no tables throws
            ' IndexOutOfRangeException here.
            ds.Tables(0).TableName = tableName
            cmd.Connection = conn
            cmd.CommandType = commandType
            cmd.CommandText = commandText
            cmd.Parameters.Clear()
            If params IsNot Nothing Then cmd.Parameters.AddRange(params)
            ' The SELECT is not run to load data in this method; the builder reads its shape to
            ' generate the write commands.
            da.SelectCommand = cmd
            ' Creating the builder is the point of this line, even though the variable is not used
            ' again. It attaches to da and derives INSERT, UPDATE and DELETE commands from the
            ' SelectCommand when Update runs. The SELECT must read a single table and return its
            ' primary key or a unique column, or Update fails for modified and deleted rows.
            Dim commandBuilder As New MySqlCommandBuilder(da)
            ' Sends one command per changed row according to its RowState, then accepts the
            ' changes. Unchanged rows are skipped, so a DataSet without edits sends nothing.
            da.Update(ds, tableName)
        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Dumps the tables of the connection's current database to path. There is no table map here,
    ''' so every table is included. Functions, views, triggers, events and procedures are left out.
    ''' </summary>
    Public Sub BackUPE(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            ' MySqlBackup runs its own queries through cmd. That is why conn is opened and
            ' assigned to cmd before this line, in that order.
            Dim mb As New MySqlBackup(cmd)
            ' With ResetAutoIncrement False, each table's current AUTO_INCREMENT value stays in
            ' its CREATE TABLE, so after a restore new rows continue the numbering of the source.
            mb.ExportInfo.ResetAutoIncrement = False
            ' Together with the next three flags, this limits the file to table definitions and
            ' rows, leaving out other stored objects.
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False

            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures
            ' This setting is the only difference from BackUP, which leaves MaxSqlLength at the
            ' library default.
            mb.ExportInfo.MaxSqlLength = 10

            ' Writes the dump to path. The Finally then closes conn whether the write succeeded or
            ' threw.
            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Full-database dump with the same flags as BackUPE, except that MaxSqlLength is left at the
    ''' library default.
    ''' </summary>
    Public Sub BackUP(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False

            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            ' Without TablesToBeExportedDic, every table in the database goes into this file.
            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Dumps the single table tblaccapsub. When TablesToBeExportedDic is set, only the tables
    ''' listed as keys are exported, and each value is the SELECT that supplies that table's rows.
    ''' </summary>
    Public Sub BackUPAPE(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            ' Keys must be unique. Dictionary.Add throws ArgumentException on a repeated table
            ' name, before anything has been written to path.
            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblaccapsub", "SELECT * FROM tblaccapsub;")

            ' Assigning the map is what limits the dump to the listed tables. Without it, as in
            ' BackUPE, every table would be exported.
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic

            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Configures exactly what BackUPAPE does: the same flags and the same one-table map for
    ''' tblaccapsub.
    ''' </summary>
    Public Sub BackUPAP(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            ' SELECT * reads every column and row, so the file holds the whole table.
            tablesToBeExportedDic.Add("tblaccapsub", "SELECT * FROM tblaccapsub;")

            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic

            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Dumps only tblaccarsub, with the same flags as the other map-based exports. As in every
    ''' export that uses a table map, MaxSqlLength is 10.
    ''' </summary>
    Public Sub BackUPARE(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblaccarsub", "SELECT * FROM tblaccarsub;")

            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic

            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Same configuration as BackUPARE: the same flags and tblaccarsub as the only table.
    ''' </summary>
    Public Sub BackUPAR(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            ' tblaccarsub is also part of the two-table exports BackUPCustStatARE and
            ' BackUPCustStatAR.
            tablesToBeExportedDic.Add("tblaccarsub", "SELECT * FROM tblaccarsub;")

            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic

            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Writes tblbankrec and tblbankrecid into one file, each read with SELECT *, so both tables
    ''' are restored from a single dump.
    ''' </summary>
    Public Sub BackUPBankRecE(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblbankrec", "SELECT * FROM tblbankrec;")
            ' A table added to this export needs its own key and SELECT pair before the dictionary
            ' is assigned below.
            tablesToBeExportedDic.Add("tblbankrecid", "SELECT * FROM tblbankrecid;")

            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic

            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Same two tables and flags as BackUPBankRecE.
    ''' </summary>
    Public Sub BackUPBankRec(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblbankrec", "SELECT * FROM tblbankrec;")
            tablesToBeExportedDic.Add("tblbankrecid", "SELECT * FROM tblbankrecid;")

            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic

            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Exports tblbol together with tblboldetails, each read in full, so the two tables are dumped
    ''' in the same pass.
    ''' </summary>
    Public Sub BackUPBOLE(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblbol", "SELECT * FROM tblbol;")
            tablesToBeExportedDic.Add("tblboldetails", "SELECT * FROM tblboldetails;")
            ' Dictionary does not promise an enumeration order, so the order of the tables inside
            ' the file should not be relied on.
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic

            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Identical setup to BackUPBOLE: tblbol and tblboldetails with the same ExportInfo flags.
    ''' </summary>
    Public Sub BackUPBOL(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblbol", "SELECT * FROM tblbol;")
            tablesToBeExportedDic.Add("tblboldetails", "SELECT * FROM tblboldetails;")
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic

            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Writes tblchkrun and tblchkruntrans to one file, both read with SELECT *.
    ''' </summary>
    Public Sub BackUPChkRunE(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblchkrun", "SELECT * FROM tblchkrun;")
            tablesToBeExportedDic.Add("tblchkruntrans", "SELECT * FROM tblchkruntrans;")

            ' Only these two keys reach the dump. Any other table in the database is skipped even
            ' though ExportTableStructure is not changed here.
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic

            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Same two tables and flags as BackUPChkRunE.
    ''' </summary>
    Public Sub BackUPChkRun(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblchkrun", "SELECT * FROM tblchkrun;")
            tablesToBeExportedDic.Add("tblchkruntrans", "SELECT * FROM tblchkruntrans;")

            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic

            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Five customer-related tables go into one file, each read in full. The same five also open
    ''' the larger BackUPInvCustSupE and BackUPInvCustSup exports, so a table added here is not
    ''' picked up there automatically.
    ''' </summary>
    Public Sub BackUPCustomersE(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblcustomer", "SELECT * FROM tblcustomer;")
            tablesToBeExportedDic.Add("tblcustomertender", "SELECT * FROM tblcustomertender;")
            tablesToBeExportedDic.Add("tblcc", "SELECT * FROM tblcc;")
            tablesToBeExportedDic.Add("tblcustaltadd", "SELECT * FROM tblcustaltadd;")
            ' Each Add here is independent. Removing a line drops that table from the dump without
            ' affecting the others.
            tablesToBeExportedDic.Add("tblcustpos", "SELECT * FROM tblcustpos;")

            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic

            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Same five customer tables and the same flags as BackUPCustomersE. ExportTableStructure is
    ''' left at the library default, unlike in the InvCustSup exports.
    ''' </summary>
    Public Sub BackUPCustomers(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblcustomer", "SELECT * FROM tblcustomer;")
            tablesToBeExportedDic.Add("tblcustomertender", "SELECT * FROM tblcustomertender;")
            tablesToBeExportedDic.Add("tblcc", "SELECT * FROM tblcc;")
            tablesToBeExportedDic.Add("tblcustaltadd", "SELECT * FROM tblcustaltadd;")
            tablesToBeExportedDic.Add("tblcustpos", "SELECT * FROM tblcustpos;")


            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic

            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Dumps tblstatement alone, read with SELECT *.
    ''' </summary>
    Public Sub BackUPCustStatE(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            ' tblstatement is also bundled with tblaccarsub in BackUPCustStatARE and
            ' BackUPCustStatAR.
            tablesToBeExportedDic.Add("tblstatement", "SELECT * FROM tblstatement;")

            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic

            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Same single-table configuration as BackUPCustStatE.
    ''' </summary>
    Public Sub BackUPCustStat(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblstatement", "SELECT * FROM tblstatement;")

            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic

            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Combines tblaccarsub, which BackUPARE and BackUPAR export alone, with tblstatement, which
    ''' BackUPCustStatE exports alone, so both tables go into one file.
    ''' </summary>
    Public Sub BackUPCustStatARE(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblaccarsub", "SELECT * FROM tblaccarsub;")
            tablesToBeExportedDic.Add("tblstatement", "SELECT * FROM tblstatement;")
            ' The map has two keys, so exactly those two tables are dumped.
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic

            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Same two tables and flags as BackUPCustStatARE.
    ''' </summary>
    Public Sub BackUPCustStatAR(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblaccarsub", "SELECT * FROM tblaccarsub;")
            tablesToBeExportedDic.Add("tblstatement", "SELECT * FROM tblstatement;")
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic

            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Dumps only tblcustomertender, the same table that also appears inside the customer and
    ''' InvCustSup exports.
    ''' </summary>
    Public Sub BackUPCustTndrE(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblcustomertender", "SELECT * FROM tblcustomertender;")


            ' The map has a single key, so no other customer table is written.
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic

            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Identical to BackUPCustTndrE: one table, the same flags.
    ''' </summary>
    Public Sub BackUPCustTndr(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblcustomertender", "SELECT * FROM tblcustomertender;")


            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic

            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' The largest mixed export here: the five customer tables, the inventory tables with a
    ''' column-limited read of tblinventory, and the two supplier tables, 18 tables in all.
    ''' </summary>
    Public Sub BackUPInvCustSupE(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            ' With ExportTableStructure True, CREATE TABLE statements are written along with the
            ' rows. Some other exports set it to False to dump rows only.
            mb.ExportInfo.ExportTableStructure = True
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblcustomer", "SELECT * FROM tblcustomer;")
            tablesToBeExportedDic.Add("tblcustomertender", "SELECT * FROM tblcustomertender;")
            tablesToBeExportedDic.Add("tblcc", "SELECT * FROM tblcc;")
            tablesToBeExportedDic.Add("tblcustaltadd", "SELECT * FROM tblcustaltadd;")
            tablesToBeExportedDic.Add("tblcustpos", "SELECT * FROM tblcustpos;")
            tablesToBeExportedDic.Add("tblgroups", "SELECT * FROM tblgroups;")
            tablesToBeExportedDic.Add("tblinventorycustcodes", "SELECT * FROM tblinventorycustcodes;")
            ' tblinventory is read through an explicit column list instead of SELECT *, so only
            ' these columns reach the dump. A column later added to tblinventory stays out of this
            ' file until it is added here. A listed column that no longer exists makes the query,
            ' and so the whole export, fail.
            tablesToBeExportedDic.Add("tblinventory", "SELECT SKU, Description, ModelNo, Commodity, QTYPerCase, BINNo, ShelfNo, " +
                                      "Department, Category, Subcategory, Custom1, Rental, RentalDuration, GroupCode, LateFee, LateFeeGroup, " +
                                      "Notes, Mfg, MfgSKU, PreferredSupplier, PreferredSupplierSKU, AltSupplier, AltSupplierSKU, PercentPrice1, " +
                                      "PercentPrice2, PercentPrice3, PercentPrice4, Price1, Price2, Price3, Price4, Price5, " +
                                      "Tax1Taxable, Tax2Taxable, Commission, TagItem, BreakQTY, BreakPrice, Active, Barcode, PriceMerge, FOB, " +
                                      "TagDescription, GCQ, GCQSKU, AisleNo, NonSysTax1, NonSysTax2, Freight, PrgValue, MbrDuration, " +
                                      "Brand, LP, AltAisleNo, AltShelfNo, AltBINNo, ExclOrd, AssignedUsername, UnitOfMeasure, AltUnitOfMeasure, " +
                                      "OtherUnitOfMeasure, OtherUnitQty, LongDesc, WebReference, NS, SellingUnit, ExcludeReorder, FreightMultiplier, " +
                                      "AlternateUnitType, OtherUnitType, DefPurUOM, ExclDis, GrPr FROM tblinventory;")

            ' From here on, the inventory side tables are read in full, the same as in
            ' BackUPInventoryE.
            tablesToBeExportedDic.Add("tblinventorydg", "SELECT * FROM tblinventorydg;")
            tablesToBeExportedDic.Add("tblinventorykits", "SELECT * FROM tblinventorykits;")
            tablesToBeExportedDic.Add("tblinventoryskureq", "SELECT * FROM tblinventoryskureq;")
            tablesToBeExportedDic.Add("tblinventorysuppliercodes", "SELECT * FROM tblinventorysuppliercodes;")
            tablesToBeExportedDic.Add("tblserial", "SELECT * FROM tblserial;")
            tablesToBeExportedDic.Add("tblupcharges", "SELECT * FROM tblupcharges;")
            tablesToBeExportedDic.Add("tblwh", "SELECT * FROM tblwh;")
            tablesToBeExportedDic.Add("tblwhque", "SELECT * FROM tblwhque;")
            ' The two supplier tables close the list. Each is also exported alone by
            ' BackUPSupplierE and BackUPSupplierTndrE.
            tablesToBeExportedDic.Add("tblsupplier", "SELECT * FROM tblsupplier;")
            tablesToBeExportedDic.Add("tblsuppliertender", "SELECT * FROM tblsuppliertender;")

            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic

            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Same 18 tables, column list and ExportTableStructure setting as BackUPInvCustSupE.
    ''' </summary>
    Public Sub BackUPInvCustSup(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.ExportTableStructure = True
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblcustomer", "SELECT * FROM tblcustomer;")
            tablesToBeExportedDic.Add("tblcustomertender", "SELECT * FROM tblcustomertender;")
            tablesToBeExportedDic.Add("tblcc", "SELECT * FROM tblcc;")
            tablesToBeExportedDic.Add("tblcustaltadd", "SELECT * FROM tblcustaltadd;")
            tablesToBeExportedDic.Add("tblcustpos", "SELECT * FROM tblcustpos;")
            tablesToBeExportedDic.Add("tblgroups", "SELECT * FROM tblgroups;")
            tablesToBeExportedDic.Add("tblinventorycustcodes", "SELECT * FROM tblinventorycustcodes;")
            ' This column list is the same one used in BackUPInvCustSupE. The two must be edited
            ' together for their files to hold the same columns.
            tablesToBeExportedDic.Add("tblinventory", "SELECT SKU, Description, ModelNo, Commodity, QTYPerCase, BINNo, ShelfNo, " +
                                      "Department, Category, Subcategory, Custom1, Rental, RentalDuration, GroupCode, LateFee, LateFeeGroup, " +
                                      "Notes, Mfg, MfgSKU, PreferredSupplier, PreferredSupplierSKU, AltSupplier, AltSupplierSKU, PercentPrice1, " +
                                      "PercentPrice2, PercentPrice3, PercentPrice4, Price1, Price2, Price3, Price4, Price5, " +
                                      "Tax1Taxable, Tax2Taxable, Commission, TagItem, BreakQTY, BreakPrice, Active, Barcode, PriceMerge, FOB, " +
                                      "TagDescription, GCQ, GCQSKU, AisleNo, NonSysTax1, NonSysTax2, Freight, PrgValue, MbrDuration, " +
                                      "Brand, LP, AltAisleNo, AltShelfNo, AltBINNo, ExclOrd, AssignedUsername, UnitOfMeasure, AltUnitOfMeasure, " +
                                      "OtherUnitOfMeasure, OtherUnitQty, LongDesc, WebReference, NS, SellingUnit, ExcludeReorder, FreightMultiplier, " +
                                      "AlternateUnitType, OtherUnitType, DefPurUOM, ExclDis, GrPr FROM tblinventory;")

            tablesToBeExportedDic.Add("tblinventorydg", "SELECT * FROM tblinventorydg;")
            tablesToBeExportedDic.Add("tblinventorykits", "SELECT * FROM tblinventorykits;")
            tablesToBeExportedDic.Add("tblinventoryskureq", "SELECT * FROM tblinventoryskureq;")
            tablesToBeExportedDic.Add("tblinventorysuppliercodes", "SELECT * FROM tblinventorysuppliercodes;")
            tablesToBeExportedDic.Add("tblserial", "SELECT * FROM tblserial;")
            tablesToBeExportedDic.Add("tblupcharges", "SELECT * FROM tblupcharges;")
            tablesToBeExportedDic.Add("tblwh", "SELECT * FROM tblwh;")
            tablesToBeExportedDic.Add("tblwhque", "SELECT * FROM tblwhque;")
            tablesToBeExportedDic.Add("tblsupplier", "SELECT * FROM tblsupplier;")
            ' The map ends with the supplier tables. The assignment below applies all 18 entries
            ' together.
            tablesToBeExportedDic.Add("tblsuppliertender", "SELECT * FROM tblsuppliertender;")

            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic

            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Writes tbldispatch and tbldispatchdetails to one file, both read with SELECT *.
    ''' </summary>
    Public Sub BackUPDisE(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tbldispatch", "SELECT * FROM tbldispatch;")
            tablesToBeExportedDic.Add("tbldispatchdetails", "SELECT * FROM tbldispatchdetails;")
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic

            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Same two dispatch tables and flags as BackUPDisE.
    ''' </summary>
    Public Sub BackUPDis(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tbldispatch", "SELECT * FROM tbldispatch;")
            tablesToBeExportedDic.Add("tbldispatchdetails", "SELECT * FROM tbldispatchdetails;")
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic

            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Exports four tables in one file: tblaccgl, tblaccgldetails and their two recall
    ''' counterparts, each read in full.
    ''' </summary>
    Public Sub BackUPGLE(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblaccgl", "SELECT * FROM tblaccgl;")
            tablesToBeExportedDic.Add("tblaccgldetails", "SELECT * FROM tblaccgldetails;")
            tablesToBeExportedDic.Add("tblaccglrecall", "SELECT * FROM tblaccglrecall;")
            ' The fourth entry. Because the keys are all different, no ArgumentException is raised
            ' while the map is built.
            tablesToBeExportedDic.Add("tblaccgldetailsrecall", "SELECT * FROM tblaccgldetailsrecall;")

            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic

            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Same four tables and flags as BackUPGLE.
    ''' </summary>
    Public Sub BackUPGL(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblaccgl", "SELECT * FROM tblaccgl;")
            tablesToBeExportedDic.Add("tblaccgldetails", "SELECT * FROM tblaccgldetails;")
            tablesToBeExportedDic.Add("tblaccglrecall", "SELECT * FROM tblaccglrecall;")
            tablesToBeExportedDic.Add("tblaccgldetailsrecall", "SELECT * FROM tblaccgldetailsrecall;")

            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic

            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Dumps only tblaccglca, read with SELECT *.
    ''' </summary>
    Public Sub BackUPGLCAE(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblaccglca", "SELECT * FROM tblaccglca;")
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic

            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Dumps only tblcoupons, read with SELECT *.
    ''' </summary>
    Public Sub BackUPCoupE(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblcoupons", "SELECT * FROM tblcoupons;")
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic

            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Same single-table setup as BackUPCoupE.
    ''' </summary>
    Public Sub BackUPCoup(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblcoupons", "SELECT * FROM tblcoupons;")
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic

            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Same configuration as BackUPGLCAE: tblaccglca alone.
    ''' </summary>
    Public Sub BackUPGLCA(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblaccglca", "SELECT * FROM tblaccglca;")
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic

            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Writes tblgcqueue and tblgctrans to one file, each read in full.
    ''' </summary>
    Public Sub BackUPGCE(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblgcqueue", "SELECT * FROM tblgcqueue;")
            tablesToBeExportedDic.Add("tblgctrans", "SELECT * FROM tblgctrans;")
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic

            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Same two tables and flags as BackUPGCE.
    ''' </summary>
    Public Sub BackUPGC(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblgcqueue", "SELECT * FROM tblgcqueue;")
            tablesToBeExportedDic.Add("tblgctrans", "SELECT * FROM tblgctrans;")
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic

            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Dumps only tblpogrn. The PO exports leave this table out, so it is restored only from this
    ''' file or from a full dump.
    ''' </summary>
    Public Sub BackUPGRNE(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblpogrn", "SELECT * FROM tblpogrn;")
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic

            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Same single-table setup as BackUPGRNE.
    ''' </summary>
    Public Sub BackUPGRN(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblpogrn", "SELECT * FROM tblpogrn;")
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic

            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Exports four promo tables: details, draws, loyalty and swipes. tblpromo itself is not among
    ''' them; BackUPPromosE and the QTInvPromo exports include it.
    ''' </summary>
    Public Sub BackUPISPromoE(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblpromodetails", "SELECT * FROM tblpromodetails;")
            tablesToBeExportedDic.Add("tblpromoedraws", "SELECT * FROM tblpromoedraws;")
            tablesToBeExportedDic.Add("tblpromolty", "SELECT * FROM tblpromolty;")
            tablesToBeExportedDic.Add("tblpromoswipes", "SELECT * FROM tblpromoswipes;")
            ' Only these four keys are exported. The ExportInfo flags set above apply to all of
            ' them.
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic

            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Same four tables and flags as BackUPISPromoE.
    ''' </summary>
    Public Sub BackUPISPromo(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblpromodetails", "SELECT * FROM tblpromodetails;")
            tablesToBeExportedDic.Add("tblpromoedraws", "SELECT * FROM tblpromoedraws;")
            tablesToBeExportedDic.Add("tblpromolty", "SELECT * FROM tblpromolty;")
            tablesToBeExportedDic.Add("tblpromoswipes", "SELECT * FROM tblpromoswipes;")
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic

            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Exports the 11 inventory tables, each read with SELECT *, including tblinventory.
    ''' ExportTableStructure is left at the library default.
    ''' </summary>
    Public Sub BackUPInventoryE(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblgroups", "SELECT * FROM tblgroups;")
            tablesToBeExportedDic.Add("tblinventorycustcodes", "SELECT * FROM tblinventorycustcodes;")
            ' Here tblinventory is read with SELECT *, so every column is dumped. The ExSL,
            ' InvCustSup and QTInv exports read it through a fixed column list instead.
            tablesToBeExportedDic.Add("tblinventory", "SELECT * FROM tblinventory;")
            tablesToBeExportedDic.Add("tblinventorydg", "SELECT * FROM tblinventorydg;")
            tablesToBeExportedDic.Add("tblinventorykits", "SELECT * FROM tblinventorykits;")
            tablesToBeExportedDic.Add("tblinventoryskureq", "SELECT * FROM tblinventoryskureq;")
            tablesToBeExportedDic.Add("tblinventorysuppliercodes", "SELECT * FROM tblinventorysuppliercodes;")
            tablesToBeExportedDic.Add("tblserial", "SELECT * FROM tblserial;")
            tablesToBeExportedDic.Add("tblupcharges", "SELECT * FROM tblupcharges;")
            tablesToBeExportedDic.Add("tblwh", "SELECT * FROM tblwh;")
            tablesToBeExportedDic.Add("tblwhque", "SELECT * FROM tblwhque;")
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic

            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Same 11 tables and flags as BackUPInventoryE.
    ''' </summary>
    Public Sub BackUPInventory(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblgroups", "SELECT * FROM tblgroups;")
            tablesToBeExportedDic.Add("tblinventorycustcodes", "SELECT * FROM tblinventorycustcodes;")
            tablesToBeExportedDic.Add("tblinventory", "SELECT * FROM tblinventory;")
            tablesToBeExportedDic.Add("tblinventorydg", "SELECT * FROM tblinventorydg;")
            tablesToBeExportedDic.Add("tblinventorykits", "SELECT * FROM tblinventorykits;")
            tablesToBeExportedDic.Add("tblinventoryskureq", "SELECT * FROM tblinventoryskureq;")
            tablesToBeExportedDic.Add("tblinventorysuppliercodes", "SELECT * FROM tblinventorysuppliercodes;")
            tablesToBeExportedDic.Add("tblserial", "SELECT * FROM tblserial;")
            tablesToBeExportedDic.Add("tblupcharges", "SELECT * FROM tblupcharges;")
            tablesToBeExportedDic.Add("tblwh", "SELECT * FROM tblwh;")
            tablesToBeExportedDic.Add("tblwhque", "SELECT * FROM tblwhque;")
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic

            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Covers the same 11 tables as BackUPInventoryE, but with ExportTableStructure set to False
    ''' and a fixed column list for tblinventory.
    ''' </summary>
    Public Sub BackUPInventoryExSLE(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            ' With ExportTableStructure False, the CREATE TABLE statements are left out, so the
            ' file holds rows only. Restoring it needs the tables to exist already with compatible
            ' columns.
            mb.ExportInfo.ExportTableStructure = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblgroups", "SELECT * FROM tblgroups;")
            tablesToBeExportedDic.Add("tblinventorycustcodes", "SELECT * FROM tblinventorycustcodes;")
            ' This column list has no OnPromo. The Promo variants below are identical apart from
            ' that one extra column.
            tablesToBeExportedDic.Add("tblinventory", "SELECT SKU, Description, ModelNo, Commodity, QTYPerCase, BINNo, ShelfNo, " +
                                      "Department, Category, Subcategory, Custom1, Rental, RentalDuration, GroupCode, LateFee, LateFeeGroup, " +
                                      "Notes, Mfg, MfgSKU, PreferredSupplier, PreferredSupplierSKU, AltSupplier, AltSupplierSKU, PercentPrice1, " +
                                      "PercentPrice2, PercentPrice3, PercentPrice4, Price1, Price2, Price3, Price4, Price5, " +
                                      "Tax1Taxable, Tax2Taxable, Commission, TagItem, BreakQTY, BreakPrice, Active, Barcode, PriceMerge, FOB, " +
                                      "TagDescription, GCQ, GCQSKU, AisleNo, NonSysTax1, NonSysTax2, Freight, PrgValue, MbrDuration, " +
                                      "Brand, LP, AltAisleNo, AltShelfNo, AltBINNo, ExclOrd, AssignedUsername, UnitOfMeasure, AltUnitOfMeasure, " +
                                      "OtherUnitOfMeasure, OtherUnitQty, LongDesc, WebReference, NS, SellingUnit, ExcludeReorder, FreightMultiplier, " +
                                      "AlternateUnitType, OtherUnitType, DefPurUOM, ExclDis, GrPr FROM tblinventory;")
            tablesToBeExportedDic.Add("tblinventorydg", "SELECT * FROM tblinventorydg;")
            tablesToBeExportedDic.Add("tblinventorykits", "SELECT * FROM tblinventorykits;")
            tablesToBeExportedDic.Add("tblinventoryskureq", "SELECT * FROM tblinventoryskureq;")
            tablesToBeExportedDic.Add("tblinventorysuppliercodes", "SELECT * FROM tblinventorysuppliercodes;")
            tablesToBeExportedDic.Add("tblserial", "SELECT * FROM tblserial;")
            tablesToBeExportedDic.Add("tblupcharges", "SELECT * FROM tblupcharges;")
            tablesToBeExportedDic.Add("tblwh", "SELECT * FROM tblwh;")
            tablesToBeExportedDic.Add("tblwhque", "SELECT * FROM tblwhque;")
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic

            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Same tables, row-only setting and column list as BackUPInventoryExSLE.
    ''' </summary>
    Public Sub BackUPInventoryExSL(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            ' Rows only here as well. A table that does not exist at restore time makes that part
            ' of the import fail.
            mb.ExportInfo.ExportTableStructure = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblgroups", "SELECT * FROM tblgroups;")
            tablesToBeExportedDic.Add("tblinventorycustcodes", "SELECT * FROM tblinventorycustcodes;")
            tablesToBeExportedDic.Add("tblinventory", "SELECT SKU, Description, ModelNo, Commodity, QTYPerCase, BINNo, ShelfNo, " +
                                      "Department, Category, Subcategory, Custom1, Rental, RentalDuration, GroupCode, LateFee, LateFeeGroup, " +
                                      "Notes, Mfg, MfgSKU, PreferredSupplier, PreferredSupplierSKU, AltSupplier, AltSupplierSKU, PercentPrice1, " +
                                      "PercentPrice2, PercentPrice3, PercentPrice4, Price1, Price2, Price3, Price4, Price5, " +
                                      "Tax1Taxable, Tax2Taxable, Commission, TagItem, BreakQTY, BreakPrice, Active, Barcode, PriceMerge, FOB, " +
                                      "TagDescription, GCQ, GCQSKU, AisleNo, NonSysTax1, NonSysTax2, Freight, PrgValue, MbrDuration, " +
                                      "Brand, LP, AltAisleNo, AltShelfNo, AltBINNo, ExclOrd, AssignedUsername, UnitOfMeasure, AltUnitOfMeasure, " +
                                      "OtherUnitOfMeasure, OtherUnitQty, LongDesc, WebReference, NS, SellingUnit, ExcludeReorder, FreightMultiplier, " +
                                      "AlternateUnitType, OtherUnitType, DefPurUOM, ExclDis, GrPr FROM tblinventory;")
            tablesToBeExportedDic.Add("tblinventorydg", "SELECT * FROM tblinventorydg;")
            tablesToBeExportedDic.Add("tblinventorykits", "SELECT * FROM tblinventorykits;")
            tablesToBeExportedDic.Add("tblinventoryskureq", "SELECT * FROM tblinventoryskureq;")
            tablesToBeExportedDic.Add("tblinventorysuppliercodes", "SELECT * FROM tblinventorysuppliercodes;")
            tablesToBeExportedDic.Add("tblserial", "SELECT * FROM tblserial;")
            tablesToBeExportedDic.Add("tblupcharges", "SELECT * FROM tblupcharges;")
            tablesToBeExportedDic.Add("tblwh", "SELECT * FROM tblwh;")
            tablesToBeExportedDic.Add("tblwhque", "SELECT * FROM tblwhque;")
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic

            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Same as BackUPInventoryExSLE except that the tblinventory column list also includes OnPromo.
    ''' </summary>
    Public Sub BackUPInventoryExSLPromoE(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.ExportTableStructure = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblgroups", "SELECT * FROM tblgroups;")
            tablesToBeExportedDic.Add("tblinventorycustcodes", "SELECT * FROM tblinventorycustcodes;")
            ' OnPromo sits between GCQSKU and AisleNo. Apart from it, the list matches the
            ' non-Promo exports.
            tablesToBeExportedDic.Add("tblinventory", "SELECT SKU, Description, ModelNo, Commodity, QTYPerCase, BINNo, ShelfNo, " +
                                      "Department, Category, Subcategory, Custom1, Rental, RentalDuration, GroupCode, LateFee, LateFeeGroup, " +
                                      "Notes, Mfg, MfgSKU, PreferredSupplier, PreferredSupplierSKU, AltSupplier, AltSupplierSKU, PercentPrice1, " +
                                      "PercentPrice2, PercentPrice3, PercentPrice4, Price1, Price2, Price3, Price4, Price5, " +
                                      "Tax1Taxable, Tax2Taxable, Commission, TagItem, BreakQTY, BreakPrice, Active, Barcode, PriceMerge, FOB, " +
                                      "TagDescription, GCQ, GCQSKU, OnPromo, AisleNo, NonSysTax1, NonSysTax2, Freight, PrgValue, MbrDuration, " +
                                      "Brand, LP, AltAisleNo, AltShelfNo, AltBINNo, ExclOrd, AssignedUsername, UnitOfMeasure, AltUnitOfMeasure, " +
                                      "OtherUnitOfMeasure, OtherUnitQty, LongDesc, WebReference, NS, SellingUnit, ExcludeReorder, FreightMultiplier, " +
                                      "AlternateUnitType, OtherUnitType, DefPurUOM, ExclDis, GrPr FROM tblinventory;")
            tablesToBeExportedDic.Add("tblinventorydg", "SELECT * FROM tblinventorydg;")
            tablesToBeExportedDic.Add("tblinventorykits", "SELECT * FROM tblinventorykits;")
            tablesToBeExportedDic.Add("tblinventoryskureq", "SELECT * FROM tblinventoryskureq;")
            tablesToBeExportedDic.Add("tblinventorysuppliercodes", "SELECT * FROM tblinventorysuppliercodes;")
            tablesToBeExportedDic.Add("tblserial", "SELECT * FROM tblserial;")
            tablesToBeExportedDic.Add("tblupcharges", "SELECT * FROM tblupcharges;")
            tablesToBeExportedDic.Add("tblwh", "SELECT * FROM tblwh;")
            tablesToBeExportedDic.Add("tblwhque", "SELECT * FROM tblwhque;")
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic

            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Same tables, row-only setting and column list with OnPromo as BackUPInventoryExSLPromoE.
    ''' </summary>
    Public Sub BackUPInventoryExSLPromo(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.ExportTableStructure = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblgroups", "SELECT * FROM tblgroups;")
            tablesToBeExportedDic.Add("tblinventorycustcodes", "SELECT * FROM tblinventorycustcodes;")
            tablesToBeExportedDic.Add("tblinventory", "SELECT SKU, Description, ModelNo, Commodity, QTYPerCase, BINNo, ShelfNo, " +
                                      "Department, Category, Subcategory, Custom1, Rental, RentalDuration, GroupCode, LateFee, LateFeeGroup, " +
                                      "Notes, Mfg, MfgSKU, PreferredSupplier, PreferredSupplierSKU, AltSupplier, AltSupplierSKU, PercentPrice1, " +
                                      "PercentPrice2, PercentPrice3, PercentPrice4, Price1, Price2, Price3, Price4, Price5, " +
                                      "Tax1Taxable, Tax2Taxable, Commission, TagItem, BreakQTY, BreakPrice, Active, Barcode, PriceMerge, FOB, " +
                                      "TagDescription, GCQ, GCQSKU, OnPromo, AisleNo, NonSysTax1, NonSysTax2, Freight, PrgValue, MbrDuration, " +
                                      "Brand, LP, AltAisleNo, AltShelfNo, AltBINNo, ExclOrd, AssignedUsername, UnitOfMeasure, AltUnitOfMeasure, " +
                                      "OtherUnitOfMeasure, OtherUnitQty, LongDesc, WebReference, NS, SellingUnit, ExcludeReorder, FreightMultiplier, " +
                                      "AlternateUnitType, OtherUnitType, DefPurUOM, ExclDis, GrPr FROM tblinventory;")
            tablesToBeExportedDic.Add("tblinventorydg", "SELECT * FROM tblinventorydg;")
            tablesToBeExportedDic.Add("tblinventorykits", "SELECT * FROM tblinventorykits;")
            tablesToBeExportedDic.Add("tblinventoryskureq", "SELECT * FROM tblinventoryskureq;")
            tablesToBeExportedDic.Add("tblinventorysuppliercodes", "SELECT * FROM tblinventorysuppliercodes;")
            tablesToBeExportedDic.Add("tblserial", "SELECT * FROM tblserial;")
            tablesToBeExportedDic.Add("tblupcharges", "SELECT * FROM tblupcharges;")
            tablesToBeExportedDic.Add("tblwh", "SELECT * FROM tblwh;")
            tablesToBeExportedDic.Add("tblwhque", "SELECT * FROM tblwhque;")
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic

            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Writes the three cpq inventory tables to one file, each read in full.
    ''' </summary>
    Public Sub BackUPInvCPQE(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblinventorycpq", "SELECT * FROM tblinventorycpq;")
            tablesToBeExportedDic.Add("tblinventorycpqq", "SELECT * FROM tblinventorycpqq;")
            tablesToBeExportedDic.Add("tblinventorycpqst", "SELECT * FROM tblinventorycpqst;")
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic

            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Same three tables and flags as BackUPInvCPQE.
    ''' </summary>
    Public Sub BackUPInvCPQ(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblinventorycpq", "SELECT * FROM tblinventorycpq;")
            tablesToBeExportedDic.Add("tblinventorycpqq", "SELECT * FROM tblinventorycpqq;")
            tablesToBeExportedDic.Add("tblinventorycpqst", "SELECT * FROM tblinventorycpqst;")
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic

            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Dumps only tblpromo, read with SELECT *.
    ''' </summary>
    Public Sub BackUPPromosE(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblpromo", "SELECT * FROM tblpromo;")
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic

            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Same single-table setup as BackUPPromosE.
    ''' </summary>
    Public Sub BackUPPromos(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblpromo", "SELECT * FROM tblpromo;")
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic

            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Dumps only tblserial. That table is also part of every inventory-wide export.
    ''' </summary>
    Public Sub BackUPInvSerialE(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblserial", "SELECT * FROM tblserial;")
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic

            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Same single-table setup as BackUPInvSerialE.
    ''' </summary>
    Public Sub BackUPInvSerial(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblserial", "SELECT * FROM tblserial;")
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic

            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Writes tblwh and tblwhque, the last two tables of the inventory-wide exports, to their own
    ''' file.
    ''' </summary>
    Public Sub BackUPInvWHE(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblwh", "SELECT * FROM tblwh;")
            tablesToBeExportedDic.Add("tblwhque", "SELECT * FROM tblwhque;")
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic

            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Same two tables and flags as BackUPInvWHE.
    ''' </summary>
    Public Sub BackUPInvWH(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblwh", "SELECT * FROM tblwh;")
            tablesToBeExportedDic.Add("tblwhque", "SELECT * FROM tblwhque;")
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic

            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Exports four tables together: tblbanner, tblinvoice, tblinvoicedetails and tblnosale, each
    ''' read in full.
    ''' </summary>
    Public Sub BackUPInvoiceE(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblbanner", "SELECT * FROM tblbanner;")
            tablesToBeExportedDic.Add("tblinvoice", "SELECT * FROM tblinvoice;")
            tablesToBeExportedDic.Add("tblinvoicedetails", "SELECT * FROM tblinvoicedetails;")
            tablesToBeExportedDic.Add("tblnosale", "SELECT * FROM tblnosale;")
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic

            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Same four tables and flags as BackUPInvoiceE.
    ''' </summary>
    Public Sub BackUPInvoice(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblbanner", "SELECT * FROM tblbanner;")
            tablesToBeExportedDic.Add("tblinvoice", "SELECT * FROM tblinvoice;")
            tablesToBeExportedDic.Add("tblinvoicedetails", "SELECT * FROM tblinvoicedetails;")
            tablesToBeExportedDic.Add("tblnosale", "SELECT * FROM tblnosale;")
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic

            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Writes the three layaway tables (header, details and payments) to one file.
    ''' </summary>
    Public Sub BackUPLayE(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblonlayaway", "SELECT * FROM tblonlayaway;")
            tablesToBeExportedDic.Add("tblonlayawaydetails", "SELECT * FROM tblonlayawaydetails;")
            tablesToBeExportedDic.Add("tblonlayawaypayments", "SELECT * FROM tblonlayawaypayments;")
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic

            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Same three tables and flags as BackUPLayE.
    ''' </summary>
    Public Sub BackUPLay(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblonlayaway", "SELECT * FROM tblonlayaway;")
            tablesToBeExportedDic.Add("tblonlayawaydetails", "SELECT * FROM tblonlayawaydetails;")
            tablesToBeExportedDic.Add("tblonlayawaypayments", "SELECT * FROM tblonlayawaypayments;")
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic

            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Exports the three mbr tables (details, notice and renewals), each read in full.
    ''' </summary>
    Public Sub BackUPMbrE(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblmbrdetails", "SELECT * FROM tblmbrdetails;")
            tablesToBeExportedDic.Add("tblmbrnotice", "SELECT * FROM tblmbrnotice;")
            tablesToBeExportedDic.Add("tblmbrrenewals", "SELECT * FROM tblmbrrenewals;")
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic

            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Same three tables and flags as BackUPMbrE.
    ''' </summary>
    Public Sub BackUPMbr(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblmbrdetails", "SELECT * FROM tblmbrdetails;")
            tablesToBeExportedDic.Add("tblmbrnotice", "SELECT * FROM tblmbrnotice;")
            tablesToBeExportedDic.Add("tblmbrrenewals", "SELECT * FROM tblmbrrenewals;")
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic

            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Writes tblorder, tblorderdetails and tblorderdeposit to one file.
    ''' </summary>
    Public Sub BackUPOrdE(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblorder", "SELECT * FROM tblorder;")
            tablesToBeExportedDic.Add("tblorderdetails", "SELECT * FROM tblorderdetails;")
            tablesToBeExportedDic.Add("tblorderdeposit", "SELECT * FROM tblorderdeposit;")
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic

            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Same three order tables and flags as BackUPOrdE.
    ''' </summary>
    Public Sub BackUPOrd(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblorder", "SELECT * FROM tblorder;")
            tablesToBeExportedDic.Add("tblorderdetails", "SELECT * FROM tblorderdetails;")
            tablesToBeExportedDic.Add("tblorderdeposit", "SELECT * FROM tblorderdeposit;")
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic

            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Exports tblpo, tblpodetails and tblporeceive. tblpogrn is not included; BackUPGRNE covers
    ''' it.
    ''' </summary>
    Public Sub BackUPPOE(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblpo", "SELECT * FROM tblpo;")
            tablesToBeExportedDic.Add("tblpodetails", "SELECT * FROM tblpodetails;")
            tablesToBeExportedDic.Add("tblporeceive", "SELECT * FROM tblporeceive;")
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic

            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Same three tables and flags as BackUPPOE.
    ''' </summary>
    Public Sub BackUPPO(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblpo", "SELECT * FROM tblpo;")
            tablesToBeExportedDic.Add("tblpodetails", "SELECT * FROM tblpodetails;")
            tablesToBeExportedDic.Add("tblporeceive", "SELECT * FROM tblporeceive;")
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic

            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Writes all five touch tables to one file. The QT menu exports below split them into smaller
    ''' groups, and the QTInv exports add them to the inventory tables.
    ''' </summary>
    Public Sub BackUPTouchMenuE(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tbltouchdesc", "SELECT * FROM tbltouchdesc;")
            tablesToBeExportedDic.Add("tbltouchhbbprimary", "SELECT * FROM tbltouchhbbprimary;")
            tablesToBeExportedDic.Add("tbltouchmiscmain", "SELECT * FROM tbltouchmiscmain;")
            tablesToBeExportedDic.Add("tbltouchmiscsub", "SELECT * FROM tbltouchmiscsub;")
            tablesToBeExportedDic.Add("tbltouchsize", "SELECT * FROM tbltouchsize;")


            ' The map is assigned with all five keys. Any touch table missing from it is left out
            ' of this file.
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic
            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Same five touch tables and flags as BackUPTouchMenuE.
    ''' </summary>
    Public Sub BackUPTouchMenu(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tbltouchdesc", "SELECT * FROM tbltouchdesc;")
            tablesToBeExportedDic.Add("tbltouchhbbprimary", "SELECT * FROM tbltouchhbbprimary;")
            tablesToBeExportedDic.Add("tbltouchmiscmain", "SELECT * FROM tbltouchmiscmain;")
            tablesToBeExportedDic.Add("tbltouchmiscsub", "SELECT * FROM tbltouchmiscsub;")
            tablesToBeExportedDic.Add("tbltouchsize", "SELECT * FROM tbltouchsize;")
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic
            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Dumps only tbltouchdesc, the first of the five touch tables.
    ''' </summary>
    Public Sub BackUPQTDMenuE(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tbltouchdesc", "SELECT * FROM tbltouchdesc;")
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic

            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Same single-table setup as BackUPQTDMenuE.
    ''' </summary>
    Public Sub BackUPQTDMenu(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tbltouchdesc", "SELECT * FROM tbltouchdesc;")
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic
            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Dumps only tbltouchhbbprimary.
    ''' </summary>
    Public Sub BackUPQTMMenuE(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tbltouchhbbprimary", "SELECT * FROM tbltouchhbbprimary;")
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic
            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Same single-table setup as BackUPQTMMenuE.
    ''' </summary>
    Public Sub BackUPQTMMenu(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tbltouchhbbprimary", "SELECT * FROM tbltouchhbbprimary;")
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic
            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Writes tbltouchmiscmain and tbltouchmiscsub together, each read in full.
    ''' </summary>
    Public Sub BackUPQTMiscMenuE(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tbltouchmiscmain", "SELECT * FROM tbltouchmiscmain;")
            tablesToBeExportedDic.Add("tbltouchmiscsub", "SELECT * FROM tbltouchmiscsub;")
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic
            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Same two tables and flags as BackUPQTMiscMenuE.
    ''' </summary>
    Public Sub BackUPQTMiscMenu(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tbltouchmiscmain", "SELECT * FROM tbltouchmiscmain;")
            tablesToBeExportedDic.Add("tbltouchmiscsub", "SELECT * FROM tbltouchmiscsub;")
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic
            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Dumps only tbltouchsize.
    ''' </summary>
    Public Sub BackUPQTModMenuE(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tbltouchsize", "SELECT * FROM tbltouchsize;")
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic
            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Same single-table setup as BackUPQTModMenuE.
    ''' </summary>
    Public Sub BackUPQTModMenu(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tbltouchsize", "SELECT * FROM tbltouchsize;")
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic
            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Joins the 11 inventory tables, with tblinventory read through its column list, to the five
    ''' touch tables: 16 tables in one file, with table structure included.
    ''' </summary>
    Public Sub BackUPQTInvE(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            ' True here, so CREATE TABLE statements are written, unlike the row-only ExSL exports
            ' that share this column list.
            mb.ExportInfo.ExportTableStructure = True
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblgroups", "SELECT * FROM tblgroups;")
            tablesToBeExportedDic.Add("tblinventorycustcodes", "SELECT * FROM tblinventorycustcodes;")
            tablesToBeExportedDic.Add("tblinventory", "SELECT SKU, Description, ModelNo, Commodity, QTYPerCase, BINNo, ShelfNo, " +
                                      "Department, Category, Subcategory, Custom1, Rental, RentalDuration, GroupCode, LateFee, LateFeeGroup, " +
                                      "Notes, Mfg, MfgSKU, PreferredSupplier, PreferredSupplierSKU, AltSupplier, AltSupplierSKU, PercentPrice1, " +
                                      "PercentPrice2, PercentPrice3, PercentPrice4, Price1, Price2, Price3, Price4, Price5, " +
                                      "Tax1Taxable, Tax2Taxable, Commission, TagItem, BreakQTY, BreakPrice, Active, Barcode, PriceMerge, FOB, " +
                                      "TagDescription, GCQ, GCQSKU, AisleNo, NonSysTax1, NonSysTax2, Freight, PrgValue, MbrDuration, " +
                                      "Brand, LP, AltAisleNo, AltShelfNo, AltBINNo, ExclOrd, AssignedUsername, UnitOfMeasure, AltUnitOfMeasure, " +
                                      "OtherUnitOfMeasure, OtherUnitQty, LongDesc, WebReference, NS, SellingUnit, ExcludeReorder, FreightMultiplier, " +
                                      "AlternateUnitType, OtherUnitType, DefPurUOM, ExclDis, GrPr FROM tblinventory;")
            tablesToBeExportedDic.Add("tblinventorydg", "SELECT * FROM tblinventorydg;")
            tablesToBeExportedDic.Add("tblinventorykits", "SELECT * FROM tblinventorykits;")
            tablesToBeExportedDic.Add("tblinventoryskureq", "SELECT * FROM tblinventoryskureq;")
            tablesToBeExportedDic.Add("tblinventorysuppliercodes", "SELECT * FROM tblinventorysuppliercodes;")
            tablesToBeExportedDic.Add("tblserial", "SELECT * FROM tblserial;")
            tablesToBeExportedDic.Add("tblupcharges", "SELECT * FROM tblupcharges;")
            tablesToBeExportedDic.Add("tblwh", "SELECT * FROM tblwh;")
            tablesToBeExportedDic.Add("tblwhque", "SELECT * FROM tblwhque;")
            ' The five touch tables follow the inventory tables. These are the same entries as in
            ' BackUPTouchMenuE.
            tablesToBeExportedDic.Add("tbltouchdesc", "SELECT * FROM tbltouchdesc;")
            tablesToBeExportedDic.Add("tbltouchhbbprimary", "SELECT * FROM tbltouchhbbprimary;")
            tablesToBeExportedDic.Add("tbltouchmiscmain", "SELECT * FROM tbltouchmiscmain;")
            tablesToBeExportedDic.Add("tbltouchmiscsub", "SELECT * FROM tbltouchmiscsub;")
            tablesToBeExportedDic.Add("tbltouchsize", "SELECT * FROM tbltouchsize;")


            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic

            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Same 16 tables, column list and structure setting as BackUPQTInvE.
    ''' </summary>
    Public Sub BackUPQTInv(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.ExportTableStructure = True
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblgroups", "SELECT * FROM tblgroups;")
            tablesToBeExportedDic.Add("tblinventorycustcodes", "SELECT * FROM tblinventorycustcodes;")
            tablesToBeExportedDic.Add("tblinventory", "SELECT SKU, Description, ModelNo, Commodity, QTYPerCase, BINNo, ShelfNo, " +
                                      "Department, Category, Subcategory, Custom1, Rental, RentalDuration, GroupCode, LateFee, LateFeeGroup, " +
                                      "Notes, Mfg, MfgSKU, PreferredSupplier, PreferredSupplierSKU, AltSupplier, AltSupplierSKU, PercentPrice1, " +
                                      "PercentPrice2, PercentPrice3, PercentPrice4, Price1, Price2, Price3, Price4, Price5, " +
                                      "Tax1Taxable, Tax2Taxable, Commission, TagItem, BreakQTY, BreakPrice, Active, Barcode, PriceMerge, FOB, " +
                                      "TagDescription, GCQ, GCQSKU, AisleNo, NonSysTax1, NonSysTax2, Freight, PrgValue, MbrDuration, " +
                                      "Brand, LP, AltAisleNo, AltShelfNo, AltBINNo, ExclOrd, AssignedUsername, UnitOfMeasure, AltUnitOfMeasure, " +
                                      "OtherUnitOfMeasure, OtherUnitQty, LongDesc, WebReference, NS, SellingUnit, ExcludeReorder, FreightMultiplier, " +
                                      "AlternateUnitType, OtherUnitType, DefPurUOM, ExclDis, GrPr FROM tblinventory;")
            tablesToBeExportedDic.Add("tblinventorydg", "SELECT * FROM tblinventorydg;")
            tablesToBeExportedDic.Add("tblinventorykits", "SELECT * FROM tblinventorykits;")
            tablesToBeExportedDic.Add("tblinventoryskureq", "SELECT * FROM tblinventoryskureq;")
            tablesToBeExportedDic.Add("tblinventorysuppliercodes", "SELECT * FROM tblinventorysuppliercodes;")
            tablesToBeExportedDic.Add("tblserial", "SELECT * FROM tblserial;")
            tablesToBeExportedDic.Add("tblupcharges", "SELECT * FROM tblupcharges;")
            tablesToBeExportedDic.Add("tblwh", "SELECT * FROM tblwh;")
            tablesToBeExportedDic.Add("tblwhque", "SELECT * FROM tblwhque;")
            tablesToBeExportedDic.Add("tbltouchdesc", "SELECT * FROM tbltouchdesc;")
            tablesToBeExportedDic.Add("tbltouchhbbprimary", "SELECT * FROM tbltouchhbbprimary;")
            tablesToBeExportedDic.Add("tbltouchmiscmain", "SELECT * FROM tbltouchmiscmain;")
            tablesToBeExportedDic.Add("tbltouchmiscsub", "SELECT * FROM tbltouchmiscsub;")
            tablesToBeExportedDic.Add("tbltouchsize", "SELECT * FROM tbltouchsize;")


            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic

            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Same as BackUPQTInvE, plus tblpromo and the OnPromo column in the tblinventory list, for 17
    ''' tables.
    ''' </summary>
    Public Sub BackUPQTInvPromoE(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.ExportTableStructure = True
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblgroups", "SELECT * FROM tblgroups;")
            tablesToBeExportedDic.Add("tblinventorycustcodes", "SELECT * FROM tblinventorycustcodes;")
            tablesToBeExportedDic.Add("tblinventory", "SELECT SKU, Description, ModelNo, Commodity, QTYPerCase, BINNo, ShelfNo, " +
                                      "Department, Category, Subcategory, Custom1, Rental, RentalDuration, GroupCode, LateFee, LateFeeGroup, " +
                                      "Notes, Mfg, MfgSKU, PreferredSupplier, PreferredSupplierSKU, AltSupplier, AltSupplierSKU, PercentPrice1, " +
                                      "PercentPrice2, PercentPrice3, PercentPrice4, Price1, Price2, Price3, Price4, Price5, " +
                                      "Tax1Taxable, Tax2Taxable, Commission, TagItem, BreakQTY, BreakPrice, Active, Barcode, PriceMerge, FOB, " +
                                      "TagDescription, GCQ, GCQSKU, OnPromo, AisleNo, NonSysTax1, NonSysTax2, Freight, PrgValue, MbrDuration, " +
                                      "Brand, LP, AltAisleNo, AltShelfNo, AltBINNo, ExclOrd, AssignedUsername, UnitOfMeasure, AltUnitOfMeasure, " +
                                      "OtherUnitOfMeasure, OtherUnitQty, LongDesc, WebReference, NS, SellingUnit, ExcludeReorder, FreightMultiplier, " +
                                      "AlternateUnitType, OtherUnitType, DefPurUOM, ExclDis, GrPr FROM tblinventory;")
            tablesToBeExportedDic.Add("tblinventorydg", "SELECT * FROM tblinventorydg;")
            tablesToBeExportedDic.Add("tblinventorykits", "SELECT * FROM tblinventorykits;")
            tablesToBeExportedDic.Add("tblinventoryskureq", "SELECT * FROM tblinventoryskureq;")
            tablesToBeExportedDic.Add("tblinventorysuppliercodes", "SELECT * FROM tblinventorysuppliercodes;")
            tablesToBeExportedDic.Add("tblserial", "SELECT * FROM tblserial;")
            tablesToBeExportedDic.Add("tblupcharges", "SELECT * FROM tblupcharges;")
            tablesToBeExportedDic.Add("tblwh", "SELECT * FROM tblwh;")
            tablesToBeExportedDic.Add("tblwhque", "SELECT * FROM tblwhque;")
            ' tblpromo is the one table this export adds over BackUPQTInvE.
            tablesToBeExportedDic.Add("tblpromo", "SELECT * FROM tblpromo;")
            tablesToBeExportedDic.Add("tbltouchdesc", "SELECT * FROM tbltouchdesc;")
            tablesToBeExportedDic.Add("tbltouchhbbprimary", "SELECT * FROM tbltouchhbbprimary;")
            tablesToBeExportedDic.Add("tbltouchmiscmain", "SELECT * FROM tbltouchmiscmain;")
            tablesToBeExportedDic.Add("tbltouchmiscsub", "SELECT * FROM tbltouchmiscsub;")
            tablesToBeExportedDic.Add("tbltouchsize", "SELECT * FROM tbltouchsize;")


            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic

            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Same 17 tables, OnPromo column list and structure setting as BackUPQTInvPromoE.
    ''' </summary>
    Public Sub BackUPQTInvPromo(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.ExportTableStructure = True
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblgroups", "SELECT * FROM tblgroups;")
            tablesToBeExportedDic.Add("tblinventorycustcodes", "SELECT * FROM tblinventorycustcodes;")
            tablesToBeExportedDic.Add("tblinventory", "SELECT SKU, Description, ModelNo, Commodity, QTYPerCase, BINNo, ShelfNo, " +
                                      "Department, Category, Subcategory, Custom1, Rental, RentalDuration, GroupCode, LateFee, LateFeeGroup, " +
                                      "Notes, Mfg, MfgSKU, PreferredSupplier, PreferredSupplierSKU, AltSupplier, AltSupplierSKU, PercentPrice1, " +
                                      "PercentPrice2, PercentPrice3, PercentPrice4, Price1, Price2, Price3, Price4, Price5, " +
                                      "Tax1Taxable, Tax2Taxable, Commission, TagItem, BreakQTY, BreakPrice, Active, Barcode, PriceMerge, FOB, " +
                                      "TagDescription, GCQ, GCQSKU, OnPromo, AisleNo, NonSysTax1, NonSysTax2, Freight, PrgValue, MbrDuration, " +
                                      "Brand, LP, AltAisleNo, AltShelfNo, AltBINNo, ExclOrd, AssignedUsername, UnitOfMeasure, AltUnitOfMeasure, " +
                                      "OtherUnitOfMeasure, OtherUnitQty, LongDesc, WebReference, NS, SellingUnit, ExcludeReorder, FreightMultiplier, " +
                                      "AlternateUnitType, OtherUnitType, DefPurUOM, ExclDis, GrPr FROM tblinventory;")
            tablesToBeExportedDic.Add("tblinventorydg", "SELECT * FROM tblinventorydg;")
            tablesToBeExportedDic.Add("tblinventorykits", "SELECT * FROM tblinventorykits;")
            tablesToBeExportedDic.Add("tblinventoryskureq", "SELECT * FROM tblinventoryskureq;")
            tablesToBeExportedDic.Add("tblinventorysuppliercodes", "SELECT * FROM tblinventorysuppliercodes;")
            tablesToBeExportedDic.Add("tblserial", "SELECT * FROM tblserial;")
            tablesToBeExportedDic.Add("tblupcharges", "SELECT * FROM tblupcharges;")
            tablesToBeExportedDic.Add("tblwh", "SELECT * FROM tblwh;")
            tablesToBeExportedDic.Add("tblwhque", "SELECT * FROM tblwhque;")
            tablesToBeExportedDic.Add("tblpromo", "SELECT * FROM tblpromo;")
            tablesToBeExportedDic.Add("tbltouchdesc", "SELECT * FROM tbltouchdesc;")
            tablesToBeExportedDic.Add("tbltouchhbbprimary", "SELECT * FROM tbltouchhbbprimary;")
            tablesToBeExportedDic.Add("tbltouchmiscmain", "SELECT * FROM tbltouchmiscmain;")
            tablesToBeExportedDic.Add("tbltouchmiscsub", "SELECT * FROM tbltouchmiscsub;")
            tablesToBeExportedDic.Add("tbltouchsize", "SELECT * FROM tbltouchsize;")


            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic

            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Writes tblrentals and tblreturnmass to one file, each read with SELECT *.
    ''' </summary>
    Public Sub BackUPRentE(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblrentals", "SELECT * FROM tblrentals;")
            tablesToBeExportedDic.Add("tblreturnmass", "SELECT * FROM tblreturnmass;")
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic
            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Same two tables and flags as BackUPRentE.
    ''' </summary>
    Public Sub BackUPRent(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblrentals", "SELECT * FROM tblrentals;")
            tablesToBeExportedDic.Add("tblreturnmass", "SELECT * FROM tblreturnmass;")
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic
            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Exports eight tables whose names start with tblres, among them the resident, medication and
    ''' medication history tables, all read in full.
    ''' </summary>
    Public Sub BackUPResE(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblresact", "SELECT * FROM tblresact;")
            tablesToBeExportedDic.Add("tblresadmittance", "SELECT * FROM tblresadmittance;")
            tablesToBeExportedDic.Add("tblresapplication", "SELECT * FROM tblresapplication;")
            tablesToBeExportedDic.Add("tblrescontacts", "SELECT * FROM tblrescontacts;")
            tablesToBeExportedDic.Add("tblresident", "SELECT * FROM tblresident;")
            tablesToBeExportedDic.Add("tblresidentmedication", "SELECT * FROM tblresidentmedication;")
            tablesToBeExportedDic.Add("tblresidentmedicationhistory", "SELECT * FROM tblresidentmedicationhistory;")
            tablesToBeExportedDic.Add("tblresintake", "SELECT * FROM tblresintake;")
            ' All eight keys are assigned at once, so the file holds exactly these tables.
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic
            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Same eight tables and flags as BackUPResE.
    ''' </summary>
    Public Sub BackUPRes(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblresact", "SELECT * FROM tblresact;")
            tablesToBeExportedDic.Add("tblresadmittance", "SELECT * FROM tblresadmittance;")
            tablesToBeExportedDic.Add("tblresapplication", "SELECT * FROM tblresapplication;")
            tablesToBeExportedDic.Add("tblrescontacts", "SELECT * FROM tblrescontacts;")
            tablesToBeExportedDic.Add("tblresident", "SELECT * FROM tblresident;")
            tablesToBeExportedDic.Add("tblresidentmedication", "SELECT * FROM tblresidentmedication;")
            tablesToBeExportedDic.Add("tblresidentmedicationhistory", "SELECT * FROM tblresidentmedicationhistory;")
            tablesToBeExportedDic.Add("tblresintake", "SELECT * FROM tblresintake;")
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic
            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Writes tblrma and tblrmadetails to one file.
    ''' </summary>
    Public Sub BackUPRMAE(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblrma", "SELECT * FROM tblrma;")
            tablesToBeExportedDic.Add("tblrmadetails", "SELECT * FROM tblrmadetails;")
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic
            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Same two tables and flags as BackUPRMAE.
    ''' </summary>
    Public Sub BackUPRMA(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblrma", "SELECT * FROM tblrma;")
            tablesToBeExportedDic.Add("tblrmadetails", "SELECT * FROM tblrmadetails;")
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic
            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Exports tblservice, tblserviceitems and tblserviceitemsdropped together. tblservicecodes has
    ''' its own export, BackUPSrvCodesE.
    ''' </summary>
    Public Sub BackUPSrvE(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblservice", "SELECT * FROM tblservice;")
            tablesToBeExportedDic.Add("tblserviceitems", "SELECT * FROM tblserviceitems;")
            tablesToBeExportedDic.Add("tblserviceitemsdropped", "SELECT * FROM tblserviceitemsdropped;")
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic
            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Same three tables and flags as BackUPSrvE.
    ''' </summary>
    Public Sub BackUPSrv(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblservice", "SELECT * FROM tblservice;")
            tablesToBeExportedDic.Add("tblserviceitems", "SELECT * FROM tblserviceitems;")
            tablesToBeExportedDic.Add("tblserviceitemsdropped", "SELECT * FROM tblserviceitemsdropped;")
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic
            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures

            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Dumps only tblservicecodes, read with SELECT *.
    ''' </summary>
    Public Sub BackUPSrvCodesE(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblservicecodes", "SELECT * FROM tblservicecodes;")
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic
            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures
            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Same single-table setup as BackUPSrvCodesE.
    ''' </summary>
    Public Sub BackUPSrvCodes(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblservicecodes", "SELECT * FROM tblservicecodes;")
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic
            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures
            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Dumps only tbltc.
    ''' </summary>
    Public Sub BackUPTCE(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tbltc", "SELECT * FROM tbltc;")
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic
            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures
            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Same single-table setup as BackUPTCE.
    ''' </summary>
    Public Sub BackUPTC(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tbltc", "SELECT * FROM tbltc;")
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic
            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures
            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Dumps only tblsyssread.
    ''' </summary>
    Public Sub BackUPSReadE(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblsyssread", "SELECT * FROM tblsyssread;")
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic
            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures
            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Same single-table setup as BackUPSReadE.
    ''' </summary>
    Public Sub BackUPSRead(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblsyssread", "SELECT * FROM tblsyssread;")
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic
            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures
            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Dumps only tblsupplier, read in full. The InvCustSup exports also contain it.
    ''' </summary>
    Public Sub BackUPSupplierE(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblsupplier", "SELECT * FROM tblsupplier;")
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic
            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures
            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Same single-table setup as BackUPSupplierE.
    ''' </summary>
    Public Sub BackUPSupplier(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblsupplier", "SELECT * FROM tblsupplier;")
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic
            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures
            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Dumps only tblsuppliertender.
    ''' </summary>
    Public Sub BackUPSupplierTndrE(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblsuppliertender", "SELECT * FROM tblsuppliertender;")
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic
            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures
            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Same single-table setup as BackUPSupplierTndrE.
    ''' </summary>
    Public Sub BackUPSupplierTndr(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblsuppliertender", "SELECT * FROM tblsuppliertender;")
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic
            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures
            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Dumps only tbltax.
    ''' </summary>
    Public Sub BackUPTaxE(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tbltax", "SELECT * FROM tbltax;")
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic
            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures
            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Same single-table setup as BackUPTaxE.
    ''' </summary>
    Public Sub BackUPTax(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tbltax", "SELECT * FROM tbltax;")
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic
            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures
            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Exports 58 tables in one file: the tblhotlist lookup tables, tblhotlist itself, and
    ''' tblterms. Each is read with SELECT *.
    ''' </summary>
    Public Sub BackUPHotListE(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblhotlistbanner", "SELECT * FROM tblhotlistbanner;")
            tablesToBeExportedDic.Add("tblhotlistbrands", "SELECT * FROM tblhotlistbrands;")
            tablesToBeExportedDic.Add("tblhotlistcategory", "SELECT * FROM tblhotlistcategory;")
            tablesToBeExportedDic.Add("tblhotlistcity", "SELECT * FROM tblhotlistcity;")
            tablesToBeExportedDic.Add("tblhotlistclass", "SELECT * FROM tblhotlistclass;")
            tablesToBeExportedDic.Add("tblhotlistcolor", "SELECT * FROM tblhotlistcolor;")
            tablesToBeExportedDic.Add("tblhotlistcolors", "SELECT * FROM tblhotlistcolors;")
            tablesToBeExportedDic.Add("tblhotlistcountry", "SELECT * FROM tblhotlistcountry;")
            tablesToBeExportedDic.Add("tblhotlistcpqnotes", "SELECT * FROM tblhotlistcpqnotes;")
            tablesToBeExportedDic.Add("tblhotlistcurrency", "SELECT * FROM tblhotlistcurrency;")
            tablesToBeExportedDic.Add("tblhotlistcusgcode", "SELECT * FROM tblhotlistcusgcode;")
            tablesToBeExportedDic.Add("tblhotlistdelivery", "SELECT * FROM tblhotlistdelivery;")
            tablesToBeExportedDic.Add("tblhotlistdepartment", "SELECT * FROM tblhotlistdepartment;")
            tablesToBeExportedDic.Add("tblhotlistdepot", "SELECT * FROM tblhotlistdepot;")
            tablesToBeExportedDic.Add("tblhotlistdrawercodes", "SELECT * FROM tblhotlistdrawercodes;")
            tablesToBeExportedDic.Add("tblhotlisterrorcodes", "SELECT * FROM tblhotlisterrorcodes;")
            tablesToBeExportedDic.Add("tblhotlisteventawards", "SELECT * FROM tblhotlisteventawards;")
            tablesToBeExportedDic.Add("tblhotlistevents", "SELECT * FROM tblhotlistevents;")
            tablesToBeExportedDic.Add("tblhotlistgeo", "SELECT * FROM tblhotlistgeo;")
            tablesToBeExportedDic.Add("tblhotlistglcomments", "SELECT * FROM tblhotlistglcomments;")
            tablesToBeExportedDic.Add("tblhotlistgroupcodes", "SELECT * FROM tblhotlistgroupcodes;")
            tablesToBeExportedDic.Add("tblhotlistgrpr", "SELECT * FROM tblhotlistgrpr;")
            tablesToBeExportedDic.Add("tblhotlistlockers", "SELECT * FROM tblhotlistlockers;")
            tablesToBeExportedDic.Add("tblhotlistlugs", "SELECT * FROM tblhotlistlugs;")
            tablesToBeExportedDic.Add("tblhotlistmbrfees", "SELECT * FROM tblhotlistmbrfees;")
            tablesToBeExportedDic.Add("tblhotlistmedication", "SELECT * FROM tblhotlistmedication;")
            tablesToBeExportedDic.Add("tblhotlistmednotes", "SELECT * FROM tblhotlistmednotes;")
            tablesToBeExportedDic.Add("tblhotlistpayouts", "SELECT * FROM tblhotlistpayouts;")
            tablesToBeExportedDic.Add("tblhotlistprn", "SELECT * FROM tblhotlistprn;")
            tablesToBeExportedDic.Add("tblhotlistprovince", "SELECT * FROM tblhotlistprovince;")
            tablesToBeExportedDic.Add("tblhotlistrea", "SELECT * FROM tblhotlistrea;")
            tablesToBeExportedDic.Add("tblhotlistreact", "SELECT * FROM tblhotlistreact;")
            tablesToBeExportedDic.Add("tblhotlistreps", "SELECT * FROM tblhotlistreps;")
            tablesToBeExportedDic.Add("tblhotlistservicebilloptions", "SELECT * FROM tblhotlistservicebilloptions;")
            ' tblhotlist sits in the middle of the list rather than first. The dictionary key is
            ' what matters, not where the Add call appears.
            tablesToBeExportedDic.Add("tblhotlist", "SELECT * FROM tblhotlist;")
            tablesToBeExportedDic.Add("tblhotlistservicecodes", "SELECT * FROM tblhotlistservicecodes;")
            tablesToBeExportedDic.Add("tblhotlistshippers", "SELECT * FROM tblhotlistshippers;")
            tablesToBeExportedDic.Add("tblhotlistsrvlocation", "SELECT * FROM tblhotlistsrvlocation;")
            tablesToBeExportedDic.Add("tblhotlistsrvpriority", "SELECT * FROM tblhotlistsrvpriority;")
            tablesToBeExportedDic.Add("tblhotlistsrvtype", "SELECT * FROM tblhotlistsrvtype;")
            tablesToBeExportedDic.Add("tblhotlistsubcategory", "SELECT * FROM tblhotlistsubcategory;")
            tablesToBeExportedDic.Add("tblhotlistsupclass", "SELECT * FROM tblhotlistsupclass;")
            tablesToBeExportedDic.Add("tblhotlistsupgcode", "SELECT * FROM tblhotlistsupgcode;")
            tablesToBeExportedDic.Add("tblhotlistsupterms", "SELECT * FROM tblhotlistsupterms;")
            tablesToBeExportedDic.Add("tblhotlisttblno", "SELECT * FROM tblhotlisttblno;")
            tablesToBeExportedDic.Add("tblhotlisttcdepts", "SELECT * FROM tblhotlisttcdepts;")
            tablesToBeExportedDic.Add("tblhotlisttcover", "SELECT * FROM tblhotlisttcover;")
            tablesToBeExportedDic.Add("tblhotlisttender", "SELECT * FROM tblhotlisttender;")
            tablesToBeExportedDic.Add("tblhotlistterms", "SELECT * FROM tblhotlistterms;")
            tablesToBeExportedDic.Add("tblhotlisttimezones", "SELECT * FROM tblhotlisttimezones;")
            tablesToBeExportedDic.Add("tblhotlisttokrewards", "SELECT * FROM tblhotlisttokrewards;")
            tablesToBeExportedDic.Add("tblhotlistum", "SELECT * FROM tblhotlistum;")
            tablesToBeExportedDic.Add("tblhotlistvcondition", "SELECT * FROM tblhotlistvcondition;")
            tablesToBeExportedDic.Add("tblhotlistvmake", "SELECT * FROM tblhotlistvmake;")
            tablesToBeExportedDic.Add("tblhotlistvmodel", "SELECT * FROM tblhotlistvmodel;")
            tablesToBeExportedDic.Add("tblhotlistvn", "SELECT * FROM tblhotlistvn;")
            tablesToBeExportedDic.Add("tblhotlistwh", "SELECT * FROM tblhotlistwh;")
            ' tblterms is a different table from tblhotlistterms above, so both keys can be added
            ' without a duplicate-key error.
            tablesToBeExportedDic.Add("tblterms", "SELECT * FROM tblterms;")
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic
            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures
            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Same 58 tables and flags as BackUPHotListE.
    ''' </summary>
    Public Sub BackUPHotList(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblhotlistbanner", "SELECT * FROM tblhotlistbanner;")
            tablesToBeExportedDic.Add("tblhotlistbrands", "SELECT * FROM tblhotlistbrands;")
            tablesToBeExportedDic.Add("tblhotlistcategory", "SELECT * FROM tblhotlistcategory;")
            tablesToBeExportedDic.Add("tblhotlistcity", "SELECT * FROM tblhotlistcity;")
            tablesToBeExportedDic.Add("tblhotlistclass", "SELECT * FROM tblhotlistclass;")
            tablesToBeExportedDic.Add("tblhotlistcolor", "SELECT * FROM tblhotlistcolor;")
            tablesToBeExportedDic.Add("tblhotlistcolors", "SELECT * FROM tblhotlistcolors;")
            tablesToBeExportedDic.Add("tblhotlistcountry", "SELECT * FROM tblhotlistcountry;")
            tablesToBeExportedDic.Add("tblhotlistcpqnotes", "SELECT * FROM tblhotlistcpqnotes;")
            tablesToBeExportedDic.Add("tblhotlistcurrency", "SELECT * FROM tblhotlistcurrency;")
            tablesToBeExportedDic.Add("tblhotlistcusgcode", "SELECT * FROM tblhotlistcusgcode;")
            tablesToBeExportedDic.Add("tblhotlistdelivery", "SELECT * FROM tblhotlistdelivery;")
            tablesToBeExportedDic.Add("tblhotlistdepartment", "SELECT * FROM tblhotlistdepartment;")
            tablesToBeExportedDic.Add("tblhotlistdepot", "SELECT * FROM tblhotlistdepot;")
            tablesToBeExportedDic.Add("tblhotlistdrawercodes", "SELECT * FROM tblhotlistdrawercodes;")
            tablesToBeExportedDic.Add("tblhotlisterrorcodes", "SELECT * FROM tblhotlisterrorcodes;")
            tablesToBeExportedDic.Add("tblhotlisteventawards", "SELECT * FROM tblhotlisteventawards;")
            tablesToBeExportedDic.Add("tblhotlistevents", "SELECT * FROM tblhotlistevents;")
            tablesToBeExportedDic.Add("tblhotlistgeo", "SELECT * FROM tblhotlistgeo;")
            tablesToBeExportedDic.Add("tblhotlistglcomments", "SELECT * FROM tblhotlistglcomments;")
            tablesToBeExportedDic.Add("tblhotlistgroupcodes", "SELECT * FROM tblhotlistgroupcodes;")
            tablesToBeExportedDic.Add("tblhotlistgrpr", "SELECT * FROM tblhotlistgrpr;")
            tablesToBeExportedDic.Add("tblhotlistlockers", "SELECT * FROM tblhotlistlockers;")
            tablesToBeExportedDic.Add("tblhotlistlugs", "SELECT * FROM tblhotlistlugs;")
            tablesToBeExportedDic.Add("tblhotlistmbrfees", "SELECT * FROM tblhotlistmbrfees;")
            tablesToBeExportedDic.Add("tblhotlistmedication", "SELECT * FROM tblhotlistmedication;")
            tablesToBeExportedDic.Add("tblhotlistmednotes", "SELECT * FROM tblhotlistmednotes;")
            tablesToBeExportedDic.Add("tblhotlistpayouts", "SELECT * FROM tblhotlistpayouts;")
            tablesToBeExportedDic.Add("tblhotlistprn", "SELECT * FROM tblhotlistprn;")
            tablesToBeExportedDic.Add("tblhotlistprovince", "SELECT * FROM tblhotlistprovince;")
            tablesToBeExportedDic.Add("tblhotlistrea", "SELECT * FROM tblhotlistrea;")
            tablesToBeExportedDic.Add("tblhotlistreact", "SELECT * FROM tblhotlistreact;")
            tablesToBeExportedDic.Add("tblhotlistreps", "SELECT * FROM tblhotlistreps;")
            tablesToBeExportedDic.Add("tblhotlistservicebilloptions", "SELECT * FROM tblhotlistservicebilloptions;")
            tablesToBeExportedDic.Add("tblhotlist", "SELECT * FROM tblhotlist;")
            tablesToBeExportedDic.Add("tblhotlistservicecodes", "SELECT * FROM tblhotlistservicecodes;")
            tablesToBeExportedDic.Add("tblhotlistshippers", "SELECT * FROM tblhotlistshippers;")
            tablesToBeExportedDic.Add("tblhotlistsrvlocation", "SELECT * FROM tblhotlistsrvlocation;")
            tablesToBeExportedDic.Add("tblhotlistsrvpriority", "SELECT * FROM tblhotlistsrvpriority;")
            tablesToBeExportedDic.Add("tblhotlistsrvtype", "SELECT * FROM tblhotlistsrvtype;")
            tablesToBeExportedDic.Add("tblhotlistsubcategory", "SELECT * FROM tblhotlistsubcategory;")
            tablesToBeExportedDic.Add("tblhotlistsupclass", "SELECT * FROM tblhotlistsupclass;")
            tablesToBeExportedDic.Add("tblhotlistsupgcode", "SELECT * FROM tblhotlistsupgcode;")
            tablesToBeExportedDic.Add("tblhotlistsupterms", "SELECT * FROM tblhotlistsupterms;")
            tablesToBeExportedDic.Add("tblhotlisttblno", "SELECT * FROM tblhotlisttblno;")
            tablesToBeExportedDic.Add("tblhotlisttcdepts", "SELECT * FROM tblhotlisttcdepts;")
            tablesToBeExportedDic.Add("tblhotlisttcover", "SELECT * FROM tblhotlisttcover;")
            tablesToBeExportedDic.Add("tblhotlisttender", "SELECT * FROM tblhotlisttender;")
            tablesToBeExportedDic.Add("tblhotlistterms", "SELECT * FROM tblhotlistterms;")
            tablesToBeExportedDic.Add("tblhotlisttimezones", "SELECT * FROM tblhotlisttimezones;")
            tablesToBeExportedDic.Add("tblhotlisttokrewards", "SELECT * FROM tblhotlisttokrewards;")
            tablesToBeExportedDic.Add("tblhotlistum", "SELECT * FROM tblhotlistum;")
            tablesToBeExportedDic.Add("tblhotlistvcondition", "SELECT * FROM tblhotlistvcondition;")
            tablesToBeExportedDic.Add("tblhotlistvmake", "SELECT * FROM tblhotlistvmake;")
            tablesToBeExportedDic.Add("tblhotlistvmodel", "SELECT * FROM tblhotlistvmodel;")
            tablesToBeExportedDic.Add("tblhotlistvn", "SELECT * FROM tblhotlistvn;")
            tablesToBeExportedDic.Add("tblhotlistwh", "SELECT * FROM tblhotlistwh;")
            ' Last of the 58 keys. Adding a lookup table means adding a line here and in
            ' BackUPHotListE to keep the two files alike.
            tablesToBeExportedDic.Add("tblterms", "SELECT * FROM tblterms;")
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic
            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures
            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Dumps only tblvehicleinformation.
    ''' </summary>
    Public Sub BackUPVME(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblvehicleinformation", "SELECT * FROM tblvehicleinformation;")
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic
            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures
            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Same single-table setup as BackUPVME.
    ''' </summary>
    Public Sub BackUPVM(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblvehicleinformation", "SELECT * FROM tblvehicleinformation;")
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic
            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures
            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Writes tblemail and tblemailcounter to one file.
    ''' </summary>
    Public Sub BackUPEmailE(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblemail", "SELECT * FROM tblemail;")
            tablesToBeExportedDic.Add("tblemailcounter", "SELECT * FROM tblemailcounter;")
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic
            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures
            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Same two tables and flags as BackUPEmailE.
    ''' </summary>
    Public Sub BackUPEmail(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblemail", "SELECT * FROM tblemail;")
            tablesToBeExportedDic.Add("tblemailcounter", "SELECT * FROM tblemailcounter;")
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic
            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures
            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Exports tblsysdef, tblsyssec and tblsysstations together. tblsysstations is also dumped
    ''' alone by BackUPStations.
    ''' </summary>
    Public Sub BackUPSecE(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblsysdef", "SELECT * FROM tblsysdef;")
            tablesToBeExportedDic.Add("tblsyssec", "SELECT * FROM tblsyssec;")
            tablesToBeExportedDic.Add("tblsysstations", "SELECT * FROM tblsysstations;")
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic
            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures
            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Dumps only the tblevents table. ExportEvents False below refers to MySQL scheduled events,
    ''' not to this table, so the table's rows are still written.
    ''' </summary>
    Public Sub BackUPSLogE(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblevents", "SELECT * FROM tblevents;")
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic
            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures
            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Dumps tblusers as rows only. ExportTableStructure False leaves out CREATE TABLE, so a
    ''' restore adds rows to a tblusers table that must already exist.
    ''' </summary>
    Public Sub BackUPUsersE(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            ' Set before the other flags. The order of these assignments has no effect, because
            ' all of them are read only when ExportToFile runs.
            mb.ExportInfo.ExportTableStructure = False
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblusers", "SELECT * FROM tblusers;")
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic
            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures
            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Writes the rows of tblwoocom, without CREATE TABLE, to path. It uses the same open,
    ''' configure, export and close steps as the backup methods.
    ''' </summary>
    Public Sub ExportOLSKUs(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()

            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            ' Rows only, so loading this file needs a tblwoocom table that already exists.
            mb.ExportInfo.ExportTableStructure = False
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblwoocom", "SELECT * FROM tblwoocom;")
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic
            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures
            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Quotes a CSV field only when it contains the separator or a line break, doubling every
    ''' group character inside it first. Example with ";" and a double quote: a;"b becomes "a;""b",
    ''' and abc stays abc. value must not be Nothing, or Contains throws.
    ''' </summary>
    Public Function wrapValue(ByVal value As String, ByVal group As String, ByVal separator As String) As String
        ' Only the separator and line breaks trigger quoting; a group character alone does not. So
        ' ab"c is returned unchanged, while a value containing vbLf is wrapped so its line break
        ' stays inside one field.
        If value.Contains(separator) OrElse value.Contains(vbLf) OrElse value.Contains(vbCr) Then
            ' Doubling happens before wrapping, so the two outer group characters added next are
            ' not doubled themselves.
            If value.Contains(group) Then value = value.Replace(group, group & group)
            value = group & value & group
        End If
        Return value
    End Function
    ''' <summary>
    ''' Writes a DataTable to a delimited text file: one header line of column names, then one line
    ''' per DataRow, with every field passed through wrapValue. It returns True on success. Any
    ''' exception is written to the console and turns the result into False instead of reaching the
    ''' caller, so callers must check the return value.
    ''' </summary>
    Public Function ExportToCSV(ByVal dtable As DataTable, ByVal fileName As String) As Boolean
        Dim result As Boolean = True
        Try
            Dim stbuilder As StringBuilder
            'change this, if you need different field separator on your CSV
            Dim fieldSeparator As String = ";"
            'change this, if you need different field group - keep in mind that if field contains fieldSeparator, it MUST be grouped
            Dim fieldGroup As String = """"
            'rowSeparator should be always Environment.NewLine to ensure that every operating system will "feel" the new line
            Dim rowSeparator As String = Environment.NewLine

            ' The whole file is built in memory first, so nothing is written to disk if formatting
            ' a value throws.
            stbuilder = New StringBuilder

            'write the headers
            For Each dc As DataColumn In dtable.Columns
                ' Every field, including the last, is followed by the separator, so each line ends
                ' with a semicolon. For columns Name and Qty the header is Name;Qty; and a row
                ' holding x;y and 3 becomes "x;y";3;.
                stbuilder.Append(wrapValue(dc.ColumnName, fieldGroup, fieldSeparator) & fieldSeparator)
            Next

            ' The header line ends with Environment.NewLine, the same line ending used after each
            ' data row.
            stbuilder.Append(rowSeparator)

            'write rows
            For Each dr As DataRow In dtable.Rows
                ' Columns are visited in the same order as in the header, so every value lines up
                ' with its column name.
                For Each dc As DataColumn In dtable.Columns
                    ' ToString turns DBNull into an empty field and a Boolean into True or False.
                    ' Numbers are formatted with the current culture.
                    stbuilder.Append(wrapValue(dr(dc).ToString, fieldGroup, fieldSeparator) & fieldSeparator)
                Next
                stbuilder.Append(rowSeparator)
            Next


            'You should consider saving the file without BOM (Byte Order Marker)

            Using sw As IO.StreamWriter = New StreamWriter(fileName)
                ' StreamWriter(fileName) creates the file or overwrites an existing one. The Using
                ' block closes it even if Write throws.
                sw.Write(stbuilder.ToString)
            End Using

        Catch ex As Exception
            'log error or show message
            Console.WriteLine(ex.Message & vbNewLine & ex.StackTrace)
            ' Reached for any failure, from a bad path to a Nothing table. The method still
            ' returns normally, with False.
            result = False
        End Try

        ' True only when every row was formatted and the file was written without an exception.
        Return result
    End Function
    ''' <summary>
    ''' Sample driver for ExportToCSV. It builds an 11-row table, writes it to TestFile.csv in the
    ''' current directory, prints a message on success, and then blocks on Console.ReadLine until a
    ''' line is entered.
    ''' </summary>
    Public Sub Main()
        'Create sample data table
        Dim dataTable As DataTable = New DataTable
        ' Four columns of different types show how each type is turned into text by ToString in
        ' ExportToCSV.
        dataTable.Columns.Add("String Column", GetType(String))
        dataTable.Columns.Add("Integer Column", GetType(Integer))
        dataTable.Columns.Add("Bool Column", GetType(Boolean))
        dataTable.Columns.Add("Double Column", GetType(Double))

        'add sample data
        For intCnt As Integer = 0 To 10
            ' Every string value contains both a semicolon and a double quote, so each one is
            ' quoted with its quote doubled. For intCnt 3 the field becomes "string "";value 3".
            ' The Boolean column is True for odd counts, and the Double column holds the square
            ' root: 0 for 0 and 3 for 9.
            dataTable.Rows.Add("string "";value " & intCnt, intCnt, IIf(intCnt Mod 2 <> 0, True, False), Math.Sqrt(intCnt))
        Next

        'usage: export test file to current project path
        If ExportToCSV(dataTable, System.IO.Path.Combine(Environment.CurrentDirectory, "TestFile.csv")) Then
            ' Printed only when ExportToCSV returns True. On failure, the method has already
            ' written the exception to the console.
            Console.WriteLine("CSV File succesfully written")
        End If

        ' Keeps a console window open until a line is entered.
        Console.ReadLine()
    End Sub
    ''' <summary>
    ''' Dumps only tblsysstations, one of the three tables in BackUPSecE.
    ''' </summary>
    Public Sub BackUPStations(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ExportInfo.ResetAutoIncrement = False
            mb.ExportInfo.ExportFunctions = False
            mb.ExportInfo.ExportViews = False
            mb.ExportInfo.ExportTriggers = False
            mb.ExportInfo.ExportEvents = False
            mb.ExportInfo.MaxSqlLength = 10

            Dim tablesToBeExportedDic As New Dictionary(Of String, String)
            tablesToBeExportedDic.Add("tblsysstations", "SELECT * FROM tblsysstations;")
            mb.ExportInfo.TablesToBeExportedDic = tablesToBeExportedDic
            mb.ExportInfo.ExportProcedures = False '----> this option will skip exporting Stored Procedures
            mb.ExportToFile(path)

        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Replays a dump file into the database that the connection points at. Which database receives
    ''' the statements depends on the connection string and on any USE statements inside the file.
    ''' </summary>
    Public Sub RestoreDecrypt(path As String, activdb As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            ' Points the library's import error log at a fixed folder path.
            mb.ImportInfo.ErrorLogFile = "C:\ProgramData\ElroNix"
            ' Reads the file at path and runs its SQL statements in order on the open connection.
            mb.ImportFromFile(path)
        Catch ex As Exception
            ' Any failure, including a lost connection or a missing file, is replaced by one fixed
            ' message about an invalid backup file. The original exception is not attached as
            ' InnerException, so its details are lost to every caller.
            Throw New Exception("The File You Are Trying To Restore Does Not Appear to Be a Valid ElroNix Backup File." & vbCrLf & vbCrLf & "Choose a Different File.")
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Same steps as RestoreDecrypt: the same library call, error log setting and replacement
    ''' exception.
    ''' </summary>
    Public Sub Restore(path As String, activdb As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ImportInfo.ErrorLogFile = "C:\ProgramData\ElroNix"
            mb.ImportFromFile(path)
        Catch ex As Exception
            Throw New Exception("The File You Are Trying To Restore Does Not Appear to Be a Valid ElroNix Backup File." & vbCrLf & vbCrLf & "Choose a Different File.")
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Same import steps as RestoreDecrypt, without the second parameter.
    ''' </summary>
    Public Sub ImportDecrypt(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ImportInfo.ErrorLogFile = "C:\ProgramData\ElroNix"
            mb.ImportFromFile(path)
        Catch ex As Exception
            Throw New Exception("The File You Are Trying To Restore Does Not Appear to Be a Valid ElroNix Backup File." & vbCrLf & vbCrLf & "Choose a Different File.")
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Same import steps and replacement exception as ImportDecrypt.
    ''' </summary>
    Public Sub Import(path As String)
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            cmd.Connection = conn
            Dim mb As New MySqlBackup(cmd)
            mb.ImportInfo.ErrorLogFile = "C:\ProgramData\ElroNix"
            mb.ImportFromFile(path)
        Catch ex As Exception
            Throw New Exception("The File You Are Trying To Restore Does Not Appear to Be a Valid ElroNix Backup File." & vbCrLf & vbCrLf & "Choose a Different File.")
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Lists every table in a fixed schema and runs ALTER TABLE ... ENGINE='InnoDB' on each one in
    ''' turn. A failure on any table stops the loop and leaves the earlier tables already altered,
    ''' since the statements are not grouped in a transaction.
    ''' </summary>
    Public Sub RepairDB()
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
            ' Replaces the da field with an adapter for a SHOW TABLES query. Later GetDataSet and
            ' Save calls reuse this adapter object after setting their own SelectCommand.
            da = New MySqlDataAdapter("SHOW TABLES IN elronix;", conn)
            ' Clears the shared DataSet, so a DataSet handed out earlier by GetDataSet is emptied
            ' too.
            ds.Reset()
            ' Fill produces one table with one row per table name, and the name is in the first
            ' column.
            da.Fill(ds)
            ' The bound is read from the rows already filled, so zero tables means no ALTER runs.
            ' Each row is read from memory, not from the server.
            For i = 0 To ds.Tables(0).Rows.Count - 1
                ' ToString gives the table name as plain text for building the statement.
                Dim obj As String = ds.Tables(0).Rows(i)(0).ToString
                ' Backticks inside the name are doubled so the name stays one quoted identifier; a
                ' table named a`b becomes `a``b`. PerformCommand closes conn in its Finally, and
                ' the next iteration's PerformCommand opens it again. ALTER TABLE with ENGINE
                ' rebuilds the table even when it already uses InnoDB.
                PerformCommand("ALTER TABLE `" & obj.Replace("`", "``") & "` ENGINE='InnoDB';", CommandType.Text, Nothing)
            Next
        Catch ex As Exception
            Throw ex
        Finally
            ' Closes the connection after the loop, or after the failure that ended it.
            conn.Close()
        End Try
    End Sub
End Class
