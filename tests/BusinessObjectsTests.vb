Imports BusinessObjects

Public Class BusinessObjectsTests

    Public Sub New()
        ' xUnit builds a new instance for every test, so this reset runs before each one; the zero
        ' counts asserted after a failed insert depend on it leaving the order tables empty.
        TestDb.Reset()
    End Sub

    ''' <summary>
    ''' An online order header as the console builds it, with order number 0 (the next one).
    ''' </summary>
    Friend Shared Function NewOrder(ByVal onlineID As Integer) As ClsOrders
        ' The order-number argument 0 asks for the next free number, and the last argument is the
        ' order-placed time that GetLastOrderPlaced must report back in the insert test.
        Dim ord As New ClsOrders(TestDb.ConnString, 0, "Local Delivery", Now(), 0, "", "Ann", "Lee", "12 Elm St", "", "Halifax", "NS", "B3H 1A1", "CA",
                                 "5551234567", "", 0, 0D, "online", "online", 5D, True, 0, 0, "Ordered", False, 0, 0, 0,
                                 "", "", "Ann", "Lee", "12 Elm St", "", "Halifax", "NS", "B3H 1A1", "CA",
                                 "", "HST", "GST", "", "", "", Now(), Now(), "", 0, False, 0D, "ann@example.com", "", "online", 0D, 30D, "", "",
                                 New Date(2026, 12, 15, 11, 20, 0))
        ' The online ID is set after construction because CheckOnlineID, the download event text
        ' and tblorderolid all key on it.
        ord.OnlneID = onlineID
        Return ord
    End Function

    ''' <summary>
    ''' An item line as the console builds it, with batch 0 (the next one).
    ''' </summary>
    Friend Shared Function NewLine(ByVal orderNo As Integer, ByVal sku As String, ByVal description As String) As ClsOrderDetails
        ' Batch 0 asks for the next batch of orderNo, so with batches 1 and 3 already on order 77
        ' this line gets 4; the seventh argument is the description, which the rollback test makes
        ' 80 characters long.
        Return New ClsOrderDetails(TestDb.ConnString, 0, orderNo, 2, 2, sku, description, "", 0, False, 18.5D, 2.78D, 0D, 0D, False, 0D, 0D,
                                   0, False, False, 0D, False, 1, True, 0, 0, "", False, 0, 0, "", 0D, 18.5D, 0, 0, False, "EA", False, 1D, 1D,
                                   "", 18.5D, "", "", 2, 1, 0.15D, 0D, 0D, 1, 0, 0, Now(), Now(), "", orderNo, "", "", False, "")
    End Function

    <Fact>
    Public Sub ANewOrderTakesTheLastNumberPlusOne()
        ' On an empty tblorder the first number is 1; once a row numbered 1041 exists, the next
        ' order is expected to get 1041 + 1 = 1042.
        Assert.Equal(1, NewOrder(1).OrderNumber)
        TestDb.Exec("INSERT INTO tblorder (OrderNo) VALUES (1041)")
        Assert.Equal(1042, NewOrder(1).OrderNumber)
    End Sub

    <Fact>
    Public Sub InsertOnlineStoresTheOrderItsLinesEventAndOnlineID()
        Dim ord As ClsOrders = NewOrder(5101)
        ' Before the insert the online ID must be unknown, so the later true proves InsertOnline
        ' recorded it.
        Assert.False(ord.CheckOnlineID(5101))
        ' A slot left empty, as the console leaves one for a tip, is skipped.
        ord.InsertOnline(ord, {NewLine(ord.OrderNumber, "PZ-L", "Large Pizza"), Nothing, NewLine(ord.OrderNumber, "", "Extra cheese")}, "POS1")

        Assert.True(ord.CheckOnlineID(5101))
        Assert.Equal("Lee", TestDb.Exec("SELECT Lastname FROM tblorder WHERE OrderNo = 1 AND OnlineID = 5101"))
        ' Three slots were passed, but the Nothing slot is skipped, so only 2 detail rows belong
        ' to order 1.
        Assert.Equal(2L, CLng(TestDb.Exec("SELECT COUNT(*) FROM tblorderdetails WHERE OrderNo = 1")))
        ' The event description carries the online ID and ends in ": Auto", and its Machine column
        ' takes the last argument given to InsertOnline.
        Assert.Equal("POS1", TestDb.Exec("SELECT Machine FROM tblevents WHERE Description = 'Online Order 5101 Downloaded: Auto'"))
        Assert.Equal(1L, CLng(TestDb.Exec("SELECT COUNT(*) FROM tblorderolid WHERE OnlineID = 5101")))

        Assert.Equal(1, ord.GetLastOrderNo())
        Assert.Equal(5101, ord.GetLastOnlineOrderNoSPay())
        Assert.Equal(New Date(2026, 12, 15, 11, 20, 0), ord.GetLastOrderPlaced(1))
        Assert.Equal(Now.Date, ord.GetLastOrderDte(1).Date)
        Assert.Equal(1, ord.GetOLOrders48().Tables(0).Rows.Count)
        ' Moving the order date back 3 days puts it outside the 48-hour window, so only
        ' GetOLOrdersAll still returns it.
        TestDb.Exec("UPDATE tblorder SET OrderDate = NOW() - INTERVAL 3 DAY")
        Assert.Equal(0, ord.GetOLOrders48().Tables(0).Rows.Count)
        Assert.Equal(5101, ord.GetOLOrdersAll().Tables(0).Rows(0)("OnlineID"))
    End Sub

    <Fact>
    Public Sub AFailingLineLeavesNothingStored()
        Dim ord As ClsOrders = NewOrder(5103)
        ' The first line fits, and the second, with an 80-character description, is expected to
        ' make the insert throw.
        Assert.ThrowsAny(Of Exception)(Sub() ord.InsertOnline(ord, {NewLine(ord.OrderNumber, "A", "Fits"), NewLine(ord.OrderNumber, "B", New String("x"c, 80))}, "POS1"))
        Assert.False(ord.CheckOnlineID(5103))
        ' All four tables being empty shows that the header, the line that fitted, the event and
        ' the online ID are undone together when one line fails.
        For Each t In {"tblorder", "tblorderdetails", "tblevents", "tblorderolid"}
            Assert.Equal(0L, CLng(TestDb.Exec("SELECT COUNT(*) FROM " & t)))
        Next
    End Sub

    <Fact>
    Public Sub SendHTTPRequestReturnsTheStoresAnswerAndThrowsWhenRefused()
        ' Only the orders list matters here; the products list is left empty.
        Dim store = TestDb.StartStore("[{""id"": 5101, ""status"": ""processing""}, {""id"": 5090, ""status"": ""completed""}]", "[]")
        Try
            Dim ord As New ClsOrders(TestDb.ConnString)
            Dim url As String = "http://127.0.0.1:" & TestDb.StorePort & "/wp-json/wc/v3/orders?per_page=50&status=processing"
            ' The store's serializer writes JSON without spaces, and its status filter keeps only
            ' order 5101, so the answer comes back exactly as this string.
            Assert.Equal("[{""id"":5101,""status"":""processing""}]", ord.SendHTTPRequest(url, TestDb.StoreKey, TestDb.StoreSecret, "GET"))
            ' With a wrong secret the store answers 401, which surfaces as a WebException whose
            ' Response carries the status code.
            Dim ex = Assert.Throws(Of Net.WebException)(Function() ord.SendHTTPRequest(url, TestDb.StoreKey, "wrong", "GET"))
            Assert.Equal(Net.HttpStatusCode.Unauthorized, CType(ex.Response, Net.HttpWebResponse).StatusCode)
        Finally
            ' Stopping the store in Finally frees its port even when an assertion fails, so the
            ' next test can start its own store.
            store.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub GetNextBatchCountsOnFromTheOrdersLastBatch()
        Dim details As New ClsOrderDetails(TestDb.ConnString)
        ' Order 77 has no lines yet, so its first batch is 1.
        Assert.Equal(1, details.GetNextBatch(77))
        TestDb.Exec("INSERT INTO tblorderdetails (OrderNo, Batch) VALUES (77, 1), (77, 3), (78, 9)")
        ' The highest batch on order 77 is 3, so the next is 4; order 78's batch 9 must not count.
        Assert.Equal(4, details.GetNextBatch(77))
        Assert.Equal(4, NewLine(77, "A", "Line").odBatch)
    End Sub

    <Fact>
    Public Sub GetDataSetRTSListsTheOrdersLines()
        TestDb.Exec("INSERT INTO tblorderdetails (OrderNo, SKU, QTYShipped, Price) VALUES (9, 'A', 1, 2.5), (9, 'B', 2, 1), (10, 'C', 1, 1)")
        Dim lines As DataTable = New ClsOrderDetails(TestDb.ConnString).GetDataSetRTS(9).Tables(0)
        ' Only order 9's two lines come back, A before B, and order 10's line C is left out.
        Assert.Equal({"A", "B"}, lines.Rows.Cast(Of DataRow).Select(Function(r) r("SKU")))
        Assert.Equal(2.5D, CDec(lines.Rows(0)("Price")))
    End Sub

    Private Shared Function WooRow(ByVal sku As String, ByVal name As String) As String
        ' Each row is the product type, SKU and name followed by 35 empty strings, 38 values in
        ' all, so one tuple matches a full tblwoocom row.
        Return "('simple', '" & sku & "', '" & name & "'" & String.Concat(Enumerable.Repeat(", ''", 35)) & ")"
    End Function

    <Fact>
    Public Sub ImportReplacesTheRowsOfTblwoocomInOneTransaction()
        Dim woo As New clsWooCom(TestDb.ConnString)
        woo.Import(WooRow("A", "Apple") & ", " & WooRow("B", "Bread"))
        ' A second import replaces the table's rows rather than adding to them, which leaves only
        ' C.
        woo.Import(WooRow("C", "Cola"))
        Assert.Equal("C", TestDb.Exec("SELECT GROUP_CONCAT(SKU) FROM tblwoocom"))
        ' A row with too few values fails, and the rows before it stay.
        Assert.ThrowsAny(Of Exception)(Sub() woo.Import("('simple', 'D')"))
        ' The failing import must not have removed C, so its delete and its inserts succeed or
        ' fail together.
        Assert.Equal("C", TestDb.Exec("SELECT GROUP_CONCAT(SKU) FROM tblwoocom"))
    End Sub

    <Fact>
    Public Sub GetRMGCSSumsTheMerchantsAmountsInTheRange()
        TestDb.Exec("INSERT INTO tblgctrans (TransDate, MID, Amount) VALUES ('2026-12-01', 'M1', 10), ('2026-12-10', 'M1', 2.5), " &
                    "('2026-12-20', 'M1', 100), ('2026-12-05', 'M2', 7)")
        Dim woo As New clsWooCom(TestDb.ConnString)
        ' Only M1's amounts from 1 to 15 December count: 10 + 2.5 = 12.5; the 20 December row and
        ' merchant M2 are left out.
        Assert.Equal(12.5D, woo.GetRMGCS(New Date(2026, 12, 1), New Date(2026, 12, 15), "M1"))
        ' A range with no rows gives 0 rather than a null.
        Assert.Equal(0D, woo.GetRMGCS(New Date(2025, 1, 1), New Date(2025, 2, 1), "M1"))
    End Sub

    <Fact>
    Public Sub MarkItemSyncedTakesAChangeOutOfTheNonSyncedList()
        TestDb.Exec("INSERT INTO tblinventoryol (SKU, OnlineID, QTY) VALUES ('A', 201, -2), ('B', 202, 12)")
        Dim woo As New clsWooCom(TestDb.ConnString)
        Dim pending As DataTable = woo.GetNonSyncedInventory().Tables(0)
        ' Both rows are pending, and a negative quantity such as -2 is kept as it stands.
        Assert.Equal({"201:-2", "202:12"}, pending.Rows.Cast(Of DataRow).Select(Function(r) r("OnlineID") & ":" & r("QTY")))
        ' Marking the first row synced leaves only online ID 202 in the pending list.
        woo.MarkItemSynced(CInt(pending.Rows(0)("AutoID")))
        Assert.Equal(202, woo.GetNonSyncedInventory().Tables(0).Rows.Cast(Of DataRow).Single()("OnlineID"))
    End Sub

    <Fact>
    Public Sub AnInsertedEventComesBackByModuleAndSetsTheLastOrderCheck()
        Dim ev As New ClsEvent(TestDb.ConnString)
        ' With no events at all, the last order check is Date.MinValue.
        Assert.Equal(Date.MinValue, ev.GetLastOCheck())
        ev.Insert("RTS", "RTS", "Order Check", "SecurePay", "Successful Online Order Check: Manual", "POS1", "", 0, 0)
        ev.Insert("RTS", "", "Error", "Inventory", "Something else", "POS1", "detail", 0, 0)
        Dim events As DataTable = ev.GetEventsByModule48("SecurePay").Tables(0)
        Assert.Equal(1, events.Rows.Count)
        Assert.Equal("Successful Online Order Check: Manual", events.Rows(0)("Description"))
        ' Insert is given no store ID, yet the row carries HP-01, the same value GetSingleItem
        ' reports as crStoreID.
        Assert.Equal("HP-01", events.Rows(0)("StoreID"))
        ' The successful order check just inserted is the last one, timed within a minute of now.
        Assert.True(Math.Abs((ev.GetLastOCheck() - Now).TotalMinutes) < 1)
        ' Other SecurePay events are no order check.
        TestDb.Exec("UPDATE tblevents SET `Datetime` = '2026-01-01'")
        ev.Insert("RTS", "RTS", "Order Check", "SecurePay", "Online Order 5 Downloaded: Manual", "POS1", "", 0, 0)
        ' The download event inserted now is not an order check, so the last check stays at the
        ' backdated 2026-01-01.
        Assert.Equal(New Date(2026, 1, 1), ev.GetLastOCheck())
    End Sub

    <Fact>
    Public Sub AnEventOlderThan48HoursIsInAllButNotIn48()
        Dim ev As New ClsEvent(TestDb.ConnString)
        ev.Insert("RTS", "RTS", "Application", "SecurePay", "Online Order Check", "POS1", "", 0, 0)
        ' 49 hours is just past the 48-hour window, so the event shows in the full list only.
        TestDb.Exec("UPDATE tblevents SET `Datetime` = NOW() - INTERVAL 49 HOUR")
        Assert.Equal(0, ev.GetEventsByModule48("SecurePay").Tables(0).Rows.Count)
        Assert.Equal(1, ev.GetEventsByModuleAll("SecurePay").Tables(0).Rows.Count)
    End Sub

    <Fact>
    Public Sub InsertFlagWritesTheHeldEventFlaggedWithTheOnlineID()
        ' The constructor holds the event's fields, and InsertFlag writes them with the online ID
        ' given.
        Dim ev As New ClsEvent(TestDb.ConnString, "RTS", "RTS", "Error", "SecurePay", "Error Retrieving Online Order No 5104", "POS1", "Bad data")
        ev.InsertFlag(5104)
        Dim row As DataRow = ev.GetEventsByModuleAll("SecurePay").Tables(0).Rows(0)
        Assert.Equal({"Error", "Error Retrieving Online Order No 5104", "Bad data", "5104"},
                     {row("EventType"), row("Description"), row("TechMessage"), row("OnlineID").ToString()})
    End Sub

    <Fact>
    Public Sub GetSingleItemReturnsTheStoredRecord()
        Dim cr As ClsCR = New ClsCR(TestDb.ConnString).GetSingleItem()
        Assert.Equal({"Harbour Pizza", "1 Water St", "Halifax", "5551234567", "HP-01", "http://127.0.0.1:" & TestDb.StorePort, TestDb.StoreKey, TestDb.StoreSecret, "wp_store"},
                     {cr.crNameEdit, cr.crA1Edit, cr.crCityEdit, cr.crPhone, cr.crStoreID, cr.OnlineAddress, cr.OnlinePK, cr.OnlineHK, cr.WSDB})
        Assert.Equal(New Date(2024, 3, 1), cr.crDate)
    End Sub

    <Fact>
    Public Sub NullRowHelperReadsNullsAsEmptyValues()
        Dim table As New DataTable
        table.Columns.Add("N", GetType(Object))
        Dim nulls As DataRow = table.Rows.Add(DBNull.Value)
        Dim imt As New ClsNullRowHelper
        ' A null reads as 0 for both numeric helpers, as False for Bool and as Date.MinValue for
        ' iDate, while DateNow gives the current time.
        Assert.Equal({0D, 0D}, {imt.Int(nulls, "N"), imt.Dec(nulls, "N")})
        Assert.False(imt.Bool(nulls, "N"))
        Assert.Equal(Date.MinValue, imt.iDate(nulls, "N"))
        Assert.True(imt.DateNow(nulls, "N") > Now.AddMinutes(-1))
        Assert.Equal("0000-00-00 00:00:00", imt.DateStr(nulls, "N"))
        ' An empty string gives the same all-zero date text as a null cell.
        Assert.Equal("0000-00-00 00:00:00", imt.DateStr(""))
        Dim values As DataRow = table.Rows.Add(New Date(2026, 12, 15, 14, 5, 0))
        Assert.Equal("2026-12-15 14:05:00", imt.DateStr(values, "N"))
        Assert.Equal(1, imt.BoolToInt(True))
    End Sub

    <Fact>
    Public Sub TouchPromptClosesOnOK()
        Dim prompt As New FrmTouchPrompts
        prompt.Lbl.Text = "Refresh Interval Set Too Low"
        ' AnswerPrompts runs the action and hands back the text of each prompt it met; ShowDialog
        ' returning OK and the form being hidden afterwards show the prompt closed through OK.
        Dim seen As List(Of String) = Forms.AnswerPrompts(Sub() Assert.Equal(DialogResult.OK, prompt.ShowDialog()))
        Assert.Equal({"Refresh Interval Set Too Low"}, seen)
        Assert.False(prompt.Visible)
    End Sub
End Class
