''' <summary>
''' Groups three SubLinks arrays under Self, Collection and Customer, and is attached to an order
''' through Order._Links. Each property only swaps its array reference.
''' </summary>
Public Class Links
    ''' <summary>
    ''' All three arrays start as Nothing, so read them only after they have been assigned.
    ''' </summary>
    Private vSelf() As SubLinks
    Private vCollection() As SubLinks
    Private vCustomer() As SubLinks

    Public Property Self() As SubLinks()
        Get
            Return vSelf
        End Get
        Set(ByVal value As SubLinks())
            vSelf = value
        End Set
    End Property

    Public Property Collection() As SubLinks()
        Get
            Return vCollection
        End Get
        Set(ByVal value As SubLinks())
            vCollection = value
        End Set
    End Property

    Public Property Customer() As SubLinks()
        Get
            Return vCustomer
        End Get
        Set(ByVal value As SubLinks())
            vCustomer = value
        End Set
    End Property
End Class
