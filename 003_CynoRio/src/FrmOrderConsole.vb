' Declares the controls of a DevExpress order console form and the step that opens its data
' access. The form groups two toolstrips, a tab control with pages for online orders, an event log
' and connection status, two XtraGrid grids with their views, server, port, database and interval
' text boxes, a timer, a tray icon, and labels for local and remote connection and store details.
' InitializeDataAccess hands a connection string to ClsSC and stores the connection ClsSC gives
' back in da, so ClsSC must be initialized before that handle is read.
Imports System.Data.SqlClient
Imports System.Web.Script.Serialization
Imports System.Threading
Imports BusinessObjects
Imports System.Web.UI.WebControls.Expressions

Partial Public Class FrmOrderConsole
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Because these fields are declared WithEvents, handlers elsewhere in this partial class can
    ''' bind to them with Handles clauses. Assigning a new control to one of these fields moves
    ''' those handlers to the new instance.
    ''' </summary>
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tspClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents tspExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents OnlineOrders As System.Windows.Forms.TabPage
    Friend WithEvents EventLog As System.Windows.Forms.TabPage
    ''' <summary>
    ''' Each grid control has a matching GridView field (grid with dgv, gridEvents with dgvEvents),
    ''' so code that works with rows and columns reaches them through the view field.
    ''' </summary>
    Friend WithEvents grid As DevExpress.XtraGrid.GridControl
    Friend WithEvents dgv As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents gridEvents As DevExpress.XtraGrid.GridControl
    Friend WithEvents dgvEvents As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents txtCntOrders As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtCntEvents As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents statusbarlbl As System.Windows.Forms.ToolStripStatusLabel
    ''' <summary>
    ''' As a System.Windows.Forms.Timer, Timer1 raises Tick on the UI thread, so its handlers can
    ''' update these labels and grids directly without marshalling.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents tspLoadEvents As System.Windows.Forms.ToolStripButton
    Friend WithEvents tspLoadOrders As System.Windows.Forms.ToolStripButton
    Friend WithEvents txtRecord As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripLabel4 As System.Windows.Forms.ToolStripLabel
    ''' <summary>
    ''' The server, port and database boxes sit on ToolStrip2 beside tspLoadCreds, and their values
    ''' are read as plain text, so any numeric use of the port needs parsing.
    ''' </summary>
    Friend WithEvents txtServer As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripLabel5 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents txtPort As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripLabel6 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents txtDB As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents tspLoadCreds As System.Windows.Forms.ToolStripButton
    Friend WithEvents tspInterval As System.Windows.Forms.ToolStripLabel
    ''' <summary>
    ''' The interval is entered as free text, so any code that turns it into a timer period must
    ''' parse it and decide what to do with empty or non-numeric input.
    ''' </summary>
    Friend WithEvents txtInterval As System.Windows.Forms.ToolStripTextBox
    ''' <summary>
    ''' Unlike the other controls, the tray icon is Private, so only code in this class can reach
    ''' it.
    ''' </summary>
    Private WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents ConectionStatus As System.Windows.Forms.TabPage
    Friend WithEvents lblURL As System.Windows.Forms.Label
    Friend WithEvents lblURLHost As System.Windows.Forms.Label
    Friend WithEvents lblURLPort As System.Windows.Forms.Label
    Friend WithEvents lblURLDB As System.Windows.Forms.Label
    Friend WithEvents lblLastLocalOrderDate As System.Windows.Forms.Label
    Friend WithEvents lblLastLocalOrderNo As System.Windows.Forms.Label
    Friend WithEvents lblLastLocalOrderCheck As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents tspOrderCheck As System.Windows.Forms.ToolStripButton
    Friend WithEvents tspRefresh As System.Windows.Forms.ToolStripButton
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblLocalHost As System.Windows.Forms.Label
    Friend WithEvents lblLocalPort As System.Windows.Forms.Label
    Friend WithEvents lblLocalDB As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblMonitor As System.Windows.Forms.Label
    Friend WithEvents lblLastURLOrderPlaced As System.Windows.Forms.Label
    Friend WithEvents lblLastURLOrderNo As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents lblA1 As System.Windows.Forms.Label
    Friend WithEvents lblBusiness As System.Windows.Forms.Label
    Friend WithEvents lblCity As System.Windows.Forms.Label
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents lblEml As System.Windows.Forms.Label
    Friend WithEvents lblStoreID As System.Windows.Forms.Label
    Friend WithEvents lblRegNo As System.Windows.Forms.Label
    Friend WithEvents lblPhone As System.Windows.Forms.Label
    Friend WithEvents tspSyncInv As System.Windows.Forms.ToolStripButton

    ''' <summary>
    ''' Runs setup and then takes the connection handle into da; an error in setup reaches the
    ''' caller.
    ''' </summary>
    Public Sub InitializeDataAccess(connString As String)
        '-- Initialize the connecction on startup:
        ClsSC.InitializeConnection(connString)
        ' ClsSC.RetrieveConnection is called only after InitializeConnection has returned. If
        ' InitializeConnection throws, this assignment is never reached and da keeps whatever
        ' value it held before.
        da = ClsSC.RetrieveConnection()
    End Sub
End Class
