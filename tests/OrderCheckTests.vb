Imports BusinessObjects
Imports CynoRio

''' <summary>
''' The order check and the inventory sync, end to end through the console's buttons against the
''' store stand-in.
''' </summary>
Public Class OrderCheckTests
    Implements IDisposable

    ''' <summary>
    ''' Set only when a test gives store data; Dispose stops it after the test so that the next test
    ''' can listen on the same port.
    ''' </summary>
    Private store As WooStore.Store
    Private console As FrmOrderConsole

    Public Sub New()
        ' The console settings are pointed at this database as well, so the form reads the store
        ' record that Reset inserts.
        TestDb.Reset(withConsoleSettings:=True)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If store IsNot Nothing Then store.Stop()
        If console IsNot Nothing Then console.Dispose()
    End Sub

    Private Function OpenConsole(ByVal storeData As String) As FrmOrderConsole
        ' Passing Nothing leaves no store listening, which the unreachable-store test relies on.
        If storeData IsNot Nothing Then store = TestDb.StartStore(storeData)
        console = New FrmOrderConsole
        console.Show()
        ' DoEvents lets the form's pending messages run, so whatever it does on showing is
        ' finished before the test reads its controls.
        Application.DoEvents()
        Return console
    End Function

    Private Shared Function Descriptions(ByVal sql As String, ParamArray values As Object()) As String()
        Return TestDb.Rows(sql, values).Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString()).ToArray()
    End Function

    <Fact>
    Public Sub AnOrderCheckImportsEachNewProcessingOrderOnce()
        Dim f As FrmOrderConsole = OpenConsole(TestDb.SampleStore)
        f.tspOrderCheck.PerformClick()

        Assert.Equal({"5101", "5102"}, Descriptions("SELECT OnlineID FROM tblorder ORDER BY OrderNo"))
        Dim order As DataRow = TestDb.Rows("SELECT * FROM tblorder WHERE OnlineID = 5101").Rows(0)
        ' Values are compared as text, so decimals show four places and the Boolean AllowText
        ' reads "True".
        Assert.Equal({"Local Delivery", "5551234567", "Ring the side door", "5.0000", "0.7500", "3.0000", "30.3500", "True", "0"},
                     {"OrderType", "Phone", "OrderTag", "DeliveryFee", "DelTax", "OnlineTip", "InitOrdTot", "AllowText", "Split"}.Select(Function(c) order(c).ToString()))
        ' Option rows have an empty SKU, so their text starts with a space; the deposit and coupon
        ' rows follow the items.
        Assert.Equal({"PZ-L Large Pizza 1.0000", " Extra cheese  1.0000", " Mushrooms  1.0000", "BV-COLA Cola 2.0000",
                      "BT Beverage Deposit 2.0000", "WELCOME5 Online Coupon 1.0000"},
                     Descriptions("SELECT CONCAT(SKU, ' ', Description, ' ', QTYShipped) FROM tblorderdetails WHERE OrderNo = @0 ORDER BY AutoID", order("OrderNo")))
        Assert.Equal("5.0000", TestDb.Exec("SELECT Discounted FROM tblorderdetails WHERE SKU = 'WELCOME5'").ToString())
        Assert.Equal({"Garden Salad", "dressing"}, Descriptions("SELECT Description FROM tblorderdetails JOIN tblorder USING (OrderNo) WHERE OnlineID = 5102 ORDER BY AutoID"))
        Assert.Equal("Pick up at 6", TestDb.Exec("SELECT OrderTag FROM tblorder WHERE OnlineID = 5102"))
        ' Newest first: each order logs Auto then Manual, 5101 before 5102, and the success event
        ' comes last.
        Assert.Equal({"Successful Online Order Check: Manual", "Online Order 5102 Downloaded: Manual", "Online Order 5102 Downloaded: Auto",
                      "Online Order 5101 Downloaded: Manual", "Online Order 5101 Downloaded: Auto"},
                     Descriptions("SELECT Description FROM tblevents ORDER BY AutoID DESC"))
        Assert.Equal("2", f.txtCntOrders.Text)
        Assert.Equal("5", f.txtCntEvents.Text)

        ' A second check adds no order, because 5101 and 5102 are already in, and adds only its
        ' success event, bringing the events to 6.
        f.tspOrderCheck.PerformClick()
        Assert.Equal(2L, CLng(TestDb.Exec("SELECT COUNT(*) FROM tblorder")))
        Assert.Equal(6L, CLng(TestDb.Exec("SELECT COUNT(*) FROM tblevents")))
    End Sub

    <Fact>
    Public Sub AnOrderThatCannotBeImportedIsLoggedAndTheOthersComeIn()
        Dim orders As String = IO.File.ReadAllText(TestDb.SampleStore)
        ' Order 5104 has no billing phone, so it cannot be read.
        Dim file As String = Path.GetTempFileName()
        ' The bad order goes at the front of the orders array, so it is reached before the good
        ' ones.
        IO.File.WriteAllText(file, orders.Replace("""orders"": [", """orders"": [{""id"": 5104, ""status"": ""processing"", ""date_created"": ""2026-12-15T12:00:00"", " &
            """total"": ""1.00"", ""billing"": {}, ""shipping"": {}, ""meta_data"": [], ""line_items"": [], ""shipping_lines"": [], ""fee_lines"": [], ""coupon_lines"": []},"))
        Dim f As FrmOrderConsole = OpenConsole(file)
        f.tspOrderCheck.PerformClick()

        Assert.Equal({"5101", "5102"}, Descriptions("SELECT OnlineID FROM tblorder ORDER BY OrderNo"))
        Dim failed As DataRow = TestDb.Rows("SELECT * FROM tblevents WHERE OnlineID = 5104").Rows(0)
        Assert.Equal({"Error", "Error Retrieving Online Order No 5104 Use Email to Fill The Order", Environment.MachineName},
                     {failed("EventType"), failed("Description"), failed("Machine")})
        ' The check still ends with its success event after logging the failed order.
        Assert.Equal("Successful Online Order Check: Manual", TestDb.Exec("SELECT Description FROM tblevents ORDER BY AutoID DESC LIMIT 1"))
    End Sub

    <Fact>
    Public Sub AnUnreachableStoreIsReportedAndLogged()
        Dim f As FrmOrderConsole = OpenConsole(Nothing)
        Assert.StartsWith("ERROR: Unable to Establish Connection to Online Store: ", f.statusbarlbl.Text)
        Assert.Equal("URL: No Connection Established", f.lblURL.Text)

        f.tspOrderCheck.PerformClick()
        ' At check time the wording is "Website", not the "Online Store" shown on opening.
        Assert.StartsWith("ERROR: Unable to Establish Connection to Website: ", f.statusbarlbl.Text)
        Dim logged As DataRow = TestDb.Rows("SELECT * FROM tblevents").Rows(0)
        Assert.Equal("Error", logged("EventType"))
        ' The status bar shows "ERROR: " followed by the logged description.
        Assert.Equal(f.statusbarlbl.Text, "ERROR: " & logged("Description"))
        Assert.Equal(0L, CLng(TestDb.Exec("SELECT COUNT(*) FROM tblorder")))
    End Sub

    Private Shared Function StockOf(ByVal id As Integer) As String
        Dim cr As ClsCR = New ClsCR(TestDb.ConnString).GetSingleItem()
        Dim json As String = New ClsOrders(TestDb.ConnString).SendHTTPRequest(cr.OnlineAddress & "/wp-json/wc/v3/products/" & id, cr.OnlinePK, cr.OnlineHK, "GET")
        Return New System.Web.Script.Serialization.JavaScriptSerializer().Deserialize(Of Product)(json).Stock_Quantity.ToString()
    End Function

    <Fact>
    Public Sub AnInventorySyncSendsOnlineStockPlusTheChangeAndMarksTheAcceptedOnes()
        ' X uses product 999, which the store does not know; the other rows carry changes of -2,
        ' 12 and 5.
        TestDb.Exec("INSERT INTO tblinventoryol (SKU, OnlineID, QTY) VALUES ('PZ-L', 201, -2), ('X', 999, 1), ('BV-COLA', 202, 12), ('SL-GD', 203, 5)")
        Dim f As FrmOrderConsole = OpenConsole(TestDb.SampleStore)
        f.tspSyncInv.PerformClick()

        Assert.Equal("Inventory Sync Performed", f.statusbarlbl.Text)
        Assert.Equal({"18", "60", "0"}, {StockOf(201), StockOf(202), StockOf(203)})
        ' The store does not know product 999, so only its row stays unsynced.
        Assert.Equal({"201:True", "999:False", "202:True", "203:True"}, Descriptions("SELECT CONCAT(OnlineID, ':', IF(Synced, 'True', 'False')) FROM tblinventoryol ORDER BY AutoID"))

        ' A second sync leaves the stock unchanged, so rows already marked synced are not sent
        ' again.
        f.tspSyncInv.PerformClick()
        Assert.Equal({"18", "60", "0"}, {StockOf(201), StockOf(202), StockOf(203)})

        ' An item that cannot be marked synced ends the sync with an error.
        TestDb.Exec("INSERT INTO tblinventoryol (SKU, OnlineID, QTY) VALUES ('PZ-L', 201, 1)")
        ' The procedure's definition is saved, so that the Finally can recreate it after it is
        ' dropped.
        Dim create As Object = TestDb.Rows("SHOW CREATE PROCEDURE usp_UpdateInventoryOLSynced").Rows(0)("Create Procedure")
        TestDb.Exec("DROP PROCEDURE usp_UpdateInventoryOLSynced")
        Try
            f.tspSyncInv.PerformClick()
        Finally
            TestDb.Exec(create.ToString())
        End Try
        Assert.Equal("Unable To Sync Inventory", f.statusbarlbl.Text)
        ' AutoID 5 is the row just inserted, since the truncation restarted the numbering; it
        ' stays unsynced.
        Assert.False(CBool(TestDb.Exec("SELECT Synced FROM tblinventoryol WHERE AutoID = 5")))
    End Sub
End Class
