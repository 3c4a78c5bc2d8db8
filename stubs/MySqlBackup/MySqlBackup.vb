' Stand-in for MySqlBackup.NET (its MySql.Data edition), which no package registry serves here.
' A small working replacement written from DataAccess's calls alone: ExportToFile writes the
' tables of the command's open connection as SQL (CREATE TABLE and INSERT statements), and
' ImportFromFile runs such a file back statement by statement on that connection.
Imports System.Globalization
Imports System.IO
Imports System.Text

Public Class ExportInformations
    Public Property ExportTableStructure As Boolean = True
    Public Property ResetAutoIncrement As Boolean = False
    Public Property MaxSqlLength As Integer = 5 * 1024 * 1024
    ''' <summary>
    ''' Table name to the SELECT whose rows are written for it. Nothing exports every base table.
    ''' </summary>
    Public Property TablesToBeExportedDic As Dictionary(Of String, String)
    ' Routines, views, triggers and events are never written; every caller turns them off.
    Public Property ExportFunctions As Boolean
    Public Property ExportViews As Boolean
    Public Property ExportTriggers As Boolean
    Public Property ExportEvents As Boolean
    Public Property ExportProcedures As Boolean
End Class

Public Class ImportInformations
    ''' <summary>
    ''' Held for the caller only: a failing statement is raised, not logged.
    ''' </summary>
    Public Property ErrorLogFile As String
End Class

Public Class MySqlBackup
    Private ReadOnly cmd As MySqlCommand

    Public ReadOnly Property ExportInfo As New ExportInformations
    Public ReadOnly Property ImportInfo As New ImportInformations

    Public Sub New(ByVal command As MySqlCommand)
        cmd = command
    End Sub

    Public Sub ExportToFile(ByVal path As String)
        Dim tables As Dictionary(Of String, String) = ExportInfo.TablesToBeExportedDic
        If tables Is Nothing Then
            tables = New Dictionary(Of String, String)
            For Each name As String In Query("SHOW FULL TABLES WHERE Table_type = 'BASE TABLE'", 0)
                tables.Add(name, "SELECT * FROM " & QuoteName(name) & ";")
            Next
        End If

        Using w As New StreamWriter(path, False, New UTF8Encoding(False))
            For Each table In tables
                Dim name As String = QuoteName(table.Key)
                If ExportInfo.ExportTableStructure Then
                    Dim create As String = Query("SHOW CREATE TABLE " & name, 1)(0)
                    w.WriteLine("DROP TABLE IF EXISTS " & name & ";")
                    w.WriteLine(create & ";")
                End If
                ExportRows(w, name, table.Value)
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Rows are combined into one INSERT while it stays within MaxSqlLength; a row longer than
    ''' that goes alone.
    ''' </summary>
    Private Sub ExportRows(ByVal w As StreamWriter, ByVal name As String, ByVal selectSql As String)
        cmd.CommandType = CommandType.Text
        cmd.CommandText = selectSql
        cmd.Parameters.Clear()
        Using rdr As MySqlDataReader = cmd.ExecuteReader()
            Dim cols As IEnumerable(Of Integer) = Enumerable.Range(0, rdr.FieldCount)
            Dim header As String = "INSERT INTO " & name & " (" & String.Join(",", cols.Select(Function(i) QuoteName(rdr.GetName(i)))) & ") VALUES "
            Dim sql As New StringBuilder
            While rdr.Read()
                Dim row As String = "(" & String.Join(",", cols.Select(Function(i) Literal(rdr, i))) & ")"
                If sql.Length > 0 AndAlso sql.Length + row.Length + 2 > ExportInfo.MaxSqlLength Then
                    w.WriteLine(sql.ToString() & ";")
                    sql.Clear()
                End If
                sql.Append(If(sql.Length = 0, header, ",")).Append(row)
            End While
            If sql.Length > 0 Then w.WriteLine(sql.ToString() & ";")
        End Using
    End Sub

    ''' <summary>
    ''' Writes a value so that the import reads it back equal.
    ''' </summary>
    Private Shared Function Literal(ByVal rdr As MySqlDataReader, ByVal i As Integer) As String
        If rdr.IsDBNull(i) Then Return "NULL"
        If rdr.GetFieldType(i) Is GetType(DateTime) Then
            Dim d As Global.MySql.Data.Types.MySqlDateTime = rdr.GetMySqlDateTime(i)
            If Not d.IsValidDateTime Then Return "'0000-00-00 00:00:00'"
            Return "'" & d.GetDateTime().ToString("yyyy-MM-dd HH:mm:ss.ffffff", CultureInfo.InvariantCulture) & "'"
        End If
        Dim v As Object = rdr.GetValue(i)
        If TypeOf v Is Byte() Then Return "X'" & BitConverter.ToString(CType(v, Byte())).Replace("-", "") & "'"
        If TypeOf v Is Boolean Then Return If(CBool(v), "1", "0")
        If TypeOf v Is Double OrElse TypeOf v Is Single Then Return CType(v, IFormattable).ToString("R", CultureInfo.InvariantCulture)
        If TypeOf v Is TimeSpan OrElse Not TypeOf v Is IFormattable Then
            Return "'" & v.ToString().Replace("\", "\\").Replace("'", "\'").Replace(vbNullChar, "\0").Replace(vbCr, "\r").Replace(vbLf, "\n") & "'"
        End If
        Return CType(v, IFormattable).ToString(Nothing, CultureInfo.InvariantCulture)
    End Function

    Public Sub ImportFromFile(ByVal path As String)
        For Each statement As String In SplitStatements(File.ReadAllText(path))
            cmd.CommandType = CommandType.Text
            cmd.CommandText = statement
            cmd.Parameters.Clear()
            cmd.ExecuteNonQuery()
        Next
    End Sub

    ''' <summary>
    ''' Splits a script at each ';' that stands outside quotes; text after the last ';' is a
    ''' statement too.
    ''' </summary>
    Private Shared Function SplitStatements(ByVal script As String) As List(Of String)
        Dim result As New List(Of String)
        Dim current As New StringBuilder
        Dim quote As Char = Nothing
        Dim i As Integer = 0
        While i < script.Length
            Dim c As Char = script(i)
            If quote <> Nothing Then
                current.Append(c)
                If c = "\"c AndAlso quote <> "`"c AndAlso i + 1 < script.Length Then
                    i += 1
                    current.Append(script(i))
                ElseIf c = quote Then
                    quote = Nothing
                End If
            ElseIf c = ";"c Then
                result.Add(current.ToString())
                current.Clear()
            Else
                If c = "'"c OrElse c = """"c OrElse c = "`"c Then quote = c
                current.Append(c)
            End If
            i += 1
        End While
        result.Add(current.ToString())
        Return result.Where(Function(s) s.Trim() <> "").ToList()
    End Function

    Private Function Query(ByVal sql As String, ByVal column As Integer) As List(Of String)
        Dim result As New List(Of String)
        cmd.CommandType = CommandType.Text
        cmd.CommandText = sql
        cmd.Parameters.Clear()
        Using rdr As MySqlDataReader = cmd.ExecuteReader()
            While rdr.Read()
                result.Add(rdr.GetString(column))
            End While
        End Using
        Return result
    End Function

    Private Shared Function QuoteName(ByVal name As String) As String
        Return "`" & name.Replace("`", "``") & "`"
    End Function

End Class
