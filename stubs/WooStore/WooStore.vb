' Stand-in for the online store, a WooCommerce shop's REST API, which can't be had here. A small
' working replacement on HttpListener, bound to 127.0.0.1, with only what the console asks of it:
' the base address answers; GET /wp-json/wc/v3/orders (per_page, status); GET and PUT
' /wp-json/wc/v3/products/{id}. Requests need Basic authentication with the key and secret it was
' started with. Its orders and products come from a JSON file {"orders": [...], "products": [...]}
' in the store's own shapes.
'   WooStore.exe PORT KEY SECRET DATAFILE
Imports System.Globalization
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Threading
Imports System.Web.Script.Serialization

Public Class Store
    Private ReadOnly listener As New HttpListener
    Private ReadOnly auth As String
    Private ReadOnly json As New JavaScriptSerializer
    Private ReadOnly orders As Object()
    Private ReadOnly products As Object()

    Public Sub New(ByVal port As Integer, ByVal key As String, ByVal secret As String, ByVal dataFile As String)
        auth = "Basic " & Convert.ToBase64String(Encoding.UTF8.GetBytes(key & ":" & secret))
        Dim data As Dictionary(Of String, Object) = json.DeserializeObject(File.ReadAllText(dataFile))
        orders = data("orders")
        products = data("products")
        listener.Prefixes.Add("http://127.0.0.1:" & port & "/")
    End Sub

    Public Sub Start()
        listener.Start()
        Dim t As New Thread(AddressOf Serve) With {.IsBackground = True}
        t.Start()
    End Sub

    Public Sub [Stop]()
        listener.Close()
    End Sub

    Private Sub Serve()
        While listener.IsListening
            Dim ctx As HttpListenerContext
            Try
                ctx = listener.GetContext()
            Catch ex As Exception
                Return
            End Try
            Dim status As Integer = 200
            Dim body As Object = New Dictionary(Of String, Object)
            Try
                status = Answer(ctx.Request, body)
            Catch ex As Exception
                status = 400
                body = New Dictionary(Of String, Object) From {{"code", "rest_invalid_request"}, {"message", ex.Message}}
            End Try
            Dim bytes As Byte() = Encoding.UTF8.GetBytes(json.Serialize(body))
            ctx.Response.StatusCode = status
            ctx.Response.ContentType = "application/json"
            ctx.Response.OutputStream.Write(bytes, 0, bytes.Length)
            ctx.Response.Close()
        End While
    End Sub

    Private Function Answer(ByVal request As HttpListenerRequest, ByRef body As Object) As Integer
        Dim path As String = request.Url.AbsolutePath.TrimEnd("/"c)
        If path = "" Then Return 200
        If request.Headers("Authorization") <> auth Then
            body = Failure("woocommerce_rest_cannot_view", "Sorry, you cannot list resources.")
            Return 401
        End If

        If path = "/wp-json/wc/v3/orders" AndAlso request.HttpMethod = "GET" Then
            ' per_page has no upper limit here and orders come back in the data file's order,
            ' whereas the store's REST API refuses per_page above 100 and sorts orders newest
            ' first by default.
            Dim perPage As Integer = If(request.QueryString("per_page") Is Nothing, 10, CInt(request.QueryString("per_page")))
            Dim status As String = request.QueryString("status")
            body = orders.Cast(Of Dictionary(Of String, Object)).Where(Function(o) status Is Nothing OrElse CStr(o("status")) = status).Take(perPage).ToArray()
            Return 200
        End If

        Const productsPath As String = "/wp-json/wc/v3/products/"
        If path.StartsWith(productsPath) Then
            Dim id As String = path.Substring(productsPath.Length)
            Dim product As Dictionary(Of String, Object) = products.Cast(Of Dictionary(Of String, Object)).FirstOrDefault(Function(p) CStr(p("id")) = id)
            If product Is Nothing Then
                body = Failure("woocommerce_rest_product_invalid_id", "Invalid ID.")
                Return 404
            End If
            If request.HttpMethod = "PUT" Then
                Dim change As Dictionary(Of String, Object)
                Using reader As New StreamReader(request.InputStream, Encoding.UTF8)
                    change = json.DeserializeObject(reader.ReadToEnd())
                End Using
                ' A product that does not manage its stock answers a stock change unchanged.
                If change.ContainsKey("stock_quantity") AndAlso CBool(product("manage_stock")) Then
                    ' The new quantity lives only in memory and stock_status is left as it was,
                    ' while the store recomputes stock_status from a managed quantity.
                    product("stock_quantity") = Convert.ToDecimal(change("stock_quantity"), CultureInfo.InvariantCulture)
                End If
            End If
            body = product
            Return 200
        End If

        body = Failure("rest_no_route", "No route was found matching the URL and request method.")
        Return 404
    End Function

    Private Shared Function Failure(ByVal code As String, ByVal message As String) As Dictionary(Of String, Object)
        Return New Dictionary(Of String, Object) From {{"code", code}, {"message", message}}
    End Function
End Class

Module Program
    Sub Main(ByVal args As String())
        Dim store As New Store(CInt(args(0)), args(1), args(2), args(3))
        store.Start()
        Console.WriteLine("Online store stand-in listening on http://127.0.0.1:" & args(0) & "/")
        Thread.Sleep(Timeout.Infinite)
    End Sub
End Module
