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
                    If shown.Visible AndAlso shown.IsHandleCreated AndAlso shown.Text = title Then
                        waiter.Stop()
                        ' Run from the message queue, not inside the timer's tick.
                        shown.BeginInvoke(reply, shown)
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

    ''' <summary>
    ''' Clicks the control with the pointer, then clicks item (0 for the first) of the context menu
    ''' that the click opens below it, through xdotool. Mono's menu rows are 19 pixels high at the
    ''' default font.
    ''' </summary>
    Friend Sub ChooseFromMenu(ByVal owner As Control, ByVal item As Integer)
        Dim centre As Point = owner.PointToScreen(New Point(owner.Width \ 2, owner.Height \ 2))
        Dim row As Point = owner.PointToScreen(New Point(8, owner.Height + 8 + 19 * item))
        Dim user As New Threading.Thread(
            Sub()
                Threading.Thread.Sleep(300)
                Process.Start("xdotool", "mousemove " & centre.X & " " & centre.Y & " click 1 sleep 1 mousemove " &
                              row.X & " " & row.Y & " sleep 0.3 click 1").WaitForExit()
            End Sub)
        user.Start()
        While user.IsAlive
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
        Application.DoEvents()
    End Sub

End Module
