''' <summary>
''' Wraps an array of Element objects; GoogleResponse.Rows holds these.
''' </summary>
Public Class Row
    Public Property Elements As Element()
End Class
