''' <summary>
''' Top level of a response: origin and destination address arrays, Rows of Elements and a Status
''' string.
''' </summary>
Public Class GoogleResponse
    Public Property Destination_Addresses As String()
    Public Property Origin_Addresses As String()
    Public Property Rows As Row()
    Public Property Status As String
End Class
