''' <summary>
''' Answers the windows that the product opens modally, as a user would: a timer on the test's own
''' thread, which ticks while the modal loop runs, waits for a visible form with the given title
''' and hands it to the reply.
''' </summary>
Friend Module Ui

    Friend Function Answer(ByVal title As String, ByVal reply As Action(Of Form)) As Timer
        Dim waiter As New Timer With {.Interval = 50}
        AddHandler waiter.Tick,
            Sub()
                For Each shown As Form In Application.OpenForms
                    If shown.Visible AndAlso shown.Text = title Then
                        waiter.Stop()
                        reply(shown)
                        Return
                    End If
                Next
            End Sub
        waiter.Start()
        Return waiter
    End Function

    ''' <summary>
    ''' Builds what creates Shapes, closing the evaluation notice with its OK button if it shows
    ''' (once a process).
    ''' </summary>
    Friend Function PastNotice(Of T)(ByVal create As Func(Of T)) As T
        Dim waiter As Timer = Answer("Demo Version", Sub(notice) Click(notice, "OK"))
        Try
            Return create()
        Finally
            waiter.Stop()
        End Try
    End Function

    Friend Sub Click(ByVal parent As Control, ByVal text As String)
        Find(Of Button)(parent, Function(b) b.Text = text).PerformClick()
    End Sub

    Friend Function Find(Of T As Control)(ByVal parent As Control, ByVal match As Func(Of T, Boolean)) As T
        For Each child As Control In parent.Controls
            Dim found As T = TryCast(child, T)
            If found IsNot Nothing AndAlso match(found) Then Return found
            found = Find(child, match)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' What the control paints, drawn into a bitmap of its size.
    ''' </summary>
    Friend Function Drawn(ByVal control As Control) As Bitmap
        Dim picture As New Bitmap(control.Width, control.Height)
        control.DrawToBitmap(picture, New Rectangle(Point.Empty, control.Size))
        Return picture
    End Function

End Module
