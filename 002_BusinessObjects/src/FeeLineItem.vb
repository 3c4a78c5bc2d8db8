''' <summary>
''' Holds one fee entry of an order, the type stored in Order.Fee_lines. Its id and name sit beside
''' tax class and status strings, Double amounts, and arrays of TaxLineItem and MetaData. Every
''' property maps directly onto a private field with no validation and no derived values. Total and
''' Total_Tax are therefore never computed from Amount or Taxes here, and whatever assigns them must
''' keep them consistent.
''' </summary>
Public Class FeeLineItem
    Private vId As Integer
    Private vName As String
    Private vTax_class As String
    Private vTax_status As String
    ''' <summary>
    ''' Amounts here are Double, while CouponItem uses Decimal and Order uses String, so mixing them
    ''' needs explicit conversion.
    ''' </summary>
    Private vAmount As Double
    Private vTotal As Double
    Private vTotal_Tax As Double
    ''' <summary>
    ''' Both arrays default to Nothing. They are handed out by reference, so editing an element
    ''' through the getter changes this fee's own data.
    ''' </summary>
    Private vTaxes() As TaxLineItem
    Private vMeta_Data() As MetaData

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

    Public Property Tax_Class() As String
        Get
            Return vTax_class
        End Get
        Set(ByVal value As String)
            vTax_class = value
        End Set
    End Property

    Public Property Tax_Status() As String
        Get
            Return vTax_status
        End Get
        Set(ByVal value As String)
            vTax_status = value
        End Set
    End Property

    Public Property Amount() As Double
        Get
            Return vAmount
        End Get
        Set(ByVal value As Double)
            vAmount = value
        End Set
    End Property

    Public Property Total() As Double
        Get
            Return vTotal
        End Get
        Set(ByVal value As Double)
            vTotal = value
        End Set
    End Property

    Public Property Total_Tax() As Double
        Get
            Return vTotal_Tax
        End Get
        Set(ByVal value As Double)
            vTotal_Tax = value
        End Set
    End Property

    Public Property Taxes() As TaxLineItem()
        Get
            Return vTaxes
        End Get
        Set(ByVal value As TaxLineItem())
            vTaxes = value
        End Set
    End Property

    Public Property Meta_Data() As MetaData()
        Get
            Return vMeta_Data
        End Get
        Set(ByVal value As MetaData())
            vMeta_Data = value
        End Set
    End Property

End Class
