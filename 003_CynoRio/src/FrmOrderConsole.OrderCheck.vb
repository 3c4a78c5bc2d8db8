' Pulls "processing" orders from a WooCommerce REST endpoint and copies each one not yet stored
' into the local order tables. CheckWooComOrders first probes the site with IsConnectionAvailable,
' then fetches the orders as JSON and deserializes them into Order objects. For each new order it
' builds one ClsOrders header and an array of ClsOrderDetails lines from the line items, item
' metadata, fee lines and coupons, then saves them with InsertOnline. A failure on one order is
' logged as a flagged event and the loop moves on, while a failure outside the loop is logged and
' rethrown. cmpName tags the events and inserts with the machine name.
Imports BusinessObjects

Partial Public Class FrmOrderConsole
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Read once when the form is created and passed as the station name to event logging and to
    ''' InsertOnline.
    ''' </summary>
    Private cmpName As String = Environment.MachineName
    ''' <summary>
    ''' Assigned for each order that is not yet stored, so it holds the WooCommerce id of the last
    ''' such order processed.
    ''' </summary>
    Private newordno As Integer

    ''' <summary>
    ''' mnul is untyped and is only passed on to InsertOrderCheck after the order loop finishes.
    ''' </summary>
    Private Sub CheckWooComOrders(mnul)
        Try

            Dim mOrders As New ClsOrders(myConnString)
            Dim mCR As New ClsCR(myConnString)
            ' The single configuration record supplies the site base URL (OnlineAddress) and the
            ' two keys (OnlinePK, OnlineHK) sent with the order request.
            mCR = mCR.GetSingleItem()
            Dim url As String = mCR.OnlineAddress
            ' An empty string means the probe got a response; any other value is the exception
            ' message from the probe.
            Dim emsg As String = IsConnectionAvailable(url) 'Check if connection available
            If emsg <> "" Then
                Try

                    ' The throw sits in its own Try so the message reaches the status bar and the
                    ' event log. Exit Sub then ends the check without fetching orders or calling
                    ' InsertOrderCheck, and nothing is rethrown to the caller.
                    Call CallUnknownURLConnection()
                    Throw New Exception("Unable to Establish Connection to Website: " & emsg)

                Catch ex As Exception
                    statusbarlbl.Text = "ERROR: " & ex.Message
                    Dim mEvent As New ClsEvent(myConnString)
                    mEvent.Insert("RTZ", "", "Error", "SecurePay", ex.Message, cmpName, ex.Message, 0, 0)
                    Exit Sub
                End Try
            Else
                Call CallURLConnectionOK()

            End If

            ' The query asks only for orders in "processing" status, 50 per page, and only this
            ' first page is requested.
            url = url & "/wp-json/wc/v3/orders?per_page=50&status=processing"
            Dim OrdList = mOrders.SendHTTPRequest(url, mCR.OnlinePK, mCR.OnlineHK, "GET")


            Dim serializer As New System.Web.Script.Serialization.JavaScriptSerializer()

            ' A body that is not a JSON array of orders throws here and lands in the outer Catch,
            ' so no order is imported on that run.
            Dim objOrdList As List(Of Order) = serializer.Deserialize(Of List(Of Order))(OrdList)

            For Each Ord As Order In objOrdList
                Try

                    ' Orders whose online id is already stored are skipped, so repeated checks do
                    ' not import the same order twice.
                    If mOrders.CheckOnlineID(Ord.Id) = False Then
                        ' These defaults stand when the order has no shipping line: the label
                        ' "Pick Up" with zero delivery cost, delivery tax and check amount.
                        Dim dspTime As String = "Pick Up"
                        Dim ShipCost As Decimal = 0.0
                        Dim DelTax As Decimal = 0.0
                        Dim DADCheck As Decimal = 0.0
                        Dim BeepFlag As Boolean = False

                        newordno = Ord.Id

                        If Ord.Shipping_lines.Count > 0 Then
                            dspTime = Ord.Shipping_lines(0).Method_Title
                            dspTime = Strings.Left(dspTime, 18)
                            ' The shipping total is treated as including 15% tax. For example,
                            ' 11.50 gives ShipCost 10.00 and DelTax 1.50.
                            ShipCost = (Ord.Shipping_lines(0).Total / 1.15)
                            DelTax = (Ord.Shipping_lines(0).Total - ShipCost)

                        End If


                        ' Only cash-on-delivery ("cod") orders are kept off the balance; every
                        ' other payment method adds to it.
                        Dim AddToBalance As Boolean = If(Ord.Payment_method = "cod", False, True)


                        Dim projectTitle As String = ""


                        ' A "note" entry supplies the title. A "dadcheck" entry supplies the check
                        ' amount and turns on BeepFlag; a non-numeric value makes CDec throw,
                        ' which sends the order to the per-order Catch.
                        For Each mdata As MetaData In Ord.Meta_data
                            If mdata.Key = "note" Then
                                projectTitle = CStr(mdata.Value)
                            End If
                            If mdata.Key = "dadcheck" Then
                                DADCheck = CDec(mdata.Value)
                                BeepFlag = True
                            End If
                        Next
                        ' A non-empty customer note replaces any title taken from the "note"
                        ' metadata.
                        If Ord.Customer_note <> "" Then
                            projectTitle = Ord.Customer_note

                        End If

                        ' Removes every character outside the 0–127 range, so "Café" becomes
                        ' "Caf".
                        projectTitle = System.Text.RegularExpressions.Regex.Replace(projectTitle, "[^\u0000-\u007F]", "")
                        Dim dtCreated As DateTime = CDate(Ord.Date_created)

                        Dim phstr As String

                        ' Only the last 10 characters are kept, which drops a leading country
                        ' code. For example, "+15551234567" becomes "5551234567".
                        If Ord.Billing.Phone.Length > 10 Then
                            phstr = Ord.Billing.Phone.Substring(Ord.Billing.Phone.Length - 10)

                        Else
                            phstr = Ord.Billing.Phone

                        End If

                        ' Strings.Left cuts each text value to a fixed maximum length. Both the
                        ' billing-side and the shipping-side name and address positions are filled
                        ' from the shipping fields; only the company and the email come from the
                        ' billing data.
                        Dim OnlineOrder As New ClsOrders(myConnString, 0, dspTime, Now(), 0,
                             Strings.Left(Ord.Billing.Company, 45), Strings.Left(Ord.Shipping.First_name, 20), Strings.Left(Ord.Shipping.Last_name, 35),
                             Strings.Left(Ord.Shipping.Address_1, 40), Strings.Left(Ord.Shipping.Address_2, 40), Strings.Left(Ord.Shipping.City, 35),
                             Strings.Left(Ord.Shipping.State, 20), Strings.Left(Ord.Shipping.Postcode, 10), Strings.Left(Ord.Shipping.Country, 20),
                             phstr, "", 0, 0D, "online", "online", ShipCost, AddToBalance, 0, 0, "Ordered",
                             False, 0, 0, 0,
                             "", Strings.Left(Ord.Shipping.Company, 45), Strings.Left(Ord.Shipping.First_name, 20), Strings.Left(Ord.Shipping.Last_name, 35),
                             Strings.Left(Ord.Shipping.Address_1, 40), Strings.Left(Ord.Shipping.Address_2, 40), Strings.Left(Ord.Shipping.City, 35),
                             Strings.Left(Ord.Shipping.State, 20), Strings.Left(Ord.Shipping.Postcode, 10), Strings.Left(Ord.Shipping.Country, 20),
                            "", "HST", "GST", "", "", "", Now(), Now(),
                            "", 0, BeepFlag, DADCheck, Strings.Left(Ord.Billing.Email, 75), "", "online", 0D, Ord.Total - ShipCost, "", "", dtCreated)


                        Dim AllowTextFlg As Boolean = False

                        ' Text messages are allowed only when Txtmsg is exactly "1"; an empty
                        ' value or any other value leaves the flag False.
                        If Ord.Billing.Txtmsg <> "" Then
                            If Ord.Billing.Txtmsg = "1" Then
                                AllowTextFlg = True
                            End If
                        End If

                        OnlineOrder.OnlneID = Ord.Id
                        OnlineOrder.ProjectTitle = projectTitle
                        OnlineOrder.InitOrdTax1 = Ord.Total_tax
                        OnlineOrder.InitOrdTax2 = 0
                        OnlineOrder.AllowText = AllowTextFlg
                        OnlineOrder.DelTax = DelTax
                        ' The upper bound is items − 1 + fees + coupons, giving one slot per item,
                        ' fee and coupon. For example, 3 items, 1 fee and 1 coupon give indices
                        ' 0–4. Option lines grow the array below. Tip fees and fees starting with
                        ' "Deb" fill no slot, so trailing entries can stay Nothing.
                        Dim DetailsList((Ord.Line_items.Count - 1) + Ord.Fee_lines.Count + Ord.Coupon_lines.Count) As ClsOrderDetails
                        Dim DetailsListCount As Integer = 0
                        ' nsort is shared by a line item and the option lines built from its
                        ' metadata. It goes up once per item, so fee and coupon lines get the
                        ' value after the last item.
                        Dim nsort As Integer = 1
                        For Each OrderItem As OrderLineItem In Ord.Line_items

                            ' DetailsListCount + 1 gives each line its 1-based position within the
                            ' order.
                            Dim Detailsline As New ClsOrderDetails(myConnString, 0, OnlineOrder.OrderNumber, OrderItem.Quantity, OrderItem.Quantity,
                                                                  Strings.Left(OrderItem.Sku, 18), Strings.Left(OrderItem.Name, 75), "", 0,
                                                                  False, OrderItem.Price, OrderItem.Total_tax, 0D, 0D, False, 0D, 0D,
                                                                  0, False, False, 0D, False, nsort, True, 0, 0, "", False,
                                                                  0, 0, "", 0D, OrderItem.Price, 0, 0, False, "EA", False, 1D, 1D,
                                                                  "", OrderItem.Price, "", "", OrderItem.Quantity, 1, 0.15D, 0D, 0D, DetailsListCount + 1, 0,
                                                                  0, Now(), Now(), "", OnlineOrder.OrderNumber, "", "", False, "")
                            DetailsList(DetailsListCount) = Detailsline
                            DetailsListCount += 1

                            If OrderItem.Meta_data.Count > 0 Then

                                For Each mdata As MetaData In OrderItem.Meta_data
                                    ' Entries with these keys are skipped. Values of "yes" or "no"
                                    ' are skipped just below.
                                    If mdata.Key <> "_wapf_meta" And
                                    mdata.Key <> "size" And
                                    mdata.Key <> "product_extras" And
                                    mdata.Key <> "_Make it a Half & Half" And
                                    mdata.Key <> "_Half And Half" And
                                    mdata.Key <> "flavour" And
                                    mdata.Key <> "_zaddon_values" And
                                    mdata.Key <> "_pewc_product_extra_id" Then

                                        Dim Str As String = ""
                                        If mdata.Value <> "yes" And mdata.Value <> "no" Then
                                            ' When the value starts with "<", the line text comes
                                            ' from the key with its underscores removed. For
                                            ' example, "_Extra_Cheese" becomes "ExtraCheese".
                                            If mdata.Value.ToString()(0) = "<" Then
                                                Str = mdata.Key
                                                Str = Str.Replace("_", "")
                                                If Str <> "" Then

                                                    ' Passing the current length as the new upper bound
                                                    ' grows the array by one slot. This keeps the slots
                                                    ' reserved for fees and coupons free.
                                                    ReDim Preserve DetailsList(DetailsList.Count)

                                                    DetailsList(DetailsListCount) = New ClsOrderDetails(myConnString, 0, OnlineOrder.OrderNumber, 1, 1, "", Strings.Left(Str, 75), "", 0, False, 0D, 0D, 0D, 0D, False, 0D, 0D, 0, False, False, 0D, False, nsort, False, 0, 0, "", False, 0, 0, "", 0D, 0D, 0, 0, False, "EA", False, 1D, 1D,
                                                         "", 0D, "", "", 0D, 0, 0D, 0D, 0D, 0,
                                                         0, 0, "", "", "", 0, "", "", False, "")

                                                    DetailsListCount += 1
                                                End If
                                            Else
                                                Dim str1 As String = mdata.Value.ToString()
                                                ' The value is split on "|", and each part is cut at
                                                ' its first "<" or "(", whichever comes first. For
                                                ' example, "Onions (+1.00)|Peppers" gives "Onions "
                                                ' and "Peppers"; a part with neither character is
                                                ' kept whole.
                                                Dim parts() As String = str1.Split("|")
                                                For Each part As String In parts
                                                    Dim st As Integer = part.IndexOf("<")
                                                    Dim en As Integer = part.IndexOf("(")
                                                    If st <> -1 Then
                                                        If en <> -1 Then
                                                            If en < st Then
                                                                st = en
                                                            End If
                                                        End If
                                                    Else
                                                        If en <> -1 Then
                                                            st = en

                                                        Else
                                                            st = part.Length 'substring will cover complete string
                                                        End If

                                                    End If

                                                    Str = part.Substring(0, st)
                                                    ' Decodes the two HTML entities that can appear in
                                                    ' option text before the text is stored as a line
                                                    ' description.
                                                    Str = Str.Replace("&amp;", "&")
                                                    Str = Str.Replace("&quot;", """")
                                                    If Str <> "" Then

                                                        ReDim Preserve DetailsList(DetailsList.Count)

                                                        DetailsList(DetailsListCount) = New ClsOrderDetails(myConnString, 0, OnlineOrder.OrderNumber, 1, 1, "", Strings.Left(Str, 75), "", 0, False, 0D, 0D, 0D, 0D, False, 0D, 0D, 0, False, False, 0D, False, nsort, False, 0, 0, "", False, 0, 0, "", 0D, 0D, 0, 0, False, "EA", False, 1D, 1D,
                                                         "", 0D, "", "", 0D, 0, 0D, 0D, 0D, 0,
                                                         0, 0, "", "", "", 0, "", "", False, "")

                                                        DetailsListCount += 1

                                                    End If

                                                Next

                                            End If
                                        End If

                                    End If
                                Next
                            End If
                            nsort += 1
                        Next

                        'Check for Tip
                        If Ord.Fee_lines.Count > 0 Then

                            For Each item As FeeLineItem In Ord.Fee_lines
                                ' The first three characters decide how the fee is handled. A name
                                ' shorter than three characters makes Substring throw, which sends
                                ' the order to the per-order Catch.
                                Dim feeName As String = item.Name.Substring(0, 3)
                                If feeName = "Tip" Then
                                    ' A tip is taken out of the order total and stored separately
                                    ' instead of becoming a detail line.
                                    OnlineOrder.InitOrdTot -= item.Total
                                    OnlineOrder.OnlineTip = item.Total
                                ElseIf item.Name.StartsWith("Donation") Then
                                    ' A donation becomes a single line whose price is the fee
                                    ' total.
                                    DetailsList(DetailsListCount) = New ClsOrderDetails(myConnString, 0, OnlineOrder.OrderNumber, 1, 1, "OLDON", "Online Donation", "", 0, False, item.Total, 0D, 0D, 0D, False, 0D, 0D, 0, False, False, 0D, False, nsort, True, 0, 0, "", False, 0, 0, "", 0D, 0.1D, 0, 1, False, "EA", False, 1D, 1D,
                                                         "BT", 0.1D, "", "", 0D, 1, 0D, 0D, 0D, 0,
                                                         0, 0, "", "", "", 0, "Beverage", "", False, "")
                                    DetailsListCount += 1
                                ElseIf feeName <> "Deb" Then

                                    ' Any other fee not starting with "Deb" is treated as a
                                    ' beverage deposit at 0.10 per unit. For example, a 0.60 fee
                                    ' becomes a quantity of 6.
                                    Dim bev As Decimal = item.Total / 0.1
                                    DetailsList(DetailsListCount) = New ClsOrderDetails(myConnString, 0, OnlineOrder.OrderNumber, bev, bev, "BT", "Beverage Deposit", "", 0, False, 0.1D, 0D, 0D, 0D, False, 0D, 0D, 0, False, False, 0D, False, nsort, True, 0, 0, "", False, 0, 0, "", 0D, 0.1D, 0, 1, False, "EA", False, 1D, 1D,
                                                         "BT", 0.1D, "", "", 0D, 1, 0D, 0D, 0D, 0,
                                                         0, 0, "", "", "", 0, "Beverage", "", False, "")
                                    DetailsListCount += 1

                                End If

                            Next

                        End If
                        If Ord.Coupon_lines.Count > 0 Then

                            For Each Itm As CouponItem In Ord.Coupon_lines

                                ' The coupon code is used as the line code, and the discount
                                ' amount is passed in the discount position.
                                DetailsList(DetailsListCount) = New ClsOrderDetails(myConnString, 0, OnlineOrder.OrderNumber, 1, 1, Itm.Code, "Online Coupon", "", 0, False, 0D, 0D, 0D, Itm.Discount, False, 0D, 0D, 0, True, False, 0D, False, nsort, True, 0, 0, "", False, 0, 0, "", 0D, 0D, 0, 0, False, "EA", False, 1D, 1D,
                                                         Itm.Code, 0D, "", "", 0D, 1, 0D, 0D, 0D, 1,
                                                         0, 0, "", "", "", 0, "", "", False, Itm.Code)
                                DetailsListCount += 1

                            Next

                        End If
                        Try
                            ' A duplicate on the OnlineID column is ignored. Any other duplicate,
                            ' such as a clashing order number, is retried once with the next order
                            ' number. A second failure, or any error that is not a duplicate, goes
                            ' to the per-order Catch.
                            OnlineOrder.InsertOnline(OnlineOrder, DetailsList, cmpName)
                        Catch ex As Exception
                            If ex.Message.Contains("Duplicate") Then
                                If ex.Message.Contains("'tblorderolid.OnlineID'") Then   'If Online ID is dupicate then ignore duplicate number will be created from code
                                Else

                                    Try
                                        OnlineOrder.OrderNumber += 1
                                        OnlineOrder.InsertOnline(OnlineOrder, DetailsList, cmpName)
                                    Catch ex2 As Exception
                                        Throw ex2
                                    End Try

                                End If
                            Else
                                Throw ex

                            End If

                        End Try
                        ' Runs after each imported order, including one whose duplicate online id
                        ' was ignored.
                        Call InsertOrderDownload()
                    End If
                Catch ex As Exception
                    ' The event records the WooCommerce id so the order can be filled by hand.
                    ' InsertFlag marks it, and the loop continues with the next order.
                    Dim mEvent As New ClsEvent(myConnString, "RTS", "RTS", "Error", "SecurePay",
                            "Error Retrieving Online Order No " & Ord.Id.ToString & " Use Email to Fill The Order", cmpName, ex.Message)
                    mEvent.InsertFlag(Ord.Id)

                End Try
            Next
            ' Runs once after every fetched order has been tried.
            Call InsertOrderCheck(mnul)
        Catch ex As Exception

            ' Errors outside the per-order loop, such as a failed fetch or a bad JSON body, are
            ' logged and then passed to the caller.
            Dim mEvent As New ClsEvent(myConnString)
            mEvent.Insert("RTS", "", "Error", "SecurePay", ex.Message, cmpName, ex.Message, 0, 0)
            Throw ex

        End Try

    End Sub
    ''' <summary>
    ''' Returns an empty string when the URL gives any successful response within 15 seconds.
    ''' Otherwise it returns the exception message, which CheckWooComOrders treats as a failed
    ''' connection.
    ''' </summary>
    Public Function IsConnectionAvailable(ByVal url As String) As String

        'Function will check if a connection to the specified URL is available.

        Dim uriSite As Uri = New Uri(url)
        ' These are process-wide settings, so TLS 1.2 and Expect-100 also apply to every later web
        ' request in the application.
        System.Net.ServicePointManager.Expect100Continue = True
        System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12

        ' Setup the web request.
        Dim wrWebRequest As System.Net.WebRequest = System.Net.WebRequest.Create(uriSite)
        ' The timeout is in milliseconds, so this allows 15 seconds.
        wrWebRequest.Timeout = 15000

        Dim wrWebResponse As System.Net.WebResponse = Nothing

        Try
            ' Attempt to get response and return an empty string.
            wrWebResponse = wrWebRequest.GetResponse()
            ' Closing the response releases its connection. An HTTP error status raises a
            ' WebException and goes to the Catch instead.
            wrWebResponse.Close()
            wrWebRequest = Nothing
            Return ""
        Catch ex As Exception
            ' Error, return the error message
            wrWebRequest = Nothing
            ' An HTTP error status carries a response, which is closed to free its connection.
            Dim errResponse As System.Net.WebResponse = TryCast(ex, System.Net.WebException)?.Response
            ' The null-conditional gives Nothing for exceptions that are not WebException, so only
            ' real error responses are closed.
            If errResponse IsNot Nothing Then errResponse.Close()
            ' An exception message is never empty, so the caller can tell success from failure by
            ' the empty string alone.
            Return ex.Message
        End Try

    End Function

End Class
