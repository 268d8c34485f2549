' Shows help topics stored as embedded RTF resources in a tree beside a rich text box, with image
' links, find and printing. On load, the resource names are collected once and sorted, then turned
' into a tree whose leaf nodes hold the resource name in Tag. Selecting a node loads that
' resource's RTF into the text box. Links in the text open embedded GIFs in a single reused owned
' viewer, and Find Next searches with one wraparound, keeping per-instance state between calls
' while the cursor and search string stay unchanged. Printing pages through the text by asking the
' rich edit control to render character ranges onto the printer's device context.
Option Strict Off
Imports System.Reflection
Imports System.Runtime.InteropServices

Public Class HelpViewer

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Records the topic whose last name segment, underscores included, is selected when the tree
    ''' is built on load; the parameterless constructor leaves it Nothing, which matches no
    ''' non-empty segment.
    ''' </summary>
    Public Sub New(ByVal topicName As String)
        MyBase.New()
        Me.InitializeComponent()
        Me.c_currentTopic = topicName
    End Sub

    Private Sub HelpViewer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitForm()
    End Sub

    Private Sub TopicTree_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TopicTree.AfterSelect
        ShowTopic()

    End Sub

    ''' <summary>
    ''' Kept so one find dialog is reused; WithEvents lets its DialogFindNext event run FindNext
    ''' below.
    ''' </summary>
    Private WithEvents c_findDialog As FindDialog

    Private Sub MenuExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuExit.Click
        Me.Close()

    End Sub

    Private Sub MenuPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuPrint.Click
        PrintDialog1.Document = PrintDocument1
        If PrintDialog1.ShowDialog() = DialogResult.OK Then
            PrintDocument1.Print()
        End If
    End Sub


    Private Sub MenuPrintPreview_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuPrintPreview.Click
        Dim ppvDialog As New System.Windows.Forms.PrintPreviewDialog
        ppvDialog.Document = PrintDocument1
        If ppvDialog.ShowDialog() = DialogResult.OK Then
            PrintDocument1.Print()
        End If
        ppvDialog.Dispose()

    End Sub

    Private Sub MenuFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuFind.Click
        ShowFindDialog()
    End Sub

    Private Sub MenuFindNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuFindNext.Click
        FindNext()
    End Sub

    Private Sub DialogFindNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles c_findDialog.DialogFindNext
        FindNext()
    End Sub

    Private Sub TopicText_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkClickedEventArgs) Handles TopicText.LinkClicked
        Dim ImageStream As System.IO.Stream
        ''Make sure the image is from ZalveRix
        Dim imageName As String = e.LinkText
        ' Only the part after the last "/" names the image. Underscores become spaces, so
        ' "x/Form_Layout" loads the resource "ZalveRix.Form Layout.gif".
        imageName = imageName.Substring(imageName.LastIndexOf("/") + 1)

        Dim sImageName As String = "ZalveRix" & "." & imageName.Replace("_", " ") & ".gif"
        Dim bmp As Bitmap
        ' Reuse an existing viewer unless it has been closed and disposed, in which case the
        ' reference is dropped so a new one is created below.
        If Not IsNothing(c_helpImageViewer) Then
            If c_helpImageViewer.IsDisposed Then
                c_helpImageViewer = Nothing
            Else
                c_helpImageViewer.WindowState = FormWindowState.Normal
                c_helpImageViewer.BringToFront()
            End If
        End If

        If IsNothing(c_helpImageViewer) Then
            c_helpImageViewer = New HelpImageViewer
            MyBase.AddOwnedForm(c_helpImageViewer)
            c_helpImageViewer.CenterForm(Me, False)
        End If
        Try
            ImageStream = Me.GetType().Assembly.GetManifestResourceStream(sImageName)
            ' The bitmap is a copy, so it no longer needs the stream, which is closed below.
            Using loaded As New Bitmap(ImageStream)
                bmp = New Bitmap(loaded)
            End Using
            ' AutoSize first lets the box take the bitmap's natural size; switching to
            ' StretchImage afterwards makes the image scale with the window once the anchors are
            ' widened in Finally.
            With c_helpImageViewer.PictureBox1
                .Anchor = AnchorStyles.Top Or AnchorStyles.Left
                .SizeMode = PictureBoxSizeMode.AutoSize
                .Image = bmp
                .Size = bmp.Size
                .SizeMode = PictureBoxSizeMode.StretchImage
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            ' On success the window's client area is fitted to the image and the box is anchored
            ' on all sides so it follows later resizing.
            If Not IsNothing(ImageStream) Then
                ImageStream.Close()
                c_helpImageViewer.ClientSize = bmp.Size
                c_helpImageViewer.PictureBox1.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
            End If
            ' The viewer is shown even when loading failed, and focus then returns to the help
            ' window.
            c_helpImageViewer.Show()
            Me.Focus()
        End Try
    End Sub

    ''' <summary>
    ''' Gives focus back to the owning form, then saves this window's position and size into
    ''' c_helpLoc and c_helpSize before it closes.
    ''' </summary>
    Private Sub HelpViewer_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Owner.Focus()
        c_helpLoc = Me.Location
        c_helpSize = Me.Size
    End Sub

#Region " Private procedures "

    ''' <summary>
    ''' The resource list is gathered once and kept in a shared field, so later viewers skip the
    ''' scan; the tree is rebuilt each time and the search state starts fresh.
    ''' </summary>
    Private Sub InitForm()
        If IsNothing(c_topicList) Then c_topicList = GetSortedHelpTopics()
        BuildTree(c_currentTopic)
        ShowTopic()
        ResetSearchProps()
    End Sub

    ''' <summary>
    ''' Each resource name becomes a path in the tree: the text before the first ".rtf" is cut to
    ''' its last dot segment, which is split on underscores. For "ZalveRix.Setup_Printing.rtf" the
    ''' nodes are Setup, then Printing beneath it. Existing nodes with the same text are reused, so
    ''' topics sharing a prefix share a parent, and the sorted list sets sibling order.
    ''' </summary>
    Private Sub BuildTree(Optional ByVal topicTitle As String = "")
        Dim helpItem As String
        Dim sTempHelpItem As String
        Dim splitString() As String
        Dim sNodeTitles() As String
        Dim childNode As TreeNode
        Dim topLevelNodes As TreeNodeCollection
        Dim currentNode As TreeNode
        Dim nodeTitle As String
        Dim toSelect As Integer = 0

        TopicTree.Nodes.Clear()
        For Each helpItem In c_topicList
            sTempHelpItem = helpItem.Substring(0, helpItem.IndexOf(".rtf"))
            splitString = sTempHelpItem.Split("."c)
            sTempHelpItem = splitString(splitString.GetLength(0) - 1)
            topLevelNodes = TopicTree.Nodes
            sNodeTitles = sTempHelpItem.Split("_"c)
            For Each nodeTitle In sNodeTitles
                childNode = Nothing
                For Each currentNode In topLevelNodes
                    If currentNode.Text = nodeTitle Then
                        childNode = currentNode
                        Exit For
                    End If
                Next
                If IsNothing(childNode) Then childNode = topLevelNodes.Add(nodeTitle)
                topLevelNodes = childNode.Nodes
            Next
            ' Only the deepest node gets the resource name in Tag; parent nodes without a resource
            ' of their own keep no Tag, and ShowTopic ignores them.
            childNode.Tag = helpItem

            ' The preselected topic is matched against the whole segment including underscores,
            ' e.g. "Setup_Printing", not against the node text.
            If sTempHelpItem = topicTitle Then
                TopicTree.SelectedNode = childNode
            End If
        Next

        TopicTree.Select()
    End Sub

    ''' <summary>
    ''' Returns the name of each embedded resource containing ".rtf" anywhere, sorted with
    ''' ArrayList's default comparer, which fixes the tree's order.
    ''' </summary>
    Private Function GetSortedHelpTopics() As ArrayList
        Dim myAssembly As Assembly = Assembly.GetExecutingAssembly()
        Dim names() As String = myAssembly.GetManifestResourceNames()
        Dim nameList As New ArrayList
        Dim name As String
        For Each name In names
            If name.IndexOf(".rtf") >= 0 Then nameList.Add(name)

        Next
        nameList.Sort()
        Return nameList
    End Function

    ''' <summary>
    ''' Nodes with no Tag leave the current text unchanged; if opening or loading the resource
    ''' throws, the text box shows a placeholder instead.
    ''' </summary>
    Private Sub ShowTopic()
        Dim selNode As TreeNode = TopicTree.SelectedNode
        If Not IsNothing(selNode) AndAlso Not IsNothing(selNode.Tag) Then
            Dim curTopic As String = CStr(selNode.Tag)
            Try
                Dim topicStream As System.IO.Stream = Me.GetType().Assembly.GetManifestResourceStream(curTopic)
                TopicText.LoadFile(topicStream, RichTextBoxStreamType.RichText)
                topicStream.Close()
            Catch
                TopicText.Text = "Topic unavailable."
            End Try
        End If
    End Sub


    ''' <summary>
    ''' Centers this form over parentForm by offsetting half the size difference: a parent with Left
    ''' 100 and Width 800 and this form 400 wide gives 100 + 400 - 200 = 300. Option Strict Off lets
    ''' the Double results of / be assigned to the Integer properties. With useDefaultLoc only
    ''' StartPosition is set, which takes effect when the form is first shown.
    ''' </summary>
    Friend Sub CenterForm(ByVal parentForm As Form, Optional ByVal useDefaultLoc As Boolean = False)
        If useDefaultLoc Then
            Me.StartPosition = FormStartPosition.CenterScreen
        Else
            Me.Left = parentForm.Left + (parentForm.Width / 2) - (Me.Width / 2)
            Me.Top = parentForm.Top + (parentForm.Height / 2) - (Me.Height / 2)
        End If
    End Sub

    ''' <summary>
    ''' Follows the same reuse pattern as the image viewer: a disposed dialog is discarded, a live
    ''' one is restored from minimized, and a new one is owned by and centered on this form.
    ''' </summary>
    Private Sub ShowFindDialog()
        If Not IsNothing(c_findDialog) Then
            If c_findDialog.IsDisposed Then
                c_findDialog = Nothing
            Else
                c_findDialog.WindowState = FormWindowState.Normal
            End If
        End If


        If IsNothing(c_findDialog) Then
            c_findDialog = New FindDialog
            MyBase.AddOwnedForm(c_findDialog)
            c_findDialog.CenterForm(Me)
        End If

        c_findDialog.Show()
    End Sub

    ''' <summary>
    ''' -1 in both positions marks that no search run is in progress, which FindNext's bound checks
    ''' (&gt; -1, &lt; 0) rely on.
    ''' </summary>
    Private Sub ResetSearchProps()
        Me.SearchStartChar = -1
        Me.SearchLooped = False
        Me.PreviousCursorLoc = -1
    End Sub

    ''' <summary>
    ''' Finds the next match of the shared SearchString with the shared SearchFlags, wrapping once
    ''' past the end, or past the start in reverse. SearchStartChar records where the run began so
    ''' the wrapped pass stops there. Example, forward, 100 characters, one match at 10, cursor at
    ''' 0: the first call finds 10 and stores it; the next starts at 13, finds nothing up to 100,
    ''' wraps to search 0 to 10, finds nothing and reports no more instances.
    ''' </summary>
    Private Sub FindNext()
        Dim looped As Boolean
        Dim foundLoc As Integer
        Dim findFlags As RichTextBoxFinds
        Dim foundIndex As Integer
        Dim truncSearchFromSelected As Boolean
        Dim foundInTruncate As Boolean
        Dim allDone As Boolean
        Dim searchStr As String
        Dim selectedStr As String
        Dim cursorIndex As Integer

        searchStr = HelpViewer.SearchString
        findFlags = HelpViewer.SearchFlags
        ' Reverse searches run from a lower bound up to the cursor, so the cursor becomes the end
        ' of the range rather than its start.
        truncSearchFromSelected = ((findFlags And RichTextBoxFinds.Reverse) > 0)
        selectedStr = Me.TopicText.SelectedText
        cursorIndex = Me.TopicText.SelectionStart

        If IsNothing(searchStr) Then Exit Sub
        ' Any cursor move or a new string starts a fresh search run.
        If ((cursorIndex <> Me.PreviousCursorLoc) OrElse (searchStr <> Me.PreviousSearchStr)) Then
            Me.ResetSearchProps()
        End If


        Dim startSearchLoc As Integer
        startSearchLoc = Me.SearchStartChar
        ' Going forward, skip past the current selection so the match just selected is not found
        ' again; in reverse the cursor already lies before it.
        If selectedStr <> "" AndAlso Not truncSearchFromSelected Then
            cursorIndex += selectedStr.Length
        End If

        Do
            allDone = True
            looped = Me.SearchLooped
            If truncSearchFromSelected Then
                ' On a wrapped reverse pass the range starts just after the run's first match and
                ' runs to the end of the text; otherwise it starts at 0.
                If looped AndAlso startSearchLoc > -1 Then
                    foundIndex = startSearchLoc + searchStr.Length
                Else
                    foundIndex = 0
                End If
                foundLoc = Me.TopicText.Find(searchStr, foundIndex, cursorIndex, findFlags)
            Else
                ' On a wrapped forward pass the range ends at the run's first match; otherwise it
                ' ends at the end of the text.
                If looped AndAlso startSearchLoc > -1 Then
                    foundIndex = startSearchLoc
                Else
                    foundIndex = Me.TopicText.TextLength
                End If
                foundLoc = Me.TopicText.Find(searchStr, cursorIndex, foundIndex, findFlags)
            End If

            If foundLoc >= 0 Then
                ' Mono's Find does not select the match as Windows' does, so it is selected here.
                Me.TopicText.Select(foundLoc, searchStr.Length)
                ' Only the first match of a run is recorded. When that first match came after
                ' wrapping, the pass's far bound is stored instead, which is the text length going
                ' forward or 0 in reverse.
                If startSearchLoc < 0 Then
                    If looped Then
                        Me.SearchStartChar = foundIndex
                    Else
                        Me.SearchStartChar = foundLoc
                    End If
                End If
            ElseIf looped Then
                ' A wrapped pass with no match ends the run; if nothing was ever recorded, the
                ' text does not occur at all.
                If Me.SearchStartChar < 0 Then
                    MessageBox.Show("The specified text was not found.")
                Else
                    MessageBox.Show("No more instances found.")
                End If
                Me.ResetSearchProps()
            Else
                ' First failure: restart from the opposite end of the text and loop once more with
                ' SearchLooped set.
                If truncSearchFromSelected Then
                    cursorIndex = Me.TopicText.TextLength
                Else
                    cursorIndex = 0
                End If
                Me.SearchLooped = True
                allDone = False
            End If
        Loop Until allDone

        ' Saved so the next call can tell whether the cursor moved since this one.
        Me.PreviousCursorLoc = Me.TopicText.SelectionStart
        Me.PreviousSearchStr = searchStr
    End Sub
#End Region

#Region " Accessors for search persistence "
    ''' <summary>
    ''' Shared, so the search text and options persist across viewer instances and can be set from
    ''' other code in the assembly.
    ''' </summary>
    Friend Shared Property SearchFlags() As RichTextBoxFinds
        Get
            Return c_SearchFlags
        End Get
        Set(ByVal Value As RichTextBoxFinds)
            c_SearchFlags = Value
        End Set
    End Property

    Friend Shared Property SearchString() As String
        Get
            Return c_SearchString
        End Get
        Set(ByVal Value As String)
            c_SearchString = Value
        End Set
    End Property

    Private Property SearchStartChar() As Integer
        Get
            Return c_SearchStartChar
        End Get
        Set(ByVal Value As Integer)
            c_SearchStartChar = Value
        End Set
    End Property

    Private Property SearchLooped() As Boolean
        Get
            Return c_SearchLooped
        End Get
        Set(ByVal Value As Boolean)
            c_SearchLooped = Value
        End Set
    End Property

    Private Property PreviousCursorLoc() As Integer
        Get
            Return c_PreviousCursorLoc
        End Get
        Set(ByVal Value As Integer)
            c_PreviousCursorLoc = Value
        End Set
    End Property

    Private Property PreviousSearchStr() As String
        Get
            Return c_PreviousSearchStr
        End Get
        Set(ByVal Value As String)
            c_PreviousSearchStr = Value
        End Set
    End Property
#End Region

#Region " Member variables "
    Private c_helpImageViewer As HelpImageViewer
    ''' <summary>
    ''' Shared so the resource scan in InitForm runs only once per process.
    ''' </summary>
    Private Shared c_topicList As ArrayList
    Friend Shared c_SearchString As String
    Friend Shared c_SearchFlags As RichTextBoxFinds
    Private c_PreviousCursorLoc As Integer
    Private c_PreviousSearchStr As String
    ''' <summary>
    ''' Per-instance search-run state; -1 and False mean no run is in progress.
    ''' </summary>
    Private c_SearchStartChar As Integer = -1
    Private c_SearchLooped As Boolean = False
    Private c_currentTopic As String
#End Region

    ''' <summary>
    ''' Prints one page starting at checkPrint and stores where the next page must start; more pages
    ''' are requested until that position reaches the text length.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        checkPrint = Print(checkPrint, TopicText.TextLength, e)

        ' Check for more pages
        If checkPrint < TopicText.TextLength Then
            e.HasMorePages = True
        Else
            e.HasMorePages = False
        End If

    End Sub

    Private checkPrint As Integer
    ''' <summary>
    ''' BeginPrint runs before the first page of each print job, so the preview and a later print
    ''' each start from the top.
    ''' </summary>
    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint

        ' Start at the beginning of the text.
        checkPrint = 0

    End Sub

    ''' <summary>
    ''' These structures go to native code, so Sequential layout keeps their fields in the order and
    ''' size that EM_FORMATRANGE expects.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> Private Structure CHARRANGE
        Public cpMin As Integer        ' First character of range (0 for start of doc)
        Public cpMax As Integer        ' Last character of range (-1 for end of doc)
    End Structure

    <StructLayout(LayoutKind.Sequential)> Private Structure RECT
        Public Left As Integer
        Public Top As Integer
        Public Right As Integer
        Public Bottom As Integer
    End Structure

    <StructLayout(LayoutKind.Sequential)> Private Structure FORMATRANGE
        Public hdc As IntPtr                   ' Actual DC to draw on
        Public hdcTarget As IntPtr             ' Target DC for determining text formatting
        Public rc As RECT                      ' Region of the DC to draw to (in twips)
        Public rcPage As RECT                  ' Region of the whole DC (page size) (in twips)
        Public chrg As CHARRANGE               ' Range of text to draw (see above declaration)
    End Structure

    ''' <summary>
    ''' Page bounds arrive in hundredths of an inch, while the message wants twips (1440 per inch),
    ''' hence 14.4 per unit; a 100-unit margin becomes 1440 twips.
    ''' </summary>
    Private Const AnInch As Double = 14.4
    Private Const WM_USER As Int32 = &H400I
    ''' <summary>
    ''' EM_FORMATRANGE is the rich edit message at WM_USER + 57.
    ''' </summary>
    Private Const EM_FORMATRANGE As Int32 = WM_USER + 57

    Private Declare Function SendMessage Lib "USER32" Alias "SendMessageA" _
    (ByVal hWnd As IntPtr, ByVal msg As Int32, ByVal wp As IntPtr, _
    ByVal lp As IntPtr) As IntPtr

    ''' <summary>
    ''' Asks the rich edit control to lay out and draw characters charFrom to charTo inside the
    ''' page's margin area, and returns the position where the next page should begin.
    ''' </summary>
    Public Function Print(ByVal charFrom As Integer, ByVal charTo As Integer, _
    ByVal e As System.Drawing.Printing.PrintPageEventArgs) As Integer
        Dim cr As CHARRANGE
        With cr
            ' Set the starting point of the printing.
            .cpMin = charFrom
            ' Set the end point of the printing.
            .cpMax = charTo
        End With

        Dim fr As FORMATRANGE
        Dim hdc As IntPtr
        Dim rectArea, rectPage As RECT
        ' Set the area for display and rendering.
        rectArea.Top = CInt(e.MarginBounds.Top * AnInch)
        rectArea.Bottom = CInt(e.MarginBounds.Bottom * AnInch)
        rectArea.Left = CInt(e.MarginBounds.Left * AnInch)
        rectArea.Right = CInt(e.MarginBounds.Right * AnInch)

        ' Set up the whole page size.
        rectPage.Top = CInt(e.PageBounds.Top * AnInch)
        rectPage.Bottom = CInt(e.PageBounds.Bottom * AnInch)
        rectPage.Left = CInt(e.PageBounds.Left * AnInch)
        rectPage.Right = CInt(e.PageBounds.Right * AnInch)

        ' Get the device context (DC) for the printer. 
        hdc = e.Graphics.GetHdc()

        ' The Win32 API allows us to draw directly on a printer's DC.
        ' Fill in the FORMATRANGE structure.
        fr.chrg = cr
        fr.hdc = hdc
        ' Using the printer DC both for drawing and as the format target makes line breaks follow
        ' the printer's metrics.
        fr.hdcTarget = hdc
        fr.rc = rectArea
        fr.rcPage = rectPage

        Dim res As IntPtr = IntPtr.Zero
        ' A nonzero wParam makes the control render the range, not merely measure it.
        Dim wpar As IntPtr = New IntPtr(1)

        Dim lpar As IntPtr = IntPtr.Zero
        ' The structure is copied to unmanaged memory because SendMessage takes a raw pointer; it
        ' is freed right after the call, which returns only once formatting is done.
        lpar = Marshal.AllocCoTaskMem(Marshal.SizeOf(fr))

        Marshal.StructureToPtr(fr, lpar, False)
        ' Send Windows a message to print.
        res = SendMessage(TopicText.Handle, EM_FORMATRANGE, wpar, lpar)

        Marshal.FreeCoTaskMem(lpar)
        ' Tell Windows that we are done with the hDC.
        e.Graphics.ReleaseHdc(hdc)

        ' Return last character printed + 1 (printing start from there).
        Return res.ToInt32()
    End Function

End Class
