''' <summary>
''' Holds one whole order as plain data: scalar order fields, nested billing and shipping objects,
''' arrays of line, tax, shipping, fee and coupon entries, metadata, links and one note. Each
''' property is a bare get and set over its private field, with no validation, no defaults and no
''' computed totals, so the object carries only what a caller assigns. Only Id and Parent_id are
''' Integer, and every amount and date is a String. Every nested object and array stays Nothing
''' until it is set.
''' </summary>
Public Class Order
    ''' <summary>
    ''' Integer fields start at 0, so a Parent_id of 0 cannot be told apart from one that was never
    ''' assigned.
    ''' </summary>
    Private vId As Integer
    Private vParent_id As Integer
    ''' <summary>
    ''' Number is a String while Id is an Integer, so comparing the two needs a conversion, and
    ''' Number may hold text that is not numeric.
    ''' </summary>
    Private vNumber As String
    Private vOrder_key As String
    Private vCreated_via As String
    ''' <summary>
    ''' Version is text, so comparing two versions as strings puts "10" before "9"; split and parse
    ''' the parts before ordering them.
    ''' </summary>
    Private vVersion As String
    ''' <summary>
    ''' Status accepts any string; nothing in this class limits it to a fixed set of values.
    ''' </summary>
    Private vStatus As String
    Private vCurrency As String
    ''' <summary>
    ''' Dates are raw strings. Nothing here parses them or ties a field to its _gmt twin, so
    ''' changing one leaves the other as it was. Parsing them needs the exact format the strings
    ''' use.
    ''' </summary>
    Private vDate_created As String
    Private vDate_created_gmt As String
    Private vDate_modified As String
    Private vDate_modified_gmt As String
    ''' <summary>
    ''' The seven amount fields are Strings, so parse them before doing arithmetic. Total "10.50" +
    ''' Total_tax "1.05", with two String operands, concatenates to "10.501.05" instead of giving
    ''' 11.55.
    ''' </summary>
    Private vDiscount_total As String
    Private vDiscount_tax As String
    Private vShipping_total As String
    Private vShipping_tax As String
    Private vCart_tax As String
    Private vTotal As String
    Private vTotal_tax As String
    ''' <summary>
    ''' This is stored as a String rather than a Boolean, so test it by comparing text; no
    ''' conversion happens here.
    ''' </summary>
    Private vPrices_include_tax As String
    ''' <summary>
    ''' Customer_id is a String, unlike Id, so turning it into a number is left to the caller and
    ''' fails on non-numeric text.
    ''' </summary>
    Private vCustomer_id As String
    Private vCustomer_ip_address As String
    Private vCustomer_user_agent As String
    Private vCustomer_note As String
    ''' <summary>
    ''' Billing and Shipping are separate objects of different classes; assigning one never fills or
    ''' copies into the other.
    ''' </summary>
    Private vBilling As OrderBilling
    Private vShipping As OrderShipping
    ''' <summary>
    ''' Payment_method, Payment_method_title and Transaction_id are independent strings; setting one
    ''' never updates the others.
    ''' </summary>
    Private vPayment_method As String
    Private vPayment_method_title As String
    Private vTransaction_id As String
    ''' <summary>
    ''' The paid and completed dates stay Nothing until assigned, so test for Nothing before parsing
    ''' them.
    ''' </summary>
    Private vDate_paid As String
    Private vDate_paid_gmt As String
    Private vDate_completed As String
    Private vDate_completed_gmt As String
    ''' <summary>
    ''' Cart_hash is stored as given; nothing here computes it from the line items or checks it
    ''' against them.
    ''' </summary>
    Private vCart_hash As String
    ''' <summary>
    ''' Array properties store and return the same array reference without copying, so editing an
    ''' element through a getter changes this order. An array that was never assigned reads as
    ''' Nothing, so test it before a For Each.
    ''' </summary>
    Private vMeta_data() As MetaData
    ''' <summary>
    ''' The OrderLineItem entries keep their own amounts as strings too, so any order total built
    ''' from the lines must parse each one.
    ''' </summary>
    Private vLine_items() As OrderLineItem
    ''' <summary>
    ''' Order-level Tax_lines use TaxLineItem, the same type as FeeLineItem.Taxes. Each
    ''' OrderLineItem keeps its taxes in a separate Taxes type.
    ''' </summary>
    Private vTax_lines() As TaxLineItem
    Private vShipping_lines() As ShippingLine
    Private vFee_lines() As FeeLineItem
    Private vCoupon_lines() As CouponItem
    ''' <summary>
    ''' Refunds is a plain String array, so any structure inside an entry is left for the caller to
    ''' parse.
    ''' </summary>
    Private vRefunds() As String
    ''' <summary>
    ''' Currency_Symbol is independent of Currency; neither is derived from the other or checked
    ''' against it.
    ''' </summary>
    Private vCurrency_symbol As String
    ''' <summary>
    ''' This is exposed as _Links, with the leading underscore part of the name, so code must refer
    ''' to it exactly that way.
    ''' </summary>
    Private vLinks As Links
    ''' <summary>
    ''' This is a single OrderNote object, not an array, so an order carries at most one note at a
    ''' time through this property.
    ''' </summary>
    Private vOrderNote As OrderNote

    Public Property Id() As Integer
        Get
            Return vId
        End Get
        Set(ByVal value As Integer)
            vId = value
        End Set
    End Property

    Public Property Parent_id() As Integer
        Get
            Return vParent_id
        End Get
        Set(ByVal value As Integer)
            vParent_id = value
        End Set
    End Property

    Public Property Number() As String
        Get
            Return vNumber
        End Get
        Set(ByVal value As String)
            vNumber = value
        End Set
    End Property

    Public Property Order_key() As String
        Get
            Return vOrder_key
        End Get
        Set(ByVal value As String)
            vOrder_key = value
        End Set
    End Property

    Public Property Created_via() As String
        Get
            Return vCreated_via
        End Get
        Set(ByVal value As String)
            vCreated_via = value
        End Set
    End Property

    Public Property Version() As String
        Get
            Return vVersion
        End Get
        Set(ByVal value As String)
            vVersion = value
        End Set
    End Property

    Public Property Status() As String
        Get
            Return vStatus
        End Get
        Set(ByVal value As String)
            vStatus = value
        End Set
    End Property

    Public Property Currency() As String
        Get
            Return vCurrency
        End Get
        Set(ByVal value As String)
            vCurrency = value
        End Set
    End Property

    Public Property Date_created() As String
        Get
            Return vDate_created
        End Get
        Set(ByVal value As String)
            vDate_created = value
        End Set
    End Property

    Public Property Date_created_gmt() As String
        Get
            Return vDate_created_gmt
        End Get
        Set(ByVal value As String)
            vDate_created_gmt = value
        End Set
    End Property

    Public Property Date_modified() As String
        Get
            Return vDate_modified
        End Get
        Set(ByVal value As String)
            vDate_modified = value
        End Set
    End Property

    Public Property Date_modified_gmt() As String
        Get
            Return vDate_modified_gmt
        End Get
        Set(ByVal value As String)
            vDate_modified_gmt = value
        End Set
    End Property

    Public Property Discount_total() As String
        Get
            Return vDiscount_total
        End Get
        Set(ByVal value As String)
            vDiscount_total = value
        End Set
    End Property

    Public Property Discount_tax() As String
        Get
            Return vDiscount_tax
        End Get
        Set(ByVal value As String)
            vDiscount_tax = value
        End Set
    End Property

    Public Property Shipping_total() As String
        Get
            Return vShipping_total
        End Get
        Set(ByVal value As String)
            vShipping_total = value
        End Set
    End Property

    Public Property Shipping_tax() As String
        Get
            Return vShipping_tax
        End Get
        Set(ByVal value As String)
            vShipping_tax = value
        End Set
    End Property

    Public Property Cart_tax() As String
        Get
            Return vCart_tax
        End Get
        Set(ByVal value As String)
            vCart_tax = value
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

    Public Property Prices_include_tax() As String
        Get
            Return vPrices_include_tax
        End Get
        Set(ByVal value As String)
            vPrices_include_tax = value
        End Set
    End Property

    Public Property Customer_id() As String
        Get
            Return vCustomer_id
        End Get
        Set(ByVal value As String)
            vCustomer_id = value
        End Set
    End Property

    Public Property Customer_ip_address() As String
        Get
            Return vCustomer_ip_address
        End Get
        Set(ByVal value As String)
            vCustomer_ip_address = value
        End Set
    End Property

    Public Property Customer_user_agent() As String
        Get
            Return vCustomer_user_agent
        End Get
        Set(ByVal value As String)
            vCustomer_user_agent = value
        End Set
    End Property

    Public Property Customer_note() As String
        Get
            Return vCustomer_note
        End Get
        Set(ByVal value As String)
            vCustomer_note = value
        End Set
    End Property

    Public Property Billing() As OrderBilling
        Get
            Return vBilling
        End Get
        Set(ByVal value As OrderBilling)
            vBilling = value
        End Set
    End Property

    Public Property Shipping() As OrderShipping
        Get
            Return vShipping
        End Get
        Set(ByVal value As OrderShipping)
            vShipping = value
        End Set
    End Property

    Public Property Payment_method() As String
        Get
            Return vPayment_method
        End Get
        Set(ByVal value As String)
            vPayment_method = value
        End Set
    End Property

    Public Property Payment_method_title() As String
        Get
            Return vPayment_method_title
        End Get
        Set(ByVal value As String)
            vPayment_method_title = value
        End Set
    End Property

    Public Property Transaction_id() As String
        Get
            Return vTransaction_id
        End Get
        Set(ByVal value As String)
            vTransaction_id = value
        End Set
    End Property

    Public Property Date_paid() As String
        Get
            Return vDate_paid
        End Get
        Set(ByVal value As String)
            vDate_paid = value
        End Set
    End Property

    Public Property Date_paid_gmt() As String
        Get
            Return vDate_paid_gmt
        End Get
        Set(ByVal value As String)
            vDate_paid_gmt = value
        End Set
    End Property

    Public Property Date_completed() As String
        Get
            Return vDate_completed
        End Get
        Set(ByVal value As String)
            vDate_completed = value
        End Set
    End Property

    Public Property Date_completed_gmt() As String
        Get
            Return vDate_completed_gmt
        End Get
        Set(ByVal value As String)
            vDate_completed_gmt = value
        End Set
    End Property

    Public Property Cart_hash() As String
        Get
            Return vCart_hash
        End Get
        Set(ByVal value As String)
            vCart_hash = value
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

    Public Property Line_items() As OrderLineItem()
        Get
            Return vLine_items
        End Get
        Set(ByVal value As OrderLineItem())
            vLine_items = value
        End Set
    End Property

    Public Property Tax_lines() As TaxLineItem()
        Get
            Return vTax_lines
        End Get
        Set(ByVal value As TaxLineItem())
            vTax_lines = value
        End Set
    End Property

    Public Property Shipping_lines() As ShippingLine()
        Get
            Return vShipping_lines
        End Get
        Set(ByVal value As ShippingLine())
            vShipping_lines = value
        End Set
    End Property

    Public Property Fee_lines() As FeeLineItem()
        Get
            Return vFee_lines
        End Get
        Set(ByVal value As FeeLineItem())
            vFee_lines = value
        End Set
    End Property

    Public Property Coupon_lines() As CouponItem()
        Get
            Return vCoupon_lines
        End Get
        Set(ByVal value As CouponItem())
            vCoupon_lines = value
        End Set
    End Property

    Public Property Refunds() As String()
        Get
            Return vRefunds
        End Get
        Set(ByVal value As String())
            vRefunds = value
        End Set
    End Property

    Public Property Currency_Symbol() As String
        Get
            Return vCurrency_symbol
        End Get
        Set(ByVal value As String)
            vCurrency_symbol = value
        End Set
    End Property

    Public Property _Links() As Links
        Get
            Return vLinks
        End Get
        Set(ByVal value As Links)
            vLinks = value
        End Set
    End Property

    Public Property OrderNote() As OrderNote
        Get
            Return vOrderNote
        End Get
        Set(ByVal value As OrderNote)
            vOrderNote = value
        End Set
    End Property

End Class
