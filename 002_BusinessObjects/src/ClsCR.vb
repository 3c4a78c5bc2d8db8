Imports DataLayer

''' <summary>
''' The store's own record: its name, address and registration, and the online store's address,
''' key and secret that every store request uses.
''' </summary>
Public Class ClsCR
    Private da As DataAccess
    ''' <summary>
    ''' Kept so GetSingleItem can give the ClsCR it returns the same connection string.
    ''' </summary>
    Private connString As String

    Public Property OnlineAddress As String
    Public Property OnlinePK As String
    Public Property OnlineHK As String
    Public Property WSH As String
    Public Property WSPrt As String
    Public Property WSDB As String
    Public Property crNameEdit As String
    Public Property crA1Edit As String
    Public Property crCityEdit As String
    Public Property crRel As String
    Public Property crEmail As String
    Public Property crStoreID As String
    Public Property crPhone As String
    Public Property crProdKey As String
    Public Property crDate As Date

    ''' <summary>
    ''' Creating the object reads nothing. Only the new object that GetSingleItem returns gets
    ''' filled, so callers use its result, as in cr = cr.GetSingleItem().
    ''' </summary>
    Public Sub New(ByVal myConnString As String)
        da = New DataAccess(myConnString)
        connString = myConnString
    End Sub

    ''' <summary>
    ''' Returns the record as a new ClsCR. With no record stored its fields stay empty.
    ''' </summary>
    Public Function GetSingleItem() As ClsCR
        Try
            Dim cr As New ClsCR(connString)
            Dim imt As New ClsNullRowHelper
            ' Each row read overwrites every field, so if the procedure returns several rows the
            ' last one wins. With no rows the fields keep their defaults.
            For Each row As DataRow In da.GetDataSet("usp_SelectCR", CommandType.StoredProcedure, Nothing).Tables(0).Rows
                ' ToString turns a DBNull column into an empty string, so null text columns do not
                ' throw, but a column missing from the result does throw.
                cr.OnlineAddress = row("OnlineAddress").ToString
                cr.OnlinePK = row("OnlinePK").ToString
                cr.OnlineHK = row("OnlineHK").ToString
                cr.WSH = row("WSH").ToString
                cr.WSPrt = row("WSPrt").ToString
                cr.WSDB = row("WSDB").ToString
                cr.crNameEdit = row("CompanyName").ToString
                cr.crA1Edit = row("A1").ToString
                cr.crCityEdit = row("City").ToString
                cr.crRel = row("Rel").ToString
                cr.crEmail = row("Email").ToString
                cr.crStoreID = row("StoreID").ToString
                cr.crPhone = row("Phone").ToString
                cr.crProdKey = row("ProdKey").ToString
                ' crDate is a Date, so RegDate is read through ClsNullRowHelper.iDate instead of
                ' ToString.
                cr.crDate = imt.iDate(row, "RegDate")
            Next
            Return cr
        Catch ex As Exception
            Throw ex
        End Try
    End Function

End Class
