''' <summary>
''' The Shape rules that drawing rests on, read from what the control paints.
''' </summary>
Public Class ShapeDrawingTests

    ''' <summary>
    ''' A 100 by 100 shape, so pixel (50, 50) is at its centre; PastNotice closes the notice window
    ''' that construction may show.
    ''' </summary>
    Private Function NewShape(ByVal type As Shape.VbShapeEnum) As Shape
        Dim made As Shape = PastNotice(Function() New Shape())
        made.Size = New Size(100, 100)
        made.ShapeType = type
        Return made
    End Function

    ''' <summary>
    ''' Drawn starts from a new bitmap whose pixels have zero alpha, so any alpha above zero means
    ''' the shape painted there.
    ''' </summary>
    Private Shared Function Painted(ByVal pixel As Color) As Boolean
        Return pixel.A > 0
    End Function

    <Fact>
    Public Sub AFilledEllipseFillsItsCentreWithTheFillColourAndAnUnfilledOneLeavesItClear()
        Using ellipse As Shape = NewShape(Shape.VbShapeEnum.Ellipse)
            ellipse.FillColor1 = Color.Red
            ellipse.Filled = True
            Assert.Equal(Color.Red.ToArgb(), Drawn(ellipse).GetPixel(50, 50).ToArgb())
            ellipse.Filled = False
            ' Unfilled, the centre stays clear, while (50, 1), just below the top edge, lies on
            ' the outline.
            Assert.False(Painted(Drawn(ellipse).GetPixel(50, 50)))
            Assert.True(Painted(Drawn(ellipse).GetPixel(50, 1)))
        End Using
    End Sub

    <Fact>
    Public Sub TransparencyLowersTheFillsAlpha()
        Using rectangle As Shape = NewShape(Shape.VbShapeEnum.Rectangle)
            rectangle.Filled = True
            rectangle.FillColor1 = Color.Blue
            rectangle.FillTransparency1 = 100
            ' A transparency of 100 is expected to give a fill alpha near 100; the range absorbs
            ' rounding.
            Assert.InRange(CInt(Drawn(rectangle).GetPixel(50, 50).A), 90, 110)
        End Using
    End Sub

    <Fact>
    Public Sub APolygonHasAsManyCornersAsSides()
        Using polygon As Shape = NewShape(Shape.VbShapeEnum.Polygon)
            polygon.Filled = True
            polygon.PolyNumberOfSides = 5
            Dim picture As Bitmap = Drawn(polygon)
            ' Just inside the corners' circle, only the corners are painted: one run each.
            Dim runs As Integer = 0, wasPainted As Boolean = Painted(picture.GetPixel(49 + 46, 49))
            ' Samples 360 points on a circle of radius 46 about (49, 49) and counts each change
            ' from clear to painted; seeding with the 0° pixel means a corner spanning 0° is
            ' counted once, so five sides give five runs.
            For degree As Integer = 1 To 360
                Dim angle As Double = degree * Math.PI / 180
                Dim now As Boolean = Painted(picture.GetPixel(CInt(49 + 46 * Math.Cos(angle)), CInt(49 + 46 * Math.Sin(angle))))
                If now AndAlso Not wasPainted Then runs += 1
                wasPainted = now
            Next
            Assert.Equal(5, runs)
        End Using
    End Sub

    <Fact>
    Public Sub ALineRunsCornerToCornerAlongItsAngle()
        Using line As Shape = NewShape(Shape.VbShapeEnum.Line)
            line.BorderWidth = 3
            ' AngledDown runs from top left to bottom right, so (25, 25) is on it and (75, 25) is
            ' not; AngledUp swaps them. Width 3 keeps the sampled pixels on the line.
            line.LineAngleType = Shape.LineAngleEnum.AngledDown
            Dim picture As Bitmap = Drawn(line)
            Assert.True(Painted(picture.GetPixel(25, 25)))
            Assert.False(Painted(picture.GetPixel(75, 25)))
            line.LineAngleType = Shape.LineAngleEnum.AngledUp
            picture = Drawn(line)
            Assert.True(Painted(picture.GetPixel(75, 25)))
            Assert.False(Painted(picture.GetPixel(25, 25)))
        End Using
    End Sub

    <Fact>
    Public Sub AZalveRixLineHeadIsWiderThanItsShaft()
        Using line As Shape = NewShape(Shape.VbShapeEnum.ZalveRixLine)
            line.Size = New Size(200, 40)
            line.LineAngleType = Shape.LineAngleEnum.Horizontal
            line.BorderWidth = 4
            line.ZalveRixLineCapStart = Shape.ZalveRixLineCapEnum.SolidHead
            Dim picture As Bitmap = Drawn(line)
            Dim tallest As Integer = 0
            ' The head at the start lies in the first eighth of the width (x 0 to 25); its tallest
            ' column must beat the shaft at x 100 by more than two pixels.
            For x As Integer = 0 To picture.Width \ 8
                tallest = Math.Max(tallest, PaintedHeight(picture, x))
            Next
            Assert.True(tallest > PaintedHeight(picture, picture.Width \ 2) + 2)
        End Using
    End Sub

    ''' <summary>
    ''' Counts the painted pixels in one column, whether or not they touch.
    ''' </summary>
    Private Shared Function PaintedHeight(ByVal picture As Bitmap, ByVal x As Integer) As Integer
        Dim count As Integer = 0
        For y As Integer = 0 To picture.Height - 1
            If Painted(picture.GetPixel(x, y)) Then count += 1
        Next
        Return count
    End Function

    <Fact>
    Public Sub LineRegionAddLengthAtStartStretchesTheLinesRegionBeyondItsStart()
        ' The region's bounds, since Mono's GraphicsPath.Widen leaves a line's outline unwidened.
        Using line As Shape = NewShape(Shape.VbShapeEnum.Line), g As Graphics = Graphics.FromImage(New Bitmap(1, 1))
            line.LineAngleType = Shape.LineAngleEnum.AngledDown
            ' Drawn before each read, so the region comes from the settings as last painted.
            Drawn(line)
            Dim before As RectangleF = line.Region.GetBounds(g)
            ' On the 45° line, 20 added at the start moves the left edge by 20 / √2 ≈ 14.1, hence
            ' the range 13 to 15; an end length is given too, yet the right edge must not move.
            line.LineRegionAddLengthAtStart = 20
            line.LineRegionAddLengthAtEnd = 95
            Drawn(line)
            Dim after As RectangleF = line.Region.GetBounds(g)
            Assert.InRange(after.X, before.X - 15, before.X - 13)
            Assert.Equal(before.Right, after.Right)
        End Using
    End Sub

    <Fact>
    Public Sub StopPaintHoldsRedrawsUntilStartPaint()
        Using host As New Form(), ellipse As Shape = NewShape(Shape.VbShapeEnum.Ellipse)
            Dim paints As Integer = 0
            AddHandler ellipse.Paint, Sub() paints += 1
            host.Controls.Add(ellipse)
            host.Show()
            ' Lets the first paint run, so the count starts from zero after it.
            Application.DoEvents()
            paints = 0
            ' While held, the colour change must raise no Paint even after pending messages are
            ' processed.
            ellipse.StopPaint()
            ellipse.FillColor1 = Color.Green
            Application.DoEvents()
            Assert.Equal(0, paints)
            ellipse.StartPaint()
            Application.DoEvents()
            Assert.True(paints > 0)

            ' The shared hold covers every shape; the count is read straight after
            ' StartPaintingAll, so that call must not paint synchronously.
            Shape.StopPaintingAll()
            paints = 0
            ellipse.FillColor1 = Color.Yellow
            Application.DoEvents()
            Shape.StartPaintingAll()
            Assert.Equal(0, paints)
        End Using
    End Sub

End Class
