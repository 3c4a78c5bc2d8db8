' Shows the line items of one order in a grid and gives a helper that builds a modal touch-style
' prompt. The connection string, order number and data access object are public fields that must
' be set before the form loads, because the load handler uses them straight away. Loading first
' tests the connection and then fetches a dataset through the business layer. It rebinds the grid,
' renames and formats columns, and shows the row count. Failures go to the status bar rather than
' being thrown. The count is refreshed whenever a column filter changes.
Imports BusinessObjects
Public Class FrmOrderDetails
    ''' <summary>
    ''' Handed to ClsOrderDetails on each load to fetch the order lines.
    ''' </summary>
    Public myconnstring As String
    ''' <summary>
    ''' Order whose lines are fetched; defaults to 0 if never set.
    ''' </summary>
    Public ordno As Integer = 0
    ''' <summary>
    ''' If left as Nothing, the TestConnection call throws and the outer handler reports a
    ''' connection failure.
    ''' </summary>
    Public da As DataLayer.DataAccess
    Private Sub TspExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tspExit.Click
        Me.Close()
    End Sub

    Private Sub FrmOrderDetails_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Nested Try blocks let the status bar tell a failed connection apart from a failed
            ' data load.
            da.TestConnection()
            Try
                Cursor = Cursors.WaitCursor
                Dim myTransDetails As New ClsOrderDetails(myconnstring)
                Dim ds As DataSet = myTransDetails.GetDataSetRTS(ordno)
                ' Unbinding and clearing columns before rebinding lets the view rebuild its
                ' columns from this table, so the lookups by name below find them. A missing name
                ' returns Nothing, throws, and shows the load-failure message.
                grid.DataSource = Nothing
                dgv.Columns.Clear()
                grid.DataSource = ds.Tables(0)
                dgv.Columns("QTYShipped").Caption = "QTY"
                dgv.Columns("OrigPrice").Caption = "Original Price"
                dgv.Columns("ListPrice").Caption = "List Price"
                dgv.Columns("DiscPercent").Caption = "Discount %"
                dgv.Columns("Del").Caption = "Item Deleted From order"
                dgv.Columns("EACDel").Caption = "Deleted By"
                dgv.Columns("CancelledBy").Caption = "Cancelled By"

                ' Numeric columns are right-aligned; "n0" shows a quantity of 1234 as "1,234", and
                ' "n2" shows a price of 12.5 as "12.50", with separators following the current
                ' culture.
                dgv.Columns("QTYShipped").AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
                dgv.Columns("QTYShipped").AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
                dgv.Columns("QTYShipped").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                dgv.Columns("QTYShipped").DisplayFormat.FormatString = "n0"
                dgv.Columns("Price").AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
                dgv.Columns("Price").AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
                dgv.Columns("Price").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                dgv.Columns("Price").DisplayFormat.FormatString = "n2"
                dgv.Columns("OrigPrice").AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
                dgv.Columns("OrigPrice").AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
                dgv.Columns("OrigPrice").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                dgv.Columns("OrigPrice").DisplayFormat.FormatString = "n2"
                dgv.Columns("ListPrice").AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
                dgv.Columns("ListPrice").AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
                dgv.Columns("ListPrice").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                dgv.Columns("ListPrice").DisplayFormat.FormatString = "n2"

                txtCnt.Text = dgv.RowCount.ToString("n0")
                dgv.BestFitColumns()
                ' There is no Finally, so the cursor is reset here and again in each Catch.
                Cursor = Cursors.Default
            Catch ex As Exception
                Cursor = Cursors.Default
                statusbarlbl.Text = "ElroNix SecurePay: Unable to Load Order Details"
            End Try
        Catch ex As Exception
            Cursor = Cursors.Default
            statusbarlbl.Text = "ElroNix SecurePay: Unable to Establish Connection to Server"
        End Try
    End Sub

    Public Sub ColumnFilterChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgv.ColumnFilterChanged
        Try
            ' RowCount counts only rows that pass the filter, so 40 rows filtered down to 7 shows
            ' "7"; any error is swallowed and the old count stays.
            txtCnt.Text = dgv.RowCount.ToString("n0")
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Keyboard mode gives 28-high buttons and the other mode 50-high; a technical message gets a
    ''' taller label with the buttons pushed below it. The prompt is disposed once it closes.
    ''' </summary>
    Public Function ShowTouchPrompt(ByVal message As String, ByVal header As String, ByVal keyboard As Boolean, ByVal b1Text As String, ByVal b2Text As String, ByVal b2Enabled As Boolean, ByVal id As Integer, ByVal TechMsg As Boolean) As Object
        Dim Prompt As New FrmTouchPrompts
        Prompt.lbl.Text = message
        Prompt.Text = header

        ' The four branches cover every keyboard/TechMsg pair, and each places the buttons 10–11
        ' px below the label's height: 42 → 53, 120 → 130, 100 → 110.
        If keyboard = True And TechMsg = False Then
            Prompt.Height = 120
            Prompt.lbl.Size = New System.Drawing.Size(326, 42)
            Prompt.cmdOK.Location = New System.Drawing.Size(94, 53)
            Prompt.cmdOK.Size = New System.Drawing.Size(75, 28)
            Prompt.cmdCancel.Location = New System.Drawing.Size(172, 53)
            Prompt.cmdCancel.Size = New System.Drawing.Size(75, 28)
        ElseIf keyboard = True And TechMsg = True Then
            Prompt.Height = 196
            Prompt.lbl.Size = New System.Drawing.Size(326, 120)
            Prompt.cmdOK.Location = New System.Drawing.Size(94, 130)
            Prompt.cmdOK.Size = New System.Drawing.Size(75, 28)
            Prompt.cmdCancel.Location = New System.Drawing.Size(172, 130)
            Prompt.cmdCancel.Size = New System.Drawing.Size(75, 28)
        ElseIf keyboard = False And TechMsg = False Then
            Prompt.Height = 140
            Prompt.lbl.Size = New System.Drawing.Size(326, 42)
            Prompt.cmdOK.Location = New System.Drawing.Size(94, 53)
            Prompt.cmdOK.Size = New System.Drawing.Size(75, 50)
            Prompt.cmdCancel.Location = New System.Drawing.Size(172, 53)
            Prompt.cmdCancel.Size = New System.Drawing.Size(75, 50)
        ElseIf keyboard = False And TechMsg = True Then
            Prompt.Height = 196
            Prompt.lbl.Size = New System.Drawing.Size(326, 100)
            Prompt.cmdOK.Location = New System.Drawing.Size(94, 110)
            Prompt.cmdOK.Size = New System.Drawing.Size(75, 50)
            Prompt.cmdCancel.Location = New System.Drawing.Size(172, 110)
            Prompt.cmdCancel.Size = New System.Drawing.Size(75, 50)
        End If
        ' With Cancel hidden, OK moves to left 133, the midpoint of the two usual button positions
        ' 94 and 172.
        If b2Enabled = False Then Prompt.cmdOK.Left = 133
        Prompt.cmdOK.Text = b1Text
        Prompt.cmdCancel.Text = b2Text
        Prompt.pID = id
        Prompt.cmdCancel.Visible = b2Enabled
        ' ShowDialog blocks until the prompt closes, and its DialogResult is returned boxed as
        ' Object.
        ShowTouchPrompt = Prompt.ShowDialog
        Prompt.Dispose()
    End Function
End Class
