''' <summary>
''' Holds one coupon entry, the type stored in Order.Coupon_lines, with its discount and discount
''' tax kept as Decimal and an array of MetaData entries. Each property only reads or replaces its
''' backing field, with no checks.
''' </summary>
Public Class CouponItem
    Private vID As Integer
    Private vCode As String
    Private vDiscount As Decimal
    Private vDiscount_Tax As Decimal
    ''' <summary>
    ''' This stays Nothing until Meta_data is set, so test it before looping. The setter keeps the
    ''' caller's array itself rather than a copy.
    ''' </summary>
    Private vMeta_Data() As MetaData

    Public Property ID() As Integer
        Get
            Return vID
        End Get
        Set(ByVal value As Integer)
            vID = value
        End Set
    End Property

    Public Property Code() As String
        Get
            Return vCode
        End Get
        Set(ByVal value As String)
            vCode = value
        End Set
    End Property

    Public Property Discount() As Decimal
        Get
            Return vDiscount
        End Get
        Set(ByVal value As Decimal)
            vDiscount = value
        End Set
    End Property

    Public Property Discount_Tax() As Decimal
        Get
            Return vDiscount_Tax
        End Get
        Set(ByVal value As Decimal)
            vDiscount_Tax = value
        End Set
    End Property

    Public Property Meta_data() As MetaData()
        Get
            Return vMeta_Data
        End Get
        Set(ByVal value As MetaData())
            vMeta_Data = value
        End Set
    End Property
End Class
