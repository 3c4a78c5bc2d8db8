Imports DataLayer
Imports MySql.Data.MySqlClient

Public Class clsWooCom
    ''' <summary>
    ''' A shared DataAccess, built once in the constructor and used by Import, GetRMGCS and
    ''' MarkItemSynced.
    ''' </summary>
    Private da As DataAccess
    ''' <summary>
    ''' Kept so that GetNonSyncedInventory can build its own DataAccess instead of using da.
    ''' </summary>
    Private connString As String

    Public Sub New(myConnString As String)
        da = New DataAccess(myConnString)
        connString = myConnString
    End Sub

    Public Sub Import(ByVal items As String)
        Try


            ' Column list of the INSERT. The items text is appended as it is, so the caller must
            ' pass the complete VALUES text, with one value per listed column, in this order, for
            ' every row.
            Dim DeleteCmd As String = "INSERT INTO elronix.tblwoocom (`Type`, `SKU`, `Name`, `Published`, `IsFeatured`, `VisibilityinCatalog`, `ShortDescription`, `Description`, `DateSalePriceStarts`, `DateSalePriceEnds`, `TaxStatus`, `TaxClass`, `InStock`, `Stock`, `LowStockAmount`, `BackOrdersAllowed`, `SoldIndividually`, `Weight`, `Length`, `Width`, `Height`, `AllowCustomerReviews`, `PurchaseNote`, `SalePrice`, `RegularPrice`, `Categories`, `Tags`, `ShippingClass`, `Images`, `DownloadLimit`, `DownloadExpiryDays`, `Parent`, `GroupedProducts`, `UpSells`, `CrossSells`, `ExternalURL`, `ButtonText`, `Position`) VALUES "
            DeleteCmd += items

            ' SqlCmds, SqlType and SqlParmArrayoutside are parallel one-element arrays: index 0 of
            ' each describes the same INSERT, its text command type and its absent parameters.
            Dim SqlCmds(0) As String
            Dim SqlType(0) As CommandType
            Dim SqlParmArrayoutside(0) As Array
            SqlCmds(0) = DeleteCmd
            SqlType(0) = CommandType.Text
            SqlParmArrayoutside(0) = Nothing


            ' Passes the usp_DeleteWooCom stored procedure, with no parameters, together with the
            ' INSERT arrays in a single PerformCommandTrans call.
            da.PerformCommandTrans("usp_DeleteWooCom", CommandType.StoredProcedure, Nothing, SqlCmds, SqlType, SqlParmArrayoutside)


        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    Public Function GetRMGCS(ByVal iBDate As Date, ByVal iEDate As Date, ByVal iMID As String) As Decimal
        Try

            Dim p(2) As MySqlParameter

            p(0) = New MySqlParameter("iBDate", iBDate)
            p(1) = New MySqlParameter("iEDate", iEDate)
            p(2) = New MySqlParameter("iMID", iMID)

            ' The parameter names must match the procedure's arguments, and whatever
            ' PerformCommand returns is assigned to a Decimal.
            Dim iCount As Decimal = da.PerformCommand("usp_ARMGCSAmt", CommandType.StoredProcedure, p)

            Return iCount


        Catch ex As Exception
            Throw ex
        End Try
    End Function


    Public Function GetNonSyncedInventory() As DataSet
        Dim myDS As DataSet
        Try
            ' Uses a fresh DataAccess from connString rather than the shared da.
            Dim ds As New DataAccess(connString)
            Dim lsParamArray() As MySqlParameter = Nothing

            myDS = ds.GetDataSet("usp_SelectInventoryOLNonSynced", CommandType.StoredProcedure, lsParamArray)

            Return myDS
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Sub MarkItemSynced(ByVal iID As Integer)

        Try
            Dim p(0) As MySqlParameter

            ' iID names the row to mark, and the parameter name must match the procedure's
            ' argument.
            p(0) = New MySqlParameter("iID", iID)

            da.PerformCommand("usp_UpdateInventoryOLSynced", CommandType.StoredProcedure, p)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
End Class
