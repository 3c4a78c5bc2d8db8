''' <summary>
''' The same Text and Integer Value pair as Distance, used by Element.Duration.
''' </summary>
Public Class Duration
    Public Property Text As String
    Public Property Value As Integer
End Class
