' Startup and toolbar logic for the order console. Load and the save-settings button follow the
' same path: take server, port, database and interval from the toolbar fields, build myConnString,
' rebuild the event object, call InitializeLoad to set up data access, fill the 48-hour grids and
' start the timer, probe the store's online address, then fill the info labels through
' PopulateMonitoringStats. The timer tick and the manual order check stop Timer1 while they reload
' and restart it even on failure. Nearly every error ends up as bold text in statusbarlbl instead
' of propagating.
Imports BusinessObjects

Partial Public Class FrmOrderConsole
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' This is built from the toolbar fields at Load and when the settings are saved.
    ''' </summary>
    Private myConnString As String

    ''' <summary>
    ''' Only used here to test the connection. If it is Nothing when GetLastOCheck or
    ''' GetLastDownload runs, the resulting exception is caught and shown in the status bar.
    ''' </summary>
    Private da As DataLayer.DataAccess
    ''' <summary>
    ''' Rebuilt from myConnString at Load and on settings save, so it always uses the latest
    ''' connection values.
    ''' </summary>
    Private Evnt As ClsEvent
    ''' <summary>
    ''' True only while a manual order check runs. It is cleared on both the success path and the
    ''' error path, so it never stays set after a failed check.
    ''' </summary>
    Private mnul As Boolean
    ''' <summary>
    ''' Filled by GetLastOCheck and GetLastDownload and shown formatted as dd-MMM-yyyy hh:mm tt.
    ''' </summary>
    Private lastocheck As Date
    Private lastordplaced As Date
    Private lastorddte As Date
    Private lastolordno As Integer
    ''' <summary>
    ''' Read before lastordplaced and lastorddte because both lookups take it as their key.
    ''' </summary>
    Private lastordno As Integer
    ''' <summary>
    ''' Set only at Load, from the CR record's OnlineAddress; the save path reads csr.OnlineAddress
    ''' directly and leaves this unchanged.
    ''' </summary>
    Private url As String

    ''' <summary>
    ''' Runs in two stages. Exit Try in the first Catch does not leave the method: if reading
    ''' settings fails, the second block still builds a connection string from whatever the text
    ''' boxes hold.
    ''' </summary>
    Private Sub FrmConsole_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Cursor = Cursors.WaitCursor
            txtServer.Text = My.Settings.Server
            txtPort.Text = My.Settings.Port
            txtDB.Text = My.Settings.DB
            txtInterval.Text = My.Settings.Interval
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            statusbarlbl.Text = "Unable to Read Configuration File"
            Exit Try
        End Try

        Try
            ' Must match the string built in TspLoadCreds_Click, since either one can become the
            ' active connection.
            myConnString = "Server=" + txtServer.Text + ";Port=" + txtPort.Text + ";Uid=root;Pwd=DB_PASSWORD_PLACEHOLDER;Database=" + txtDB.Text + ";Convert Zero Datetime=True"
            Evnt = New ClsEvent(myConnString)
            Me.Cursor = Cursors.WaitCursor
            Dim csr = New ClsCR(myConnString)
            ' A failed CR read marks both the local and online sides as unknown and returns before
            ' InitializeLoad, so on this path the grids are never loaded and the timer never
            ' starts.
            Try
                csr = csr.GetSingleItem
                url = csr.OnlineAddress
                Me.Cursor = Cursors.Default
            Catch ex As Exception
                Me.Cursor = Cursors.Default
                CallUnknownLocalConnection()
                CallUnknownURLConnection()
                statusbarlbl.Text = "ERROR: " + ex.Message
                Exit Sub
            End Try
            ' Runs before the online probe, so the grids and timer work even when the online store
            ' cannot be reached.
            InitializeLoad(False)

            ' Any non-empty result counts as a failure, and its text is appended to the status
            ' message.
            Dim rtn As String = IsConnectionAvailable(csr.OnlineAddress)

            Try
                ' The Throw only routes the message into the Catch below, which leaves before
                ' PopulateMonitoringStats, so the info labels keep their placeholder text.
                If rtn <> "" Then
                    CallUnknownURLConnection()
                    Dim connErr As New Exception("Unable to Establish Connection to Online Store: " + rtn)
                    Throw connErr
                End If
                CallURLConnectionOK()
            Catch ex As Exception
                statusbarlbl.Text = "ERROR: " + ex.Message
                Exit Sub
            End Try
            PopulateMonitoringStats()
        Catch ex As Exception
            ' Only failures not handled by the inner blocks reach here, for example a failure to
            ' build the event object.
            statusbarlbl.Font = New Font("Arial", 9.0!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
            statusbarlbl.ForeColor = Color.DarkRed
            statusbarlbl.Text = "ERROR: " + ex.Message
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' With Resume Next, a failing line is skipped and the next label is still filled, and the
    ''' cursor reset at the end always runs. It re-reads the CR record rather than reusing the
    ''' caller's copy.
    ''' </summary>
    Private Sub PopulateMonitoringStats()
        On Error Resume Next
        Me.Cursor = Cursors.WaitCursor
        Dim csr = New ClsCR(myConnString)
        csr = csr.GetSingleItem

        GetLastOCheck()
        GetLastDownload()

        lblBusiness.Text = csr.crNameEdit
        lblA1.Text = csr.crA1Edit
        lblCity.Text = csr.crCityEdit
        lblVersion.Text = "Running ElroNix POS Version: " + csr.crRel
        lblEml.Text = csr.crEmail
        lblStoreID.Text = "Store ID: " + csr.crStoreID
        ' A phone value of 4165550123 is shown as (416) 555-0123. If the value is not numeric,
        ' Long.Parse throws and the label keeps its earlier text.
        lblPhone.Text = "Phone: " + String.Format("{0:(###) ###-####}", Long.Parse(csr.crPhone))
        lblRegNo.Text = "Registration ID: " + csr.crProdKey

        lblURL.Text = csr.OnlineAddress
        lblURLHost.Text = "Host: " + csr.WSH
        lblURLPort.Text = "Accessing on Port: " & csr.WSPrt
        ' Shows only the last four characters of the database name. A name shorter than four
        ' characters makes Substring throw, so that label is skipped.
        lblURLDB.Text = "Database: " + csr.WSDB.Substring(csr.WSDB.Length - 4)
        lblLocalHost.Text = "Host: " + My.Settings.Server
        lblLocalPort.Text = "Port: " + My.Settings.Port
        lblLocalDB.Text = "Database: " + My.Settings.DB

        Dim rgDte As Date = csr.crDate
        lblReg.Text = "Registered User Since: " + rgDte.ToString("dd-MMM-yyyy")

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' The outer Try catches a failed connection test and the inner one a failed query. Both reset
    ''' the cursor and show the same bold error.
    ''' </summary>
    Private Sub GetLastOCheck()
        Try
            da.TestConnection()

            Try
                Me.Cursor = Cursors.WaitCursor
                Dim ev As New BusinessObjects.ClsEvent(myConnString)
                lastocheck = ev.GetLastOCheck
                lblLastLocalOrderCheck.Text = "Last Order Check: " + lastocheck.ToString("dd-MMM-yyyy hh:mm tt")
                Me.Cursor = Cursors.Default
            Catch ex As Exception
                Me.Cursor = Cursors.Default
                statusbarlbl.Font = New Font("Arial", 9.0!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
                statusbarlbl.ForeColor = Color.DarkRed
                statusbarlbl.Text = "ERROR: " + ex.Message
            End Try
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            statusbarlbl.Font = New Font("Arial", 9.0!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
            statusbarlbl.ForeColor = Color.DarkRed
            statusbarlbl.Text = "ERROR: " + ex.Message
        End Try

    End Sub

    ''' <summary>
    ''' Reads the last order number first because the placed and received times are looked up by it.
    ''' Any failure leaves the earlier field values and labels in place.
    ''' </summary>
    Private Sub GetLastDownload()
        Try
            da.TestConnection()

            Try
                Me.Cursor = Cursors.WaitCursor
                Dim ord = New ClsOrders(myConnString)

                lastolordno = ord.GetLastOnlineOrderNoSPay
                lastordno = ord.GetLastOrderNo
                lastordplaced = ord.GetLastOrderPlaced(lastordno)
                lastorddte = ord.GetLastOrderDte(lastordno)
                lblLastURLOrderNo.Text = "Last Online Order No. Processed: " & lastolordno
                lblLastURLOrderPlaced.Text = "Last Online Order Placed: " + lastordplaced.ToString("dd-MMM-yyyy hh:mm tt")
                lblLastLocalOrderNo.Text = "Last In Store Order Number Assigned: " & lastordno
                lblLastLocalOrderDate.Text = "Last Online Order Received: " + lastorddte.ToString("dd-MMM-yyyy hh:mm tt")
                Me.Cursor = Cursors.Default

            Catch ex As Exception
                Me.Cursor = Cursors.Default
                statusbarlbl.Font = New Font("Arial", 9.0!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
                statusbarlbl.ForeColor = Color.DarkRed
                statusbarlbl.Text = "ERROR: " + ex.Message
            End Try

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            statusbarlbl.Font = New Font("Arial", 9.0!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
            statusbarlbl.ForeColor = Color.DarkRed
            statusbarlbl.Text = "ERROR: " + ex.Message
        End Try
    End Sub

#Region "Connection Status"

    ''' <summary>
    ''' Sets every online-side label to dark red with placeholder text. PopulateMonitoringStats
    ''' later replaces the texts but not the colours, and CallURLConnectionOK restores only the
    ''' colours.
    ''' </summary>
    Private Sub CallUnknownURLConnection()
        On Error Resume Next

        lblURL.ForeColor = Color.DarkRed
        lblURLHost.ForeColor = Color.DarkRed
        lblURLPort.ForeColor = Color.DarkRed
        lblURLDB.ForeColor = Color.DarkRed
        lblLastURLOrderNo.ForeColor = Color.DarkRed
        lblLastURLOrderPlaced.ForeColor = Color.DarkRed

        lblURL.Text = "URL: No Connection Established"
        lblURLHost.Text = "Host: No Connection Established"
        lblURLPort.Text = "Port:  No Connection Established"
        lblURLDB.Text = "Database: No Connection Established"

        lblLastURLOrderNo.Text = "Last Online Order No. Processed: Unknown"
        lblLastURLOrderPlaced.Text = "Last Online Order Placed: Unknown"
    End Sub

    Private Sub CallURLConnectionOK()
        On Error Resume Next

        lblURL.ForeColor = Color.Blue
        lblURLHost.ForeColor = Color.Black
        lblURLPort.ForeColor = Color.Black
        lblURLDB.ForeColor = Color.Black
        lblLastURLOrderNo.ForeColor = Color.Blue
        lblLastURLOrderPlaced.ForeColor = Color.Blue
    End Sub

    ''' <summary>
    ''' Applies the same colours as CallLocalConnectionOK but replaces the texts. It styles the
    ''' status bar without setting its text, so the caller must write the message.
    ''' </summary>
    Private Sub CallUnknownLocalConnection()
        On Error Resume Next

        lblLastLocalOrderCheck.ForeColor = Color.Green
        lblLocalHost.ForeColor = Color.Black
        lblLocalPort.ForeColor = Color.Black
        lblLocalDB.ForeColor = Color.Black
        lblLastLocalOrderNo.ForeColor = Color.Green
        lblLastLocalOrderDate.ForeColor = Color.Green

        lblBusiness.Text = "Business: Unable to Connect to Local Database"
        lblA1.Text = ""
        lblCity.Text = ""
        lblLastLocalOrderCheck.Text = "Last Order Check: Unknown"
        lblLocalHost.Text = "Local Host Unknown"
        lblLocalPort.Text = "Local Port Unknown"
        lblLocalDB.Text = "Local DB Unknown"
        lblLastLocalOrderNo.Text = "Last Order No Generated In Store: Unknown"
        lblLastLocalOrderDate.Text = "Last Local Order Received: Unknown"

        statusbarlbl.Font = New Font("Arial", 9.0!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        statusbarlbl.ForeColor = Color.DarkRed
    End Sub

    ''' <summary>
    ''' Resets colours only; label texts come from PopulateMonitoringStats. It is called only from
    ''' the save path.
    ''' </summary>
    Private Sub CallLocalConnectionOK()

        On Error Resume Next

        lblLastLocalOrderCheck.ForeColor = Color.Green
        lblLocalHost.ForeColor = Color.Black
        lblLocalPort.ForeColor = Color.Black
        lblLocalDB.ForeColor = Color.Black
        lblLastLocalOrderNo.ForeColor = Color.Green
        lblLastLocalOrderDate.ForeColor = Color.Green


    End Sub

#End Region


    ''' <summary>
    ''' Timer1 is started on both paths, so each tick keeps retrying the 48-hour loads even when the
    ''' connection test fails. If setup throws before the interval is assigned, the timer runs with
    ''' its earlier interval.
    ''' </summary>
    Private Sub InitializeLoad(ByVal reinit As Boolean)

        Try

            InitializeDataAccess(myConnString)

            da.TestConnection()

            Timer1.Interval = My.Settings.Interval
            LoadOrders48()
            LoadEvents48()
            Timer1.Start()

            statusbarlbl.Font = New Font("Arial", 9.0!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
            statusbarlbl.ForeColor = Color.Blue
            statusbarlbl.Text = "ElroNix SecurePay: Connection Established"

        Catch ex As Exception
            Timer1.Start()
            statusbarlbl.Font = New Font("Arial", 9.0!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
            statusbarlbl.ForeColor = Color.DarkRed
            statusbarlbl.Text = "ERROR: " + ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Validates, saves and reconnects. The interval is in milliseconds and must lie between 60000
    ''' and 360000 inclusive: 30000 is rejected as too low, 120000 is accepted. Non-numeric text
    ''' makes CInt throw, and the outer Catch handles it.
    ''' </summary>
    Private Sub TspLoadCreds_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tspLoadCreds.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim iV As Integer = CInt(txtInterval.Text)

            If iV < 60000 Then
                ShowTouchPrompt("Refresh Interval Set Too Low", "ElroNix SecurePay", True, "OK", "", False, 0, True)
                txtInterval.SelectAll()
                txtInterval.Focus()
                Me.Cursor = Cursors.Default
                Exit Sub
            End If

            If iV > 360000 Then
                ShowTouchPrompt("Refresh Interval Set Too High", "ElroNix SecurePay", True, "OK", "", False, 0, True)
                txtInterval.SelectAll()
                txtInterval.Focus()
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
            ResetStatusBar()
            myConnString = "Server=" + txtServer.Text + ";Port=" + txtPort.Text + ";Uid=root;Pwd=DB_PASSWORD_PLACEHOLDER;Database=" + txtDB.Text + ";Convert Zero Datetime=True"

            ' Settings are saved before the new connection is tested, so unreachable values still
            ' persist and are used at the next Load.
            My.Settings.Server = txtServer.Text
            My.Settings.Port = txtPort.Text
            My.Settings.DB = txtDB.Text
            My.Settings.Interval = txtInterval.Text
            My.Settings.Save()


            Evnt = New ClsEvent(myConnString)

            InitializeLoad(True)

            ' Unlike Load, a failed CR read here goes to the outer Catch and does not mark the
            ' labels unknown.
            Dim csr = New ClsCR(myConnString)
            csr = csr.GetSingleItem
            Dim rtn As String = IsConnectionAvailable(csr.OnlineAddress)

            Try
                If rtn <> "" Then
                    CallUnknownURLConnection()
                    Dim connErr As New Exception("Unable to Establish Connection to Online Store: " + rtn)
                    Throw connErr
                End If
                CallURLConnectionOK()
                ' The local side is marked OK only when the online probe also succeeds.
                CallLocalConnectionOK()
            Catch ex As Exception
                statusbarlbl.Text = "ERROR: " + ex.Message
                Exit Sub
            End Try

            PopulateMonitoringStats()
            Me.Cursor = Cursors.Default
        Catch ex As Exception

            Me.Cursor = Cursors.Default
            statusbarlbl.Font = New Font("Arial", 9.0!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
            statusbarlbl.ForeColor = Color.DarkRed
            statusbarlbl.Text = "ERROR: " + ex.Message

        End Try
    End Sub

    ''' <summary>
    ''' Reloads only the events grid and the last-order labels, not the orders grid. The status text
    ''' stays as set here unless a Get method replaces it with an error.
    ''' </summary>
    Private Sub TspRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tspRefresh.Click
        On Error Resume Next
        statusbarlbl.Font = New Font("Arial", 9.0!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        statusbarlbl.ForeColor = Color.DarkRed
        statusbarlbl.Text = "Refreshing Grid to Include Any Recent Events"
        LoadEvents48()
        GetLastOCheck()
        GetLastDownload()

    End Sub

    Private Sub TspOrderCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tspOrderCheck.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            ' Stopping the timer keeps a tick from reloading the grids while the order check is
            ' still running.
            Timer1.Stop()

            ResetStatusBar()
            mnul = True

            CheckWooComOrders(mnul)  ' do the order check

            LoadOrders48()
            LoadEvents48()
            mnul = False
            Timer1.Start()

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            mnul = False
            Timer1.Start()
            statusbarlbl.Font = New Font("Arial", 9.0!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
            statusbarlbl.ForeColor = Color.DarkRed
            statusbarlbl.Text = "ERROR: " + ex.Message
            Exit Sub
        End Try

    End Sub

    Private Sub TspLoadAllOrders_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tspLoadOrders.Click
        On Error Resume Next
        ResetStatusBar()

        ' The button's caption stores the toggle state, so the compared string must match the
        ' caption set in the Else branch exactly.
        If tspLoadOrders.Text = "Load All Online Orders" Then
            LoadAllOrders()
            tspLoadOrders.Text = "Load Online Orders From Last 48 Hours"
        Else
            LoadOrders48()
            tspLoadOrders.Text = "Load All Online Orders"
        End If

    End Sub

    Private Sub TspLoadAllEvents_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tspLoadEvents.Click
        On Error Resume Next
        ResetStatusBar()

        ' Same caption-based toggle as the orders button, with its own caption strings.
        If tspLoadEvents.Text = "Load All Online Ordering Events" Then
            LoadAllEvents()
            tspLoadEvents.Text = "Load Online Ordering Events From Last 48 Hours"
        Else
            LoadEvents48()
            tspLoadEvents.Text = "Load All Online Ordering Events"
        End If
    End Sub

    Private Sub TspExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tspExit.Click
        On Error Resume Next
        Timer1.Stop()
        ' The tray icon is disposed before exit so it does not stay in the notification area.
        NotifyIcon1.Dispose()
        System.Windows.Forms.Application.ExitThread()
        System.Windows.Forms.Application.Exit()
    End Sub

    Private Sub TspClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tspClose.Click
        On Error Resume Next
        ResetStatusBar()
        ' Minimises rather than closes, so the timer keeps polling.
        Me.WindowState = FormWindowState.Minimized
    End Sub

    ''' <summary>
    ''' Without an As clause this returns Object holding ShowDialog's DialogResult. No caller here
    ''' uses it. The prompt is disposed once it closes.
    ''' </summary>
    Private Function ShowTouchPrompt(ByVal message As String, ByVal header As String, ByVal keyboard As Boolean, ByVal b1Text As String, ByVal b2Text As String, ByVal b2Enabled As Boolean, ByVal id As Integer, ByVal TechMsg As Boolean)

        Dim f As New FrmTouchPrompts()
        f.lbl.Text = message
        f.Text = header
        ' Four layouts: TechMsg gives a taller label for longer text, and keyboard=False gives
        ' taller 50-pixel buttons instead of 28-pixel ones.
        If keyboard = True And TechMsg = False Then
            f.Height = 120

            f.lbl.Size = New System.Drawing.Size(326, 42)
            f.cmdOK.Location = New Size(94, 53)
            f.cmdOK.Size = New System.Drawing.Size(75, 28)
            f.cmdCancel.Location = New Size(172, 53)
            f.cmdCancel.Size = New System.Drawing.Size(75, 28)
        ElseIf keyboard = True And TechMsg = True Then
            f.Height = 196

            f.lbl.Size = New System.Drawing.Size(326, 120)
            f.cmdOK.Location = New Size(94, 130)
            f.cmdOK.Size = New System.Drawing.Size(75, 28)
            f.cmdCancel.Location = New Size(172, 130)
            f.cmdCancel.Size = New System.Drawing.Size(75, 28)
        ElseIf keyboard = False And TechMsg = False Then
            f.Height = 140

            f.lbl.Size = New System.Drawing.Size(326, 42)
            f.cmdOK.Location = New Size(94, 53)
            f.cmdOK.Size = New System.Drawing.Size(75, 50)
            f.cmdCancel.Location = New Size(172, 53)
            f.cmdCancel.Size = New System.Drawing.Size(75, 50)
        ElseIf keyboard = False And TechMsg = True Then
            f.Height = 196

            f.lbl.Size = New System.Drawing.Size(326, 100)
            f.cmdOK.Location = New Size(94, 110)
            f.cmdOK.Size = New System.Drawing.Size(75, 50)
            f.cmdCancel.Location = New Size(172, 110)
            f.cmdCancel.Size = New System.Drawing.Size(75, 50)
        End If

        If b2Enabled = False Then
            ' With Cancel hidden, OK moves to 133, midway between the two button positions: (94 +
            ' 172) / 2 = 133.
            f.cmdOK.Left = 133
        End If

        f.cmdOK.Text = b1Text
        f.cmdCancel.Text = b2Text
        f.pID = id
        f.cmdCancel.Visible = b2Enabled
        ShowTouchPrompt = f.ShowDialog()
        f.Dispose()


    End Function

    ''' <summary>
    ''' The timer is stopped during the reload so a slow load cannot overlap the next tick, and it
    ''' is restarted in the Catch so a single failure does not end polling.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        Try
            Me.Cursor = Cursors.WaitCursor
            Timer1.Stop()
            ResetStatusBar()

            LoadOrders48()
            LoadEvents48()

            Timer1.Start()

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            Timer1.Start()
            statusbarlbl.Font = New Font("Arial", 9.0!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
            statusbarlbl.ForeColor = Color.DarkRed
            statusbarlbl.Text = "ERROR: " + ex.Message
            Exit Sub
        End Try

    End Sub

End Class
