''' <summary>
''' Holds a single Note string; Order keeps one in its OrderNote property.
''' </summary>
Public Class OrderNote
    Private vNote As String

    Public Property Note() As String
        Get
            Return vNote
        End Get
        Set(ByVal value As String)
            vNote = value
        End Set
    End Property
End Class
