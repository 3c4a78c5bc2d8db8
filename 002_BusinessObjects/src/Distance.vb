''' <summary>
''' Pairs a Text string with an Integer Value; Element.Distance holds one.
''' </summary>
Public Class Distance
    Public Property Text As String
    Public Property Value As Integer
End Class
