Imports MySql.Data.MySqlClient

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The test database (the private MariaDB that scripts/test.sh starts, port DB_PORT) and the
''' online store stand-in that the console's tests talk to.
''' </summary>
Public Module TestDb
    Public ReadOnly Port As String = If(Environment.GetEnvironmentVariable("DB_PORT"), "3306")
    Public ReadOnly ConnString As String = ConnStringFor("elronix")
    Public Const StoreKey As String = "ck_test"
    Public Const StoreSecret As String = "cs_test"
    Public Const StorePort As Integer = 18089

    Public Function ConnStringFor(ByVal db As String) As String
        Return "Server=127.0.0.1;Port=" & Port & ";Uid=root;Pwd=DB_PASSWORD_PLACEHOLDER;Database=" & db & ";Convert Zero Datetime=True"
    End Function

    ''' <summary>
    ''' Empties the tables that the tests write, and stores the store's record pointing at the
    ''' store stand-in; the console's settings can be pointed at this database too.
    ''' </summary>
    Public Sub Reset(Optional ByVal withConsoleSettings As Boolean = False)
        If withConsoleSettings Then
            CynoRio.My.MySettings.Default.Server = "127.0.0.1"
            CynoRio.My.MySettings.Default.Port = Port
            CynoRio.My.MySettings.Default.DB = "elronix"
            CynoRio.My.MySettings.Default.Interval = 60000
        End If
        For Each t In {"tblorder", "tblorderdetails", "tblorderolid", "tblevents", "tblsysdef", "tblinventoryol", "tblinventory", "tblwoocom", "tblgctrans"}
            Exec("TRUNCATE TABLE " & t)
        Next
        Exec("INSERT INTO tblsysdef (CompanyName, A1, City, Phone, Email, StoreID, Rel, RegDate, OnlineAddress, OnlinePK, OnlineHK, WSH, WSPrt, WSDB) " &
             "VALUES (@0, @1, @2, @3, @4, @5, @6, @7, @8, @9, @10, @11, @12, @13)",
             "Harbour Pizza", "1 Water St", "Halifax", "5551234567", "orders@example.com", "HP-01", "4.2", New Date(2024, 3, 1),
             "http://127.0.0.1:" & StorePort, StoreKey, StoreSecret, "127.0.0.1", CStr(StorePort), "wp_store")
    End Sub

    Public Function Exec(ByVal sql As String, ParamArray values As Object()) As Object
        Using conn As New MySqlConnection(ConnString), cmd As New MySqlCommand(sql, conn)
            For i As Integer = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@" & i, values(i))
            Next
            conn.Open()
            Return cmd.ExecuteScalar()
        End Using
    End Function

    Public Function Rows(ByVal sql As String, ParamArray values As Object()) As DataTable
        Using conn As New MySqlConnection(ConnString), cmd As New MySqlCommand(sql, conn)
            For i As Integer = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@" & i, values(i))
            Next
            Dim table As New DataTable
            Using adapter As New MySqlDataAdapter(cmd)
                adapter.Fill(table)
            End Using
            Return table
        End Using
    End Function

    ''' <summary>
    ''' Starts the store stand-in with the orders and products of a JSON file.
    ''' </summary>
    Public Function StartStore(ByVal dataFile As String) As WooStore.Store
        Dim store As New WooStore.Store(StorePort, StoreKey, StoreSecret, dataFile)
        store.Start()
        Return store
    End Function

    Public Function StartStore(ByVal ordersJson As String, ByVal productsJson As String) As WooStore.Store
        Dim file As String = Path.GetTempFileName()
        IO.File.WriteAllText(file, "{""orders"": " & ordersJson & ", ""products"": " & productsJson & "}")
        Return StartStore(file)
    End Function

    ''' <summary>
    ''' The sample store data that the start command serves.
    ''' </summary>
    Public ReadOnly SampleStore As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "stubs", "WooStore", "store.json")
End Module
