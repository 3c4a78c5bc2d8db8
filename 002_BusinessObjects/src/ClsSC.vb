Imports DataLayer
Imports MySql.Data.MySqlClient

Public Class ClsSC
    Private Shared da As DataAccess

    'Initialize new DB connection: 
    Public Shared Sub InitializeConnection(myConnString As String)
        da = New DataAccess(myConnString)
    End Sub

    'Retrieve the DB connection
    Public Shared Function RetrieveConnection() As DataAccess
        Return da
    End Function

End Class
