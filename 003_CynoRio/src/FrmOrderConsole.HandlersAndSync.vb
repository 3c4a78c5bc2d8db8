' Handles the order console's user events and pushes local stock changes to the online store.
' Order-check and download logging each test the connection, write an event row and then refresh
' the last-check labels, and outer failures are reported in the status bar. SyncInventory reads
' the unsynced rows and fetches each product with GetOnlineProduct. It adds the row's QTY to the
' product's online stock, sends the total with SendHTTPRequest, and then marks the sent rows as
' synced locally. tspSyncInv_Click runs that sync and shows the result in the same status bar that
' the Enter handlers and ResetStatusBar rewrite.
Imports System.Data.SqlClient
Imports BusinessObjects
Imports DataLayer
Imports System.Net

Partial Public Class FrmOrderConsole
    Inherits DevExpress.XtraEditors.XtraForm


    ''' <summary>
    ''' The mnul argument picks the event text: True logs a successful manual check, and False logs
    ''' an automatic one. Since it is an Object, the If converts it to Boolean.
    ''' </summary>
    Private Sub InsertOrderCheck(ByVal mnul As Object)
        Try
            Me.Cursor = Cursors.WaitCursor
            ' A failure in da.TestConnection reaches the outer handler, which shows its message in
            ' the status bar. A failure inside the inner block only restores the cursor.
            da.TestConnection()
            Try
                If mnul Then
                    Evnt.Insert("RTS", "RTS", "Order Check", "SecurePay", "Successful Online Order Check: Manual", cmpName, "", 0, 0)
                Else
                    Evnt.Insert("RTS", "RTS", "Application", "SecurePay", "Online Order Check", cmpName, "", 0, 0)
                End If

                ' This runs only when the insert did not throw.
                GetLastOCheck()

                Me.Cursor = Cursors.Default

            Catch ex As Exception
                Me.Cursor = Cursors.Default
            End Try
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            statusbarlbl.Font = New Font("Arial", 9, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
            statusbarlbl.ForeColor = Color.DarkRed
            statusbarlbl.Text = "ERROR: " + ex.Message
        End Try
    End Sub

    Private Sub InsertOrderDownload()
        Try
            Me.Cursor = Cursors.WaitCursor
            da.TestConnection()

            Try

                ' The event text embeds newordno, so newordno must already hold the downloaded
                ' order number when this runs.
                Evnt.Insert("RTS", "RTS", "Order Check", "SecurePay", "Online Order " + newordno.ToString + " Downloaded: Manual", cmpName, "", 0, 0)
                ' Both the last-check and last-download displays are refreshed, and only after the
                ' insert succeeded.
                GetLastOCheck()
                GetLastDownload()
                Me.Cursor = Cursors.Default
            Catch ex As Exception
                Me.Cursor = Cursors.Default
            End Try

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            statusbarlbl.Font = New Font("Arial", 9, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
            statusbarlbl.ForeColor = Color.DarkRed
            statusbarlbl.Text = "ERROR: " + ex.Message
        End Try
    End Sub


    Private Sub Dgv_FocusedRowChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles dgv.FocusedRowChanged
        Try
            ' The count guard avoids reading a row from an empty grid. Any other error while
            ' reading OrderNo is ignored and leaves txtRecord unchanged.
            If dgv.RowCount > 0 Then
                txtRecord.Text = dgv.GetDataRow(e.FocusedRowHandle).Item("OrderNo").ToString
            End If
        Catch ex As Exception

        End Try
    End Sub


    Public Sub EventsColumnFilterChanged(ByVal sender As Object, ByVal e As EventArgs) Handles dgvEvents.ColumnFilterChanged
        Try
            ' RowCount follows the active filter, so the counter shows the visible rows with
            ' thousands separators; for example, 1234 rows shows as "1,234".
            txtCntEvents.Text = dgvEvents.RowCount.ToString("n0")
        Catch ex As Exception

        End Try
    End Sub

    Public Sub OrdersColumnFilterChanged(ByVal sender As Object, ByVal e As EventArgs) Handles dgv.ColumnFilterChanged
        Try

            ' This uses the same counter logic as the events grid, applied to the orders view.
            txtCntOrders.Text = dgv.RowCount.ToString("n0")
        Catch ex As Exception

        End Try
    End Sub

    Private Sub RTConsole_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize
        Try
            ' Minimizing hides the form and removes it from the taskbar, which leaves the tray
            ' icon as the way back. NotifyIcon1_MouseClick brings the form back.
            If Me.WindowState = FormWindowState.Minimized Then
                Me.Hide()
                NotifyIcon1.Visible = True
                NotifyIcon1.ShowBalloonTip(1, "ElroNix SecurePay", "Running Minimized", ToolTipIcon.Info)
                Me.ShowInTaskbar = False
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub NotifyIcon1_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles NotifyIcon1.MouseClick
        Try
            ' Show comes before restoring the window state because the Resize handler hid the
            ' form.
            Me.Show()
            Me.WindowState = FormWindowState.Normal
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub Grid_MouseDoubleClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles grid.MouseDoubleClick
        ' On Error Resume Next suppresses any error from RecallOrderDetails, so a failed recall
        ' shows no message.
        On Error Resume Next
        If dgv.RowCount > 0 Then
            RecallOrderDetails()
        End If
    End Sub
    ''' <summary>
    ''' Restores the plain status look after the bold error or success styles set elsewhere. The
    ''' Enter handlers call it first and then replace the text.
    ''' </summary>
    Private Sub ResetStatusBar()
        On Error Resume Next
        statusbarlbl.Font = New Font("Arial", 9, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        statusbarlbl.ForeColor = Color.Black
        statusbarlbl.Text = "ElroNix SecurePay: Online Ordering Console"
    End Sub

    Private Sub LblURL_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblURL.Click
        On Error Resume Next
        ' Passes url to Process.Start with "default" as the argument string. Any failure is
        ' ignored.
        Process.Start(url, "default")
    End Sub

    Private Sub LblURL_MouseHover(ByVal sender As Object, ByVal e As EventArgs) Handles lblURL.MouseHover
        On Error Resume Next
        ' The hand cursor is set on the whole form while the pointer is over the label, and it is
        ' reset on leave.
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub LblURL_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles lblURL.MouseLeave
        On Error Resume Next
        Me.Cursor = Cursors.Default
    End Sub


    Private Sub TxtServer_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles txtServer.Enter
        On Error Resume Next
        ResetStatusBar()
        statusbarlbl.Text = "ElroNix Server Name"
        txtServer.SelectAll()
    End Sub

    Private Sub TxtPort_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles txtPort.Enter
        On Error Resume Next
        ResetStatusBar()
        statusbarlbl.Text = "ElroNix Server Port"
        txtPort.SelectAll()
    End Sub

    Private Sub TxtDB_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles txtDB.Enter
        On Error Resume Next
        ResetStatusBar()
        statusbarlbl.Text = "Name of Database on ElroNix Server"
        txtDB.SelectAll()
    End Sub

    Private Sub Grid_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles grid.Enter
        On Error Resume Next
        ResetStatusBar()
        statusbarlbl.Text = "Online Orders Grid"
    End Sub

    Private Sub GridEvents_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles gridEvents.Enter
        On Error Resume Next
        ResetStatusBar()
        statusbarlbl.Text = "ElroNix Server Events for Online Ordering"
    End Sub


    Private Sub TxtPort_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtPort.KeyPress
        On Error Resume Next
        ' Only digits and backspace get through; any other key is marked handled, so it never
        ' reaches the box. Text pasted into the box is not filtered by this handler.
        Dim validString As String = "0123456789" & vbBack
        If validString.IndexOf(e.KeyChar) = -1 AndAlso e.KeyChar <> ChrW(8) Then
            e.Handled = True
        End If
    End Sub

    Private Sub TxtInterval_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtInterval.KeyPress
        On Error Resume Next
        ' This is the same digit-only filter as the port box.
        Dim validString As String = "0123456789" & vbBack
        If validString.IndexOf(e.KeyChar) = -1 AndAlso e.KeyChar <> ChrW(8) Then
            e.Handled = True
        End If
    End Sub

    Private Sub SyncInventory()
        Try
            ' The single ClsCR record supplies the store address and the two keys used for every
            ' request in this sync.
            Dim cr = New ClsCR(myConnString)
            cr = cr.GetSingleItem()
            Dim w As New clsWooCom(myConnString)
            Dim dt As DataTable = w.GetNonSyncedInventory().Tables(0)
            ' Synced is a text column. The first loop fills it with "True" or "False", and the
            ' second loop reads it.
            dt.Columns.Add("Synced")
            For Each row As DataRow In dt.Rows()
                ' A failed GET or PUT only marks this row "False", and the loop goes on to the next
                ' item.
                Try
                    ' OnlineID is converted to Integer for this call.
                    Dim p = GetOnlineProduct(row("OnlineID").ToString)
                    Dim StockAhead As Decimal = p.Stock_Quantity
                    ' The new online stock is the current online quantity plus this row's QTY,
                    ' sent as a quoted JSON value. For example, 10 online plus a QTY of 3 sends
                    ' "13".
                    Dim sFieldData As String = "{ ""stock_quantity"":  """ & (StockAhead + row("QTY")) & """}"
                    Dim sfullUrl As String = cr.OnlineAddress
                    sfullUrl = sfullUrl & "/wp-json/wc/v3/products/" & row("OnlineID").ToString
                    SendHTTPRequest(sfullUrl, cr.OnlinePK, cr.OnlineHK, "PUT", sFieldData)
                    row("Synced") = "True"
                Catch ex As Exception
                    row("Synced") = "False"
                End Try
            Next

            ' Marking starts only after all PUTs are done, so a row is flagged in the database
            ' only when its PUT returned without error.
            For Each row As DataRow In dt.Rows()
                If row("Synced") = "True" Then
                    ' The loop body runs once per row: success sets Completed, and a failure
                    ' rethrows.
                    Dim Completed As Boolean = False
                    ' A failure to mark an item ends the sync with its error, and the items not
                    ' yet marked stay unsynced.
                    While Completed = False
                        Try
                            Dim w2 As New clsWooCom(myConnString)
                            w2.MarkItemSynced(row("AutoID"))
                            Completed = True
                        Catch ex As Exception
                            Throw ex
                        End Try
                    End While
                End If
            Next

        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Reads the store connection record again on each call, builds the product URL from the ID,
    ''' and deserializes the JSON reply into a Product.
    ''' </summary>
    Public Function GetOnlineProduct(ByVal iOnlindID As Integer) As Product
        Try
            Dim cr = New ClsCR(myConnString)
            cr = cr.GetSingleItem()
            Dim sfullUrl As String = cr.OnlineAddress
            sfullUrl = sfullUrl & "/wp-json/wc/v3/products/" & iOnlindID.ToString
            Dim json = SendHTTPRequest(sfullUrl, cr.OnlinePK, cr.OnlineHK, "GET", "")
            Dim ser As New Web.Script.Serialization.JavaScriptSerializer
            Dim product = ser.Deserialize(Of Product)(json)
            Return product
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function SendHTTPRequest(ByVal baseAddress As String, ByVal user As String, ByVal pass As String, ByVal iTranType As String, Optional ByVal iPostData As String = "") As String
        Try
            Dim uri As New Uri(baseAddress)
            Dim stream As IO.Stream
            ' These ServicePointManager settings are process-wide. They apply to every later
            ' request in the application, and TLS 1.2 is set before the request is created.
            Net.ServicePointManager.Expect100Continue = True
            Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12

            Dim request As HttpWebRequest = DirectCast(WebRequest.Create(uri), HttpWebRequest)
            Dim myCookieJar As New CookieContainer


            ' The Basic authorization header is built by hand from "user:pass" encoded with the
            ' system default code page. The same pair is also set as credentials with
            ' PreAuthenticate.
            Dim Encoded As String = System.Convert.ToBase64String(System.Text.Encoding.Default.GetBytes(user & ":" & pass))

            request.Headers.Add("Authorization", "Basic " & Encoded)
            request.UseDefaultCredentials = False
            request.Credentials = New NetworkCredential(user, pass)
            request.PreAuthenticate = True
            request.ContentType = "application/json"
            request.Method = iTranType
            request.Accept = "application/json"
            request.CookieContainer = myCookieJar
            ' The timeout is in milliseconds, so 30000 gives the request 30 seconds.
            request.Timeout = 30000

            ' A body is written only when data is given, so a GET passes an empty string and
            ' writes nothing. ContentLength is the UTF-8 byte count, which can exceed the
            ' character count.
            If iPostData <> "" Then
                Dim postBytes As Byte() = System.Text.Encoding.UTF8.GetBytes(iPostData)
                request.ContentLength = postBytes.Length
                Using requestStream As IO.Stream = request.GetRequestStream()
                    requestStream.Write(postBytes, 0, postBytes.Length)
                End Using
            End If


            ' The Using closes the response, and with it the connection, when the read fails too.
            Using response As WebResponse = request.GetResponse()
                stream = response.GetResponseStream()
                Dim reader As New IO.StreamReader(stream)
                ' The whole reply body is returned as text. An HTTP error status surfaces as an
                ' exception from GetResponse, which is rethrown to the caller.
                Dim html As String = reader.ReadToEnd
                reader.Close()
                stream.Close()
                Return html
            End Using

        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Success is shown whenever SyncInventory returns. Single-item GET or PUT failures do not
    ''' change this message.
    ''' </summary>
    Private Sub tspSyncInv_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tspSyncInv.Click
        Try
            ' The cursor is reset in both branches because a thrown sync skips the reset that
            ' follows it.
            Me.Cursor = Cursors.WaitCursor
            SyncInventory()
            Me.Cursor = Cursors.Default
            statusbarlbl.Font = New Font("Arial", 9, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
            statusbarlbl.ForeColor = Color.Blue
            statusbarlbl.Text = "Inventory Sync Performed"
        Catch ex As Exception
            ' Any exception from the sync, including one from MarkItemSynced, ends here with a
            ' generic message, and the exception text is not shown.
            Me.Cursor = Cursors.Default
            statusbarlbl.Font = New Font("Arial", 9, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
            statusbarlbl.ForeColor = Color.DarkRed
            statusbarlbl.Text = "Unable To Sync Inventory"
        End Try
    End Sub
End Class
