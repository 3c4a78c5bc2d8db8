' Reads typed values out of DataRow columns and substitutes a fixed fallback (0, False, the
' default Date, the current time or a zero date string) whenever the column holds DBNull. It also
' formats dates as "yyyy-MM-dd HH:mm:ss" text. The class keeps no state, so each method stands
' alone and one instance can serve any number of rows.
Option Strict ON
Option Explicit ON
Imports System.Data
''' <summary>
''' Business class for the ClsNullRowHelper class.
''' </summary>


Public Class ClsNullRowHelper


    ''' <summary>
    ''' A null column yields 0, so a stored zero and a missing value look the same to callers; a
    ''' non-null value that cannot convert to Integer throws.
    ''' </summary>
    Public Function Int(ByVal dr As DataRow, ByVal col As String) As Integer

        If (dr.IsNull(col)) Then
            Return 0
        Else
            Return CType(dr.Item(col), Integer)
        End If
    End Function

    Public Function Dec(ByVal dr As DataRow, ByVal col As String) As Decimal

        Dim n As Decimal

        If (dr.IsNull(col)) Then
            n = 0
        Else
            n = CType(dr.Item(col), Decimal)
        End If
        Return n
    End Function
    ''' <summary>
    ''' Behaves like the name-based overload but finds the column by its ordinal position.
    ''' </summary>
    Public Function Dec(ByVal dr As DataRow, ByVal col As Integer) As Decimal

        Dim n As Decimal

        If (dr.IsNull(col)) Then
            n = 0
        Else
            n = CType(dr.Item(col), Decimal)
        End If
        Return n
    End Function
    Public Function Bool(ByVal dr As DataRow, ByVal col As String) As Boolean

        If (dr.IsNull(col)) Then
            Return False
        Else
            Return CType(dr.Item(col), Boolean)
        End If
    End Function
    Public Function BoolToInt(ByVal iIN As Boolean) As Integer
        If iIN = True Then
            Return 1
        Else
            Return 0
        End If
    End Function
    ''' <summary>
    ''' An empty string gives the zero-date placeholder; other text is parsed as a date under the
    ''' current culture, so unparseable text throws rather than falling back.
    ''' </summary>
    Public Function DateStr(ByVal col As String) As String
        If col = "" Then
            Return "0000-00-00 00:00:00"
        Else
            Return CType(col, Date).ToString("yyyy-MM-dd HH:mm:ss")
        End If
    End Function
    Public Function DateStr(ByVal dr As DataRow, ByVal col As String) As String
        If (dr.IsNull(col)) Then
            Return "0000-00-00 00:00:00"
        Else
            Return CType(dr.Item(col), Date).ToString("yyyy-MM-dd HH:mm:ss")
        End If
    End Function
    Public Function iDate(ByVal dr As DataRow, ByVal col As String) As Date
        If (dr.IsNull(col)) Then
            ' Nothing assigned to a Date is its default value, midnight on 1 January of year 1,
            ' not a null.
            Return Nothing
        Else
            Dim dDate As Date = CType(dr.Item(col), Date)
            Return dDate
        End If
    End Function
    Public Function DateNow(ByVal dr As DataRow, ByVal col As String) As Date
        If (dr.IsNull(col)) Then
            ' Unlike iDate, a null column yields the local current time, so two reads of the same
            ' null row can differ.
            Return Now
        Else
            Dim dDate As Date = CType(dr.Item(col), Date)
            Return dDate
        End If
    End Function

End Class
