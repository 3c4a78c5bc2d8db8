''' <summary>
''' A form whose caller can set and read two integers through DGLRID and PID. Clicking OK only
''' closes it, and nothing shown here acts on either value.
''' </summary>
Public Class FrmTouchPrompts
    Dim DeleteGLRecallID As Integer
    Dim PromptID As Integer

    'Handles the ok click
    Private Sub CmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdOK.Click
        'Close the form
        Me.Close()
    End Sub

    Public Property DGLRID() As Integer
        Get
            Return DeleteGLRecallID
        End Get
        Set(ByVal value As Integer)
            DeleteGLRecallID = value
        End Set
    End Property
    Public Property PID() As Integer
        Get
            Return PromptID
        End Get
        Set(ByVal value As Integer)
            PromptID = value
        End Set
    End Property


End Class
