''' <summary>
''' Holds the billing name, address and contact strings of an order, reached through Order.Billing.
''' Each property is a plain get and set over a String field with no trimming, formatting or
''' validation, so values come back exactly as assigned. It shares its address fields with
''' OrderShipping and adds email, phone and Txtmsg.
''' </summary>
Public Class OrderBilling
    ''' <summary>
    ''' Unset fields are Nothing rather than empty strings, so calling string methods on them
    ''' throws. Check with String.IsNullOrEmpty first.
    ''' </summary>
    Private vFirst_name As String
    Private vLast_name As String
    Private vCompany As String
    Private vAddress_1 As String
    Private vAddress_2 As String
    Private vCity As String
    Private vState As String
    ''' <summary>
    ''' Postcode is a String, so leading zeros and letters survive. A numeric type would drop a
    ''' leading zero from a value such as "02134".
    ''' </summary>
    Private vPostcode As String
    Private vCountry As String
    Private vEmail As String
    Private vPhone As String
    ''' <summary>
    ''' Txtmsg is the one field here with no match in OrderShipping, so code that copies billing
    ''' into shipping has nowhere to put it.
    ''' </summary>
    Private vTxtMsg As String

    Public Property First_name() As String
        Get
            Return vFirst_name
        End Get
        Set(ByVal value As String)
            vFirst_name = value
        End Set
    End Property

    Public Property Last_name() As String
        Get
            Return vLast_name
        End Get
        Set(ByVal value As String)
            vLast_name = value
        End Set
    End Property

    Public Property Company() As String
        Get
            Return vCompany
        End Get
        Set(ByVal value As String)
            vCompany = value
        End Set
    End Property

    Public Property Address_1() As String
        Get
            Return vAddress_1
        End Get
        Set(ByVal value As String)
            vAddress_1 = value
        End Set
    End Property

    Public Property Address_2() As String
        Get
            Return vAddress_2
        End Get
        Set(ByVal value As String)
            vAddress_2 = value
        End Set
    End Property

    Public Property City() As String
        Get
            Return vCity
        End Get
        Set(ByVal value As String)
            vCity = value
        End Set
    End Property

    Public Property State() As String
        Get
            Return vState
        End Get
        Set(ByVal value As String)
            vState = value
        End Set
    End Property

    Public Property Postcode() As String
        Get
            Return vPostcode
        End Get
        Set(ByVal value As String)
            vPostcode = value
        End Set
    End Property

    Public Property Country() As String
        Get
            Return vCountry
        End Get
        Set(ByVal value As String)
            vCountry = value
        End Set
    End Property

    Public Property Email() As String
        Get
            Return vEmail
        End Get
        Set(ByVal value As String)
            vEmail = value
        End Set
    End Property

    Public Property Phone() As String
        Get
            Return vPhone
        End Get
        Set(ByVal value As String)
            vPhone = value
        End Set
    End Property

    Public Property Txtmsg() As String
        Get
            Return vTxtMsg
        End Get
        Set(ByVal value As String)
            vTxtMsg = value
        End Set
    End Property
End Class
