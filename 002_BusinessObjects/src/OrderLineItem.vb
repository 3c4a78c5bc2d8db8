''' <summary>
''' Holds one product line of an order, the type stored in Order.Line_items. Identifiers are
''' Integer, Quantity is Decimal, Price is Double, and the subtotal and total amounts are strings,
''' alongside arrays of Taxes and MetaData. Each property is a direct get and set with no
''' arithmetic, so Total is never recomputed from Quantity and Price here. Because of the mixed
''' types, callers must parse the string amounts before combining them with Price.
''' </summary>
Public Class OrderLineItem
    Private vId As Integer
    Private vName As String
    Private vProduct_id As Integer
    ''' <summary>
    ''' Integer defaults to 0 when never assigned, so a Variation_id of 0 cannot be told apart from
    ''' an unset one.
    ''' </summary>
    Private vVariation_id As Integer
    ''' <summary>
    ''' Quantity is Decimal rather than Integer, so fractional quantities such as 1.5 are kept; code
    ''' that counts whole units must decide how to round.
    ''' </summary>
    Private vQuantity As Decimal
    Private vTax_class As String
    ''' <summary>
    ''' Subtotal, Subtotal_tax, Total and Total_tax are strings: parse them, for example with
    ''' Decimal.Parse, before arithmetic, and expect Nothing when unset.
    ''' </summary>
    Private vSubtotal As String
    Private vSubtotal_tax As String
    Private vTotal As String
    Private vTotal_tax As String
    ''' <summary>
    ''' Typed as Taxes, not the TaxLineItem used by FeeLineItem and Order.Tax_lines, so per-line and
    ''' order-level tax entries are distinct types here.
    ''' </summary>
    Private vTaxes() As Taxes
    Private vMeta_data() As MetaData
    Private vSku As String
    Private vPrice As Double

    Public Property Id() As Integer
        Get
            Return vId
        End Get
        Set(ByVal value As Integer)
            vId = value
        End Set
    End Property

    Public Property Name() As String
        Get
            Return vName
        End Get
        Set(ByVal value As String)
            vName = value
        End Set
    End Property

    Public Property Product_id() As Integer
        Get
            Return vProduct_id
        End Get
        Set(ByVal value As Integer)
            vProduct_id = value
        End Set
    End Property

    Public Property Variation_id() As Integer
        Get
            Return vVariation_id
        End Get
        Set(ByVal value As Integer)
            vVariation_id = value
        End Set
    End Property

    Public Property Quantity() As Decimal
        Get
            Return vQuantity
        End Get
        Set(ByVal value As Decimal)
            vQuantity = value
        End Set
    End Property

    Public Property Tax_class() As String
        Get
            Return vTax_class
        End Get
        Set(ByVal value As String)
            vTax_class = value
        End Set
    End Property

    Public Property Subtotal() As String
        Get
            Return vSubtotal
        End Get
        Set(ByVal value As String)
            vSubtotal = value
        End Set
    End Property

    Public Property Subtotal_tax() As String
        Get
            Return vSubtotal_tax
        End Get
        Set(ByVal value As String)
            vSubtotal_tax = value
        End Set
    End Property

    Public Property Total() As String
        Get
            Return vTotal
        End Get
        Set(ByVal value As String)
            vTotal = value
        End Set
    End Property

    Public Property Total_tax() As String
        Get
            Return vTotal_tax
        End Get
        Set(ByVal value As String)
            vTotal_tax = value
        End Set
    End Property

    Public Property Taxes() As Taxes()
        Get
            Return vTaxes
        End Get
        Set(ByVal value As Taxes())
            vTaxes = value
        End Set
    End Property

    Public Property Meta_data() As MetaData()
        Get
            Return vMeta_data
        End Get
        Set(ByVal value As MetaData())
            vMeta_data = value
        End Set
    End Property

    Public Property Sku() As String
        Get
            Return vSku
        End Get
        Set(ByVal value As String)
            vSku = value
        End Set
    End Property

    Public Property Price() As Double
        Get
            Return vPrice
        End Get
        Set(ByVal value As Double)
            vPrice = value
        End Set
    End Property

End Class
