' Holds one order's header fields and moves orders between this object, MySQL stored procedures
' and a remote HTTP endpoint. A caller either builds a bare instance from a connection string for
' the lookup methods, or uses the long constructor, which copies every argument through the
' properties and takes a fresh order number from GetLastOrderNo when given zero. InsertOnline
' turns an order and its detail lines into parameter arrays. It then hands them, with an event-log
' entry and an online-ID record, to DataAccess in a single PerformCommandTrans call. Lookups
' either create a new DataAccess per call or go through GetDataSet, which reuses the class-level
' connection, command, adapter and DataSet. SendHTTPRequest does not touch the database and
' returns a response body as text.
Imports DataLayer
Imports System.Data
Imports MySql.Data.MySqlClient
Imports System.Net
Imports System.IO
Imports System.Text

Public Class ClsOrders

#Region "Class declarations"

    ''' <summary>
    ''' These five members serve GetDataSet alone. It reuses one connection, command, adapter and
    ''' DataSet across calls, so calls on the same instance must not overlap. Methods that go
    ''' through DataAccess declare their own local da, which hides the adapter declared here.
    ''' </summary>
    Dim cmd As New MySqlCommand
    Dim conn As New MySqlConnection
    Dim da As New MySqlDataAdapter
    Dim ds As New DataSet
    ''' <summary>
    ''' Set by both constructors. Every DataAccess the methods create is built from it, and
    ''' GetLastOrderNo needs it before the long constructor can number an order.
    ''' </summary>
    Dim connString As String

    ''' <summary>
    ''' Private backing fields for the property procedures below. Dates are kept as strings and are
    ''' only parsed when InsertOnline converts them.
    ''' </summary>
    Dim orderNO As Integer
    Dim orderType As String
    Dim orderDate As String
    Dim custNO As Integer
    Dim companyName As String
    Dim firstName As String
    Dim lastName As String
    Dim A1 As String
    Dim A2 As String
    Dim city As String
    Dim prov As String
    Dim postalCode As String
    Dim country As String
    Dim phone As String
    Dim shipDate As String
    Dim rental As Integer
    Dim discount As Decimal
    Dim username As String
    Dim station As String
    Dim deliveryFee As Decimal

    Dim settled As Integer
    Dim recalled As Boolean

    Dim split As Integer
    Dim ticketID As Integer
    Dim ordstatus As String
    Dim completedDate As String
    ''' <summary>
    ''' completed and cancelled change only through orderCompleted and orderCancelled; neither
    ''' constructor assigns them.
    ''' </summary>
    Dim completed As Boolean
    Dim cancelled As Boolean

    Dim discType As Integer
    Dim tableNo As Integer
    Dim partyNo As Integer
    Dim poNo As String

    'New Online Fields
    Public ShipToCompany As String
    ''' <summary>
    ''' The ship-to fields, like the other public fields below, have no property wrapper, and
    ''' InsertOnline reads them directly from the order it is given.
    ''' </summary>
    Public ShipToFName As String
    Public ShipToLName As String
    Public ShipToA1 As String
    Public ShipToA2 As String
    Public ShipToCity As String
    Public ShipToProv As String
    Public ShipToPC As String
    Public ShipToCountry As String

    Public Terms As String
    Public Tax1Name As String
    Public Tax2Name As String
    Public FOB As String
    Public ShipVia As String
    Public ShippingInstructions As String
    Public DateOrig As String
    Public LastMod As String

    Public Banner As String
    Public SReadNo As Integer
    Public ddor As Boolean
    Public dad As Decimal
    ''' <summary>
    ''' Private, unlike its neighbours, so it is reached only through orderEml.
    ''' </summary>
    Dim eml As String

    Public ReceiveDate As String
    Public ReceiveUser As String
    Public ESD As Decimal
    Public InitOrdTot As Decimal
    ''' <summary>
    ''' Starts at 0 and is not among the long constructor's arguments, so a caller sets it directly.
    ''' InsertOnline sends it as iOnlineID, writes it into the event description and passes it alone
    ''' to usp_InsertOrderOLID.
    ''' </summary>
    Public OnlneID As Integer = 0
    ''' <summary>
    ''' ProjectTitle, InitOrdTax1, InitOrdTax2, Notes, OnlineTip, AllowText and DelTax are never set
    ''' by either constructor, so they keep Nothing, 0 or False unless assigned. InsertOnline sends
    ''' ProjectTitle under the name iOrderTag, and it does not send Notes.
    ''' </summary>
    Public ProjectTitle As String
    Public InitOrdTax1 As Decimal
    Public InitOrdTax2 As Decimal
    Public Notes As String
    Public OnlineTip As Decimal
    Public PackedBy As String
    Public RequestedDate As String
    Public AllowText As Boolean
    Public DateGeneratedOL As String
    Public DelTax As Decimal
#End Region

#Region "Class Property Procedures"

    ''' <summary>
    ''' Property names differ from their fields, for example OrderNumber for orderNO and Add1 for
    ''' A1. The long constructor assigns through these properties, and InsertOnline reads most
    ''' header values back through them.
    ''' </summary>
    Public Property OrderNumber() As Integer
        Get
            Return orderNO
        End Get
        Set(ByVal Value As Integer)
            orderNO = Value
        End Set
    End Property

    Public Property ordType() As String
        Get
            Return orderType
        End Get
        Set(ByVal Value As String)
            orderType = Value
        End Set
    End Property

    ''' <summary>
    ''' Held as text. InsertOnline runs it through CDate for three separate date parameters, so it
    ''' must be a string CDate can parse under the current culture, or the insert throws before
    ''' anything is sent.
    ''' </summary>
    Public Property ordDate() As String
        Get
            Return orderDate
        End Get
        Set(ByVal Value As String)
            orderDate = Value
        End Set
    End Property

    Public Property CustomerNum() As Integer
        Get
            Return custNO
        End Get
        Set(ByVal Value As Integer)
            custNO = Value
        End Set
    End Property


    Public Property Company() As String
        Get
            Return companyName
        End Get
        Set(ByVal Value As String)
            companyName = Value
        End Set
    End Property

    Public Property FirstN() As String
        Get
            Return firstName
        End Get
        Set(ByVal Value As String)
            firstName = Value
        End Set
    End Property

    Public Property LastN() As String
        Get
            Return lastName
        End Get
        Set(ByVal Value As String)
            lastName = Value
        End Set
    End Property

    Public Property Add1() As String
        Get
            Return A1
        End Get
        Set(ByVal Value As String)
            A1 = Value
        End Set
    End Property

    Public Property Add2() As String
        Get
            Return A2
        End Get
        Set(ByVal Value As String)
            A2 = Value
        End Set
    End Property

    Public Property orderCity() As String
        Get
            Return city
        End Get
        Set(ByVal Value As String)
            city = Value
        End Set
    End Property

    Public Property Province() As String
        Get
            Return prov
        End Get
        Set(ByVal Value As String)
            prov = Value
        End Set
    End Property

    Public Property Postal() As String
        Get
            Return postalCode
        End Get
        Set(ByVal Value As String)
            postalCode = Value
        End Set
    End Property

    Public Property orderCountry() As String
        Get
            Return country
        End Get
        Set(ByVal Value As String)
            country = Value
        End Set
    End Property

    Public Property orderPhone() As String
        Get
            Return phone
        End Get
        Set(ByVal Value As String)
            phone = Value
        End Set
    End Property

    ''' <summary>
    ''' Stored but not sent: InsertOnline passes DBNull for iShippingDate whatever this holds.
    ''' </summary>
    Public Property orderShipDate() As String
        Get
            Return shipDate
        End Get
        Set(ByVal Value As String)
            shipDate = Value
        End Set
    End Property

    Public Property orderRental() As Integer
        Get
            Return rental
        End Get
        Set(ByVal Value As Integer)
            rental = Value
        End Set
    End Property

    Public Property orderDiscount() As Decimal
        Get
            Return discount
        End Get
        Set(ByVal Value As Decimal)
            discount = Value
        End Set
    End Property

    Public Property orderUserName() As String
        Get
            Return username
        End Get
        Set(ByVal Value As String)
            username = Value
        End Set
    End Property

    Public Property orderStation() As String
        Get
            Return station
        End Get
        Set(ByVal Value As String)
            station = Value
        End Set
    End Property

    Public Property ordDeliveryFee() As Decimal
        Get
            Return deliveryFee
        End Get
        Set(ByVal Value As Decimal)
            deliveryFee = Value
        End Set
    End Property

    Public Property orderSettled() As Integer
        Get
            Return settled
        End Get
        Set(ByVal Value As Integer)
            settled = Value
        End Set
    End Property

    Public Property orderRecalled() As Boolean
        Get
            Return recalled
        End Get
        Set(ByVal Value As Boolean)
            recalled = Value
        End Set
    End Property

    Public Property orderStatus() As String
        Get
            Return ordstatus
        End Get
        Set(ByVal Value As String)
            ordstatus = Value
        End Set
    End Property

    Public Property orderSplit() As Integer
        Get
            Return split
        End Get
        Set(ByVal Value As Integer)
            split = Value
        End Set
    End Property

    Public Property orderTicketID() As Integer
        Get
            Return ticketID
        End Get
        Set(ByVal Value As Integer)
            ticketID = Value
        End Set
    End Property

    Public Property orderDiscType() As Integer
        Get
            Return discType
        End Get
        Set(ByVal Value As Integer)
            discType = Value
        End Set
    End Property

    Public Property orderTableNo() As Integer
        Get
            Return tableNo
        End Get
        Set(ByVal Value As Integer)
            tableNo = Value
        End Set
    End Property

    Public Property orderPartyNo() As Integer
        Get
            Return partyNo
        End Get
        Set(ByVal Value As Integer)
            partyNo = Value
        End Set
    End Property

    Public Property orderPONo() As String
        Get
            Return poNo
        End Get
        Set(ByVal Value As String)
            poNo = Value
        End Set
    End Property

    Public Property orderCompleted() As Boolean
        Get
            Return completed
        End Get
        Set(ByVal Value As Boolean)
            completed = Value
        End Set
    End Property

    Public Property orderCancelled() As Boolean
        Get
            Return cancelled
        End Get
        Set(ByVal Value As Boolean)
            cancelled = Value
        End Set
    End Property

    ''' <summary>
    ''' Wraps the public DateOrig field, so the property and the field are one value. InsertOnline
    ''' ignores it and sends the order date as iDateOrig.
    ''' </summary>
    Public Property orderDateOrig() As String
        Get
            Return DateOrig
        End Get
        Set(ByVal Value As String)
            DateOrig = Value
        End Set
    End Property

    ''' <summary>
    ''' Also wraps a public field. InsertOnline sends the order date for iLastMod instead of this
    ''' value.
    ''' </summary>
    Public Property orderLastMod() As String
        Get
            Return LastMod
        End Get
        Set(ByVal Value As String)
            LastMod = Value
        End Set
    End Property

    ''' <summary>
    ''' Banner, SReadNo, ddor and dad are public fields as well, so these properties are a second
    ''' path to the same storage.
    ''' </summary>
    Public Property orderBanner() As String
        Get
            Return Banner
        End Get
        Set(ByVal Value As String)
            Banner = Value
        End Set
    End Property

    Public Property orderSReadNo() As Integer
        Get
            Return SReadNo
        End Get
        Set(ByVal Value As Integer)
            SReadNo = Value
        End Set
    End Property

    Public Property orderDDor() As Boolean
        Get
            Return ddor
        End Get
        Set(ByVal Value As Boolean)
            ddor = Value
        End Set
    End Property

    Public Property orderDad() As Decimal
        Get
            Return dad
        End Get
        Set(ByVal Value As Decimal)
            dad = Value
        End Set
    End Property

    Public Property orderEml() As String
        Get
            Return eml
        End Get
        Set(ByVal Value As String)
            eml = Value
        End Set
    End Property

#End Region

#Region "Class methods"

    ''' <summary>
    ''' Lookup-only constructor: it configures the connection and nothing else, and every order
    ''' field keeps its default.
    ''' </summary>
    Public Sub New(ByVal myConnString As String)
        conn.ConnectionString = myConnString
        connString = myConnString
    End Sub

    ''' <summary>
    ''' Builds a complete order in memory. The only database access here is the numbering lookup
    ''' when orderNo is zero; nothing is written until the order is passed to InsertOnline.
    ''' </summary>
    Public Sub New(ByVal myConnString As String, _
                        ByVal orderNo As Integer, _
                   ByVal orderType As String, _
                   ByVal orderDate As String, _
                   ByVal custNo As Integer, _
                   ByVal compName As String, _
                   ByVal fName As String, _
                   ByVal lName As String, _
                   ByVal a1 As String, _
                   ByVal a2 As String, _
                   ByVal city As String, _
                   ByVal prov As String, _
                   ByVal pc As String, _
                   ByVal country As String, _
                   ByVal phone As String, _
                   ByVal sdate As String, _
                   ByVal rental As Integer, _
                   ByVal discount As Decimal, _
                   ByVal user As String, _
                   ByVal stat As String, _
                   ByVal delivFee As Decimal, _
                   ByVal settled As Integer, _
                   ByVal split As Integer, _
                   ByVal ticketID As Integer, _
                   ByVal ordstatus As String, _
                   ByVal recalled As Boolean, _
                   ByVal dType As Integer, _
                   ByVal tblNo As Integer, _
                   ByVal prtyNo As Integer, _
                   ByVal iPONo As String, _
                   ByVal iShipToCompany As String, _
                   ByVal iShipToFName As String, _
                   ByVal iShipToLName As String, _
                   ByVal iShipToA1 As String, _
                   ByVal iShipToA2 As String, _
                   ByVal iShipToCity As String, _
                   ByVal iShipToProv As String, _
                   ByVal iShipToPC As String, _
                   ByVal iShipToCountry As String, _
                   ByVal iTerms As String, _
                   ByVal iTax1Name As String, _
                   ByVal iTax2Name As String, _
                   ByVal iFOB As String, _
                   ByVal iShipVia As String, _
                   ByVal iShipInstructions As String, _
                   ByVal iDateOrig As String, _
                   ByVal iLastMod As String, _
                   ByVal iBanner As String, _
                   ByVal iSReadNo As Integer, _
                   ByVal iddor As Boolean, _
                   ByVal idad As Decimal, _
                   ByVal iEml As String, _
                   ByVal iReceiveDate As String, _
                   ByVal iReceiveUser As String, _
                   ByVal iESD As Decimal, _
                   ByVal iInitOrdTot As Decimal, _
                   ByVal iPackedBy As String, _
                   ByVal iRequestedDate As String, _
                   ByVal iDateGeneratedOL As String)


        ' Must come before the numbering step, because GetLastOrderNo builds its DataAccess from
        ' connString.
        conn.ConnectionString = myConnString
        connString = myConnString

        ' Zero asks for a new number, one past what usp_SelectLastOrderNo returns; a last number
        ' of 1041 gives 1042. A nonzero value is kept as given. Nothing reserves the computed
        ' number, so it stays unique only if no other order takes it before this one is inserted.
        If orderNo = 0 Then
            OrderNumber = GetLastOrderNo() + 1
        Else
            OrderNumber = orderNo
        End If
        ordType = orderType
        ordDate = orderDate
        CustomerNum = custNo
        Company = compName
        FirstN = fName
        LastN = lName
        Add1 = a1
        Add2 = a2
        orderCity = city
        Province = prov
        Postal = pc
        orderCountry = country
        orderPhone = phone
        orderShipDate = sdate
        orderRental = rental
        orderDiscount = discount
        orderUserName = user
        orderStation = stat
        ordDeliveryFee = delivFee
        orderSettled = settled
        orderSplit = split
        orderTicketID = ticketID
        orderStatus = ordstatus
        orderRecalled = recalled
        orderDiscType = dType
        orderTableNo = tblNo
        orderPartyNo = prtyNo
        orderPONo = iPONo
        ShipToCompany = iShipToCompany
        ShipToFName = iShipToFName
        ShipToLName = iShipToLName
        ShipToA1 = iShipToA1
        ShipToA2 = iShipToA2
        ShipToCity = iShipToCity
        ShipToProv = iShipToProv
        ShipToPC = iShipToPC
        ShipToCountry = iShipToCountry
        Terms = iTerms
        Tax1Name = iTax1Name
        Tax2Name = iTax2Name
        FOB = iFOB
        ShipVia = iShipVia
        ShippingInstructions = iShipInstructions
        DateOrig = iDateOrig
        LastMod = iLastMod
        orderBanner = iBanner
        orderSReadNo = iSReadNo
        orderDDor = iddor
        orderDad = idad
        orderEml = iEml
        ' Kept on the object, but InsertOnline sends DBNull for iReceiveDate.
        ReceiveDate = iReceiveDate
        ReceiveUser = iReceiveUser
        ESD = iESD
        InitOrdTot = iInitOrdTot
        PackedBy = iPackedBy
        RequestedDate = iRequestedDate
        DateGeneratedOL = iDateGeneratedOL

    End Sub
    ' This subroutine is used to insert a new Order.
    Public Sub InsertOnline(ByVal order As ClsOrders, ByVal details() As ClsOrderDetails, ByVal icmpname As String)
        ' Works on the order passed in, not on Me, apart from connString. A lookup-only instance
        ' can therefore insert any populated order.
        Try
            Dim da As DataAccess = New DataAccess(connString)

            ' VB bounds are inclusive, giving 63 header parameters (0 to 62) and 9 event
            ' parameters (0 to 8). The numeric indices are reused further down to set date values,
            ' so adding a parameter in the middle means shifting those indices.
            Dim paramsOrd(62) As MySqlParameter
            Dim paramsMSp(8) As MySqlParameter

            'Main Table Params
            paramsOrd(0) = New MySqlParameter("iOrderNo", order.orderNO)
            paramsOrd(1) = New MySqlParameter("iOrderType", order.ordType)
            ' Date parameters are created with only a type. Their values are assigned further down
            ' at indices 2, 14, 44, 45, 51 and 61.
            paramsOrd(2) = New MySqlParameter("iOrderDate", MySqlDbType.DateTime)
            paramsOrd(3) = New MySqlParameter("iCustNo", order.CustomerNum)
            paramsOrd(4) = New MySqlParameter("iCompany", order.Company)
            paramsOrd(5) = New MySqlParameter("iFirstname", order.FirstN)
            paramsOrd(6) = New MySqlParameter("iLastname", order.LastN)
            paramsOrd(7) = New MySqlParameter("iA1", order.Add1)
            paramsOrd(8) = New MySqlParameter("iA2", order.Add2)
            paramsOrd(9) = New MySqlParameter("iCity", order.orderCity)
            paramsOrd(10) = New MySqlParameter("iProvince", order.Province)
            ' Sent under the name PC, unlike the i-prefixed names around it.
            paramsOrd(11) = New MySqlParameter("PC", order.Postal)
            paramsOrd(12) = New MySqlParameter("iCountry", order.orderCountry)
            paramsOrd(13) = New MySqlParameter("iPhone", order.orderPhone)
            paramsOrd(14) = New MySqlParameter("iShippingDate", MySqlDbType.DateTime)
            paramsOrd(15) = New MySqlParameter("iRental", order.orderRental)
            paramsOrd(16) = New MySqlParameter("iDiscount", order.orderDiscount)
            paramsOrd(17) = New MySqlParameter("iUserName", order.orderUserName)
            paramsOrd(18) = New MySqlParameter("iStation", order.orderStation)
            paramsOrd(19) = New MySqlParameter("iDeliveryFee", order.ordDeliveryFee)
            paramsOrd(20) = New MySqlParameter("iSettled", order.orderSettled)
            paramsOrd(21) = New MySqlParameter("iSplit", order.orderSplit)
            paramsOrd(22) = New MySqlParameter("iTicketID", order.orderTicketID)
            paramsOrd(23) = New MySqlParameter("iStatus", order.orderStatus)
            paramsOrd(24) = New MySqlParameter("iRecalled", order.orderRecalled)
            paramsOrd(25) = New MySqlParameter("iDiscountType", order.orderDiscType)
            paramsOrd(26) = New MySqlParameter("iTableNo", order.orderTableNo)
            paramsOrd(27) = New MySqlParameter("iPartyNo", order.orderPartyNo)
            paramsOrd(28) = New MySqlParameter("iPONo", order.orderPONo)
            paramsOrd(29) = New MySqlParameter("iShipCompany", order.ShipToCompany)
            paramsOrd(30) = New MySqlParameter("iShipFN", order.ShipToFName)
            paramsOrd(31) = New MySqlParameter("iShipLN", order.ShipToLName)
            paramsOrd(32) = New MySqlParameter("iShipA1", order.ShipToA1)
            paramsOrd(33) = New MySqlParameter("iShipA2", order.ShipToA2)
            paramsOrd(34) = New MySqlParameter("iShipCity", order.ShipToCity)
            paramsOrd(35) = New MySqlParameter("iShipProv", order.ShipToProv)
            paramsOrd(36) = New MySqlParameter("iShipPC", order.ShipToPC)
            paramsOrd(37) = New MySqlParameter("iTerms", order.Terms)
            paramsOrd(38) = New MySqlParameter("iTax1Name", order.Tax1Name)
            paramsOrd(39) = New MySqlParameter("iTax2Name", order.Tax2Name)
            paramsOrd(40) = New MySqlParameter("iShipVia", order.ShipVia)
            paramsOrd(41) = New MySqlParameter("iFOB", order.FOB)
            paramsOrd(42) = New MySqlParameter("iShipCountry", order.ShipToCountry)
            paramsOrd(43) = New MySqlParameter("iShipInstructions", order.ShippingInstructions)
            paramsOrd(44) = New MySqlParameter("iDateOrig", MySqlDbType.DateTime)
            paramsOrd(45) = New MySqlParameter("iLastMod", MySqlDbType.DateTime)
            paramsOrd(46) = New MySqlParameter("iBanner", order.orderBanner)
            paramsOrd(47) = New MySqlParameter("iSReadNo", order.orderSReadNo)
            paramsOrd(48) = New MySqlParameter("iDDor", order.orderDDor)
            paramsOrd(49) = New MySqlParameter("iDAD", order.orderDad)
            paramsOrd(50) = New MySqlParameter("iEml", order.orderEml)
            paramsOrd(51) = New MySqlParameter("iReceiveDate", MySqlDbType.DateTime)
            paramsOrd(52) = New MySqlParameter("iReceiveUser", order.ReceiveUser)
            paramsOrd(53) = New MySqlParameter("iESD", order.ESD)
            paramsOrd(54) = New MySqlParameter("iInitOrdTot", order.InitOrdTot)
            paramsOrd(55) = New MySqlParameter("iOnlineID", order.OnlneID)
            paramsOrd(56) = New MySqlParameter("iOrderTag", order.ProjectTitle)
            paramsOrd(57) = New MySqlParameter("iTax1", order.InitOrdTax1)
            paramsOrd(58) = New MySqlParameter("iTax2", order.InitOrdTax2)
            paramsOrd(59) = New MySqlParameter("iOnlineTip", order.OnlineTip)
            paramsOrd(60) = New MySqlParameter("iAllowText", order.AllowText)
            paramsOrd(61) = New MySqlParameter("iDateGeneratedOL", MySqlDbType.DateTime)
            paramsOrd(62) = New MySqlParameter("iDelTax", order.DelTax)


            ' CDate throws on a string it cannot read as a date, which aborts the insert before
            ' DataAccess is called. The single order date feeds iOrderDate, iDateOrig and iLastMod
            ' alike.
            Dim dtmpOrd As DateTime = CDate(order.ordDate)
            Dim dtmpOrd2 As DateTime = CDate(order.DateGeneratedOL)
            ' iShippingDate and iReceiveDate are always sent as database NULL, whatever
            ' orderShipDate and ReceiveDate hold.
            Dim dtmpNull As DBNull = System.DBNull.Value

            paramsOrd(2).Value = dtmpOrd
            paramsOrd(14).Value = dtmpNull
            paramsOrd(44).Value = dtmpOrd
            paramsOrd(45).Value = dtmpOrd
            paramsOrd(51).Value = dtmpNull
            paramsOrd(61).Value = dtmpOrd2
            '--------End Main Params

            Dim upr As Integer = details.Length + 1
            ' upr = details.Length + 1, so each array gets Length + 2 slots: one per detail plus
            ' the event and online-ID commands. With 3 details, one of them Nothing, there are 5
            ' slots. Details fill 0 and 1, the event takes 2, the online-ID call takes 3, and slot
            ' 4 stays unset. If details itself is Nothing, reading Length throws.
            Dim params(upr) As Array
            Dim cmds(upr) As String
            Dim cmdTypes(upr) As CommandType

            ' d counts only the detail lines actually added, so skipped Nothing entries leave no
            ' gaps and the two trailing commands land right after the last detail.
            Dim d As Integer = 0
            'Detail Params

            Dim ds As DateTime
            ' These locals hide the class-level DataSet named ds within this method.
            Dim de As DateTime

            ' Each non-Nothing detail becomes its own usp_InsertOrderDetail call, tied to the
            ' header by the same order number.
            For i As Integer = 0 To details.Length - 1
                If Not details(i) Is Nothing Then
                    ' A fresh array of 53 parameters (0 to 52) for each detail, so every slot in
                    ' params holds a distinct set.
                    Dim paramsDet(52) As MySqlParameter
                    paramsDet(0) = New MySqlParameter("iOrderNo", order.orderNO)
                    paramsDet(1) = New MySqlParameter("iQTYOrdered", details(i).odQtyOrdered)
                    paramsDet(2) = New MySqlParameter("iQTYShipped", details(i).odQtyShipped)
                    paramsDet(3) = New MySqlParameter("iSKU", details(i).odSku)
                    paramsDet(4) = New MySqlParameter("iDescription", details(i).odDescription)
                    paramsDet(5) = New MySqlParameter("iSerialNo", details(i).odSerialNo)
                    paramsDet(6) = New MySqlParameter("iSupplierNo", details(i).odSupplierNo)
                    paramsDet(7) = New MySqlParameter("iRental", details(i).odRental)
                    paramsDet(8) = New MySqlParameter("iPrice", details(i).odPrice)
                    paramsDet(9) = New MySqlParameter("iTax1", details(i).odTax1Charge)
                    paramsDet(10) = New MySqlParameter("iTax2", details(i).odTax2Charge)
                    paramsDet(11) = New MySqlParameter("iDiscounted", details(i).odDiscounted)
                    paramsDet(12) = New MySqlParameter("iSoldOnPromo", details(i).odSoldOnPromo)
                    paramsDet(13) = New MySqlParameter("iWeight", details(i).odWeight)
                    paramsDet(14) = New MySqlParameter("iCost", details(i).odCost)
                    paramsDet(15) = New MySqlParameter("iOnHand", details(i).odOnHand)
                    paramsDet(16) = New MySqlParameter("iCoupon", details(i).odCoupon)
                    paramsDet(17) = New MySqlParameter("iMembership", details(i).odMembership)
                    paramsDet(18) = New MySqlParameter("iPriceEdit", details(i).odPriceEdit)
                    paramsDet(19) = New MySqlParameter("iPriceMerge", details(i).odPriceMerge)
                    paramsDet(20) = New MySqlParameter("iScanIndex", details(i).odScanIndex)
                    paramsDet(21) = New MySqlParameter("iPrimaryItem", details(i).odPrimaryItem)
                    ' iFilled, iQtySold, iFPro, iQuestionID and iQuestionSubID are fixed values
                    ' here rather than read from the detail.
                    paramsDet(22) = New MySqlParameter("iFilled", False)
                    paramsDet(23) = New MySqlParameter("iOrigPrice", details(i).odOrigPrice)
                    paramsDet(24) = New MySqlParameter("iLP", details(i).odLP)
                    paramsDet(25) = New MySqlParameter("iBatch", details(i).odBatch)
                    paramsDet(26) = New MySqlParameter("iOnTender", details(i).odOnTender)
                    paramsDet(27) = New MySqlParameter("iUnit", details(i).odUnit)
                    paramsDet(28) = New MySqlParameter("iSD", details(i).odSD)
                    paramsDet(29) = New MySqlParameter("iUnitQty", details(i).odUnitQty)
                    paramsDet(30) = New MySqlParameter("iRate", details(i).odRate)
                    paramsDet(31) = New MySqlParameter("iModelNo", details(i).odModelNo)
                    paramsDet(32) = New MySqlParameter("iListPrice", details(i).odListPrice)
                    paramsDet(33) = New MySqlParameter("iLCom", details(i).odLCom)
                    paramsDet(34) = New MySqlParameter("iTndrType", details(i).odTndrType)
                    paramsDet(35) = New MySqlParameter("iQtySold", 0)
                    paramsDet(36) = New MySqlParameter("iUnitType", details(i).odUnitType)
                    paramsDet(37) = New MySqlParameter("iTaxRate1", details(i).odTaxRate1)
                    paramsDet(38) = New MySqlParameter("iTaxRate2", details(i).odTaxRate2)
                    paramsDet(39) = New MySqlParameter("iDiscPercent", details(i).odDiscPercent)
                    paramsDet(40) = New MySqlParameter("iLNo", details(i).odLNo)
                    paramsDet(41) = New MySqlParameter("iGrouping", details(i).odGrouping)
                    paramsDet(42) = New MySqlParameter("iMM", details(i).MM)
                    paramsDet(43) = New MySqlParameter("iBDate", MySqlDbType.DateTime)
                    paramsDet(44) = New MySqlParameter("iEDate", MySqlDbType.DateTime)
                    paramsDet(45) = New MySqlParameter("iPassNo", details(i).PassID)
                    paramsDet(46) = New MySqlParameter("iDepartment", details(i).Department)
                    paramsDet(47) = New MySqlParameter("iUPC", details(i).UPC)
                    paramsDet(48) = New MySqlParameter("iRentDur", details(i).odRentalDuration)
                    paramsDet(49) = New MySqlParameter("iFPro", False)
                    paramsDet(50) = New MySqlParameter("iCouponNo", details(i).CoupNo)
                    paramsDet(51) = New MySqlParameter("iQuestionID", 0)
                    paramsDet(52) = New MySqlParameter("iQuestionSubID", 0)

                    '--------End Detail Params
                    ds = CDate(If(details(i).PassBDate <> "", details(i).PassBDate, CObj(Now)))
                    ' A blank begin or end pass date falls back to the current time. VB's <>
                    ' treats Nothing as an empty string, so Nothing also gets Now. A non-blank
                    ' string that CDate cannot parse throws and aborts the whole insert.
                    de = CDate(If(details(i).PassEDate <> "", details(i).PassEDate, CObj(Now)))
                    paramsDet(43).Value = ds
                    paramsDet(44).Value = de

                    ' params, cmds and cmdTypes are parallel arrays: index d in each describes the
                    ' same command.
                    params(d) = paramsDet
                    cmds(d) = "usp_InsertOrderDetail"
                    cmdTypes(d) = CommandType.StoredProcedure
                    d = d + 1
                End If
            Next


            '------------------Miscellaneous--------------------------------------------------------------------
            paramsMSp(0) = New MySqlParameter("userin", order.username)
            ' Event entry recording the download. userin and usero both get the order's username.
            ' The description embeds the online ID, so 512 gives "Online Order 512 Downloaded:
            ' Auto". iInvoiceNo and iSReadNo are sent as 0 rather than the order's values, and
            ' iMachine takes the icmpname argument.
            paramsMSp(1) = New MySqlParameter("usero", order.username)
            paramsMSp(2) = New MySqlParameter("etype", "Order Check")
            paramsMSp(3) = New MySqlParameter("emod", "SecurePay")
            paramsMSp(4) = New MySqlParameter("descrip", "Online Order " & order.OnlneID & " Downloaded: Auto")
            paramsMSp(5) = New MySqlParameter("iInvoiceNo", 0)
            paramsMSp(6) = New MySqlParameter("iSReadNo", 0)
            paramsMSp(7) = New MySqlParameter("iMachine", icmpname)
            paramsMSp(8) = New MySqlParameter("iTechMessage", "")
            cmds(d) = "usp_InsertEventSP"
            cmdTypes(d) = CommandType.StoredProcedure
            params(d) = paramsMSp

            ' Move past the event slot so the online-ID command takes the next one.
            d = d + 1
            Dim paramsUOrd(0) As MySqlParameter
            paramsUOrd(0) = New MySqlParameter("iOnlineID", order.OnlneID)
            ' Only the online ID is sent; this procedure does not receive the order number.
            cmds(d) = "usp_InsertOrderOLID"
            cmdTypes(d) = CommandType.StoredProcedure
            params(d) = paramsUOrd

            ' Everything goes over in one call: the header procedure with paramsOrd, then the
            ' parallel arrays of follow-up commands in index order. This method writes nothing
            ' before this point, so an exception earlier on leaves the database as it was.
            da.PerformCommandTrans("usp_InsertOrderOLInStore", CommandType.StoredProcedure, paramsOrd, _
                                               cmds, cmdTypes, params)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ' this function is used to retrieve the last Order Number
    Public Function GetLastOrderNo() As Integer
        Try
            Dim da As DataAccess = New DataAccess(connString)
            ' If PerformCommand returns Nothing, Convert.ToInt32 gives 0, and the long constructor
            ' would then number the order 1. A DBNull result would throw instead.
            Return Convert.ToInt32(da.PerformCommand("usp_SelectLastOrderNo", CommandType.StoredProcedure, Nothing))
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function GetLastOnlineOrderNoSPay() As Integer
        Try
            Dim da As DataAccess = New DataAccess(connString)
            ' Same conversion as GetLastOrderNo, run against usp_SelectLastOrderNoSPay.
            Return Convert.ToInt32(da.PerformCommand("usp_SelectLastOrderNoSPay", CommandType.StoredProcedure, Nothing))
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function GetLastOrderPlaced(ByVal iOrdNo As Integer) As Date
        Try
            ' Starts at the current time, which is what comes back when the procedure returns no
            ' rows.
            Dim cLastDate As Date = Now
            Dim imt As New ClsNullRowHelper
            Dim rptParams(0) As MySqlParameter
            rptParams(0) = New MySqlParameter("iOrdNo", iOrdNo)
            ' Goes through this class's own GetDataSet rather than DataAccess. If several rows
            ' come back, each overwrites cLastDate, so the last row's ReceiveDate wins.
            For Each row As DataRow In GetDataSet("usp_SelectLastOrderPlacedSPay", CommandType.StoredProcedure, rptParams).Tables(0).Rows
                cLastDate = imt.iDate(row, "ReceiveDate")
            Next
            Return cLastDate
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function GetLastOrderDte(ByVal iOrdNo As Integer) As Date
        Try
            ' Same shape as GetLastOrderPlaced, but reads OrderDate from
            ' usp_SelectLastOrderDteSPay. No rows gives Now, and several rows give the last one's
            ' date.
            Dim cLastDate As Date = Now
            Dim imt As New ClsNullRowHelper
            Dim rptParams(0) As MySqlParameter
            rptParams(0) = New MySqlParameter("iOrdNo", iOrdNo)
            For Each row As DataRow In GetDataSet("usp_SelectLastOrderDteSPay", CommandType.StoredProcedure, rptParams).Tables(0).Rows
                cLastDate = imt.iDate(row, "OrderDate")
            Next
            Return cLastDate
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function GetDataSet(ByVal commandText As String, ByVal commandType As CommandType, _
       ByVal parameters() As MySqlParameter) As DataSet

        ' Opened only when closed. The Finally below closes it after every fill, so each call
        ' opens it again. A failure in Open happens outside the Try and so does not reach the
        ' Finally.
        If conn.State = ConnectionState.Closed Then conn.Open()

        cmd.CommandType = commandType
        cmd.CommandText = commandText
        cmd.Connection = conn
        ' The shared command still holds the previous call's parameters, so they are cleared
        ' before new ones are added.
        cmd.Parameters.Clear()
        ' Every call returns the same DataSet object. Clearing it here also empties the rows a
        ' caller received from an earlier call.
        ds.Clear()
        Try
            ' Nothing means the command runs without parameters.
            If Not IsNothing(parameters) Then
                cmd.Parameters.AddRange(parameters)
            End If

            da.SelectCommand = cmd
            ' Fills the shared DataSet; the callers in this class read Tables(0).
            da.Fill(ds)
            Return ds
        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
        End Try
    End Function

    Public Function GetOLOrders48() As DataSet
        Try
            Dim da As DataAccess = New DataAccess(connString)
            ' Passes Nothing for parameters. The result comes from DataAccess, not from the shared
            ' DataSet, so GetDataSet calls do not clear it.
            Return da.GetDataSet("usp_SelectOLOrders48", _
            CommandType.StoredProcedure, Nothing)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function GetOLOrdersAll() As DataSet
        Try
            Dim da As DataAccess = New DataAccess(connString)
            Return da.GetDataSet("usp_SelectOLOrdersAll", _
            CommandType.StoredProcedure, Nothing)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function CheckOnlineID(ByVal iOnlineID As Integer) As Boolean
        Try
            Dim bVFlag As Boolean = False
            Dim paramChk(0) As MySqlParameter
            paramChk(0) = New MySqlParameter("iOnlineID", iOnlineID)
            Dim strQRead As DataAccess = New DataAccess(connString)
            ' Returns True as soon as usp_SelectOrderByOnlineID yields any row for this online ID;
            ' otherwise returns bVFlag, which is never changed from False.
            If strQRead.GetDataSet("usp_SelectOrderByOnlineID", CommandType.StoredProcedure, paramChk).Tables(0).Rows.Count > 0 Then
                Return True
            End If
            Return bVFlag
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function SendHTTPRequest(ByVal baseAddress As String, ByVal user As String, ByVal pass As String, ByVal iTranType As String) As String
        Try
            ' new Uri throws UriFormatException on a malformed address, before any request is
            ' made.
            Dim mainUri As Uri = New Uri(baseAddress)
            ' ServicePointManager settings are process-wide, so these two lines also affect later
            ' requests made anywhere in the process. SecurityProtocol is replaced by TLS 1.2
            ' alone, not added to.
            ServicePointManager.Expect100Continue = True
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
            Dim req As HttpWebRequest = CType(System.Net.WebRequest.Create(mainUri), HttpWebRequest)
            Dim cookieJar As New CookieContainer
            ' Builds a Basic header by hand from user:pass. For user u and pass p, "u:p" encodes
            ' to "dTpw", giving "Basic dTpw". Encoding.Default is the system ANSI code page, so
            ' non-ASCII characters in the credentials encode according to the machine's settings.
            Dim authInfo As String = Convert.ToBase64String(Encoding.Default.GetBytes(user & ":" & pass))
            req.Headers.Add("Authorization", "Basic " & authInfo)
            req.UseDefaultCredentials = False
            ' The same user and password are also given as NetworkCredential with PreAuthenticate
            ' set, alongside the hand-built header.
            req.Credentials = New NetworkCredential(user, pass)
            req.PreAuthenticate = True
            req.ContentType = "application/json"
            ' iTranType is used verbatim as the HTTP method, for example "GET". No request body is
            ' written; only the response is read.
            req.Method = iTranType
            req.Accept = "application/json"
            ' A new cookie container on each call, so cookies set by one response are not sent on
            ' the next call.
            req.CookieContainer = cookieJar
            ' Timeout is in milliseconds, so 30000 allows 30 seconds.
            req.Timeout = 30000
            ' The Using closes the response, and with it the connection, when the read fails too.
            Using response As WebResponse = req.GetResponse
                ' GetResponse throws WebException for error status codes and timeouts, so reaching
                ' this line means a response arrived. The whole body is read as one string, using
                ' StreamReader's default UTF-8 decoding.
                Dim resp As IO.Stream = response.GetResponseStream()
                Dim sr As New IO.StreamReader(resp)
                Dim outString As String = sr.ReadToEnd()
                sr.Close()
                resp.Close()
                Return outString
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

End Class
