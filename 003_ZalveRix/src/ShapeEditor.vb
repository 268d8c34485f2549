''' <summary>
''' ZalveRix's own part of the Shape Editor, whose dialog files it shares with the web part: the
''' settings typed as Shape's, where they differ from WebShape's.
''' </summary>
Partial Friend Class ShapeEditor
    Inherits System.Windows.Forms.Form

    Private c_borderTextureImage As Image
    Private c_fillTextureImage As Image
    Private c_lineRegionAddLengthAtStart As Integer
    Private c_lineRegionAddLengthAtEnd As Integer
    Private c_lineRegionWiden As Integer
    ''' <summary>
    ''' The texture box whose Browse button opened GraphicMenu.
    ''' </summary>
    Private c_textureBoxId As TextBox

    ''' <summary>
    ''' The Image tab holds WebShape's image file settings, which a Shape does not have.
    ''' </summary>
    Private Sub ShapeEditor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Text = "Shape Editor"
        ShapeTabControl.TabPages.Remove(ImageTab)
    End Sub

    Public Property BorderWidth() As Single
        Get
            Return BorderThicknessBox.Value
        End Get
        Set(ByVal Value As Single)
            BorderThicknessBox.Value = Value
        End Set
    End Property

    Public Property BorderTextureImage() As Image
        Get
            Return c_borderTextureImage
        End Get
        Set(ByVal Value As Image)
            c_borderTextureImage = Value
            BorderTextureImageBox.Text = ImageText(Value)
        End Set
    End Property

    Public Property FillTextureImage() As Image
        Get
            Return c_fillTextureImage
        End Get
        Set(ByVal Value As Image)
            c_fillTextureImage = Value
            FillTextureImageBox.Text = ImageText(Value)
        End Set
    End Property

    ' The dialog has no control for the line region settings, so they come back as they were given.
    Public Property LineRegionAddLengthAtStart() As Integer
        Get
            Return c_lineRegionAddLengthAtStart
        End Get
        Set(ByVal Value As Integer)
            c_lineRegionAddLengthAtStart = Value
        End Set
    End Property

    Public Property LineRegionAddLengthAtEnd() As Integer
        Get
            Return c_lineRegionAddLengthAtEnd
        End Get
        Set(ByVal Value As Integer)
            c_lineRegionAddLengthAtEnd = Value
        End Set
    End Property

    Public Property LineRegionWiden() As Integer
        Get
            Return c_lineRegionWiden
        End Get
        Set(ByVal Value As Integer)
            c_lineRegionWiden = Value
        End Set
    End Property

    ''' <summary>
    ''' What a texture box shows of its image: its kind and size, or nothing when none is set.
    ''' </summary>
    Private Function ImageText(ByVal imageId As Image) As String
        If imageId Is Nothing Then Return ""
        Return imageId.GetType().Name & " " & imageId.Width & " x " & imageId.Height
    End Function

    ''' <summary>
    ''' Shape's textures are images: Browse offers GraphicMenu, to load one from a file or clear it.
    ''' </summary>
    Private Sub TextureBrowseBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BorderTextureImageBrowseBtn.Click, FillTextureImageBrowseBtn.Click
        If sender Is BorderTextureImageBrowseBtn Then
            c_textureBoxId = BorderTextureImageBox
        Else
            c_textureBoxId = FillTextureImageBox
        End If
        GraphicMenu.Show(sender, New Point(0, sender.Height))
    End Sub

    Private Sub EditImageMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EditImageMenuItem.Click
        Dim fileDlg As New OpenFileDialog
        fileDlg.Title = "Choose Graphic"
        fileDlg.Filter = "Image files (*.bmp;*.gif;*.jpg;*.jpeg;*.png;*.ico)|*.bmp;*.gif;*.jpg;*.jpeg;*.png;*.ico|All files (*.*)|*.*"
        If fileDlg.ShowDialog() = DialogResult.OK Then
            SetTexture(Image.FromFile(fileDlg.FileName))
            c_textureBoxId.Text = IO.Path.GetFileName(fileDlg.FileName)
        End If
        fileDlg.Dispose()
    End Sub

    Private Sub ClearImageMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ClearImageMenuItem.Click
        SetTexture(Nothing)
    End Sub

    Private Sub SetTexture(ByVal imageId As Image)
        If c_textureBoxId Is BorderTextureImageBox Then
            BorderTextureImage = imageId
        Else
            FillTextureImage = imageId
        End If
    End Sub

End Class
