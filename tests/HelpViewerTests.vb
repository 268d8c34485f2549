''' <summary>
''' The help viewer, opened as the editors open it.
''' </summary>
Public Class HelpViewerTests
    Implements IDisposable

    ''' <summary>
    ''' Each test runs on its own instance, so each opens help from a fresh editor, which Dispose
    ''' disposes.
    ''' </summary>
    Private ReadOnly colorEditor As New ZalveRix.TransparentColorEditor

    Private Function OpenHelp() As HelpViewer
        colorEditor.Show()
        Click(colorEditor, "Help")
        Application.DoEvents()
        ' The viewer is looked up among the editor's owned forms; Single fails if none or more
        ' than one is open.
        Return colorEditor.OwnedForms.OfType(Of HelpViewer)().Single()
    End Function

    ''' <summary>
    ''' Runs Find Next with the given search, answering any message box, and returns its message.
    ''' </summary>
    Private Function FindNext(ByVal viewer As HelpViewer, ByVal text As String, ByVal flags As RichTextBoxFinds) As String
        Dim message As String = ""
        ' The search text and flags are shared on the HelpViewer type rather than held by one
        ' viewer, so they are set before every Find Next.
        HelpViewer.SearchString = text
        HelpViewer.SearchFlags = flags
        ' The empty title matches the caption-less message boxes that the viewer shows. The waiter
        ' is stopped after the click, so a search that shows no box leaves nothing watching.
        Dim waiter As Timer = Answer("", Sub(box)
                                             message = MessageText(box)
                                             Click(box, "OK")
                                         End Sub)
        viewer.MenuFindNext.PerformClick()
        waiter.Stop()
        Return message
    End Function

    ''' <summary>
    ''' Mono's message box draws its text itself, so it is read from the form's string field.
    ''' </summary>
    Private Shared Function MessageText(ByVal box As Form) As String
        ' Returns the first non-empty String field, in the order that reflection lists the fields.
        Return box.GetType().GetFields(BindingFlags.NonPublic Or BindingFlags.Instance).
            Where(Function(field) field.FieldType Is GetType(String)).
            Select(Function(field) CStr(field.GetValue(box))).
            First(Function(value) Not String.IsNullOrEmpty(value))
    End Function

    <Fact>
    Public Sub HelpOpensTheViewerOnItsTopic()
        Dim viewer As HelpViewer = OpenHelp()

        Assert.Equal("Transparent Color Editor", viewer.TopicTree.SelectedNode.Text)
        Assert.Contains("red, green and blue", viewer.TopicText.Text)
    End Sub

    <Fact>
    Public Sub TheTreeHasANodeForEachEmbeddedTopic()
        Dim viewer As HelpViewer = OpenHelp()

        Assert.Equal({"File Reference Editor", "Shape Editor", "Transparent Color Editor"},
                     viewer.TopicTree.Nodes.Cast(Of TreeNode)().Select(Function(node) node.Text))
        Assert.Equal("ZalveRix.Shape Editor.rtf", viewer.TopicTree.Nodes(1).Tag)
        viewer.TopicTree.SelectedNode = viewer.TopicTree.Nodes(1)
        Assert.Contains("Edits all of a shape's settings", viewer.TopicText.Text)
    End Sub

    <Fact>
    Public Sub FindNextFindsWrapsOnceAndSaysWhenThereIsNoMore()
        Dim viewer As HelpViewer = OpenHelp()

        ' Searching from the start finds the three "swatch" matches at 159, 306 and 332, and a
        ' fourth search reports there are no more.
        For Each found As Integer In {159, 306, 332}
            Assert.Equal("", FindNext(viewer, "swatch", 0))
            Assert.Equal(found, viewer.TopicText.SelectionStart)
        Next
        Assert.Equal("No more instances found.", FindNext(viewer, "swatch", 0))

        ' From 200 the search finds 306 and 332, wraps once to 159, and then stops rather than
        ' pass its starting point again.
        viewer.TopicText.Select(200, 0)
        For Each found As Integer In {306, 332, 159}
            Assert.Equal("", FindNext(viewer, "swatch", 0))
            Assert.Equal(found, viewer.TopicText.SelectionStart)
        Next
        Assert.Equal("No more instances found.", FindNext(viewer, "swatch", 0))

        viewer.TopicText.Select(0, 0)
        ' With MatchCase, the search from 0 skips to 332, so the earlier matches differ in case.
        Assert.Equal("", FindNext(viewer, "Swatch", RichTextBoxFinds.MatchCase))
        Assert.Equal(332, viewer.TopicText.SelectionStart)
        Assert.Equal("The specified text was not found.", FindNext(viewer, "zebra", 0))
        Assert.Equal("The specified text was not found.", FindNext(viewer, "ok takes", RichTextBoxFinds.MatchCase))
        ' WholeWord rejects "colo", since it occurs only inside longer words.
        Assert.Equal("The specified text was not found.", FindNext(viewer, "colo", RichTextBoxFinds.WholeWord))
    End Sub

    <Fact>
    Public Sub ALinkOpensItsPictureInTheImageViewer()
        Dim viewer As HelpViewer = OpenHelp()

        ' OnLinkClicked is protected, so it is invoked by reflection to raise the link as a click
        ' would.
        GetType(RichTextBox).GetMethod("OnLinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).
            Invoke(viewer.TopicText, {New LinkClickedEventArgs("http://help/Color_Swatch")})

        Dim imageViewer As HelpImageViewer = Application.OpenForms.OfType(Of HelpImageViewer)().Single()
        Assert.Equal(New Size(16, 16), imageViewer.PictureBox1.Image.Size)
        ' Centred on the help viewer, which is wider and taller.
        Assert.InRange(imageViewer.Left, viewer.Left, viewer.Left + viewer.Width \ 2)
        Assert.InRange(imageViewer.Top, viewer.Top, viewer.Top + viewer.Height \ 2)
    End Sub

    <Fact>
    Public Sub PrintingEndsWhenThePageHoldsTheRestOfTheTopic()
        Dim viewer As HelpViewer = OpenHelp()
        Dim preview As New Printing.PreviewPrintController

        viewer.PrintDocument1.PrintController = preview
        ' The preview controller collects the pages instead of printing them, so Single checks
        ' that PrintPage stopped after one page.
        viewer.PrintDocument1.Print()

        Assert.Single(preview.GetPreviewPageInfo())
    End Sub

    <Fact>
    Public Sub ExitClosesTheViewerWhichKeepsItsPlaceForTheNextTopic()
        Dim viewer As HelpViewer = OpenHelp()
        viewer.Location = New Point(30, 40)
        viewer.Size = New Size(700, 400)

        viewer.MenuExit.PerformClick()
        Assert.True(viewer.IsDisposed)

        viewer = OpenHelp()
        ' The location and height outlive the disposed viewer and carry over to the next one.
        Assert.Equal(New Point(30, 40), viewer.Location)
        ' Mono scales a new form's width to its font as the form loads, after the size is set.
        Assert.Equal(400, viewer.Height)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' ToList copies OpenForms first, because closing a viewer removes it from that collection
        ' during the loop.
        For Each viewer As HelpViewer In Application.OpenForms.OfType(Of HelpViewer)().ToList()
            viewer.MenuExit.PerformClick()
        Next
        colorEditor.Dispose()
    End Sub

End Class
