Imports System.Reflection
Imports BusinessObjects
Imports CynoRio
Imports Settings = CynoRio.My.MySettings

''' <summary>
''' The console's jobs, through the window as the program opens it, against the test database and
''' the store stand-in.
''' </summary>
Public Class ConsoleTests
    Implements IDisposable

    Private ReadOnly store As WooStore.Store
    ''' <summary>
    ''' Kept in a field so Dispose can free the window even when an assertion fails.
    ''' </summary>
    Private console As FrmOrderConsole

    Public Sub New()
        ' xUnit builds one instance per test and calls Dispose after it, so every test begins with
        ' a reset database and a fresh store.
        TestDb.Reset(withConsoleSettings:=True)
        store = TestDb.StartStore(TestDb.SampleStore)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        store.Stop()
        If console IsNot Nothing Then console.Dispose()
        ' The forms are copied into a list first, because disposing a form takes it out of
        ' OpenForms and would break the enumeration.
        For Each f In Application.OpenForms.Cast(Of Form).ToList()
            f.Dispose()
        Next
    End Sub

    ''' <summary>
    ''' Opens the console as the program's start does.
    ''' </summary>
    Private Function OpenConsole() As FrmOrderConsole
        console = New FrmOrderConsole
        console.Show()
        ' DoEvents lets the queued load and show messages run, so the grids and labels are filled
        ' before the assertions read them.
        Application.DoEvents()
        Return console
    End Function

    ''' <summary>
    ''' Stores an online order the way the order check does, with its online ID and order date.
    ''' </summary>
    Private Shared Function StoreOrder(ByVal onlineID As Integer, Optional ByVal hoursAgo As Integer = 0) As Integer
        Dim ord As ClsOrders = BusinessObjectsTests.NewOrder(onlineID)
        ord.InsertOnline(ord, {BusinessObjectsTests.NewLine(ord.OrderNumber, "PZ-L", "Large Pizza"),
                               BusinessObjectsTests.NewLine(ord.OrderNumber, "BV-COLA", "Cola")}, "POS1")
        ' The @0 and @1 placeholders take the extra arguments in order, so the order's date moves
        ' back by hoursAgo hours.
        TestDb.Exec("UPDATE tblorder SET OrderDate = NOW() - INTERVAL @0 HOUR WHERE OnlineID = @1", hoursAgo, onlineID)
        ' The events are matched by the online ID set between spaces, so "% 5101 %" finds "Online
        ' Order 5101 Downloaded: Auto" and the event moves back with its order.
        TestDb.Exec("UPDATE tblevents SET `Datetime` = NOW() - INTERVAL @0 HOUR WHERE Description LIKE @1", hoursAgo, "% " & onlineID & " %")
        Return ord.OrderNumber
    End Function

    Private Shared Function Column(ByVal grid As DevExpress.XtraGrid.GridControl, ByVal field As String) As DataGridViewColumn
        ' Single throws unless exactly one column is bound to the field, so a missing or repeated
        ' column fails the test.
        Return grid.Columns.Cast(Of DataGridViewColumn).Single(Function(c) c.DataPropertyName = field)
    End Function

    <Fact>
    Public Sub StartFillsTheGridsAndTheConnectionStatus()
        StoreOrder(5101)
        Call New ClsEvent(TestDb.ConnString).Insert("RTS", "RTS", "Order Check", "SecurePay", "Successful Online Order Check: Manual", "POS1", "", 0, 0)
        Dim f As FrmOrderConsole = OpenConsole()

        ' With no saved changes the console shows the test server, its port, the elronix database
        ' and a 60000 ms interval.
        Assert.Equal({"127.0.0.1", TestDb.Port, "elronix", "60000"}, {f.txtServer.Text, f.txtPort.Text, f.txtDB.Text, f.txtInterval.Text})
        Assert.Equal("ElroNix SecurePay: Connection Established", f.statusbarlbl.Text)
        Assert.Equal("1", f.txtCntOrders.Text)
        Assert.Equal("Online Order ID", Column(f.grid, "OnlineID").HeaderText)
        Assert.Equal("5101", f.grid.Rows(0).Cells(Column(f.grid, "OnlineID").Index).FormattedValue)
        Assert.Equal("(555) 123-4567", f.grid.Rows(0).Cells(Column(f.grid, "Phone").Index).FormattedValue)
        ' The two events are the download event StoreOrder wrote and the order check inserted
        ' above.
        Assert.Equal("2", f.txtCntEvents.Text)
        ' The events grid keeps its layout when its tab is first shown.
        f.TabControl1.SelectedTab = f.EventLog
        Application.DoEvents()
        Assert.Equal("Event No.", Column(f.gridEvents, "AutoID").HeaderText)
        ' In the 48-hour view the events grid hides its StoreID column.
        Assert.False(Column(f.gridEvents, "StoreID").Visible)

        Assert.Equal("Harbour Pizza", f.lblBusiness.Text)
        Assert.Equal("Phone: (555) 123-4567", f.lblPhone.Text)
        Assert.Equal("Registered User Since: 01-Mar-2024", f.lblReg.Text)
        Assert.Equal({"http://127.0.0.1:" & TestDb.StorePort, "Host: 127.0.0.1", "Accessing on Port: " & TestDb.StorePort, "Database: tore"},
                     {f.lblURL.Text, f.lblURLHost.Text, f.lblURLPort.Text, f.lblURLDB.Text})
        Assert.Equal({"Host: 127.0.0.1", "Port: " & TestDb.Port, "Database: elronix"}, {f.lblLocalHost.Text, f.lblLocalPort.Text, f.lblLocalDB.Text})
        Assert.StartsWith("Last Order Check: " & Now.ToString("dd-MMM-yyyy"), f.lblLastLocalOrderCheck.Text)
        Assert.Equal("Last Online Order No. Processed: 5101", f.lblLastURLOrderNo.Text)
        ' The time comes from the order-placed date that NewOrder sets, 15 December 2026 at 11:20.
        Assert.Equal("Last Online Order Placed: 15-Dec-2026 11:20 AM", f.lblLastURLOrderPlaced.Text)
        Assert.Equal("Last In Store Order Number Assigned: 1", f.lblLastLocalOrderNo.Text)
        Assert.True(f.Timer1.Enabled)
        Assert.Equal(60000, f.Timer1.Interval)
    End Sub

    <Fact>
    Public Sub AStartWithAPortTooLongOpensWithTheErrorAndASavedGoodPortConnects()
        ' This port is too large to be a valid port number, yet the window must still open and
        ' show an error instead of failing.
        Settings.Default.Port = "99999999999"
        Dim f As FrmOrderConsole = OpenConsole()
        Assert.True(f.Visible)
        Assert.StartsWith("ERROR: ", f.statusbarlbl.Text)
        f.txtPort.Text = TestDb.Port
        ' tspLoadCreds saves the settings and reconnects, so correcting the port fills the
        ' business labels.
        f.tspLoadCreds.PerformClick()
        Assert.Equal("Harbour Pizza", f.lblBusiness.Text)
    End Sub

    <Fact>
    Public Sub SaveSettingsRefusesIntervalsOutOfRangeAndSavesAGoodOne()
        Dim f As FrmOrderConsole = OpenConsole()
        ' 59999 is one below the 60000 lower limit and 360001 one above the 360000 upper limit,
        ' and each gives its own prompt.
        f.txtInterval.Text = "59999"
        Assert.Equal({"Refresh Interval Set Too Low"}, Forms.AnswerPrompts(Sub() f.tspLoadCreds.PerformClick()))
        f.txtInterval.Text = "360001"
        Assert.Equal({"Refresh Interval Set Too High"}, Forms.AnswerPrompts(Sub() f.tspLoadCreds.PerformClick()))
        ' A value that is not a number gives an error status, and reloading the settings shows
        ' 60000 was kept.
        f.txtInterval.Text = "1 min"
        f.tspLoadCreds.PerformClick()
        Assert.StartsWith("ERROR: ", f.statusbarlbl.Text)
        Settings.Default.Reload()
        Assert.Equal(60000, Settings.Default.Interval)

        ' 120000 lies in range, so no prompt appears, the setting is saved and the timer takes the
        ' new interval.
        f.txtInterval.Text = "120000"
        Assert.Empty(Forms.AnswerPrompts(Sub() f.tspLoadCreds.PerformClick()))
        Settings.Default.Reload()
        Assert.Equal(120000, Settings.Default.Interval)
        Assert.Equal(120000, f.Timer1.Interval)
        Assert.Equal("Harbour Pizza", f.lblBusiness.Text)
    End Sub

    <Fact>
    Public Sub TheOrdersButtonTogglesBetween48HoursAndAll()
        StoreOrder(5101)
        ' An order 72 hours old lies outside the 48-hour window, so only the full list shows both.
        StoreOrder(5090, hoursAgo:=72)
        Dim f As FrmOrderConsole = OpenConsole()
        Assert.Equal("1", f.txtCntOrders.Text)
        f.tspLoadOrders.PerformClick()
        Assert.Equal("2", f.txtCntOrders.Text)
        ' After each click the button's text offers the other view.
        Assert.Equal("Load Online Orders From Last 48 Hours", f.tspLoadOrders.Text)
        f.tspLoadOrders.PerformClick()
        Assert.Equal("1", f.txtCntOrders.Text)
        Assert.Equal("Load All Online Orders", f.tspLoadOrders.Text)
    End Sub

    <Fact>
    Public Sub TheEventsButtonTogglesBetween48HoursAndAll()
        StoreOrder(5101)
        ' Each stored order brings one download event, moved back in time with its order, so the
        ' events grid shows 1 in the 48-hour view and 2 in all.
        StoreOrder(5090, hoursAgo:=72)
        Dim f As FrmOrderConsole = OpenConsole()
        Assert.Equal("1", f.txtCntEvents.Text)
        f.tspLoadEvents.PerformClick()
        Assert.Equal("2", f.txtCntEvents.Text)
        ' The all-events view shows the StoreID column that the 48-hour view hides.
        Assert.True(Column(f.gridEvents, "StoreID").Visible)
        Assert.Equal("Load Online Ordering Events From Last 48 Hours", f.tspLoadEvents.Text)
        f.tspLoadEvents.PerformClick()
        Assert.Equal("1", f.txtCntEvents.Text)
        Assert.Equal("Load All Online Ordering Events", f.tspLoadEvents.Text)
    End Sub

    <Fact>
    Public Sub RefreshReloadsTheEventsAndTheLastCheckAndDownload()
        Dim f As FrmOrderConsole = OpenConsole()
        ' Nothing was stored before opening, so Refresh alone must pick up the order and event
        ' added afterwards.
        Assert.Equal("0", f.txtCntEvents.Text)
        StoreOrder(5101)
        Call New ClsEvent(TestDb.ConnString).Insert("RTS", "RTS", "Application", "SecurePay", "Online Order Check", "POS1", "", 0, 0)
        f.tspRefresh.PerformClick()
        Assert.Equal("Refreshing Grid to Include Any Recent Events", f.statusbarlbl.Text)
        ' The two events are the download event and the inserted Application event.
        Assert.Equal("2", f.txtCntEvents.Text)
        Assert.StartsWith("Last Order Check: " & Now.ToString("dd-MMM-yyyy"), f.lblLastLocalOrderCheck.Text)
        Assert.Equal("Last Online Order No. Processed: 5101", f.lblLastURLOrderNo.Text)
    End Sub

    <Fact>
    Public Sub AChosenOrderOpensItsDetails()
        StoreOrder(5101)
        Dim second As Integer = StoreOrder(5102)
        Dim f As FrmOrderConsole = OpenConsole()
        ' Row 0 holds the later order, 5102, so the grid lists it first and the record box takes
        ' its number.
        f.grid.CurrentCell = f.grid.Rows(0).Cells(0)
        Assert.Equal(second.ToString(), f.txtRecord.Text)

        ' OnMouseDoubleClick is protected, so it is called through reflection to act as a double
        ' click on the grid.
        GetType(Control).GetMethod("OnMouseDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).
            Invoke(f.grid, {New MouseEventArgs(MouseButtons.Left, 2, 10, 30, 0)})
        ' Single requires the double click to have opened exactly one details window.
        Dim details As FrmOrderDetails = Application.OpenForms.OfType(Of FrmOrderDetails).Single()
        Assert.Equal(second, details.ordno)
        Assert.Equal("2", details.txtCnt.Text)
        Assert.Equal({"Large Pizza", "Cola"}, {details.dgv.GetDataRow(0)("Description"), details.dgv.GetDataRow(1)("Description")})
        Assert.Equal({"QTY", "Original Price", "Item Deleted From order"},
                     {Column(details.grid, "QTYShipped").HeaderText, Column(details.grid, "OrigPrice").HeaderText, Column(details.grid, "Del").HeaderText})
        ' A price of 18.5 is shown with two decimals and aligned right.
        Assert.Equal("18.50", details.grid.Rows(0).Cells(Column(details.grid, "Price").Index).FormattedValue)
        Assert.Equal(DataGridViewContentAlignment.MiddleRight, Column(details.grid, "Price").DefaultCellStyle.Alignment)
        details.tspExit.PerformClick()
        Assert.True(details.IsDisposed)
    End Sub

    <Fact>
    Public Sub OrderDetailsWithoutAConnectionSaySo()
        ' No connection is set up for this window, so its status bar must say it could not
        ' connect.
        Dim details As New FrmOrderDetails With {.ordno = 1}
        details.Show()
        Assert.Equal("ElroNix SecurePay: Unable to Establish Connection to Server", details.statusbarlbl.Text)
    End Sub

    <Fact>
    Public Sub TheTimerReloadsBothGrids()
        Dim f As FrmOrderConsole = OpenConsole()
        Assert.Equal("0", f.txtCntOrders.Text)
        ' A 200 ms interval lets the timer tick while Pump waits, and the order is stored only
        ' after the window opened, so only a tick can show it.
        f.Timer1.Interval = 200
        StoreOrder(5101)
        Assert.True(Forms.Pump(Function() f.txtCntOrders.Text = "1" AndAlso f.txtCntEvents.Text = "1"))
        Assert.True(f.Timer1.Enabled)
    End Sub

    <Fact>
    Public Sub CloseMinimisesToTheTrayAndExitQuits()
        Dim f As FrmOrderConsole = OpenConsole()
        ' Close hides the window to the tray and takes it off the taskbar instead of quitting.
        f.tspClose.PerformClick()
        Assert.True(Forms.Pump(Function() Not f.Visible))
        Assert.False(f.ShowInTaskbar)
        ' The tray icon is read through its private backing field _NotifyIcon1, since it has no
        ' public property.
        Dim tray = CType(GetType(FrmOrderConsole).GetField("_NotifyIcon1", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), NotifyIcon)
        Assert.True(tray.Visible)

        ' The click handler is private, so it is called through reflection to act as a left click
        ' on the tray icon.
        GetType(FrmOrderConsole).GetMethod("NotifyIcon1_MouseClick", BindingFlags.NonPublic Or BindingFlags.Instance).
            Invoke(f, {tray, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)})
        Assert.True(f.Visible)
        Assert.Equal(FormWindowState.Normal, f.WindowState)

        f.tspExit.PerformClick()
        ' Exit may dispose or just hide the window, and either way the timer must stop.
        Assert.True(Forms.Pump(Function() f.IsDisposed OrElse Not f.Visible))
        Assert.False(f.Timer1.Enabled)
    End Sub

    <Fact>
    Public Sub AColumnFilterUpdatesTheCount()
        StoreOrder(5101)
        StoreOrder(5102)
        ' Giving 5102 a different first name makes the filter menu offer Raj as its own value.
        TestDb.Exec("UPDATE tblorder SET Firstname = 'Raj' WHERE OnlineID = 5102")
        Dim f As FrmOrderConsole = OpenConsole()
        Assert.Equal("2", f.txtCntOrders.Text)
        Dim header As DataGridViewColumn = Column(f.grid, "Firstname")
        ' OnColumnHeaderMouseClick is protected, so the right click on the header is sent through
        ' reflection.
        Dim rightClick As Action = Sub() GetType(DataGridView).GetMethod("OnColumnHeaderMouseClick", BindingFlags.NonPublic Or BindingFlags.Instance).
            Invoke(f.grid, {New DataGridViewCellMouseEventArgs(header.Index, -1, 5, 5, New MouseEventArgs(MouseButtons.Right, 1, 0, 0, 0))})
        rightClick()
        Assert.True(header.HeaderCell.ContextMenuStrip.Visible)
        ' Choosing Raj leaves only that order, and the count follows the filter.
        header.HeaderCell.ContextMenuStrip.Items.Cast(Of ToolStripItem).Single(Function(i) i.Text = "Raj").PerformClick()
        Assert.Equal("1", f.txtCntOrders.Text)
        rightClick()
        Assert.True(header.HeaderCell.ContextMenuStrip.Visible)
        ' The menu's first item is expected to clear the filter, which brings the count back to 2.
        header.HeaderCell.ContextMenuStrip.Items(0).PerformClick()
        Assert.Equal("2", f.txtCntOrders.Text)
    End Sub

    <Fact>
    Public Sub FieldsGiveHintsAndPortAndIntervalTakeDigitsOnly()
        Dim f As FrmOrderConsole = OpenConsole()
        f.txtDB.Focus()
        ' Focusing a field puts its hint in the status bar; Pump waits until the text appears.
        Assert.True(Forms.Pump(Function() f.statusbarlbl.Text = "Name of Database on ElroNix Server"))
        f.TabControl1.SelectedTab = f.EventLog
        f.gridEvents.Focus()
        Assert.True(Forms.Pump(Function() f.statusbarlbl.Text = "ElroNix Server Events for Online Ordering"))

        ' OnKeyPress is protected, so key presses are sent through reflection to each box's inner
        ' control.
        Dim keyPress As MethodInfo = GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance)
        For Each box In {f.txtPort, f.txtInterval}
            Dim letter As New KeyPressEventArgs("a"c)
            Dim digit As New KeyPressEventArgs("7"c)
            keyPress.Invoke(box.Control, {letter})
            keyPress.Invoke(box.Control, {digit})
            ' Handled set to True means the letter was refused, while the digit passes through.
            Assert.True(letter.Handled)
            Assert.False(digit.Handled)
        Next
    End Sub
End Class
