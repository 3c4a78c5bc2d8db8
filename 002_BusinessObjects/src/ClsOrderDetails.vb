' Holds the values of one order-detail line in private fields exposed through od-prefixed
' properties, plus a few public fields and auto-properties. Both constructors build a DataAccess
' from the connection string, and the full constructor also copies every supplied value onto the
' object. When that constructor receives batch 0, it asks the database for the next batch number
' of the order through GetNextBatch before storing it. GetDataSetRTS and GetNextBatch run MySQL
' stored procedures through the same DataAccess instance, so a constructor must have run before
' either is called.
Option Explicit ON
Imports System.Data
Imports System.Math
Imports MySql.Data.MySqlClient
Imports DataLayer

''' <summary>
''' Business class for the ClsOrderDetails class.
''' </summary>
Public Class ClsOrderDetails
    ''' <summary>
    ''' Both constructors create this gateway, and every query method in the class goes through it;
    ''' the full constructor depends on it already existing when it calls GetNextBatch.
    ''' </summary>
    Private da As DataAccess
    ''' <summary>
    ''' Stored next to da by both constructors; nothing else in the class reads it.
    ''' </summary>
    Private connString As String
    Private id As Integer
    Private orderNo As Integer
    Private qtyordered As Decimal
    Private qtyShipped As Decimal
    Private sku As String
    Private description As String
    Private serialNo As String
    Private supplierNo As Integer
    Private rental As Boolean
    Private price As Decimal
    Private tax1Charge As Decimal
    Private tax2Charge As Decimal
    Private discounted As Decimal
    Private soldOnPromo As Boolean
    Private printOrder As Integer
    Private weight As Decimal
    Private cost As Decimal
    Private onHand As Integer
    Private coupon As Boolean
    Private membership As Boolean
    Private priceEdit As Decimal
    Private priceMerge As Boolean
    Private scanIndex As Integer
    Private primaryItem As Boolean
    Private qtyRec As Decimal
    Private completed As Boolean
    Private cardNo As Double
    Private pin As Integer
    Private type As String
    Private keyed As Boolean
    Private mbrDuration As Integer
    Private rentalDuration As Decimal
    Private rentalLateFeeGroup As String
    Private rentalLateFeeAmount As Decimal
    Private origPrice As Decimal
    Private lp As Integer
    Private batch As Integer
    Private ontender As Boolean
    Private unit As String
    Private sd As Boolean
    Private unitQty As Decimal
    Private rate As Decimal
    Private modelNo As String
    Private listPrice As Decimal
    Private lCom As String
    Private tndrType As String
    Private qtySold As Decimal
    Private unitType As Integer
    Private del As Boolean
    Private eacDel As Double
    Private taxRate1 As Decimal
    Private taxRate2 As Decimal
    Private lNo As Integer
    Private discPercent As Decimal
    Private grouping As Integer
    ''' <summary>
    ''' These plain public fields have no backing od property; the full constructor fills them from
    ''' its i-prefixed arguments, and callers may overwrite them directly.
    ''' </summary>
    Public MM As Integer
    Public PassBDate As String
    Public PassEDate As String
    Public PassID As String
    Public OrigOrderNo As Integer
    Public Department As String
    ''' <summary>
    ''' Auto-implemented properties, filled by the full constructor from iUPC, iFPro and iCoupNo.
    ''' </summary>
    Public Property UPC As String
    Public Property FPro As Boolean
    Public Property CoupNo As String

    ''' <summary>
    ''' Each od-prefixed property passes straight through to its private field with no validation,
    ''' so negative numbers or Nothing strings are stored exactly as given.
    ''' </summary>
    Public Property odID() As Integer
        Get
            Return id
        End Get
        Set(ByVal Value As Integer)
            id = Value
        End Set
    End Property

    Public Property odOrderNo() As Integer
        Get
            Return orderNo
        End Get
        Set(ByVal Value As Integer)
            orderNo = Value
        End Set
    End Property

    Public Property odQtyOrdered() As Decimal
        Get
            Return qtyordered
        End Get
        Set(ByVal Value As Decimal)
            qtyordered = Value
        End Set
    End Property

    Public Property odQtyShipped() As Decimal
        Get
            Return qtyShipped
        End Get
        Set(ByVal Value As Decimal)
            qtyShipped = Value
        End Set
    End Property

    Public Property odSku() As String
        Get
            Return sku
        End Get
        Set(ByVal Value As String)
            sku = Value
        End Set
    End Property

    Public Property odDescription() As String
        Get
            Return description
        End Get
        Set(ByVal Value As String)
            description = Value
        End Set
    End Property

    Public Property odSerialNo() As String
        Get
            Return serialNo
        End Get
        Set(ByVal Value As String)
            serialNo = Value
        End Set
    End Property

    Public Property odSupplierNo() As Integer
        Get
            Return supplierNo
        End Get
        Set(ByVal Value As Integer)
            supplierNo = Value
        End Set
    End Property

    Public Property odRental() As Boolean
        Get
            Return rental
        End Get
        Set(ByVal Value As Boolean)
            rental = Value
        End Set
    End Property

    Public Property odPrice() As Decimal
        Get
            Return price
        End Get
        Set(ByVal Value As Decimal)
            price = Value
        End Set
    End Property

    Public Property odTax1Charge() As Decimal
        Get
            Return tax1Charge
        End Get
        Set(ByVal Value As Decimal)
            tax1Charge = Value
        End Set
    End Property

    Public Property odTax2Charge() As Decimal
        Get
            Return tax2Charge
        End Get
        Set(ByVal Value As Decimal)
            tax2Charge = Value
        End Set
    End Property

    Public Property odDiscounted() As Decimal
        Get
            Return discounted
        End Get
        Set(ByVal Value As Decimal)
            discounted = Value
        End Set
    End Property

    Public Property odSoldOnPromo() As Boolean
        Get
            Return soldOnPromo
        End Get
        Set(ByVal Value As Boolean)
            soldOnPromo = Value
        End Set
    End Property

    Public Property odWeight() As Decimal
        Get
            Return weight
        End Get
        Set(ByVal Value As Decimal)
            weight = Value
        End Set
    End Property

    Public Property odCost() As Decimal
        Get
            Return cost
        End Get
        Set(ByVal Value As Decimal)
            cost = Value
        End Set
    End Property

    Public Property odOnHand() As Integer
        Get
            Return onHand
        End Get
        Set(ByVal Value As Integer)
            onHand = Value
        End Set
    End Property

    Public Property odCoupon() As Boolean
        Get
            Return coupon
        End Get
        Set(ByVal Value As Boolean)
            coupon = Value
        End Set
    End Property

    Public Property odMembership() As Boolean
        Get
            Return membership
        End Get
        Set(ByVal Value As Boolean)
            membership = Value
        End Set
    End Property

    Public Property odPriceEdit() As Decimal
        Get
            Return priceEdit
        End Get
        Set(ByVal Value As Decimal)
            priceEdit = Value
        End Set
    End Property

    Public Property odPriceMerge() As Boolean
        Get
            Return priceMerge
        End Get
        Set(ByVal Value As Boolean)
            priceMerge = Value
        End Set
    End Property

    Public Property odScanIndex() As Integer
        Get
            Return scanIndex
        End Get
        Set(ByVal Value As Integer)
            scanIndex = Value
        End Set
    End Property

    Public Property odPrimaryItem() As Boolean
        Get
            Return primaryItem
        End Get
        Set(ByVal Value As Boolean)
            primaryItem = Value
        End Set
    End Property

    ''' <summary>
    ''' The full constructor takes no argument for this value, so it stays 0 unless set here
    ''' afterwards.
    ''' </summary>
    Public Property odQtyRec() As Decimal
        Get
            Return qtyRec
        End Get
        Set(ByVal Value As Decimal)
            qtyRec = Value
        End Set
    End Property

    ''' <summary>
    ''' The full constructor takes no argument for this value, so it stays False unless set here
    ''' afterwards.
    ''' </summary>
    Public Property odCompleted() As Boolean
        Get
            Return completed
        End Get
        Set(ByVal Value As Boolean)
            completed = Value
        End Set
    End Property

    Public Property odCardNo() As Double
        Get
            Return cardNo
        End Get
        Set(ByVal Value As Double)
            cardNo = Value
        End Set
    End Property

    Public Property odPin() As Integer
        Get
            Return pin
        End Get
        Set(ByVal Value As Integer)
            pin = Value
        End Set
    End Property

    Public Property odType() As String
        Get
            Return type
        End Get
        Set(ByVal Value As String)
            type = Value
        End Set
    End Property

    Public Property odKeyed() As Boolean
        Get
            Return keyed
        End Get
        Set(ByVal Value As Boolean)
            keyed = Value
        End Set
    End Property

    Public Property odMbrDuration() As Integer
        Get
            Return mbrDuration
        End Get
        Set(ByVal Value As Integer)
            mbrDuration = Value
        End Set
    End Property

    ''' <summary>
    ''' Held as Decimal, but the full constructor receives rentDuration as Integer, so a value set
    ''' through that constructor is always a whole number; only this setter can store a fraction.
    ''' </summary>
    Public Property odRentalDuration() As Decimal
        Get
            Return rentalDuration
        End Get
        Set(ByVal Value As Decimal)
            rentalDuration = Value
        End Set
    End Property

    Public Property odRentalLateFeeGroup() As String
        Get
            Return rentalLateFeeGroup
        End Get
        Set(ByVal Value As String)
            rentalLateFeeGroup = Value
        End Set
    End Property

    Public Property odRentalLateFeeAmount() As Decimal
        Get
            Return rentalLateFeeAmount
        End Get
        Set(ByVal Value As Decimal)
            rentalLateFeeAmount = Value
        End Set
    End Property

    Public Property odOrigPrice() As Decimal
        Get
            Return origPrice
        End Get
        Set(ByVal Value As Decimal)
            origPrice = Value
        End Set
    End Property

    Public Property odLP() As Integer
        Get
            Return lp
        End Get
        Set(ByVal Value As Integer)
            lp = Value
        End Set
    End Property

    ''' <summary>
    ''' The full constructor fills this from GetNextBatch when it is handed 0; setting it later
    ''' through this property does no lookup.
    ''' </summary>
    Public Property odBatch() As Integer
        Get
            Return batch
        End Get
        Set(ByVal Value As Integer)
            batch = Value
        End Set
    End Property

    Public Property odOnTender() As Boolean
        Get
            Return ontender
        End Get
        Set(ByVal Value As Boolean)
            ontender = Value
        End Set
    End Property

    Public Property odUnit() As String
        Get
            Return unit
        End Get
        Set(ByVal Value As String)
            unit = Value
        End Set
    End Property

    Public Property odSD() As Boolean
        Get
            Return sd
        End Get
        Set(ByVal Value As Boolean)
            sd = Value
        End Set
    End Property

    Public Property odUnitQty() As Decimal
        Get
            Return unitQty
        End Get
        Set(ByVal Value As Decimal)
            unitQty = Value
        End Set
    End Property

    Public Property odRate() As Decimal
        Get
            Return rate
        End Get
        Set(ByVal Value As Decimal)
            rate = Value
        End Set
    End Property

    Public Property odModelNo() As String
        Get
            Return modelNo
        End Get
        Set(ByVal Value As String)
            modelNo = Value
        End Set
    End Property

    Public Property odListPrice() As Decimal
        Get
            Return listPrice
        End Get
        Set(ByVal Value As Decimal)
            listPrice = Value
        End Set
    End Property

    Public Property odLCom() As String
        Get
            Return lCom
        End Get
        Set(ByVal Value As String)
            lCom = Value
        End Set
    End Property

    Public Property odTndrType() As String
        Get
            Return tndrType
        End Get
        Set(ByVal Value As String)
            tndrType = Value
        End Set
    End Property

    Public Property odQtySold() As Decimal
        Get
            Return qtySold
        End Get
        Set(ByVal Value As Decimal)
            qtySold = Value
        End Set
    End Property

    Public Property odUnitType() As Integer
        Get
            Return unitType
        End Get
        Set(ByVal Value As Integer)
            unitType = Value
        End Set
    End Property

    ''' <summary>
    ''' Neither this flag nor odEACDel is an argument of the full constructor, so both keep their
    ''' defaults (False and 0) unless set through their properties.
    ''' </summary>
    Public Property odDel() As Boolean
        Get
            Return del
        End Get
        Set(ByVal Value As Boolean)
            del = Value
        End Set
    End Property

    Public Property odEACDel() As Double
        Get
            Return eacDel
        End Get
        Set(ByVal Value As Double)
            eacDel = Value
        End Set
    End Property

    Public Property odTaxRate1() As Decimal
        Get
            Return taxRate1
        End Get
        Set(ByVal Value As Decimal)
            taxRate1 = Value
        End Set
    End Property

    Public Property odTaxRate2() As Decimal
        Get
            Return taxRate2
        End Get
        Set(ByVal Value As Decimal)
            taxRate2 = Value
        End Set
    End Property

    Public Property odLNo() As Integer
        Get
            Return lNo
        End Get
        Set(ByVal Value As Integer)
            lNo = Value
        End Set
    End Property

    Public Property odDiscPercent() As Decimal
        Get
            Return discPercent
        End Get
        Set(ByVal Value As Decimal)
            discPercent = Value
        End Set
    End Property

    Public Property odGrouping() As Integer
        Get
            Return grouping
        End Get
        Set(ByVal Value As Integer)
            grouping = Value
        End Set
    End Property

    ''' <summary>
    ''' Wires up data access only; every line value keeps its type default (0, False or Nothing)
    ''' until a caller sets it through the properties.
    ''' </summary>
    Public Sub New(ByVal myConnString As String)
        da = New DataAccess(myConnString)
        connString = myConnString
    End Sub

    ''' <summary>
    ''' Copies the supplied values onto the new object in order. The only step that touches the
    ''' database is the batch lookup, so building a line with batch 0 costs one stored-procedure
    ''' call.
    ''' </summary>
    Public Sub New(ByVal myConnString As String, ByVal id As Integer, ByVal orderNo As Integer, ByVal qtyordered As Decimal, ByVal qtyShipped As Decimal, ByVal sku As String,
                   ByVal description As String, ByVal serialNo As String, ByVal supplierNo As Integer, ByVal rental As Boolean, ByVal price As Decimal,
                   ByVal tax1Charge As Decimal, ByVal tax2Charge As Decimal, ByVal discounted As Decimal, ByVal soldOnPromo As Boolean,
                   ByVal weight As Decimal, ByVal cost As Decimal, ByVal onHand As Integer, ByVal coupon As Boolean,
                   ByVal membership As Boolean, ByVal priceEdit As Decimal, ByVal priceMerge As Boolean, ByVal scanIndex As Integer,
                   ByVal primaryItem As Boolean, ByVal cardNo As Double, ByVal pin As Integer, ByVal type As String, ByVal keyed As Boolean,
                   ByVal mbrDuration As Integer, ByVal rentDuration As Integer, ByVal lateFeeGroup As String, ByVal lateFeeAmount As Decimal,
                   ByVal origPrice As Decimal, ByVal lp As Integer, ByVal batch As Integer, ByVal onTender As Boolean, ByVal unit As String,
                   ByVal sd As Boolean, ByVal unitQty As Decimal, ByVal rate As Decimal, ByVal modNo As String, ByVal listPrice As Decimal,
                   ByVal lCom As String, ByVal iTndrType As String, ByVal iQtySold As Decimal, ByVal iUnitType As Integer, ByVal itr1 As Decimal,
                   ByVal itr2 As Decimal, ByVal iDiscPercent As Decimal, ByVal iLNo As Integer, ByVal iGrouping As Integer, ByVal iMM As Integer,
                   ByVal iPBDate As String, ByVal iPEDate As String, ByVal iPassID As String, ByVal iOrigOrderNo As Integer, ByVal iDepartment As String,
                   ByVal iUPC As String, ByVal iFPro As Boolean, ByVal iCoupNo As String)

        ' da must be assigned before the batch step further down, because GetNextBatch queries
        ' through it.
        da = New DataAccess(myConnString)
        connString = myConnString
        ' Me is needed because the parameter names shadow the private fields; the properties add
        ' no logic, so routing through them has the same effect as assigning the fields.
        Me.odID = id
        Me.odOrderNo = orderNo
        Me.odQtyOrdered = qtyordered
        Me.odQtyShipped = qtyShipped
        Me.odSku = sku
        Me.odDescription = description
        Me.odSerialNo = serialNo
        Me.odSupplierNo = supplierNo
        Me.odRental = rental
        Me.odPrice = price
        Me.odTax1Charge = tax1Charge
        Me.odTax2Charge = tax2Charge
        Me.odDiscounted = discounted
        Me.odSoldOnPromo = soldOnPromo
        Me.odWeight = weight
        Me.odCost = cost
        Me.odOnHand = onHand
        Me.odCoupon = coupon
        Me.odMembership = membership
        Me.odPriceEdit = priceEdit
        Me.odPriceMerge = priceMerge
        Me.odScanIndex = scanIndex
        Me.odPrimaryItem = primaryItem
        Me.odCardNo = cardNo
        Me.odPin = pin
        Me.odType = type
        Me.odKeyed = keyed
        Me.odMbrDuration = mbrDuration
        ' The Integer argument widens to the Decimal property without loss.
        Me.odRentalDuration = rentDuration
        Me.odRentalLateFeeGroup = lateFeeGroup
        Me.odRentalLateFeeAmount = lateFeeAmount
        Me.odOrigPrice = origPrice
        Me.odLP = lp
        ' A batch of 0 means the next number is looked up for this orderNo. For example, if the
        ' lookup for order 500 returns 3, the line gets batch 4; any nonzero batch passed in is
        ' kept as is.
        If batch = 0 Then
            Me.odBatch = GetNextBatch(orderNo)
        Else
            Me.odBatch = batch
        End If
        Me.odOnTender = onTender
        Me.odUnit = unit
        Me.odSD = sd
        Me.odUnitQty = unitQty
        Me.odRate = rate
        Me.odModelNo = modNo
        Me.odListPrice = listPrice
        Me.odLCom = lCom
        Me.odTndrType = iTndrType
        Me.odQtySold = iQtySold
        Me.odUnitType = iUnitType
        Me.odTaxRate1 = itr1
        Me.odTaxRate2 = itr2
        Me.odDiscPercent = iDiscPercent
        Me.odLNo = iLNo
        Me.odGrouping = iGrouping
        ' The public fields and auto-properties come last; they do not depend on anything set
        ' above.
        Me.MM = iMM
        Me.PassBDate = iPBDate
        Me.PassEDate = iPEDate
        Me.PassID = iPassID
        Me.OrigOrderNo = iOrigOrderNo
        Me.Department = iDepartment
        Me.UPC = iUPC
        Me.FPro = iFPro
        Me.CoupNo = iCoupNo
    End Sub

    ''' <summary>
    ''' Runs usp_SelectOrderDetailsRTS with id bound to the parameter name iID, which must match the
    ''' procedure's own parameter name. The DataSet is returned exactly as DataAccess builds it,
    ''' with no filtering or checks for empty results.
    ''' </summary>
    Public Function GetDataSetRTS(ByVal id As Integer) As DataSet
        Dim dS As DataSet
        Try
            Dim params(0) As MySqlParameter
            params(0) = New MySqlParameter("iID", id)
            ' Passing CommandType.StoredProcedure makes the first argument the procedure name
            ' rather than SQL text.
            dS = da.GetDataSet("usp_SelectOrderDetailsRTS", CommandType.StoredProcedure, params)
            Return dS
        Catch ex As Exception
            Throw (ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns the batch number a new line of orderNo should use, based on the value
    ''' usp_GetNextODBatchNo reports for that order.
    ''' </summary>
    Public Function GetNextBatch(ByVal orderNo As Integer) As Integer
        Dim dS As DataSet
        Try
            Dim params(0) As MySqlParameter
            params(0) = New MySqlParameter("iOrderNo", orderNo)
            ' Defaults to 1, so an order with no prior batch starts at 1.
            Dim batch As Integer = 1
            dS = da.GetDataSet("usp_GetNextODBatchNo", CommandType.StoredProcedure, params)
            ' Only the first table of the result is read; if the procedure returns no tables,
            ' Tables(0) throws and the exception reaches the caller.
            Dim dT As DataTable = dS.Tables(0)
            ' With zero rows, the default of 1 stands. Only the first column of the first row is
            ' used, and any further rows or columns are ignored.
            If dT.Rows.Count > 0 Then
                ' A stored 0 is treated the same as no rows and also gives 1; any other value v
                ' gives v + 1, so 3 gives 4.
                If dT.Rows(0).Item(0) <> 0 Then
                    ' The sum is converted with CInt, so a result that does not fit in an Integer
                    ' throws instead of wrapping.
                    batch = CInt(dT.Rows(0).Item(0) + 1)
                End If
            End If
            Return batch
        Catch ex As Exception
            Throw (ex)
        End Try
    End Function

End Class
