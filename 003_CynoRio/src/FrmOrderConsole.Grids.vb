' Fills the form's two DevExpress grids, one with orders and one with event log rows, and opens a
' details form for a chosen order. Each list has two loaders: one calls a business method ending
' in 48 and the other one ending in All. Each loader tests the connection held in da, builds a
' business object from myConnString and binds the first table of the returned DataSet. It then
' relabels, aligns and formats the columns the grid generated from that table, shows the row count
' and fits the column widths. Both order loaders reuse the repositoryItemTextEdit1 field for the
' phone column, and every method reports failures in statusbarlbl instead of throwing.
Imports DevExpress.XtraEditors

Partial Public Class FrmOrderConsole
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Shared by LoadOrders48 and LoadAllOrders as the Phone column's editor, so the mask settings
    ''' below are written onto the same object on every load.
    ''' </summary>
    Dim repositoryItemTextEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit

    ''' <summary>
    ''' Loads orders through GetOLOrders48 into grid/dgv; apart from the query it is line for line
    ''' the same as LoadAllOrders, so a column change must be made in both.
    ''' </summary>
    Private Sub LoadOrders48()
        'Tech: Subroutine passes a ds to datasource of grid control. 
        Try
            ' Runs outside the inner Try, so a failed connection test lands in the outer Catch
            ' before the wait cursor is shown or the grid is touched.
            da.TestConnection()
            ' The inner Try covers the query, the binding and all column formatting; its Catch and
            ' the outer Catch write the same message style here.
            Try
                Cursor = Cursors.WaitCursor
                Dim cls As New BusinessObjects.ClsOrders(myConnString)
                ' Only Tables(0) is used below; if the DataSet has no table, the index fails and
                ' the inner Catch reports it.
                Dim ds As DataSet = cls.GetOLOrders48()

                ' The data source is cleared and the columns removed before rebinding, so the view
                ' builds a fresh set of columns from the new table instead of keeping columns from
                ' the previous load.
                grid.DataSource = Nothing
                dgv.Columns.Clear()
                grid.DataSource = ds.Tables(0)
                ' Every lookup below is by field name, so it relies on the columns the view
                ' created from the table; if the query returns no column with one of these names,
                ' that line fails and the rest of the formatting is skipped, though the grid stays
                ' bound.
                dgv.Columns("OrderNo").Caption = "Order No."
                dgv.Columns("OnlineID").Caption = "Online Order ID"
                dgv.Columns("OrderType").Caption = "Type"
                dgv.Columns("DateOrig").Caption = "Placed by Customer"
                dgv.Columns("OrderDate").Caption = "Received by Store"
                dgv.Columns("CustNo").Caption = "Customer No."
                dgv.Columns("CompanyName").Caption = "Company"
                dgv.Columns("Firstname").Caption = "First Name"
                dgv.Columns("Lastname").Caption = "Last Name"
                dgv.Columns("A1").Caption = "Address 1"
                dgv.Columns("A2").Caption = "Address 2"
                dgv.Columns("DeliveryFee").Caption = "Delivery Fee"
                dgv.Columns("CancelledBy").Caption = "Cancelled By"
                dgv.Columns("OOA").Caption = "Acknowledged In Store"
                dgv.Columns("OOADate").Caption = "Date Acknowledged"
                dgv.Columns("DAD").Caption = "Debit at Door"
                dgv.Columns("OnlineTip").Caption = "Online Tip"
                dgv.Columns("OrderNote").Caption = "Note"
                dgv.Columns("SReadNo").Caption = "SRead No."
                dgv.Columns("OrderNo").AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
                dgv.Columns("OrderNo").AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
                dgv.Columns("OnlineID").AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
                dgv.Columns("OnlineID").AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
                ' The format string shows a value of 14:05 as "02:05 PM" after a two-digit day,
                ' short month name and four-digit year; the month name follows the current
                ' culture.
                dgv.Columns("OrderDate").DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                dgv.Columns("OrderDate").DisplayFormat.FormatString = "dd-MMM-yyyy hh:mm tt"
                dgv.Columns("OrderDate").AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
                dgv.Columns("OrderDate").AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
                dgv.Columns("DateOrig").DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                dgv.Columns("DateOrig").DisplayFormat.FormatString = "dd-MMM-yyyy hh:mm tt"
                dgv.Columns("DateOrig").AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
                dgv.Columns("DateOrig").AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
                dgv.Columns("CustNo").AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
                dgv.Columns("CustNo").AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
                ' The editor is attached first and configured after; both statements act on the
                ' same field object, so the column picks up the mask either way.
                dgv.Columns("Phone").ColumnEdit = repositoryItemTextEdit1
                repositoryItemTextEdit1.Mask.EditMask = "(000) 000-0000"
                repositoryItemTextEdit1.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Simple
                ' With UseMaskAsDisplayFormat set, the mask also formats cells that are not being
                ' edited, so a stored 4165551234 displays as (416) 555-1234.
                repositoryItemTextEdit1.Mask.UseMaskAsDisplayFormat = True
                repositoryItemTextEdit1.Name = "repositoryItemTextEdit1"
                dgv.Columns("DeliveryFee").AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
                dgv.Columns("DeliveryFee").AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
                dgv.Columns("DAD").AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
                dgv.Columns("DAD").AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
                dgv.Columns("OnlineTip").AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
                dgv.Columns("OnlineTip").AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
                dgv.Columns("SReadNo").AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
                dgv.Columns("SReadNo").AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center

                ' Read right after binding, so it counts the rows the view holds for the new
                ' table; the "n0" format adds group separators and no decimals, e.g. 1234 becomes
                ' "1,234" under an English culture.
                txtCntOrders.Text = dgv.RowCount.ToString("n0")
                ' Called after the captions are set, so the fitted widths take the new header text
                ' into account.
                dgv.BestFitColumns()

                ' The cursor is reset on the success path and in both Catch blocks, because a
                ' failure at any step would otherwise leave the wait cursor showing.
                Cursor = Cursors.Default
            Catch ex As Exception
                Cursor = Cursors.Default
                ' The status label is set to bold dark red only when an error occurs, and nothing
                ' here sets it back.
                statusbarlbl.Font = New Font("Arial", 9, FontStyle.Bold, GraphicsUnit.Point, System.Convert.ToByte(0))
                statusbarlbl.ForeColor = Color.DarkRed
                statusbarlbl.Text = "ERROR: " & ex.Message
            End Try
        Catch ex As Exception
            ' Reached when TestConnection fails; the cursor reset covers the case where it was
            ' never changed.
            Cursor = Cursors.Default
            statusbarlbl.Font = New Font("Arial", 9, FontStyle.Bold, GraphicsUnit.Point, System.Convert.ToByte(0))
            statusbarlbl.ForeColor = Color.DarkRed
            statusbarlbl.Text = "ERROR: " & ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Same steps and column layout as LoadOrders48, but the rows come from GetOLOrdersAll.
    ''' </summary>
    Private Sub LoadAllOrders()
        'Tech: Subroutine passes a ds to datasource of grid control. 
        Try
            da.TestConnection()
            Try
                Cursor = Cursors.WaitCursor
                Dim cls As New BusinessObjects.ClsOrders(myConnString)
                ' GetOLOrdersAll must return the same column names as GetOLOrders48, because the
                ' formatting below looks up each of those names.
                Dim ds As DataSet = cls.GetOLOrdersAll()

                grid.DataSource = Nothing
                dgv.Columns.Clear()
                grid.DataSource = ds.Tables(0)
                dgv.Columns("OrderNo").Caption = "Order No."
                dgv.Columns("OnlineID").Caption = "Online Order ID"
                dgv.Columns("OrderType").Caption = "Type"
                dgv.Columns("DateOrig").Caption = "Placed by Customer"
                dgv.Columns("OrderDate").Caption = "Received by Store"
                dgv.Columns("CustNo").Caption = "Customer No."
                dgv.Columns("CompanyName").Caption = "Company"
                dgv.Columns("Firstname").Caption = "First Name"
                dgv.Columns("Lastname").Caption = "Last Name"
                dgv.Columns("A1").Caption = "Address 1"
                dgv.Columns("A2").Caption = "Address 2"
                dgv.Columns("DeliveryFee").Caption = "Delivery Fee"
                dgv.Columns("CancelledBy").Caption = "Cancelled By"
                dgv.Columns("OOA").Caption = "Acknowledged In Store"
                dgv.Columns("OOADate").Caption = "Date Acknowledged"
                dgv.Columns("DAD").Caption = "Debit at Door"
                dgv.Columns("OnlineTip").Caption = "Online Tip"
                dgv.Columns("OrderNote").Caption = "Note"
                dgv.Columns("SReadNo").Caption = "SRead No."
                dgv.Columns("OrderNo").AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
                dgv.Columns("OrderNo").AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
                dgv.Columns("OnlineID").AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
                dgv.Columns("OnlineID").AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
                dgv.Columns("OrderDate").DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                dgv.Columns("OrderDate").DisplayFormat.FormatString = "dd-MMM-yyyy hh:mm tt"
                dgv.Columns("OrderDate").AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
                dgv.Columns("OrderDate").AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
                dgv.Columns("DateOrig").DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                dgv.Columns("DateOrig").DisplayFormat.FormatString = "dd-MMM-yyyy hh:mm tt"
                dgv.Columns("DateOrig").AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
                dgv.Columns("DateOrig").AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
                dgv.Columns("CustNo").AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
                dgv.Columns("CustNo").AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
                dgv.Columns("Phone").ColumnEdit = repositoryItemTextEdit1
                repositoryItemTextEdit1.Mask.EditMask = "(000) 000-0000"
                repositoryItemTextEdit1.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Simple
                repositoryItemTextEdit1.Mask.UseMaskAsDisplayFormat = True
                repositoryItemTextEdit1.Name = "repositoryItemTextEdit1"
                dgv.Columns("DeliveryFee").AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
                dgv.Columns("DeliveryFee").AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
                dgv.Columns("DAD").AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
                dgv.Columns("DAD").AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
                dgv.Columns("OnlineTip").AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
                dgv.Columns("OnlineTip").AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
                dgv.Columns("SReadNo").AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
                dgv.Columns("SReadNo").AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center

                txtCntOrders.Text = dgv.RowCount.ToString("n0")
                dgv.BestFitColumns()

                Cursor = Cursors.Default
            Catch ex As Exception
                Cursor = Cursors.Default
                statusbarlbl.Font = New Font("Arial", 9, FontStyle.Bold, GraphicsUnit.Point, System.Convert.ToByte(0))
                statusbarlbl.ForeColor = Color.DarkRed
                statusbarlbl.Text = "ERROR: " & ex.Message
            End Try
        Catch ex As Exception
            Cursor = Cursors.Default
            statusbarlbl.Font = New Font("Arial", 9, FontStyle.Bold, GraphicsUnit.Point, System.Convert.ToByte(0))
            statusbarlbl.ForeColor = Color.DarkRed
            statusbarlbl.Text = "ERROR: " & ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Opens FrmOrderDetails for the order number typed or placed in txtRecord, passing on this
    ''' form's connection string and da.
    ''' </summary>
    Private Sub RecallOrderDetails()
        Try
            Cursor = Cursors.WaitCursor
            ' The text is converted to Integer implicitly, so empty or non-numeric text throws
            ' here and ends in the Catch below with the error text in the status bar.
            Dim OrdNo As Integer = txtRecord.Text
            ' The details form is created before the zero check, but it is shown only if the check
            ' passes.
            Dim f As New FrmOrderDetails
            ' Compares the text with 0 numerically, so "0" and "00" both make the method return
            ' without opening a form.
            If txtRecord.Text = 0 Then
                Cursor = Cursors.Default
                Exit Sub
            End If
            ' All three values are assigned before Show, so the details form has its connection
            ' string, da and order number in place before it is displayed.
            f.myconnstring = myConnString
            f.da = da
            f.ordno = OrdNo
            f.Show()
            Cursor = Cursors.Default
        Catch ex As Exception
            Cursor = Cursors.Default
            ' Unlike the loaders, this Catch leaves the status label's font and color as they
            ' were.
            statusbarlbl.Text = "ERROR: " & ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Loads event rows for the "SecurePay" module through GetEventsByModule48 into
    ''' gridEvents/dgvEvents. It differs from LoadAllEvents in the failure messages, the seconds in
    ''' the date format and the hidden StoreID column.
    ''' </summary>
    Private Sub LoadEvents48()
        'Tech: Subroutine passes a ds to datasource of grid control. 
        Try
            da.TestConnection()
            Try
                Cursor = Cursors.WaitCursor
                Dim cls As New BusinessObjects.ClsEvent(myConnString)
                ' The module name is passed as a literal, so both event loaders query the same
                ' module.
                Dim ds As DataSet = cls.GetEventsByModule48("SecurePay")

                gridEvents.DataSource = Nothing
                dgvEvents.Columns.Clear()
                gridEvents.DataSource = ds.Tables(0)
                ' InvoiceNo, UserOver, SReadNo and, further down, StoreID stay in the bound table
                ' but are hidden from the view.
                dgvEvents.Columns("InvoiceNo").Visible = False
                dgvEvents.Columns("UserOver").Visible = False
                dgvEvents.Columns("SReadNo").Visible = False
                dgvEvents.Columns("AutoID").Caption = "Event No."
                dgvEvents.Columns("AutoID").AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
                dgvEvents.Columns("AutoID").AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
                dgvEvents.Columns("Datetime").Caption = "Date"
                dgvEvents.Columns("UserInit").Caption = "User"
                dgvEvents.Columns("EventType").Caption = "Event Type"
                dgvEvents.Columns("Datetime").DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                ' This format includes seconds after a space, so 14:05:09 shows as "02:05 09 PM".
                dgvEvents.Columns("Datetime").DisplayFormat.FormatString = "dd-MMM-yyyy hh:mm ss tt"
                ' Only this loader hides StoreID; LoadAllEvents leaves it visible.
                dgvEvents.Columns("StoreID").Visible = False
                txtCntEvents.Text = dgvEvents.RowCount.ToString("n0")
                dgvEvents.BestFitColumns()

                Cursor = Cursors.Default
            Catch ex As Exception
                Cursor = Cursors.Default
                statusbarlbl.Font = New Font("Arial", 9, FontStyle.Bold, GraphicsUnit.Point, System.Convert.ToByte(0))
                statusbarlbl.ForeColor = Color.DarkRed
                ' The inner Catch shows a fixed message and drops ex.Message, so the actual cause
                ' of the failure is not displayed.
                statusbarlbl.Text = "Unable To Load Online Ordering Event Logs"
            End Try
        Catch ex As Exception
            Cursor = Cursors.Default
            statusbarlbl.Font = New Font("Arial", 9, FontStyle.Bold, GraphicsUnit.Point, System.Convert.ToByte(0))
            statusbarlbl.ForeColor = Color.DarkRed
            ' The outer Catch wraps only TestConnection and client-side setup, so this message
            ' indicates a failed connection check rather than a failed query.
            statusbarlbl.Text = "Unable To Establish Connection to ElroNix Server"
        End Try
    End Sub

    ''' <summary>
    ''' Same binding steps as LoadEvents48, but it reads all rows through GetEventsByModuleAll and
    ''' shows ex.Message on failure.
    ''' </summary>
    Private Sub LoadAllEvents()
        'Tech: Subroutine passes a ds to datasource of grid control. 
        Try
            da.TestConnection()
            Try
                Cursor = Cursors.WaitCursor
                Dim cls As New BusinessObjects.ClsEvent(myConnString)
                ' The returned table must contain every column named below; a missing name stops
                ' the formatting at that line and sends control to the inner Catch.
                Dim ds As DataSet = cls.GetEventsByModuleAll("SecurePay")

                gridEvents.DataSource = Nothing
                dgvEvents.Columns.Clear()
                gridEvents.DataSource = ds.Tables(0)
                dgvEvents.Columns("InvoiceNo").Visible = False
                dgvEvents.Columns("UserOver").Visible = False
                dgvEvents.Columns("SReadNo").Visible = False
                dgvEvents.Columns("AutoID").Caption = "Event No."
                dgvEvents.Columns("AutoID").AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
                dgvEvents.Columns("AutoID").AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
                dgvEvents.Columns("Datetime").Caption = "Date"
                dgvEvents.Columns("UserInit").Caption = "User"
                dgvEvents.Columns("EventType").Caption = "Event Type"
                dgvEvents.Columns("Datetime").DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                ' This format has no seconds, so 14:05:09 shows as "02:05 PM" in this view.
                dgvEvents.Columns("Datetime").DisplayFormat.FormatString = "dd-MMM-yyyy hh:mm tt"
                ' The count goes to txtCntEvents, the event counterpart of txtCntOrders, and uses
                ' the same "n0" grouping.
                txtCntEvents.Text = dgvEvents.RowCount.ToString("n0")
                dgvEvents.BestFitColumns()

                Cursor = Cursors.Default
            Catch ex As Exception
                Cursor = Cursors.Default
                statusbarlbl.Font = New Font("Arial", 9, FontStyle.Bold, GraphicsUnit.Point, System.Convert.ToByte(0))
                statusbarlbl.ForeColor = Color.DarkRed
                statusbarlbl.Text = "ERROR: " & ex.Message
            End Try
        Catch ex As Exception
            Cursor = Cursors.Default
            statusbarlbl.Font = New Font("Arial", 9, FontStyle.Bold, GraphicsUnit.Point, System.Convert.ToByte(0))
            statusbarlbl.ForeColor = Color.DarkRed
            statusbarlbl.Text = "ERROR: " & ex.Message
        End Try
    End Sub

End Class
