<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmOrderConsole
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmOrderConsole))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.tspExit = New System.Windows.Forms.ToolStripButton
        Me.tspClose = New System.Windows.Forms.ToolStripButton
        Me.tspOrderCheck = New System.Windows.Forms.ToolStripButton
        Me.tspSyncInv = New System.Windows.Forms.ToolStripButton
        Me.tspRefresh = New System.Windows.Forms.ToolStripButton
        Me.tspLoadOrders = New System.Windows.Forms.ToolStripButton
        Me.tspLoadEvents = New System.Windows.Forms.ToolStripButton
        Me.txtRecord = New System.Windows.Forms.ToolStripTextBox
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip
        Me.ToolStripLabel4 = New System.Windows.Forms.ToolStripLabel
        Me.txtServer = New System.Windows.Forms.ToolStripTextBox
        Me.ToolStripLabel5 = New System.Windows.Forms.ToolStripLabel
        Me.txtPort = New System.Windows.Forms.ToolStripTextBox
        Me.ToolStripLabel6 = New System.Windows.Forms.ToolStripLabel
        Me.txtDB = New System.Windows.Forms.ToolStripTextBox
        Me.tspInterval = New System.Windows.Forms.ToolStripLabel
        Me.txtInterval = New System.Windows.Forms.ToolStripTextBox
        Me.tspLoadCreds = New System.Windows.Forms.ToolStripButton
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.OnlineOrders = New System.Windows.Forms.TabPage
        Me.grid = New DevExpress.XtraGrid.GridControl
        Me.dgv = New DevExpress.XtraGrid.Views.Grid.GridView
        Me.repositoryItemTextEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
        Me.txtCntOrders = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.EventLog = New System.Windows.Forms.TabPage
        Me.gridEvents = New DevExpress.XtraGrid.GridControl
        Me.dgvEvents = New DevExpress.XtraGrid.Views.Grid.GridView
        Me.txtCntEvents = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.ConectionStatus = New System.Windows.Forms.TabPage
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblMonitor = New System.Windows.Forms.Label
        Me.lblURL = New System.Windows.Forms.Label
        Me.lblURLHost = New System.Windows.Forms.Label
        Me.lblURLPort = New System.Windows.Forms.Label
        Me.lblURLDB = New System.Windows.Forms.Label
        Me.lblLastURLOrderNo = New System.Windows.Forms.Label
        Me.lblLastURLOrderPlaced = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblLocalHost = New System.Windows.Forms.Label
        Me.lblLocalPort = New System.Windows.Forms.Label
        Me.lblLocalDB = New System.Windows.Forms.Label
        Me.lblLastLocalOrderCheck = New System.Windows.Forms.Label
        Me.lblLastLocalOrderNo = New System.Windows.Forms.Label
        Me.lblLastLocalOrderDate = New System.Windows.Forms.Label
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.lblBusiness = New System.Windows.Forms.Label
        Me.lblA1 = New System.Windows.Forms.Label
        Me.lblCity = New System.Windows.Forms.Label
        Me.lblPhone = New System.Windows.Forms.Label
        Me.lblEml = New System.Windows.Forms.Label
        Me.lblStoreID = New System.Windows.Forms.Label
        Me.lblVersion = New System.Windows.Forms.Label
        Me.lblRegNo = New System.Windows.Forms.Label
        Me.lblReg = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.statusbarlbl = New System.Windows.Forms.ToolStripStatusLabel
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ToolStrip1.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.OnlineOrders.SuspendLayout()
        CType(Me.grid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.EventLog.SuspendLayout()
        CType(Me.gridEvents, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvEvents, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ConectionStatus.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tspExit, Me.tspClose, Me.tspOrderCheck, Me.tspSyncInv, Me.tspRefresh, Me.tspLoadOrders, Me.tspLoadEvents, Me.txtRecord})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1100, 25)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tspExit
        '
        Me.tspExit.ForeColor = System.Drawing.Color.White
        Me.tspExit.Name = "tspExit"
        Me.tspExit.Text = "Exit"
        '
        'tspClose
        '
        Me.tspClose.ForeColor = System.Drawing.Color.White
        Me.tspClose.Name = "tspClose"
        Me.tspClose.Text = "Close"
        '
        'tspOrderCheck
        '
        Me.tspOrderCheck.ForeColor = System.Drawing.Color.White
        Me.tspOrderCheck.Name = "tspOrderCheck"
        Me.tspOrderCheck.Text = "Check For Online Orders"
        '
        'tspSyncInv
        '
        Me.tspSyncInv.ForeColor = System.Drawing.Color.White
        Me.tspSyncInv.Name = "tspSyncInv"
        Me.tspSyncInv.Text = "Sync Online Inventory"
        '
        'tspRefresh
        '
        Me.tspRefresh.ForeColor = System.Drawing.Color.White
        Me.tspRefresh.Name = "tspRefresh"
        Me.tspRefresh.Text = "Refresh"
        '
        'tspLoadOrders
        '
        Me.tspLoadOrders.ForeColor = System.Drawing.Color.White
        Me.tspLoadOrders.Name = "tspLoadOrders"
        Me.tspLoadOrders.Text = "Load All Online Orders"
        '
        'tspLoadEvents
        '
        Me.tspLoadEvents.ForeColor = System.Drawing.Color.White
        Me.tspLoadEvents.Name = "tspLoadEvents"
        Me.tspLoadEvents.Text = "Load All Online Ordering Events"
        '
        'txtRecord
        '
        Me.txtRecord.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.txtRecord.Name = "txtRecord"
        Me.txtRecord.Size = New System.Drawing.Size(80, 25)
        Me.txtRecord.Control.MinimumSize = New System.Drawing.Size(80, 0)
        '
        'ToolStrip2
        '
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel4, Me.txtServer, Me.ToolStripLabel5, Me.txtPort, Me.ToolStripLabel6, Me.txtDB, Me.tspInterval, Me.txtInterval, Me.tspLoadCreds})
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 25)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(1100, 25)
        Me.ToolStrip2.TabIndex = 1
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'ToolStripLabel4
        '
        Me.ToolStripLabel4.Name = "ToolStripLabel4"
        Me.ToolStripLabel4.Text = "Server"
        '
        'txtServer
        '
        Me.txtServer.Name = "txtServer"
        Me.txtServer.Size = New System.Drawing.Size(140, 25)
        Me.txtServer.Control.MinimumSize = New System.Drawing.Size(140, 0)
        '
        'ToolStripLabel5
        '
        Me.ToolStripLabel5.Name = "ToolStripLabel5"
        Me.ToolStripLabel5.Text = "Port"
        '
        'txtPort
        '
        Me.txtPort.Name = "txtPort"
        Me.txtPort.Size = New System.Drawing.Size(60, 25)
        Me.txtPort.Control.MinimumSize = New System.Drawing.Size(60, 0)
        '
        'ToolStripLabel6
        '
        Me.ToolStripLabel6.Name = "ToolStripLabel6"
        Me.ToolStripLabel6.Text = "Database"
        '
        'txtDB
        '
        Me.txtDB.Name = "txtDB"
        Me.txtDB.Size = New System.Drawing.Size(100, 25)
        Me.txtDB.Control.MinimumSize = New System.Drawing.Size(100, 0)
        '
        'tspInterval
        '
        Me.tspInterval.Name = "tspInterval"
        Me.tspInterval.Text = "Refresh Interval (ms)"
        '
        'txtInterval
        '
        Me.txtInterval.Name = "txtInterval"
        Me.txtInterval.Size = New System.Drawing.Size(70, 25)
        Me.txtInterval.Control.MinimumSize = New System.Drawing.Size(70, 0)
        '
        'tspLoadCreds
        '
        Me.tspLoadCreds.Name = "tspLoadCreds"
        Me.tspLoadCreds.Text = "Save Settings"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.OnlineOrders)
        Me.TabControl1.Controls.Add(Me.EventLog)
        Me.TabControl1.Controls.Add(Me.ConectionStatus)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.TabControl1.Location = New System.Drawing.Point(0, 50)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1100, 488)
        Me.TabControl1.TabIndex = 2
        '
        'OnlineOrders
        '
        Me.OnlineOrders.Controls.Add(Me.grid)
        Me.OnlineOrders.Controls.Add(Me.txtCntOrders)
        Me.OnlineOrders.Controls.Add(Me.Label2)
        Me.OnlineOrders.Location = New System.Drawing.Point(4, 24)
        Me.OnlineOrders.Name = "OnlineOrders"
        Me.OnlineOrders.Size = New System.Drawing.Size(1092, 460)
        Me.OnlineOrders.TabIndex = 0
        Me.OnlineOrders.Text = "Online Orders"
        '
        'grid
        '
        Me.grid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grid.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.grid.Location = New System.Drawing.Point(6, 6)
        Me.grid.MainView = Me.dgv
        Me.grid.Name = "grid"
        Me.grid.Size = New System.Drawing.Size(1080, 418)
        Me.grid.TabIndex = 0
        Me.grid.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.dgv})
        '
        'dgv
        '
        Me.dgv.Appearance.EvenRow.BackColor = System.Drawing.Color.Lavender
        Me.dgv.Appearance.EvenRow.Options.UseBackColor = True
        Me.dgv.Appearance.FocusedRow.BackColor = System.Drawing.Color.RoyalBlue
        Me.dgv.Appearance.FocusedRow.ForeColor = System.Drawing.Color.White
        Me.dgv.Appearance.FocusedRow.Options.UseBackColor = True
        Me.dgv.Appearance.FocusedRow.Options.UseForeColor = True
        Me.dgv.Appearance.HeaderPanel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgv.Appearance.HeaderPanel.Options.UseFont = True
        Me.dgv.Appearance.OddRow.BackColor = System.Drawing.Color.White
        Me.dgv.Appearance.OddRow.Options.UseBackColor = True
        Me.dgv.GridControl = Me.grid
        Me.dgv.GroupPanelText = "Online Orders: Hover Over Column Headers for Advanced Filtering Options"
        Me.dgv.Name = "dgv"
        Me.dgv.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.dgv.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.dgv.OptionsBehavior.Editable = False
        Me.dgv.OptionsBehavior.ReadOnly = True
        Me.dgv.OptionsView.ColumnAutoWidth = False
        Me.dgv.OptionsView.EnableAppearanceEvenRow = True
        Me.dgv.OptionsView.EnableAppearanceOddRow = True
        '
        'repositoryItemTextEdit1
        '
        Me.repositoryItemTextEdit1.Name = "repositoryItemTextEdit1"
        '
        'txtCntOrders
        '
        Me.txtCntOrders.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtCntOrders.BackColor = System.Drawing.Color.Ivory
        Me.txtCntOrders.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCntOrders.Location = New System.Drawing.Point(100, 430)
        Me.txtCntOrders.Name = "txtCntOrders"
        Me.txtCntOrders.ReadOnly = True
        Me.txtCntOrders.Size = New System.Drawing.Size(95, 21)
        Me.txtCntOrders.TabIndex = 2
        Me.txtCntOrders.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 433)
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "No. of Orders"
        '
        'EventLog
        '
        Me.EventLog.Controls.Add(Me.gridEvents)
        Me.EventLog.Controls.Add(Me.txtCntEvents)
        Me.EventLog.Controls.Add(Me.Label1)
        Me.EventLog.Location = New System.Drawing.Point(4, 24)
        Me.EventLog.Name = "EventLog"
        Me.EventLog.Size = New System.Drawing.Size(1092, 460)
        Me.EventLog.TabIndex = 1
        Me.EventLog.Text = "Event Log"
        '
        'gridEvents
        '
        Me.gridEvents.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.gridEvents.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.gridEvents.Location = New System.Drawing.Point(6, 6)
        Me.gridEvents.MainView = Me.dgvEvents
        Me.gridEvents.Name = "gridEvents"
        Me.gridEvents.Size = New System.Drawing.Size(1080, 418)
        Me.gridEvents.TabIndex = 0
        Me.gridEvents.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.dgvEvents})
        '
        'dgvEvents
        '
        Me.dgvEvents.Appearance.EvenRow.BackColor = System.Drawing.Color.Lavender
        Me.dgvEvents.Appearance.EvenRow.Options.UseBackColor = True
        Me.dgvEvents.Appearance.FocusedRow.BackColor = System.Drawing.Color.RoyalBlue
        Me.dgvEvents.Appearance.FocusedRow.ForeColor = System.Drawing.Color.White
        Me.dgvEvents.Appearance.FocusedRow.Options.UseBackColor = True
        Me.dgvEvents.Appearance.FocusedRow.Options.UseForeColor = True
        Me.dgvEvents.Appearance.HeaderPanel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvEvents.Appearance.HeaderPanel.Options.UseFont = True
        Me.dgvEvents.Appearance.OddRow.BackColor = System.Drawing.Color.White
        Me.dgvEvents.Appearance.OddRow.Options.UseBackColor = True
        Me.dgvEvents.GridControl = Me.gridEvents
        Me.dgvEvents.GroupPanelText = "Online Ordering Events: Hover Over Column Headers for Advanced Filtering Options"
        Me.dgvEvents.Name = "dgvEvents"
        Me.dgvEvents.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.dgvEvents.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.dgvEvents.OptionsBehavior.Editable = False
        Me.dgvEvents.OptionsBehavior.ReadOnly = True
        Me.dgvEvents.OptionsView.ColumnAutoWidth = False
        Me.dgvEvents.OptionsView.EnableAppearanceEvenRow = True
        Me.dgvEvents.OptionsView.EnableAppearanceOddRow = True
        '
        'txtCntEvents
        '
        Me.txtCntEvents.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtCntEvents.BackColor = System.Drawing.Color.Ivory
        Me.txtCntEvents.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCntEvents.Location = New System.Drawing.Point(100, 430)
        Me.txtCntEvents.Name = "txtCntEvents"
        Me.txtCntEvents.ReadOnly = True
        Me.txtCntEvents.Size = New System.Drawing.Size(95, 21)
        Me.txtCntEvents.TabIndex = 2
        Me.txtCntEvents.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 433)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "No. of Events"
        '
        'ConectionStatus
        '
        Me.ConectionStatus.Controls.Add(Me.Panel1)
        Me.ConectionStatus.Controls.Add(Me.Panel2)
        Me.ConectionStatus.Controls.Add(Me.Panel3)
        Me.ConectionStatus.Controls.Add(Me.PictureBox1)
        Me.ConectionStatus.Location = New System.Drawing.Point(4, 24)
        Me.ConectionStatus.Name = "ConectionStatus"
        Me.ConectionStatus.Size = New System.Drawing.Size(1092, 460)
        Me.ConectionStatus.TabIndex = 2
        Me.ConectionStatus.Text = "Connection Status"
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.lblMonitor)
        Me.Panel1.Controls.Add(Me.lblURL)
        Me.Panel1.Controls.Add(Me.lblURLHost)
        Me.Panel1.Controls.Add(Me.lblURLPort)
        Me.Panel1.Controls.Add(Me.lblURLDB)
        Me.Panel1.Controls.Add(Me.lblLastURLOrderNo)
        Me.Panel1.Controls.Add(Me.lblLastURLOrderPlaced)
        Me.Panel1.Location = New System.Drawing.Point(10, 10)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(350, 200)
        Me.Panel1.TabIndex = 0
        '
        'lblMonitor
        '
        Me.lblMonitor.AutoSize = True
        Me.lblMonitor.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMonitor.Location = New System.Drawing.Point(8, 8)
        Me.lblMonitor.Name = "lblMonitor"
        Me.lblMonitor.Text = "Online Store"
        '
        'lblURL
        '
        Me.lblURL.AutoSize = True
        Me.lblURL.ForeColor = System.Drawing.Color.Blue
        Me.lblURL.Location = New System.Drawing.Point(8, 34)
        Me.lblURL.Name = "lblURL"
        Me.lblURL.Text = "URL:"
        '
        'lblURLHost
        '
        Me.lblURLHost.AutoSize = True
        Me.lblURLHost.Location = New System.Drawing.Point(8, 58)
        Me.lblURLHost.Name = "lblURLHost"
        Me.lblURLHost.Text = "Host:"
        '
        'lblURLPort
        '
        Me.lblURLPort.AutoSize = True
        Me.lblURLPort.Location = New System.Drawing.Point(8, 82)
        Me.lblURLPort.Name = "lblURLPort"
        Me.lblURLPort.Text = "Port:"
        '
        'lblURLDB
        '
        Me.lblURLDB.AutoSize = True
        Me.lblURLDB.Location = New System.Drawing.Point(8, 106)
        Me.lblURLDB.Name = "lblURLDB"
        Me.lblURLDB.Text = "Database:"
        '
        'lblLastURLOrderNo
        '
        Me.lblLastURLOrderNo.AutoSize = True
        Me.lblLastURLOrderNo.ForeColor = System.Drawing.Color.Blue
        Me.lblLastURLOrderNo.Location = New System.Drawing.Point(8, 140)
        Me.lblLastURLOrderNo.Name = "lblLastURLOrderNo"
        Me.lblLastURLOrderNo.Text = "Last Online Order No. Processed:"
        '
        'lblLastURLOrderPlaced
        '
        Me.lblLastURLOrderPlaced.AutoSize = True
        Me.lblLastURLOrderPlaced.ForeColor = System.Drawing.Color.Blue
        Me.lblLastURLOrderPlaced.Location = New System.Drawing.Point(8, 164)
        Me.lblLastURLOrderPlaced.Name = "lblLastURLOrderPlaced"
        Me.lblLastURLOrderPlaced.Text = "Last Online Order Placed:"
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.lblLocalHost)
        Me.Panel2.Controls.Add(Me.lblLocalPort)
        Me.Panel2.Controls.Add(Me.lblLocalDB)
        Me.Panel2.Controls.Add(Me.lblLastLocalOrderCheck)
        Me.Panel2.Controls.Add(Me.lblLastLocalOrderNo)
        Me.Panel2.Controls.Add(Me.lblLastLocalOrderDate)
        Me.Panel2.Location = New System.Drawing.Point(370, 10)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(350, 200)
        Me.Panel2.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(8, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Local Database"
        '
        'lblLocalHost
        '
        Me.lblLocalHost.AutoSize = True
        Me.lblLocalHost.Location = New System.Drawing.Point(8, 34)
        Me.lblLocalHost.Name = "lblLocalHost"
        Me.lblLocalHost.Text = "Host:"
        '
        'lblLocalPort
        '
        Me.lblLocalPort.AutoSize = True
        Me.lblLocalPort.Location = New System.Drawing.Point(8, 58)
        Me.lblLocalPort.Name = "lblLocalPort"
        Me.lblLocalPort.Text = "Port:"
        '
        'lblLocalDB
        '
        Me.lblLocalDB.AutoSize = True
        Me.lblLocalDB.Location = New System.Drawing.Point(8, 82)
        Me.lblLocalDB.Name = "lblLocalDB"
        Me.lblLocalDB.Text = "Database:"
        '
        'lblLastLocalOrderCheck
        '
        Me.lblLastLocalOrderCheck.AutoSize = True
        Me.lblLastLocalOrderCheck.ForeColor = System.Drawing.Color.Green
        Me.lblLastLocalOrderCheck.Location = New System.Drawing.Point(8, 116)
        Me.lblLastLocalOrderCheck.Name = "lblLastLocalOrderCheck"
        Me.lblLastLocalOrderCheck.Text = "Last Order Check:"
        '
        'lblLastLocalOrderNo
        '
        Me.lblLastLocalOrderNo.AutoSize = True
        Me.lblLastLocalOrderNo.ForeColor = System.Drawing.Color.Green
        Me.lblLastLocalOrderNo.Location = New System.Drawing.Point(8, 140)
        Me.lblLastLocalOrderNo.Name = "lblLastLocalOrderNo"
        Me.lblLastLocalOrderNo.Text = "Last In Store Order Number Assigned:"
        '
        'lblLastLocalOrderDate
        '
        Me.lblLastLocalOrderDate.AutoSize = True
        Me.lblLastLocalOrderDate.ForeColor = System.Drawing.Color.Green
        Me.lblLastLocalOrderDate.Location = New System.Drawing.Point(8, 164)
        Me.lblLastLocalOrderDate.Name = "lblLastLocalOrderDate"
        Me.lblLastLocalOrderDate.Text = "Last Online Order Received:"
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.lblBusiness)
        Me.Panel3.Controls.Add(Me.lblA1)
        Me.Panel3.Controls.Add(Me.lblCity)
        Me.Panel3.Controls.Add(Me.lblPhone)
        Me.Panel3.Controls.Add(Me.lblEml)
        Me.Panel3.Controls.Add(Me.lblStoreID)
        Me.Panel3.Controls.Add(Me.lblVersion)
        Me.Panel3.Controls.Add(Me.lblRegNo)
        Me.Panel3.Controls.Add(Me.lblReg)
        Me.Panel3.Location = New System.Drawing.Point(10, 220)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(710, 230)
        Me.Panel3.TabIndex = 2
        '
        'lblBusiness
        '
        Me.lblBusiness.AutoSize = True
        Me.lblBusiness.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBusiness.Location = New System.Drawing.Point(8, 8)
        Me.lblBusiness.Name = "lblBusiness"
        Me.lblBusiness.Text = "Business:"
        '
        'lblA1
        '
        Me.lblA1.AutoSize = True
        Me.lblA1.Location = New System.Drawing.Point(8, 32)
        Me.lblA1.Name = "lblA1"
        '
        'lblCity
        '
        Me.lblCity.AutoSize = True
        Me.lblCity.Location = New System.Drawing.Point(8, 56)
        Me.lblCity.Name = "lblCity"
        '
        'lblPhone
        '
        Me.lblPhone.AutoSize = True
        Me.lblPhone.Location = New System.Drawing.Point(8, 80)
        Me.lblPhone.Name = "lblPhone"
        Me.lblPhone.Text = "Phone:"
        '
        'lblEml
        '
        Me.lblEml.AutoSize = True
        Me.lblEml.Location = New System.Drawing.Point(8, 104)
        Me.lblEml.Name = "lblEml"
        '
        'lblStoreID
        '
        Me.lblStoreID.AutoSize = True
        Me.lblStoreID.Location = New System.Drawing.Point(8, 128)
        Me.lblStoreID.Name = "lblStoreID"
        Me.lblStoreID.Text = "Store ID:"
        '
        'lblVersion
        '
        Me.lblVersion.AutoSize = True
        Me.lblVersion.Location = New System.Drawing.Point(8, 152)
        Me.lblVersion.Name = "lblVersion"
        '
        'lblRegNo
        '
        Me.lblRegNo.AutoSize = True
        Me.lblRegNo.Location = New System.Drawing.Point(8, 176)
        Me.lblRegNo.Name = "lblRegNo"
        Me.lblRegNo.Text = "Registration ID:"
        '
        'lblReg
        '
        Me.lblReg.AutoSize = True
        Me.lblReg.Location = New System.Drawing.Point(8, 200)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Text = "Registered User Since:"
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(730, 10)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(350, 200)
        Me.PictureBox1.TabIndex = 3
        Me.PictureBox1.TabStop = False
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.statusbarlbl})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 538)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1100, 22)
        Me.StatusStrip1.TabIndex = 3
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'statusbarlbl
        '
        Me.statusbarlbl.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.statusbarlbl.Name = "statusbarlbl"
        Me.statusbarlbl.Text = "ElroNix SecurePay: Online Ordering Console"
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "ElroNix SecurePay"
        '
        'FrmOrderConsole
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1100, 560)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.ToolStrip2)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Name = "FrmOrderConsole"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ElroNix SecurePay: Online Ordering Console"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.OnlineOrders.ResumeLayout(False)
        Me.OnlineOrders.PerformLayout()
        CType(Me.grid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.EventLog.ResumeLayout(False)
        Me.EventLog.PerformLayout()
        CType(Me.gridEvents, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvEvents, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ConectionStatus.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
