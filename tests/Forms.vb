Imports BusinessObjects

''' <summary>
''' Drives the forms as a user would: answers message prompts and lets the message loop run.
''' </summary>
Public Module Forms
    ''' <summary>
    ''' Runs action, pressing OK on each FrmTouchPrompts that it opens; returns the prompts' messages.
    ''' </summary>
    Public Function AnswerPrompts(ByVal action As Action) As List(Of String)
        Dim seen As New List(Of String)
        Using timer As New Timer With {.Interval = 100}
            AddHandler timer.Tick, Sub()
                                       For Each prompt In Application.OpenForms.OfType(Of FrmTouchPrompts)().Where(Function(f) f.Visible).ToList()
                                           seen.Add(prompt.Lbl.Text)
                                           prompt.CmdOK.PerformClick()
                                       Next
                                   End Sub
            timer.Start()
            action()
        End Using
        Return seen
    End Function

    ''' <summary>
    ''' Lets the message loop run until done is true or the seconds pass.
    ''' </summary>
    Public Function Pump(ByVal done As Func(Of Boolean), Optional ByVal seconds As Integer = 10) As Boolean
        Dim until As Date = Now.AddSeconds(seconds)
        While Not done() AndAlso Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
        Return done()
    End Function
End Module
