''' <summary>
''' One key and value entry, used by orders, line items, fees and coupons. Value is typed Object, so
''' callers must cast it or test its runtime type before use.
''' </summary>
Public Class MetaData
    Private vID As Integer
    Private vKey As String
    Private vValue As Object

    Public Property ID() As Integer
        Get
            Return vID
        End Get
        Set(ByVal value As Integer)
            vID = value
        End Set
    End Property

    Public Property Key() As String
        Get
            Return vKey
        End Get
        Set(ByVal value As String)
            vKey = value
        End Set
    End Property

    Public Property Value() As Object
        Get
            Return vValue
        End Get
        Set(ByVal value As Object)
            vValue = value
        End Set
    End Property

End Class
