''' <summary>
''' The search text and flags are stored in shared HelpViewer members, so they carry over to the
''' next Find dialog.
''' </summary>
Public Class FindDialog
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

    'Event fired when FindNext is clicked
    Friend Event DialogFindNext(ByVal sender As Object, ByVal e As EventArgs)

    'Centers the form relative to its parent form
    'when showing a form for the first time, this should be called
    'after InitializeComponent so that the form takes
    'its parent size into account
    Friend Sub CenterForm(ByVal parentForm As System.Windows.Forms.Form)
        Me.Left = parentForm.Left + parentForm.Width / 2 - Me.Width / 2
        Me.Top = parentForm.Top + parentForm.Height / 2 - Me.Height / 2
    End Sub

    ''' <summary>
    ''' Restores the last search text and options saved by FindNextBtn_Click.
    ''' </summary>
    Private Sub FindDialog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Init the control to use previous text and flags
        Dim searchFl As RichTextBoxFinds = HelpViewer.SearchFlags
        ' See if match case is set
        MatchCaseBtn.Checked = (searchFl And RichTextBoxFinds.MatchCase) > 1
        'See if match whole word is set
        WholeWordBtn.Checked = (searchFl And RichTextBoxFinds.WholeWord) > 1
        'See if search up is set
        SearchUpBtn.Checked = (searchFl And RichTextBoxFinds.Reverse) > 1
        SearchText.Text = HelpViewer.SearchString
    End Sub

    ''' <summary>
    ''' The flags and text are saved before the event is raised, so handlers read the current search
    ''' from HelpViewer.
    ''' </summary>
    Private Sub FindNextBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FindNextBtn.Click
        'Use the search flags to specify the type of search
        Dim searchFl As RichTextBoxFinds = 0
        If (MatchCaseBtn.Checked) Then searchFl = (searchFl Or RichTextBoxFinds.MatchCase)
        If (WholeWordBtn.Checked) Then searchFl = (searchFl Or RichTextBoxFinds.WholeWord)
        If (SearchUpBtn.Checked) Then searchFl = (searchFl Or RichTextBoxFinds.Reverse)
        HelpViewer.SearchFlags = searchFl
        HelpViewer.SearchString = SearchText.Text
        'Invoke the event
        RaiseEvent DialogFindNext(sender, e)
        'Focus the search text, so its easy to enter a new search
        SearchText.Focus()
    End Sub

    Private Sub CloseBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseBtn.Click
        Me.Close()
    End Sub

    Private Sub SearchText_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SearchText.TextChanged
        ' An empty search string keeps Find Next disabled, and the designer also starts it
        ' disabled.
        Me.FindNextBtn.Enabled = (SearchText.Text <> "")
    End Sub


    ''' <summary>
    ''' Selecting all lets typing replace the previous search text.
    ''' </summary>
    Private Sub SearchText_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SearchText.Enter
        SearchText.SelectAll()
    End Sub

    ''' <summary>
    ''' Returns focus to the owning form when the dialog closes.
    ''' </summary>
    Private Sub FindDialog_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Owner.Focus()
    End Sub
End Class
