' A dialog for entering one property's file reference. The user either types the reference into
' FileRefText or picks a file with an OpenFileDialog whose choices come from FilterList. When
' focus leaves the text box, its text is checked with IsFileReference and the result is stored as
' an ErrorProvider1 error. OkBtn_Click closes the dialog with OK only while no such error is
' pending. A caller sets FileReference before showing the dialog and reads it back afterwards. F1
' or the Help button opens the help topic through ShowHelp.
Option Strict On
Option Explicit On 

Public Class FileReferenceEditor

    Public Sub New()
        MyBase.New()

        InitializeComponent()

    End Sub

    ''' <summary>
    ''' relativeToWhat completes the note's sentence. For example, "the ImagesDirectory" gives
    ''' "...or be relative to the ImagesDirectory.", and omitting the argument gives "...relative to
    ''' the application.".
    ''' </summary>
    Public Sub New(ByVal propName As String, Optional ByVal relativeToWhat As String = "the application")
        MyBase.New()

        InitializeComponent()

        NoteLabel.Text = "Note: The path and file must be either a complete URL (an http address) or be relative to " & _
                         relativeToWhat & "."

        ' VB string equality treats Nothing as "", so both an empty name and a Nothing name fall
        ' back to the generic "File Reference" label.
        If propName <> "" Then
            PropLabel.Text = propName
        Else
            PropLabel.Text = "File Reference"
        End If

    End Sub

    Private Sub BrowseBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseBtn.Click

        Dim fileRef As String = FileReference

        ' Show the file dialog box.
        Dim fileDlg As New OpenFileDialog
        Dim startDir As String
        ' FileInfo throws on an empty or malformed path, so a blank reference starts the browser
        ' in the process's current directory. A relative reference is resolved against that same
        ' current directory.
        Try
            Dim fInfo As System.IO.FileInfo = New System.IO.FileInfo(fileRef)
            startDir = fInfo.DirectoryName
        Catch
            startDir = System.IO.Directory.GetCurrentDirectory()
        End Try
        With fileDlg


            .InitialDirectory = startDir
            .Filter = FilterList
            ' FilterIndex counts from 1, so 2 preselects the second description/pattern pair of
            ' FilterList. With the default list, that pair is the image-file group.
            .FilterIndex = 2
            .Title = "Select File"


            ' Get the selected file path and set the FileReference property.
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                FileReference = .FileName
                ' Focus goes back to the text box so that its Validating handler runs again when
                ' the user leaves it. The error provider then reflects the newly picked path.
                FileRefText.Focus()
            End If

        End With
        fileDlg.Dispose()

    End Sub

    Private Sub HelpBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpBtn.Click
        ShowHelp("File Reference Editor", Me, True)
    End Sub

    Private Sub FileReferenceEditor_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            ShowHelp("File Reference Editor", Me, True)
        End If
    End Sub

    Private Sub CancelBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelBtn.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    Private Sub OkBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkBtn.Click
        ' The error text is whatever FileRefText_Validating last stored for the box. Only an empty
        ' error, meaning the text passed IsFileReference, lets the dialog close with OK; any other
        ' error shows a warning and keeps the dialog open.
        If ErrorProvider1.GetError(FileRefText) = "" Then
            DialogResult = System.Windows.Forms.DialogResult.OK
            Close()
        Else
            Dim message As String = "Invalid property value. This value must be either empty, " & _
                                    "an http address, or a relative path and file."
            MessageBox.Show(message, "Invalid Property Value", _
            MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    ''' <summary>
    ''' This handler only records or clears the error that OkBtn_Click checks. It never sets
    ''' e.Cancel, so focus is free to move on even while the value is invalid.
    ''' </summary>
    Private Sub FileRefText_Validating(ByVal sender As Object, ByVal e As _
      System.ComponentModel.CancelEventArgs) Handles FileRefText.Validating


        Dim fileRef As String = FileRefText.Text

        If IsFileReference(fileRef) Then
            ' A relative file reference or an http reference.
            ErrorProvider1.SetError(FileRefText, "")
        Else
            ErrorProvider1.SetError(FileRefText, c_fileRefError)
        End If

    End Sub

    ''' <summary>
    ''' A file reference is empty, an http address, or a relative path and file.
    ''' </summary>
    Friend Const c_fileRefError As String = "The file reference must be either empty, " & _
                                            "an http address, or a relative path and file."

    ''' <summary>
    ''' Accepts an empty string (Nothing counts as empty), text that begins with "http:", or text
    ''' with no colon anywhere. For example, "images/a.png" passes, while "C:\a.png" fails because
    ''' its colon sits at index 1.
    ''' </summary>
    Friend Shared Function IsFileReference(ByVal fileRef As String) As Boolean
        Return fileRef = "" OrElse fileRef.IndexOf("http:") = 0 OrElse fileRef.IndexOf(":") = -1
    End Function

    ' The Reference property is the relative path and file name
    Public Property FileReference() As String
        Get
            ' The property reads and writes the text box directly. A value set before the dialog
            ' is shown becomes the initial text, and setting the value does not itself raise
            ' Validating.
            Return FileRefText.Text
        End Get
        Set(ByVal Value As String)
            FileRefText.Text = Value
        End Set
    End Property


    ''' <summary>
    ''' Uses the OpenFileDialog filter format: description|pattern pairs joined by "|", with ";"
    ''' separating the patterns inside one pair. There are four pairs, and BrowseBtn_Click
    ''' preselects the second one.
    ''' </summary>
    Private c_FilterList As String = "All files (*.*)|*.*|" & _
                     "Image files (*.bmp;*.gif;*.jpg;*.jpeg;*.png;*.ico;*.emf;*.wmf)|*.bmp;*.gif;*.jpg;*.jpeg;*.png;*.ico;*.emf;*.wmf|" & _
                     "Bitmap files (*.bmp;*.gif;*.jpg;*.jpeg;*.png;*.ico)|*.bmp;*.gif;*.jpg;*.jpeg;*.png;*.ico|" & _
                     "Metafiles (*.emf;*.wmf)|*.emf;*.wmf"

    ' This property provides the choices on the file type filter.
    Public Property FilterList() As System.String
        Get
            Return c_FilterList
        End Get
        Set(ByVal Value As System.String)
            c_FilterList = Value
        End Set
    End Property


    Private c_RelativeToString As String = "the application"

End Class
