Imports DataLayer
Imports MySql.Data.MySqlClient

''' <summary>
''' The event log: writes events through usp_InsertEventSP and reads them back by module.
''' </summary>
Public Class ClsEvent
    Private da As DataAccess

    ' The event held by the second constructor, written by InsertFlag.
    Dim userIn As String
    ''' <summary>
    ''' Only the second constructor sets these. Insert ignores them, and InsertFlag sends them as
    ''' they stand, including Nothing when the first constructor was used.
    ''' </summary>
    Dim userOver As String
    Dim eventType As String
    Dim eventModule As String
    Dim description As String
    Dim machine As String
    Dim techMessage As String

    Public Sub New(ByVal myConnString As String)
        da = New DataAccess(myConnString)
    End Sub

    ''' <summary>
    ''' Me.New runs first, so this object gets its DataAccess exactly as it would through the
    ''' one-argument constructor.
    ''' </summary>
    Public Sub New(ByVal myConnString As String, ByVal iUserIn As String, ByVal iUserOver As String, ByVal iEventType As String,
                   ByVal iModule As String, ByVal iDescription As String, ByVal iMachine As String, ByVal iTechMessage As String)
        Me.New(myConnString)
        userIn = iUserIn
        userOver = iUserOver
        eventType = iEventType
        eventModule = iModule
        description = iDescription
        machine = iMachine
        techMessage = iTechMessage
    End Sub

    ''' <summary>
    ''' Each call brings its own values, and EventParams gets Nothing for the extra, so
    ''' usp_InsertEventSP receives nine parameters.
    ''' </summary>
    Public Sub Insert(ByVal iUserIn As String, ByVal iUserOver As String, ByVal iEventType As String, ByVal iModule As String,
                      ByVal iDescription As String, ByVal iMachine As String, ByVal iTechMessage As String, ByVal iInvoiceNo As Integer, ByVal iSReadNo As Integer)
        Try
            da.PerformCommand("usp_InsertEventSP", CommandType.StoredProcedure,
                              EventParams(iUserIn, iUserOver, iEventType, iModule, iDescription, iMachine, iTechMessage, iInvoiceNo, iSReadNo, Nothing))
        Catch ex As Exception
            ' Any failure from DataAccess goes on to the caller, and nothing is logged here.
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Writes the event that this object holds, flagged with the online order's ID.
    ''' </summary>
    Public Sub InsertFlag(ByVal iOnlineID As Integer)
        Try
            ' A different procedure, usp_InsertEventFlag, receives the held event with the invoice
            ' and SRead numbers fixed at 0, plus iOnlineID as a tenth parameter.
            da.PerformCommand("usp_InsertEventFlag", CommandType.StoredProcedure,
                              EventParams(userIn, userOver, eventType, eventModule, description, machine, techMessage, 0, 0, New MySqlParameter("iOnlineID", iOnlineID)))
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' The parameter names are those of usp_InsertEventSP, as ClsOrders.InsertOnline sends them.
    ''' </summary>
    Private Function EventParams(ByVal iUserIn As String, ByVal iUserOver As String, ByVal iEventType As String, ByVal iModule As String,
                                 ByVal iDescription As String, ByVal iMachine As String, ByVal iTechMessage As String, ByVal iInvoiceNo As Integer,
                                 ByVal iSReadNo As Integer, ByVal extra As MySqlParameter) As MySqlParameter()
        ' The list places iMachine and iTechMessage after the two numbers, unlike the argument
        ' order, so each value is paired with its parameter by name here. Keep those pairs intact
        ' when editing.
        Dim p As New List(Of MySqlParameter) From {
            New MySqlParameter("userin", iUserIn),
            New MySqlParameter("usero", iUserOver),
            New MySqlParameter("etype", iEventType),
            New MySqlParameter("emod", iModule),
            New MySqlParameter("descrip", iDescription),
            New MySqlParameter("iInvoiceNo", iInvoiceNo),
            New MySqlParameter("iSReadNo", iSReadNo),
            New MySqlParameter("iMachine", iMachine),
            New MySqlParameter("iTechMessage", iTechMessage)}
        ' An extra is appended only when it is not Nothing, and it always goes last.
        If extra IsNot Nothing Then p.Add(extra)
        Return p.ToArray()
    End Function

    ''' <summary>
    ''' When the last order check, manual or automatic, was logged. With none logged yet this is
    ''' Date's zero value.
    ''' </summary>
    Public Function GetLastOCheck() As Date
        Try
            ' Assigning Nothing gives Date its zero value, which is returned when the procedure
            ' yields no rows. With several rows the last row's Datetime wins.
            Dim cLastDate As Date = Nothing
            Dim imt As New ClsNullRowHelper
            For Each row As DataRow In da.GetDataSet("usp_SelectLastOCheck", CommandType.StoredProcedure, Nothing).Tables(0).Rows
                cLastDate = imt.iDate(row, "Datetime")
            Next
            Return cLastDate
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function GetEventsByModule48(ByVal iModule As String) As DataSet
        Try
            ' p(0) declares a one-element array. The module name is the only filter sent, and the
            ' procedure decides which of its events come back.
            Dim p(0) As MySqlParameter
            p(0) = New MySqlParameter("iModule", iModule)
            ' The whole DataSet is returned, and the console binds its first table to the events
            ' grid.
            Return da.GetDataSet("usp_SelectEventsByModule48", CommandType.StoredProcedure, p)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function GetEventsByModuleAll(ByVal iModule As String) As DataSet
        Try
            ' This has the same shape as GetEventsByModule48 and only the procedure name differs,
            ' so both procedures must accept the same parameter name, iModule.
            Dim p(0) As MySqlParameter
            p(0) = New MySqlParameter("iModule", iModule)
            Return da.GetDataSet("usp_SelectEventsByModuleAll", CommandType.StoredProcedure, p)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

End Class
