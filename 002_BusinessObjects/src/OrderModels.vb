''' <summary>
''' Holds order-related data as plain mutable classes whose properties each get and set a private
''' field, with no checks, conversion or logic. The types nest: a ShippingLine carries arrays of
''' TaxLineItem and MetaData, a TaxLineItem carries its own MetaData array, and SubLinks wraps one
''' link string that ProductLinks collects into arrays. No field is initialized, so numbers start at
''' zero, flags at False, and strings and arrays at Nothing until a caller sets them. Readers must
''' therefore handle Nothing.
''' </summary>
Public Class SubLinks
    Private vHREF As String

    Property HREF As String
        Get
            Return vHREF
        End Get
        Set(value As String)
            vHREF = value
        End Set
    End Property
End Class

''' <summary>
''' One tax entry, identified by both a numeric Rate_id and a textual Rate_code. The class keeps no
''' link between the two, so setting one leaves the other unchanged.
''' </summary>
Public Class TaxLineItem
    Private vId As Integer
    Private vRate_code As String
    Private vRate_id As Integer
    Private vLabel As String
    Private vCompound As Boolean
    ''' <summary>
    ''' Tax_Total and Shipping_Tax_Total are separate amounts with no derived sum. A caller wanting
    ''' all tax for the entry adds them, for example 2.0 plus 0.5 gives 2.5. Nothing here recomputes
    ''' either amount from Rate_Percent.
    ''' </summary>
    Private vTax_Total As Double
    Private vShipping_Tax_Total As Double
    Private vRate_Percent As Double
    Private vMeta_Data As MetaData()

    Public Property Id As Integer
        Get
            Return vId
        End Get
        Set(value As Integer)
            vId = value
        End Set
    End Property
    Public Property Rate_code As String
        Get
            Return vRate_code
        End Get
        Set(value As String)
            vRate_code = value
        End Set
    End Property
    Public Property Rate_id As Integer
        Get
            Return vRate_id
        End Get
        Set(value As Integer)
            vRate_id = value
        End Set
    End Property
    Public Property Label As String
        Get
            Return vLabel
        End Get
        Set(value As String)
            vLabel = value
        End Set
    End Property
    Public Property Compound As Boolean
        Get
            Return vCompound
        End Get
        Set(value As Boolean)
            vCompound = value
        End Set
    End Property
    Public Property Tax_Total As Double
        Get
            Return vTax_Total
        End Get
        Set(value As Double)
            vTax_Total = value
        End Set
    End Property
    Public Property Shipping_Tax_Total As Double
        Get
            Return vShipping_Tax_Total
        End Get
        Set(value As Double)
            vShipping_Tax_Total = value
        End Set
    End Property
    Public Property Rate_Percent As Double
        Get
            Return vRate_Percent
        End Get
        Set(value As Double)
            vRate_Percent = value
        End Set
    End Property
    Public Property Meta_Data As MetaData()
        Get
            Return vMeta_Data
        End Get
        Set(value As MetaData())
            vMeta_Data = value
        End Set
    End Property
End Class
''' <summary>
''' Tax summary whose Total and Subtotal are independent doubles. No rule ties one to the other, so
''' any consistency between them depends on whoever fills the object.
''' </summary>
Public Class Taxes
    Private vID As Integer
    Private vTotal As Double
    Private vSubtotal As Double

    Property ID As Integer
        Get
            Return vID
        End Get
        Set(value As Integer)
            vID = value
        End Set
    End Property
    Property Total As Double
        Get
            Return vTotal
        End Get
        Set(value As Double)
            vTotal = value
        End Set
    End Property
    Property Subtotal As Double
        Get
            Return vSubtotal
        End Get
        Set(value As Double)
            vSubtotal = value
        End Set
    End Property

End Class

''' <summary>
''' Shipping charge with its own tax breakdown in Taxes. Nothing checks that Total_Tax equals the
''' sum of the TaxLineItem totals.
''' </summary>
Public Class ShippingLine
    Private vID As Integer
    Private vMethod_Title As String
    Private vMethod_ID As String
    Private vInstance_ID As String
    ''' <summary>
    ''' Total and Total_Tax are strings, unlike the Double totals in TaxLineItem and Taxes. Adding
    ''' or comparing them with those values needs a parse first, and that parse must cope with
    ''' Nothing or non-numeric text.
    ''' </summary>
    Private vTotal As String
    Private vTotal_Tax As String
    Private vTaxes As TaxLineItem()
    Private vMeta_Data As MetaData()

    Property ID As Integer
        Get
            Return vID
        End Get
        Set(value As Integer)
            vID = value
        End Set
    End Property
    Property Method_Title As String
        Get
            Return vMethod_Title
        End Get
        Set(value As String)
            vMethod_Title = value
        End Set
    End Property
    Property Method_ID As String
        Get
            Return vMethod_ID
        End Get
        Set(value As String)
            vMethod_ID = value
        End Set
    End Property
    Property Instance_ID As String
        Get
            Return vInstance_ID
        End Get
        Set(value As String)
            vInstance_ID = value
        End Set
    End Property
    Property Total As String
        Get
            Return vTotal
        End Get
        Set(value As String)
            vTotal = value
        End Set
    End Property
    Property Total_Tax As String
        Get
            Return vTotal_Tax
        End Get
        Set(value As String)
            vTotal_Tax = value
        End Set
    End Property
    ''' <summary>
    ''' The getter hands back the stored array itself, so element changes made through it are seen
    ''' by everything that holds this ShippingLine.
    ''' </summary>
    Property Taxes As TaxLineItem()
        Get
            Return vTaxes
        End Get
        Set(value As TaxLineItem())
            vTaxes = value
        End Set
    End Property
    Property Meta_Data As MetaData()
        Get
            Return vMeta_Data
        End Get
        Set(value As MetaData())
            vMeta_Data = value
        End Set
    End Property
End Class
