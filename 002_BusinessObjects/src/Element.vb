''' <summary>
''' Groups one Distance, one Duration and a Status string; Row.Elements holds these.
''' </summary>
Public Class Element
    Public Property Distance As Distance
    Public Property Duration As Duration
    Public Property Status As String
End Class
