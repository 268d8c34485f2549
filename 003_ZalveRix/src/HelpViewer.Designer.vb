Partial Class HelpViewer
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents TopicTree As System.Windows.Forms.TreeView
    Friend WithEvents TopicText As System.Windows.Forms.RichTextBox
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuPrint As System.Windows.Forms.MenuItem
    Friend WithEvents MenuExit As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuPrintPreview As System.Windows.Forms.MenuItem
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents MenuFind As System.Windows.Forms.MenuItem
    Friend WithEvents MenuFindNext As System.Windows.Forms.MenuItem

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MenuPrint = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.MenuExit = New System.Windows.Forms.MenuItem
        Me.MenuPrintPreview = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.MenuFind = New System.Windows.Forms.MenuItem
        Me.MenuFindNext = New System.Windows.Forms.MenuItem
        Me.TopicText = New System.Windows.Forms.RichTextBox
        Me.TopicTree = New System.Windows.Forms.TreeView
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.MenuItem3})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuPrintPreview, Me.MenuPrint, Me.MenuItem4, Me.MenuExit})
        Me.MenuItem1.Text = "&File"
        '
        'MenuPrint
        '
        Me.MenuPrint.Index = 1
        Me.MenuPrint.Shortcut = System.Windows.Forms.Shortcut.CtrlP
        Me.MenuPrint.Text = "&Print"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 2
        Me.MenuItem4.Text = "-"
        '
        'MenuExit
        '
        Me.MenuExit.Index = 3
        Me.MenuExit.Text = "E&xit"
        '
        'MenuPrintPreview
        '
        Me.MenuPrintPreview.Index = 0
        Me.MenuPrintPreview.Text = "Print Pre&view"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 1
        Me.MenuItem3.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuFind, Me.MenuFindNext})
        Me.MenuItem3.Text = "&Edit"
        '
        'MenuFind
        '
        Me.MenuFind.Index = 0
        Me.MenuFind.Shortcut = System.Windows.Forms.Shortcut.CtrlF
        Me.MenuFind.Text = "&Find"
        '
        'MenuFindNext
        '
        Me.MenuFindNext.Index = 1
        Me.MenuFindNext.Shortcut = System.Windows.Forms.Shortcut.F3
        Me.MenuFindNext.Text = "Find &Next"
        '
        'TopicText
        '
        Me.TopicText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TopicText.HideSelection = False
        Me.TopicText.Location = New System.Drawing.Point(172, 0)
        Me.TopicText.Name = "TopicText"
        Me.TopicText.Size = New System.Drawing.Size(460, 501)
        Me.TopicText.TabIndex = 1
        Me.TopicText.Text = "RichTextBox1"
        '
        'TopicTree
        '
        Me.TopicTree.Dock = System.Windows.Forms.DockStyle.Left
        Me.TopicTree.ImageIndex = -1
        Me.TopicTree.Name = "TopicTree"
        Me.TopicTree.SelectedImageIndex = -1
        Me.TopicTree.Size = New System.Drawing.Size(168, 501)
        Me.TopicTree.TabIndex = 3
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(168, 0)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(4, 501)
        Me.Splitter1.TabIndex = 4
        Me.Splitter1.TabStop = False
        '
        'HelpViewer
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(632, 501)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.TopicText, Me.Splitter1, Me.TopicTree})
        Me.Menu = Me.MainMenu1
        Me.Name = "HelpViewer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Help Viewer"
        Me.ResumeLayout(False)

    End Sub

End Class
