''' <summary>
''' RefreshShape, with LocalApplicationPath set, writes the shape as an image under ImagesDirectory,
''' named from its ID and format, here images/Render.Png. The filled ellipse puts the fill colour at
''' (50, 50) and the background colour at the corner (0, 0).
''' </summary>
Public Class WebShapeRenderTests

    <Fact>
    Public Sub RefreshShapeAtDesignWritesTheShapeIntoLocalApplicationPath()
        Dim folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        Dim shape As New WebShape With {.ID = "Render", .LocalApplicationPath = folder, .ImagesDirectory = "images",
            .ShapeType = WebShape.VbShapeEnum.Ellipse, .Filled = True, .FillColor1 = Color.Red,
            .BackgroundColor = Color.Blue, .ImageFileFormat = Imaging.ImageFormat.Png}
        Directory.CreateDirectory(Path.Combine(folder, "images"))

        shape.RefreshShape()

        Using drawn As New Bitmap(Path.Combine(folder, "images", "Render.Png"))
            Assert.Equal(Color.Red.ToArgb(), drawn.GetPixel(50, 50).ToArgb())
            Assert.Equal(Color.Blue.ToArgb(), drawn.GetPixel(0, 0).ToArgb())
        End Using
    End Sub

End Class
