Public Class HelpImageViewer
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

    'Centers the form relative to its parent form
    'when showing a form for the first time, this should be called
    'after InitializeComponent so that the form takes
    'its parent size into account
    Friend Sub CenterForm(ByVal parentForm As System.Windows.Forms.Form, _
            Optional ByVal useDefaultLoc As Boolean = False)
        ' StartPosition is read only when the form is first shown, so this must run before Show.
        If useDefaultLoc Then
            Me.StartPosition = FormStartPosition.WindowsDefaultLocation
        Else
            Me.StartPosition = FormStartPosition.Manual
            ' Example: a parent at Left 100, Width 800, with this form 400 wide gives 100 + 400 -
            ' 200 = 300.
            Me.Left = parentForm.Left + parentForm.Width / 2 - Me.Width / 2
            Me.Top = parentForm.Top + parentForm.Height / 2 - Me.Height / 2
        End If
    End Sub
End Class
