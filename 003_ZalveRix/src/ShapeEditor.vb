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

End Class
