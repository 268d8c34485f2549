' A Windows Forms control that paints a single configurable shape: an ellipse, a rectangle, a
' regular polygon, a GDI+ line, or a ZalveRixLine arrow outline. It also sets its Region to that
' outline, so it paints and receives mouse input only there. Property setters store values in
' private fields and call UpdateShape, which invalidates the control unless painting is suspended
' for this instance (StopPaint/StartPaint) or for every instance through a shared flag. OnPaint
' builds the outline path for the current ShapeType and replaces the Region when the outline
' differs. It then shrinks the client rectangle by the border width, fills with the brush from
' GetBrush("fill") and strokes with GetBrush("border"). The line geometry helpers may resize the
' control while painting, which queues another paint.
Imports System.IO
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.ComponentModel.Design.Serialization
Imports System.CodeDom

Namespace GraphicalObjects
    ''' <summary>
    ''' LicenseManager.Validate in the constructor goes through the LicFileLicenseProvider named
    ''' here; DefaultProperty makes ShapeType the property selected first in a property grid.
    ''' </summary>
    <LicenseProviderAttribute(GetType(LicFileLicenseProvider))> _
    <DefaultProperty("ShapeType")> _
    <Designer(GetType(ShapeDesigner))> _
    Public Class Shape

#Region " ZalveRix Code "

        ' Demo version: remove licenseX.dat file from the GAC
        Const c_demoVersion As Boolean = False
        ' Demo version code
        Private myLicense As License = Nothing
        ''' <summary>
        ''' Shared by all Shape instances, so the message box in ShowDemoMessage appears at most
        ''' once per process. A successful validation also sets it, which suppresses the message for
        ''' any later instance whose validation fails.
        ''' </summary>
        Protected Shared c_shapeDemoMessageShown As Boolean = False
        ' End Demo version code

        ' VB.NET replaces New(ByVal container As System.ComponentModel.IContainer) with New()
        Public Sub New()
            ' Validation runs after InitializeComponent, so a failure still leaves a fully built
            ' control; only the message box is added.
            MyBase.New()

            InitializeComponent()

            ' Demo version code
            Try
                ' Validate throws when no valid license is found, and the Catch turns that into
                ' the one-time message instead of stopping construction. On success the returned
                ' license is kept in myLicense.
                myLicense = LicenseManager.Validate(GetType(Shape), Me)
                c_shapeDemoMessageShown = True
            Catch
                ShowDemoMessage()
            End Try
            ' End demo version code

            ' Make Background brush transparent
            MyBase.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
            ' Setting Transparent is accepted only because SupportsTransparentBackColor was
            ' switched on just above; Control rejects a transparent BackColor without that style,
            ' so these two steps must stay in this order.
            Me.BackColor = Color.Transparent

        End Sub

#End Region

#Region " Custom "

        ' Demo version code
        Private Sub ShowDemoMessage()
            ' Checking and then setting the shared flag makes this a once-per-process message
            ' across all Shape controls.
            If c_shapeDemoMessageShown = False Then
                MessageBox.Show("MilaLor evaluation version. Visit www.shapecontrols.example to get a licensed version.", "Demo Version", MessageBoxButtons.OK, MessageBoxIcon.Information)
                c_shapeDemoMessageShown = True
            End If
        End Sub
        ' End Demo version code


#End Region

#Region " Member Variables and Declarations "

        ''' <summary>
        ''' Chooses which outline OnPaint builds. Line is drawn with a GDI+ pen and its LineCap
        ''' values, while ZalveRixLine is a filled polygon built by GetLineAsPolygon and shaped by
        ''' the ZalveRixLineCap values.
        ''' </summary>
        Public Enum VbShapeEnum
            Ellipse
            Rectangle
            Line
            Polygon
            ZalveRixLine
        End Enum

        ''' <summary>
        ''' Each value maps to one brush in GetBrush. The three PathGradient values differ only in
        ''' the path handed to the PathGradientBrush, and Texture falls back to a solid brush when
        ''' there is no usable image.
        ''' </summary>
        Public Enum BrushTypeEnum
            Solid
            Texture
            LinearGradient
            PathGradient_Rectangle
            PathGradient_Ellipse
            PathGradient_Arc
            Hatch
        End Enum

        ''' <summary>
        ''' Cap styles used only by ZalveRixLine. Heads and tails are triangles 2 * BorderWidth wide
        ''' and long, and Flat adds no cap.
        ''' </summary>
        Public Enum ZalveRixLineCapEnum
            Flat
            SolidHead
            SolidTail
        End Enum

        ''' <summary>
        ''' AngledDown runs from the top-left toward the bottom-right of the client area, and
        ''' AngledUp from the bottom-left toward the top-right. Horizontal and Vertical make the
        ''' line helpers force the control's thickness.
        ''' </summary>
        Public Enum LineAngleEnum
            AngledDown
            AngledUp
            Vertical
            Horizontal
        End Enum

        ' Line drawing

        Private c_allowPaint As Boolean = True
        ''' <summary>
        ''' Shared across instances; UpdateShape invalidates only when both this flag and the
        ''' per-instance c_allowPaint are True.
        ''' </summary>
        Private Shared c_allowPaintAll As Boolean = True
        Private c_filled As Boolean = False
        Private c_smoothingMode As Drawing2D.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        Private c_shapeType As VbShapeEnum = VbShapeEnum.Ellipse

        ''' <summary>
        ''' Declared Single, but the BorderWidth setter stores CInt(Value), so it always holds a
        ''' whole number from 0 to 99.
        ''' </summary>
        Private c_borderWidth As Single = 1
        Private c_borderBrushType As BrushTypeEnum = BrushTypeEnum.Solid
        Private c_borderGradientAngle As Single = 0
        ''' <summary>
        ''' 360 makes PathGradient_Arc sweep a full ellipse; the setters refuse 0.
        ''' </summary>
        Private c_borderGradientSweepAngle As Single = 360
        Private c_borderColor1 As Color = Color.Black
        Private c_borderColor2 As Color = Color.White
        ''' <summary>
        ''' Alpha values from 0 to 255, applied through Color.FromArgb in GetBrush; the setters
        ''' reject anything outside that range.
        ''' </summary>
        Private c_borderTransparency1 As Integer = 255
        Private c_borderTransparency2 As Integer = 255
        Private c_borderTextureImage As Image
        Private c_borderDashStyle As Drawing2D.DashStyle = Drawing2D.DashStyle.Solid
        Private c_borderHatchStyle As Drawing2D.HatchStyle = Drawing2D.HatchStyle.Weave

        ''' <summary>
        ''' The fill settings mirror the border settings above, but their setters repaint only while
        ''' Filled is True.
        ''' </summary>
        Private c_fillBrushType As BrushTypeEnum = BrushTypeEnum.Solid
        Private c_fillGradientAngle As Single = 0
        Private c_fillGradientSweepAngle As Single = 360
        Private c_fillColor1 As Color = Color.White
        Private c_fillColor2 As Color = Color.Black
        Private c_fillTransparency1 As Integer = 255
        Private c_fillTransparency2 As Integer = 255
        Private c_fillTextureImage As Image
        Private c_imageFile As String
        Private c_fillHatchStyle As Drawing2D.HatchStyle = Drawing2D.HatchStyle.Weave

        ''' <summary>
        ''' GDI+ caps, used only when ShapeType is Line: set on the border pen in OnPaint and turned
        ''' into endpoint insets by GetOffset.
        ''' </summary>
        Private c_lineCapStart As Drawing2D.LineCap = Drawing2D.LineCap.Flat
        Private c_lineCapEnd As Drawing2D.LineCap = Drawing2D.LineCap.Flat
        Private c_lineAngleType As LineAngleEnum = LineAngleEnum.AngledDown

        ''' <summary>
        ''' These adjust only the Line hit region built in GetLineGraphicsPath, not the drawn line;
        ''' the setters keep each within -90 to 90.
        ''' </summary>
        Private c_lineRegionAddLengthAtStart As Integer = 0
        Private c_lineRegionAddLengthAtEnd As Integer = 0
        Private c_lineRegionWiden As Integer = 0

        ''' <summary>
        ''' Caps for ZalveRixLine only; they drive the outline shape in GetLineAsPolygon and the
        ''' spacing in GetLineLengthAndAngle.
        ''' </summary>
        Private c_zalveRixLineCapStart As ZalveRixLineCapEnum = ZalveRixLineCapEnum.Flat
        Private c_zalveRixLineCapEnd As ZalveRixLineCapEnum = ZalveRixLineCapEnum.Flat

        ''' <summary>
        ''' Vertex count for GetPolygonCoordinates; the setter stores it without a range check.
        ''' </summary>
        Private c_polyNumSides As Integer = 3
        Private c_polyRotation As Single = 0

#End Region

#Region " Public and Protected Methods "

        ''' <summary>
        ''' The single path through which property changes request a repaint. OnPaint itself does
        ''' not test the paint flags, so paints from other causes still happen while painting is
        ''' stopped.
        ''' </summary>
        Friend Sub UpdateShape()
            If c_allowPaint = True AndAlso c_allowPaintAll = True Then
                Invalidate()
            End If
        End Sub

        ''' <summary>
        ''' Any value other than "fill" selects the border settings. The effect, colors,
        ''' transparencies, image and hatch are first copied into locals so one brush-building path
        ''' serves both fill and border.
        ''' </summary>
        Private Function GetBrush(ByVal borderOrFill As String, ByVal recID As Rectangle, ByVal graphicID As Graphics) As Brush
            'Returns a brush object, based on the filleffect or bordereffect
            Dim effectTemp As BrushTypeEnum
            Dim color1Temp, color2Temp As Color
            Dim transparency1Temp, transparency2Temp As Integer
            Dim hatchTemp As Drawing2D.HatchStyle
            Dim textureImageTemp As Image

            If borderOrFill = "fill" Then
                effectTemp = FillEffect
                color1Temp = FillColor1
                color2Temp = FillColor2
                transparency1Temp = FillTransparency1
                transparency2Temp = FillTransparency2
                textureImageTemp = FillTextureImage
                hatchTemp = FillHatchStyle
            Else
                effectTemp = BorderEffect
                color1Temp = BorderColor1
                color2Temp = BorderColor2
                transparency1Temp = BorderTransparency1
                transparency2Temp = BorderTransparency2
                textureImageTemp = BorderTextureImage
                hatchTemp = BorderHatchStyle
            End If

            Dim surroundingColor() As Color
            Dim pathBrush As Drawing2D.PathGradientBrush

            'Set the brush color and transparency
            color1Temp = Color.FromArgb(transparency1Temp, color1Temp)
            color2Temp = Color.FromArgb(transparency2Temp, color2Temp)

            ' Both colors now carry their transparency as alpha. For example, FillTransparency1 =
            ' 128 with White gives white at about half opacity, and that alpha applies to every
            ' effect below.
            Select Case effectTemp
                Case BrushTypeEnum.Solid
                    GetBrush = New SolidBrush(color1Temp)

                ' Assigning the Image to a Bitmap throws when the image is not a bitmap, and the
                ' Catch falls back to a solid brush of color 1. A Nothing image takes the same
                ' fallback through the Else branch.
                Case BrushTypeEnum.Texture
                    Try
                        Dim textureBitmap As Bitmap
                        textureBitmap = textureImageTemp

                        If Not textureBitmap Is Nothing Then
                            GetBrush = New TextureBrush(textureBitmap)
                        Else
                            GetBrush = New SolidBrush(color1Temp)
                        End If

                    Catch
                        'No image set or an invalid image type
                        GetBrush = New SolidBrush(color1Temp)
                    End Try

                Case BrushTypeEnum.LinearGradient
                    ' The rectangle is enlarged for the border, and also for the fill when both
                    ' effects match, so fill and border share one gradient. Example: BorderWidth 5
                    ' and rec (2, 2, 90, 90) become (0, 0, 96, 96) in EnlargeRecByBWidth.
                    If borderOrFill = "border" OrElse FillEffect = BorderEffect Then
                        'Enlarge the region so that the center of the gradient fills the 
                        'control and the outer edge fills the control (instead of being hidden 
                        'by the border width.
                        recID = EnlargeRecByBWidth(recID)
                    End If

                    Dim theLinearAngle As Single

                    If borderOrFill = "fill" Then
                        theLinearAngle = FillGradientAngle
                    Else
                        theLinearAngle = BorderGradientAngle
                    End If

                    ' The angle is in degrees, measured clockwise from the positive x-axis. Color
                    ' 1 starts the gradient and color 2 ends it across the possibly enlarged
                    ' rectangle.
                    GetBrush = New Drawing2D.LinearGradientBrush(recID, color1Temp, color2Temp, theLinearAngle)

                Case BrushTypeEnum.PathGradient_Rectangle, BrushTypeEnum.PathGradient_Ellipse, BrushTypeEnum.PathGradient_Arc
                    Dim gradientPath As New Drawing2D.GraphicsPath

                    ' Uses the same enlargement rule as the linear gradient, so a path gradient's
                    ' centre and edge line up with the outline.
                    If borderOrFill = "border" OrElse FillEffect = BorderEffect Then
                        'Enlarge the region so that the center of the gradient fills the 
                        'control and the outer edge fills the control (instead of being hidden 
                        'by the border width.
                        recID = EnlargeRecByBWidth(recID)
                    End If

                    Dim theStartAngle As Single, theSweepAngle As Single

                    Select Case effectTemp
                        Case BrushTypeEnum.PathGradient_Arc
                            If borderOrFill = "fill" Then
                                theStartAngle = FillGradientAngle
                                theSweepAngle = FillGradientSweepAngle
                            Else
                                theStartAngle = BorderGradientAngle
                                theSweepAngle = BorderGradientSweepAngle
                            End If
                            ' The arc starts at the gradient angle and spans the sweep angle in
                            ' degrees. With the default sweep of 360 it covers the whole ellipse
                            ' of recID.
                            gradientPath.AddArc(recID, theStartAngle, theSweepAngle)

                        Case BrushTypeEnum.PathGradient_Ellipse
                            'Add a form ellipse path to the path
                            gradientPath.AddEllipse(recID)

                        Case BrushTypeEnum.PathGradient_Rectangle
                            'Add a form rectangle path to the path
                            gradientPath.AddRectangle(recID)

                    End Select

                    'Create the new path gradient brush
                    pathBrush = New Drawing2D.PathGradientBrush(gradientPath)
                    'Specify the color at the center of the path
                    pathBrush.CenterColor = color1Temp

                    'Build an array of colors used to paint the path points
                    surroundingColor = New Color() {color2Temp}

                    'Use the array of colors to paint the path points
                    pathBrush.SurroundColors = surroundingColor

                    GetBrush = pathBrush
                    ' The path is only needed to construct the brush and is disposed once the
                    ' brush exists.
                    gradientPath.Dispose()

                Case BrushTypeEnum.Hatch
                    ' Color 1 draws the hatch lines and color 2 the background between them.
                    GetBrush = New Drawing2D.HatchBrush(hatchTemp, color1Temp, color2Temp)

            End Select

        End Function

        ''' <summary>
        ''' Adjusts Size when the angle type changes. Switching between Horizontal and Vertical
        ''' swaps width and height, for example 200x6 becomes 6x200. Switching from either straight
        ''' type to an angled type makes a square of the larger side, for example 200x6 becomes
        ''' 200x200. Every other transition keeps the size, and the line helpers then fix the
        ''' thickness during paint.
        ''' </summary>
        Private Sub ResizeControlForLineAngleType(ByVal oldLineAngleType As LineAngleEnum, ByVal newLineAngleType As LineAngleEnum)
            'Size the control to be appropriate for the new linestyle
            Dim tempRec As Rectangle = Me.ClientRectangle
            Dim clientHeight As Integer = Me.Height
            Dim clientWidth As Integer = Me.Width

            Select Case newLineAngleType
                Case LineAngleEnum.Horizontal
                    If oldLineAngleType = LineAngleEnum.Vertical Then
                        tempRec.Width = clientHeight
                        tempRec.Height = clientWidth
                    End If

                Case LineAngleEnum.Vertical
                    If oldLineAngleType = LineAngleEnum.Horizontal Then
                        tempRec.Height = clientWidth
                        tempRec.Width = clientHeight
                    End If

                Case LineAngleEnum.AngledDown, LineAngleEnum.AngledUp
                    If oldLineAngleType = LineAngleEnum.Vertical OrElse oldLineAngleType = LineAngleEnum.Horizontal Then
                        Dim vert As Integer = Math.Max(clientHeight, clientWidth)
                        tempRec.Width = vert
                        tempRec.Height = vert
                    End If
            End Select

            ' The Size assignment raises a resize, and OnResize then requests the repaint through
            ' UpdateShape.
            Me.Size = tempRec.Size

        End Sub

#Region "ZalveRix Line Shape Drawing"

        ''' <summary>
        ''' Returns how far to pull a Line endpoint inward so its GDI+ cap fits inside the control;
        ''' the "/" results are rounded to Integer. Example with bWidth 10: SquareAnchor gives 7.5,
        ''' rounded to 8; Square or Round gives 4 when angled (50 / 12) and 5 when straight. Caps
        ''' not listed, such as Flat, give 0.
        ''' </summary>
        Private Function GetOffset(ByVal capType As Drawing2D.LineCap, ByVal angleType As LineAngleEnum, _
                                    ByVal bWidth As Integer, Optional ByVal angle As Double = Math.PI / 4) As Integer

            Dim offset As Integer = 0

            Select Case capType
                Case Drawing2D.LineCap.ArrowAnchor
                    ' For angled lines, an arrow on a line steeper than 60 degrees or flatter than
                    ' 30 degrees pulls the endpoint in by a third of the width. Between those
                    ' angles the offset is negative, which moves the endpoint outward.
                    If angleType = LineAngleEnum.AngledUp OrElse angleType = LineAngleEnum.AngledDown Then
                        If angle > Math.PI / 3 OrElse angle < Math.PI / 6 Then
                            offset = bWidth / 3
                        Else
                            offset = -CInt(bWidth / 3)
                        End If
                    ElseIf angle = 0 Then
                        offset = bWidth + 1
                    End If

                Case Drawing2D.LineCap.RoundAnchor, Drawing2D.LineCap.DiamondAnchor
                    offset = bWidth + 1

                Case Drawing2D.LineCap.SquareAnchor
                    offset = (3 * bWidth) / 4

                Case Drawing2D.LineCap.Square, Drawing2D.LineCap.Round
                    If angleType = LineAngleEnum.AngledUp OrElse angleType = LineAngleEnum.AngledDown Then
                        offset = 5 * bWidth / 12
                    Else
                        offset = bWidth / 2
                    End If

            End Select

            GetOffset = offset

        End Function

        ''' <summary>
        ''' Computes the two Line endpoints inside the client rectangle, insetting each along the
        ''' line by its cap offset and by half the width projected through theta. Example: a 100x100
        ''' client, bWidth 4, Flat caps and AngledDown give theta = pi/4, a start point of (1, 1)
        ''' (1.41 rounded) and an end point of (98, 98).
        ''' </summary>
        Private Function GetLineCoordinates(ByVal bWidth As Integer) As Point()
            ' Temp vars
            Dim rec As Rectangle = Me.ClientRectangle

            Dim angleTypeTemp As LineAngleEnum
            Dim lCStart, lCEnd As Drawing2D.LineCap

            Dim x0 As Integer, x1 As Integer
            Dim xtmp As Double
            Dim y0 As Integer, y1 As Integer
            Dim ytmp As Double
            Dim theta As Double

            Dim offsetStart As Integer
            Dim offsetEnd As Integer
            Dim offset As Integer

            Dim lineCoordinates(1) As Point

            lineCoordinates(0) = New Point(0, 0)
            lineCoordinates(1) = New Point(0, 0)
            angleTypeTemp = Me.LineAngleType
            lCStart = Me.LineCapStart
            lCEnd = Me.LineCapEnd

            x0 = rec.X
            y0 = rec.Y
            x1 = rec.X + rec.Width - 1
            y1 = rec.Y + rec.Height - 1

            ' Integer "/" yields a Double here, so a zero width gives an infinite ratio (theta =
            ' pi/2) rather than an error, and a 0x0 client gives NaN.
            theta = Math.Atan(rec.Height / rec.Width)
            offsetStart = GetOffset(lCStart, angleTypeTemp, bWidth, theta)
            offsetEnd = GetOffset(lCEnd, angleTypeTemp, bWidth, theta)

            ' offset is the sideways inset used only for Horizontal and Vertical lines. With an
            ' ArrowAnchor at either end it is the arrow inset at angle 0 (bWidth + 1 for straight
            ' types); otherwise it is the larger cap inset, but at least half the width.
            If lCStart = Drawing2D.LineCap.ArrowAnchor OrElse lCEnd = Drawing2D.LineCap.ArrowAnchor Then
                offset = GetOffset(Drawing2D.LineCap.ArrowAnchor, angleTypeTemp, bWidth, 0)
            Else
                offset = Math.Max(offsetStart, offsetEnd)
                offset = Math.Max(CInt(bWidth / 2), offset)
            End If

            Select Case angleTypeTemp

                ' The start is pushed inward by the cap offset plus half the pen width resolved
                ' along x and y, so the pen's square end stays inside the control.
                Case LineAngleEnum.AngledDown, LineAngleEnum.AngledUp
                    xtmp = x0 + (bWidth / 2) * Math.Sin(theta) + offsetStart
                    lineCoordinates(0).X = xtmp
                    If angleTypeTemp = LineAngleEnum.AngledDown Then
                        'angled down
                        ytmp = y0 + offsetStart + (bWidth / 2) * Math.Cos(theta)
                    Else
                        'angled up
                        ytmp = y1 - offsetStart - (bWidth / 2) * Math.Cos(theta)
                    End If
                    lineCoordinates(0).Y = ytmp

                Case LineAngleEnum.Horizontal
                    lineCoordinates(0).X = x0 + offsetStart
                    lineCoordinates(0).Y = y0 + offset

                Case LineAngleEnum.Vertical
                    lineCoordinates(0).X = x0 + offset
                    lineCoordinates(0).Y = y0 + offsetStart

            End Select

            Select Case angleTypeTemp

                ' The end point mirrors the start from the opposite corner; for AngledUp the y
                ' values run from y1 up toward y0.
                Case LineAngleEnum.AngledDown, LineAngleEnum.AngledUp
                    xtmp = x1 - offsetEnd - (bWidth / 2) * Math.Sin(theta)
                    lineCoordinates(1).X = xtmp
                    If angleTypeTemp = LineAngleEnum.AngledDown Then
                        ytmp = y1 - offsetEnd - (bWidth / 2) * Math.Cos(theta)
                    Else
                        ytmp = y0 + offsetEnd + (bWidth / 2) * Math.Cos(theta)
                    End If
                    lineCoordinates(1).Y = ytmp

                ' A Horizontal line keeps the same y at both ends and a Vertical line the same x,
                ' so the line stays exactly straight.
                Case LineAngleEnum.Horizontal
                    lineCoordinates(1).X = x1 - offsetEnd
                    lineCoordinates(1).Y = lineCoordinates(0).Y

                Case LineAngleEnum.Vertical
                    lineCoordinates(1).X = lineCoordinates(0).X
                    lineCoordinates(1).Y = y1 - offsetEnd

            End Select

            ' For straight lines the control's thickness is forced to 2 * offset, but at least 3.
            ' Example: bWidth 4 with Flat caps gives offset 2, so thickness 4; an arrow cap gives
            ' offset 5, so thickness 10. Changing Height or Width here, during a paint, raises a
            ' resize and another paint. The inequality checks stop that loop once the size
            ' matches.
            If angleTypeTemp = LineAngleEnum.Horizontal OrElse _
                    angleTypeTemp = LineAngleEnum.Vertical Then
                Dim thickness As Integer = Math.Max(3, (2 * offset))
                If angleTypeTemp = LineAngleEnum.Horizontal Then
                    'Horizontal line
                    If Me.Height <> thickness Then
                        Me.Height = Math.Max(1, thickness)
                    End If
                Else
                    'Vertical line
                    If Me.Width <> thickness Then
                        Me.Width = Math.Max(1, thickness)
                    End If
                End If
            End If


            Return lineCoordinates

        End Function

        ''' <summary>
        ''' Places numSides vertices evenly on a circle of radius length around the centre. The
        ''' radius is reduced by bWidth / cos(psi / 2) so a border of that width stays inside.
        ''' Example: width 100, bWidth 0 and 3 sides give radius 50 at centre (50, 50). bWidth 4
        ''' gives radius 46 at centre (48, 48).
        ''' </summary>
        Private Function GetPolygonCoordinates(ByVal recID As Rectangle, Optional ByVal ignoreBWidth As Boolean = False) As Point()

            Dim polygonPoints(2) As Point
            Dim bWidth As Single
            Dim numSides As Integer
            Dim I As Integer
            Dim psi, length, x, y, centerX, centerY, rotationAngle As Double

            'Initialize a Point
            Dim tempPoint As New Point(0, 0)

            'Initialize the point array to contain 3 points
            polygonPoints(0) = tempPoint
            polygonPoints(1) = tempPoint
            polygonPoints(2) = tempPoint

            bWidth = BorderWidth

            If ignoreBWidth Then
                bWidth = 0
            End If

            numSides = PolyNumberOfSides
            ' psi is the angle between neighbouring vertices, for example 120 degrees for a
            ' triangle.
            psi = 2 * Math.PI / numSides

            length = (recID.Width - bWidth / Math.Cos(psi / 2)) / 2
            centerX = recID.X + (recID.Width - bWidth) / 2
            ' centerY is computed from the width as well; OnPaint keeps polygon controls square
            ' through MakeControlSquare.
            centerY = recID.Y + (recID.Width - bWidth) / 2
            ' The pi * numSides / 2 term sets the base orientation. For 3 sides it adds 270
            ' degrees, so the vertices fall at 30, 150 and 270 degrees and the apex points up on
            ' screen. For 4 sides it adds a full turn, giving a diamond. PolyRotationAngle, in
            ' degrees, is added on top.
            rotationAngle = Math.PI * numSides / 2 + PolyRotationAngle * Math.PI / 180

            'Calculate the points for the polygon.

            For I = 1 To numSides
                x = centerX + length * Math.Cos(I * psi + rotationAngle)
                y = centerY + length * Math.Sin(I * psi + rotationAngle)
                tempPoint.X = x
                tempPoint.Y = y
                ' The array starts with three slots and grows by one per extra vertex. With fewer
                ' than three sides, the unused slots stay at (0, 0).
                If I > 3 Then
                    ReDim Preserve polygonPoints(I - 1)
                End If
                polygonPoints(I - 1) = tempPoint
            Next

            Return polygonPoints

        End Function

        ''' <summary>
        ''' Squares the control on its larger side, for example 120x80 becomes 120x120; each
        ''' assignment raises its own resize.
        ''' </summary>
        Private Sub MakeControlSquare()
            Dim side As Integer = Math.Max(Me.Height, Me.Width)
            Me.Height = side
            Me.Width = side
        End Sub

        ''' <summary>
        ''' Builds the ZalveRixLine outline pointing down the +y axis, from y = 0, with shaft width
        ''' lineWidth and shaft length lineLength. Heads and tails are 2 * lineWidth wide and 2 *
        ''' lineWidth long. The caller rotates and moves it into place. Example: lineWidth 4,
        ''' lineLength 50 and SolidHead at both ends gives a head from 0 to 8, a shaft from 8 to 58,
        ''' and a head from 58 to 66.
        ''' </summary>
        Private Function GetLineAsPolygon(ByVal startCap As ZalveRixLineCapEnum, ByVal endCap As ZalveRixLineCapEnum, _
        ByVal lineWidth As Integer, ByVal lineLength As Integer) As PointF()
            Dim lineArray() As PointF
            Dim startIndex As Integer = 0
            Dim lastY As Integer = 0
            Dim lastX As Integer = 0

            ' Calculate the outside coordinates for line
            If startCap = ZalveRixLineCapEnum.Flat Then
                ' A Flat start gives the outer side as three points: top-left, top-right, then
                ' down the right edge to lineLength. When the end has a cap, the shaft is shifted
                ' right by lineWidth / 2 so it is centred under a head or tail 2 * lineWidth wide.
                ReDim lineArray(3)
                'Draw the flat start outline
                If endCap = ZalveRixLineCapEnum.Flat Then
                    lastX = 0
                Else
                    lastX = lineWidth / 2
                End If
                lineArray(0).X = lastX : lineArray(0).Y = 0
                lineArray(1).X = lastX + lineWidth : lineArray(1).Y = 0
                lineArray(2).X = lastX + lineWidth : lineArray(2).Y = lineLength
                startIndex = 3
            ElseIf startCap = ZalveRixLineCapEnum.SolidHead Then
                ' Draw solid head start outline
                ReDim lineArray(6)
                ' The head traces six points: from the shaft's left edge at y = 2w out to the base
                ' corner (0, 2w), up to the tip (w, 0), back down to (2w, 2w), in to the shaft's
                ' right edge at 3w/2, then down the shaft. The seventh slot is filled by the end
                ' section below.
                lineArray(0).X = CInt(lineWidth / 2) : lineArray(0).Y = 2 * lineWidth
                lineArray(1).X = 0 : lineArray(1).Y = 2 * lineWidth
                lineArray(2).X = lineWidth : lineArray(2).Y = 0
                lineArray(3).X = 2 * lineWidth : lineArray(3).Y = 2 * lineWidth
                lineArray(4).X = CInt(3 * lineWidth / 2) : lineArray(4).Y = 2 * lineWidth
                lineArray(5).X = CInt(3 * lineWidth / 2) : lineArray(5).Y = 2 * lineWidth + lineLength
                startIndex = 6
            Else
                '  Draw solid tail start outline
                ReDim lineArray(6)
                ' The tail uses the same six-point order, but its top corners sit at y = 0 with a
                ' notch at (w, w), giving a swallowtail instead of a point.
                lineArray(0).X = CInt(lineWidth / 2) : lineArray(0).Y = 2 * lineWidth
                lineArray(1).X = 0 : lineArray(1).Y = 0
                lineArray(2).X = lineWidth : lineArray(2).Y = lineWidth
                lineArray(3).X = 2 * lineWidth : lineArray(3).Y = 0
                lineArray(4).X = CInt(3 * lineWidth / 2) : lineArray(4).Y = 2 * lineWidth
                lineArray(5).X = CInt(3 * lineWidth / 2) : lineArray(5).Y = 2 * lineWidth + lineLength
                startIndex = 6
            End If

            ' Find last coordinates for inside of line
            lastY = lineArray(startIndex - 1).Y : lastX = lineArray(startIndex - 1).X
            If endCap = ZalveRixLineCapEnum.Flat Then
                lineArray(startIndex).X = lastX - lineWidth : lineArray(startIndex).Y = lastY
            ElseIf endCap = ZalveRixLineCapEnum.SolidHead Then
                ' Draw solid head inside outline
                ReDim Preserve lineArray(startIndex + 3)
                lineArray(startIndex).X = lastX + CInt(lineWidth / 2) : lineArray(startIndex).Y = lastY
                lineArray(startIndex + 1).X = lastX - CInt(lineWidth / 2) : lineArray(startIndex + 1).Y = lastY + 2 * lineWidth
                lineArray(startIndex + 2).X = lastX - CInt(3 * lineWidth / 2) : lineArray(startIndex + 2).Y = lastY
                lineArray(startIndex + 3).X = lastX - lineWidth : lineArray(startIndex + 3).Y = lastY
            Else
                ' Draw solid tail inside outline
                ReDim Preserve lineArray(startIndex + 3)
                lineArray(startIndex).X = lastX + CInt(lineWidth / 2) : lineArray(startIndex).Y = lastY + 2 * lineWidth
                lineArray(startIndex + 1).X = lastX - CInt(lineWidth / 2) : lineArray(startIndex + 1).Y = lastY + lineWidth
                lineArray(startIndex + 2).X = lastX - CInt(3 * lineWidth / 2) : lineArray(startIndex + 2).Y = lastY + 2 * lineWidth
                lineArray(startIndex + 3).X = lastX - lineWidth : lineArray(startIndex + 3).Y = lastY
            End If

            Return lineArray

        End Function

        ''' <summary>
        ''' Returns {angle in degrees, length} for an angled ZalveRixLine. Cap-dependent spacing is
        ''' removed from the client size so the caps fit. Example: a 100x60 client with bWidth 4 and
        ''' Flat caps gives startSpace 4, an angle of atan(56 / 96), about 30.3 degrees, and a
        ''' length of sqrt(96^2 + 56^2), about 111.1.
        ''' </summary>
        Private Function GetLineLengthAndAngle(ByVal clientRecID As Rectangle, ByVal bWidth As Integer, _
            ByVal startCap As ZalveRixLineCapEnum, ByVal endCap As ZalveRixLineCapEnum) As Single()

            Dim widthTemp As Integer = 0, heightTemp As Integer = 0
            Dim angle As Single
            Dim lineLength As Single
            Dim lineArray(1) As Single
            Dim startSpace As Integer = 0
            Dim endSpace As Integer = 0

            lineArray(0) = 0
            lineArray(1) = 0

            ' The spaces are whole pixels rounded from multiples of bWidth; for example, with
            ' bWidth 4 a SolidTail start gives 11 and a capped end then gives 19. startSpace sets
            ' the angle, and endSpace, when non-zero, replaces it for the length.
            If startCap = ZalveRixLineCapEnum.SolidTail Then
                startSpace = 11 * bWidth / 4
                If endCap <> ZalveRixLineCapEnum.Flat Then
                    endSpace = 19 * bWidth / 4
                End If
            ElseIf startCap = ZalveRixLineCapEnum.SolidHead Then
                startSpace = 9 * bWidth / 4
                If endCap <> ZalveRixLineCapEnum.Flat Then
                    endSpace = 9 * bWidth / 2
                End If
            ElseIf endCap = ZalveRixLineCapEnum.Flat Then
                startSpace = bWidth
            Else
                startSpace = 11 * bWidth / 4
                If endCap = ZalveRixLineCapEnum.SolidHead Then
                    endSpace = 5 * bWidth / 2
                End If
            End If

            widthTemp = Math.Max(clientRecID.Width - startSpace, 0)
            heightTemp = Math.Max(clientRecID.Height - startSpace, 0)
            ' The Integer operands are divided as Doubles, so a zero width gives 90 degrees, and a
            ' zero width and height give NaN, rather than an error.
            angle = Math.Atan(heightTemp / widthTemp) * 180 / Math.PI
            ' length decreased by endspace to give correct angle

            If endSpace <> 0 Then
                widthTemp = Math.Max(clientRecID.Width - endSpace, 0)
                heightTemp = Math.Max(clientRecID.Height - endSpace, 0)
            End If

            lineLength = Math.Sqrt((heightTemp) ^ 2 + (widthTemp) ^ 2)
            lineArray(0) = angle
            lineArray(1) = lineLength
            Return lineArray

        End Function

        ''' <summary>
        ''' Returns the ZalveRixLine outline in client coordinates. This path is both the hit region
        ''' and the shape that gets painted.
        ''' </summary>
        Private Function GetZalveRixLineGraphicsPath(ByVal bWidth As Integer, _
        ByVal clientRecID As Rectangle) As Drawing2D.GraphicsPath
            ' The outline is built pointing down +y and placed with one matrix: RotateAt turns the
            ' points about moveTo, and then Translate shifts them by moveFrom. Both calls prepend,
            ' so the rotation is applied to the points first.
            Dim lineArray() As PointF
            Dim lineGraphicsPath As New Drawing2D.GraphicsPath
            Dim angleType As LineAngleEnum = Me.LineAngleType
            Dim startCap As ZalveRixLineCapEnum = Me.ZalveRixLineCapStart
            Dim endCap As ZalveRixLineCapEnum = Me.ZalveRixLineCapEnd
            Dim lineLength As Integer = 0
            Dim numPoints As Integer = 0
            Dim startPointX As Integer = clientRecID.X
            Dim startPointY As Integer = clientRecID.Y
            Dim theMatrix As New Drawing2D.Matrix
            ' Need to reposition or rotate
            Dim moveTo As New PointF(0, 0)
            Dim moveFrom As New Point
            Dim rotationAngleTemp As Single = 0
            Dim lineLengthAndAngle() As Single = Nothing

            ' Get the points for line and line length
            ' Polygon angle degrees measured clockwise fromn positive x-axis
            Select Case angleType
                ' The polygon runs along +y. Rotating it by 270 degrees turns it onto +x, and the
                ' added line angle tilts it clockwise toward the bottom-right corner. The
                ' moveFrom/moveTo pairs compensate for the cap shapes so the outline lands inside
                ' the client area.
                Case LineAngleEnum.AngledDown
                    lineLengthAndAngle = GetLineLengthAndAngle(clientRecID, bWidth, startCap, endCap)
                    rotationAngleTemp = lineLengthAndAngle(0)
                    lineLength = lineLengthAndAngle(1)
                    lineArray = GetLineAsPolygon(startCap, endCap, bWidth, lineLength)

                    If startCap = ZalveRixLineCapEnum.SolidHead Then
                        moveFrom.X = startPointX : moveFrom.Y = startPointY
                        moveTo.X = bWidth : moveTo.Y = bWidth
                    ElseIf startCap = ZalveRixLineCapEnum.SolidTail Then
                        moveFrom.X = startPointX + CInt(bWidth / 2)
                        moveFrom.Y = startPointY - CInt(bWidth / 12)
                        moveTo.X = CInt(3 * bWidth / 2) : moveTo.Y = CInt(3 * bWidth / 2)
                    ElseIf endCap <> ZalveRixLineCapEnum.Flat Then
                        moveFrom.X = startPointX + CInt(bWidth / 4)
                        moveFrom.Y = startPointY + CInt(bWidth / 4)
                        moveTo.X = bWidth : moveTo.Y = bWidth
                    Else
                        moveFrom.X = startPointX : moveFrom.Y = startPointY
                        moveTo.X = bWidth : moveTo.Y = 0
                    End If
                    rotationAngleTemp = 270 + lineLengthAndAngle(0)
                ' Subtracting the angle tilts the outline up toward the top-right. moveFrom starts
                ' near the bottom of the client area, lifted by the cap height so the start cap
                ' stays visible.
                Case LineAngleEnum.AngledUp
                    lineLengthAndAngle = GetLineLengthAndAngle(clientRecID, bWidth, startCap, endCap)
                    rotationAngleTemp = lineLengthAndAngle(0)
                    lineLength = lineLengthAndAngle(1)
                    lineArray = GetLineAsPolygon(startCap, endCap, bWidth, lineLength)
                    If startCap = ZalveRixLineCapEnum.SolidHead Then
                        moveFrom.X = startPointX
                        moveFrom.Y = startPointY + clientRecID.Height() - 2 * bWidth
                        moveTo.X = bWidth : moveTo.Y = bWidth
                    ElseIf startCap = ZalveRixLineCapEnum.SolidTail Then
                        moveFrom.X = startPointX + CInt(bWidth / 2)
                        moveFrom.Y = startPointY + clientRecID.Height - CInt(5 * bWidth / 2)
                        moveTo.X = bWidth : moveTo.Y = bWidth
                    ElseIf endCap <> ZalveRixLineCapEnum.Flat Then
                        moveFrom.X = startPointX + CInt(bWidth / 4)
                        moveFrom.Y = startPointY + clientRecID.Height() - (2 * bWidth + CInt(bWidth / 4))
                        moveTo.X = bWidth : moveTo.Y = bWidth
                    Else
                        moveFrom.X = startPointX - bWidth
                        moveFrom.Y = startPointY + clientRecID.Height() - bWidth
                        moveTo.X = bWidth : moveTo.Y = 0
                    End If
                    rotationAngleTemp = 270 - lineLengthAndAngle(0)
                ' No rotation is applied. The control's width is forced to fit the outline and its
                ' height sets the length. Example: Height 100, bWidth 4 and caps at both ends give
                ' a shaft of 84 between two heads of 8, filling exactly 100, with the width set to
                ' 8.
                Case LineAngleEnum.Vertical
                    ' a little hacky - Using the state of external height to determine 
                    ' if the control was resized
                    ' this routine is only called after a regions redraw so it will be 
                    ' reset correctly when resize is accomplished
                    If startCap <> ZalveRixLineCapEnum.Flat AndAlso endCap <> ZalveRixLineCapEnum.Flat Then
                        lineLength = Math.Max(1, Me.Height - 4 * bWidth)
                        Me.Width = Math.Max(1, 2 * bWidth)
                    ElseIf startCap <> ZalveRixLineCapEnum.Flat OrElse endCap <> ZalveRixLineCapEnum.Flat Then
                        lineLength = Math.Max(1, Me.Height - 2 * bWidth)
                        Me.Width = Math.Max(1, 2 * bWidth)
                    Else
                        lineLength = Me.Height
                        Me.Width = Math.Max(1, bWidth)
                    End If
                    ' Resize happend returning new length of client area
                    clientRecID = Me.ClientRectangle
                    lineArray = GetLineAsPolygon(startCap, endCap, bWidth, lineLength)
                    moveFrom.X = startPointX : moveFrom.Y = startPointY
                ' Built as a vertical outline whose length follows Width, then turned 270 degrees
                ' about (Height, 0) and shifted back by Height. A point (x, y) of the vertical
                ' outline therefore lands at (startX + y, startY + Height - x), which fills the
                ' height that was just forced.
                Case LineAngleEnum.Horizontal
                    If startCap <> ZalveRixLineCapEnum.Flat AndAlso endCap <> ZalveRixLineCapEnum.Flat Then
                        lineLength = Math.Max(1, Me.Width - 4 * bWidth)
                        Me.Height = Math.Max(1, 2 * bWidth)
                    ElseIf startCap <> ZalveRixLineCapEnum.Flat OrElse endCap <> ZalveRixLineCapEnum.Flat Then
                        lineLength = Math.Max(1, Me.Width - 2 * bWidth)
                        Me.Height = Math.Max(1, 2 * bWidth)
                    Else
                        lineLength = Me.Width
                        Me.Height = Math.Max(1, bWidth)
                    End If
                    ' Resize happend returning new length of client area
                    clientRecID = Me.ClientRectangle
                    lineArray = GetLineAsPolygon(startCap, endCap, bWidth, lineLength)
                    ' !!!!!!Translation/rotation must happen in center 
                    moveTo.X = Me.Height
                    moveFrom.X = startPointX - Me.Height : moveFrom.Y = startPointY
                    rotationAngleTemp = 270
            End Select

            ' The transform is applied to the outline's points, so the returned path is already in
            ' client coordinates.
            theMatrix.Translate(moveFrom.X, moveFrom.Y)
            theMatrix.RotateAt(rotationAngleTemp, moveTo)
            lineGraphicsPath.AddPolygon(lineArray)
            lineGraphicsPath.Transform(theMatrix)
            theMatrix.Dispose()

            Return lineGraphicsPath
        End Function

        ''' <summary>
        ''' Builds the Line hit region. The two endpoints are pushed outward along the line by the
        ''' cap offsets and then by LineRegionAddLengthAtStart/End. The segment is then widened with
        ''' a pen of width bWidth + LineRegionWiden + the larger absolute cap offset. Example:
        ''' bWidth 4, LineRegionWiden 2 and Round caps on a horizontal line give a pen 8 wide.
        ''' </summary>
        Private Function GetLineGraphicsPath(ByVal bWidth As Integer) As Drawing2D.GraphicsPath
            Dim theta As Single
            Dim deltaX, deltaY As Integer
            Dim lineCoordinates() As Point
            Dim offsetStartTemp As Integer, offsetEndTemp As Integer
            Dim lineGraphicsPath As New Drawing2D.GraphicsPath

            lineCoordinates = GetLineCoordinates(bWidth)
            deltaX = lineCoordinates(1).X - lineCoordinates(0).X
            deltaY = lineCoordinates(1).Y - lineCoordinates(0).Y
            ' A vertical line has deltaX 0, so the division gives an infinite ratio and theta =
            ' +/- pi/2. The cosine terms below then vanish and only y is extended.
            theta = Math.Atan(deltaY / deltaX)

            ' These use GetOffset's default angle of pi/4, so on straight lines an ArrowAnchor
            ' adds nothing here.
            offsetStartTemp = GetOffset(LineCapStart, LineAngleType, bWidth)
            offsetEndTemp = GetOffset(LineCapEnd, LineAngleType, bWidth)

            Dim regionPen As New Pen(BorderColor1, (bWidth + LineRegionWiden + System.Math.Max(System.Math.Abs(offsetStartTemp), System.Math.Abs(offsetEndTemp))))
            bWidth = Math.Max(bWidth, 1)

            'Offset the line start and end.
            ' When truing to draw a ZalveRix line if it is called during a settling of a region 
            ' the X value is set to -2 or -3 and theoffset pushes the X value positive by a small 
            ' value and the line can still be seen in the control extending beyond the clientRecID!!
            lineCoordinates(0).X = lineCoordinates(0).X - CInt(offsetStartTemp * Math.Cos(theta))

            lineCoordinates(0).Y = lineCoordinates(0).Y - CInt(offsetStartTemp * Math.Sin(theta))

            lineCoordinates(1).X = lineCoordinates(1).X + CInt(offsetEndTemp * Math.Cos(theta))

            lineCoordinates(1).Y = lineCoordinates(1).Y + CInt(offsetEndTemp * Math.Sin(theta))

            offsetStartTemp = LineRegionAddLengthAtStart
            offsetEndTemp = LineRegionAddLengthAtEnd

            'Offset the line start and end
            lineCoordinates(0).X = lineCoordinates(0).X - CInt(offsetStartTemp * Math.Cos(theta))

            lineCoordinates(0).Y = lineCoordinates(0).Y - CInt(offsetStartTemp * Math.Sin(theta))

            lineCoordinates(1).X = lineCoordinates(1).X + CInt(offsetEndTemp * Math.Cos(theta))

            lineCoordinates(1).Y = lineCoordinates(1).Y + CInt(offsetEndTemp * Math.Sin(theta))

            lineGraphicsPath.AddLine(lineCoordinates(0), lineCoordinates(1))
            ' Widen turns the zero-width segment into a filled band the width of the pen, which
            ' becomes the clickable Region.
            lineGraphicsPath.Widen(regionPen)
            regionPen.Dispose()

            Return lineGraphicsPath
        End Function

        Private Function EnlargeRecByBWidth(ByVal recID As Rectangle) As Rectangle
            'Expands the region so that the center of a gradient fills the entire 
            'Control and the outer edge is drawn equal to the solid color outside
            'the gradient. When the border width = 1, the gradient fills the entire
            'control (except for the portion used by the border).
            Dim bWidth As Single = BorderWidth

            ' Example: BorderWidth 5 and recID (2, 2, 90, 90) give (0, 0, 96, 96), which is a
            ' 2-pixel shift and 6 pixels more width and height.
            recID.X -= CInt((bWidth - 1) / 2)
            recID.Y -= CInt((bWidth - 1) / 2)
            recID.Width += CInt(bWidth + 1)
            recID.Height += CInt(bWidth + 1)
            Return recID

        End Function

#End Region

#End Region

        ''' <summary>
        ''' Order matters: the Region must be built from the full client outline before rec is
        ''' shrunk for drawing, and the fill is painted before the border so the border covers the
        ''' fill's edge.
        ''' </summary>
        Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
            ' Temp vars
            Dim graphicID As Graphics = e.Graphics
            Dim rec As Rectangle = Me.ClientRectangle
            Dim bWidth As Integer = BorderWidth
            Dim shapeTypeTemp As VbShapeEnum = ShapeType
            Dim shapeControlID As Drawing2D.GraphicsPath
            Dim tempRegion As Region
            Dim origin As New Point(0, 0)
            ' Seven placeholder points, replaced by GetPolygonCoordinates whenever a polygon is
            ' drawn.
            Dim polygonPoints() As Point = {origin, origin, origin, origin, origin, origin, origin}
            Dim shapeBrush As Brush
            Dim borderPen As Pen
            Dim capEndTemp As Drawing2D.LineCap
            Dim capStartTemp As Drawing2D.LineCap
            Dim lineCoordinates() As Point
            Dim polyRect As Rectangle = Nothing

            ' Overrides default method
            MyBase.OnPaint(e)

            'Set the smoothing mode
            graphicID.SmoothingMode = Smoothing

            shapeControlID = New Drawing2D.GraphicsPath
            'Create the base region for the control (used to get events)
            Select Case shapeTypeTemp
                Case VbShapeEnum.Ellipse
                    shapeControlID.AddEllipse(rec)
                Case VbShapeEnum.Rectangle
                    shapeControlID.AddRectangle(rec)
                Case VbShapeEnum.Polygon
                    ' The region polygon ignores the border width, so clicks register across the
                    ' whole outer polygon, including its border.
                    polygonPoints = GetPolygonCoordinates(rec, True)
                    shapeControlID.AddPolygon(polygonPoints)
                Case VbShapeEnum.Line
                    shapeControlID.Dispose()
                    ' Line and ZalveRixLine replace the empty path with their own. Both helpers
                    ' may resize the control during this paint.
                    shapeControlID = GetLineGraphicsPath(bWidth)
                Case VbShapeEnum.ZalveRixLine
                    ' This seems to work for internal control resizing
                    shapeControlID.Dispose()
                    shapeControlID = GetZalveRixLineGraphicsPath(bWidth, rec)

            End Select


            ' The region is rebuilt from the outline on every paint, but it replaces the control's
            ' Region only when the outline has changed: setting Region redraws the control, which
            ' would paint again. The control's Region sets which pixels it paints and which mouse
            ' clicks it receives, so clicks outside the outline go to whatever lies underneath.
            tempRegion = New Region(shapeControlID)

            ' The comparison is byte-for-byte over the region data. When the region is replaced,
            ' the old one is disposed after the swap; otherwise the new copy is disposed, so only
            ' one Region object is ever kept.
            If MyBase.Region Is Nothing OrElse Not tempRegion.GetRegionData().Data.SequenceEqual(MyBase.Region.GetRegionData().Data) Then
                Dim oldRegion As Region = MyBase.Region
                MyBase.Region = tempRegion
                If oldRegion IsNot Nothing Then oldRegion.Dispose()
            Else
                tempRegion.Dispose()
            End If

            'Move it and reduce the size to properly draw the outline
            rec.X = rec.X + CInt(Int(bWidth / 2)) : rec.Y = rec.Y + CInt(Int(bWidth / 2))
            ' Non-polygon shapes shrink by the border width so a pen centred on rec stays inside
            ' the control. Example: 100x60 with bWidth 4 gives rec (2, 2, 96, 56). Polygons keep
            ' the full width because GetPolygonCoordinates removes the border itself, and the
            ' control is squared instead.
            If shapeTypeTemp <> VbShapeEnum.Polygon Then
                rec.Width = System.Math.Max(1, rec.Width - bWidth)
                rec.Height = System.Math.Max(1, rec.Height - bWidth)
            Else
                MakeControlSquare()
            End If

            ' Antialiasing is not perfect for the control because it is drawn from the 
            ' control edge and the resulting shape is not correct adjust the shape 
            ' whereever possible
            Select Case shapeTypeTemp
                Case VbShapeEnum.Line
                Case VbShapeEnum.ZalveRixLine
                Case Else
                    ' With anti-aliasing, a further 1-pixel inset per side keeps the soft edge
                    ' inside the region; in the example above, rec becomes (3, 3, 94, 54). Lines
                    ' are excluded because their geometry does not come from rec.
                    If Smoothing = Drawing2D.SmoothingMode.AntiAlias Then
                        rec.X += 1
                        rec.Width = Math.Max(1, rec.Width - 2)
                        rec.Y += 1
                        rec.Height = Math.Max(1, rec.Height - 2)
                    End If
            End Select

            ' Start filling here
            If Filled AndAlso shapeTypeTemp <> VbShapeEnum.Line AndAlso shapeTypeTemp <> VbShapeEnum.ZalveRixLine Then
                ' Lines are never filled, whatever Filled says.
                shapeBrush = GetBrush("fill", rec, graphicID)
                'Now fill the shape
                Select Case shapeTypeTemp
                    Case VbShapeEnum.Rectangle, VbShapeEnum.Ellipse
                        'Fill the rectangle or circle
                        If shapeTypeTemp = VbShapeEnum.Ellipse Then
                            graphicID.FillEllipse(shapeBrush, rec)
                        Else
                            graphicID.FillRectangle(shapeBrush, rec)
                        End If
                    Case VbShapeEnum.Polygon
                        ' These polygon points include the border inset and are reused by the
                        ' border step when the shape is filled.
                        polygonPoints = GetPolygonCoordinates(rec, False)
                        graphicID.FillPolygon(shapeBrush, polygonPoints)
                End Select
            End If

            'Draw the border if the border width > 0

            If bWidth > 0 Then
                'Set the border brush
                If shapeBrush IsNot Nothing Then shapeBrush.Dispose()
                ' Disposing the fill brush first lets the same variable hold the border brush;
                ' when Filled is False, the brush is Nothing here.
                shapeBrush = GetBrush("border", rec, graphicID)
                borderPen = New Pen(shapeBrush, BorderWidth)
                ' BorderDashStyle applies to the ellipse, rectangle, polygon and Line strokes
                ' below.
                borderPen.DashStyle = BorderDashStyle
                'Draw the outline of the shape
                Select Case shapeTypeTemp
                    Case VbShapeEnum.Rectangle, VbShapeEnum.Ellipse
                        'Draw the border
                        If shapeTypeTemp = VbShapeEnum.Ellipse Then
                            graphicID.DrawEllipse(borderPen, rec)
                        Else
                            graphicID.DrawRectangle(borderPen, rec)
                        End If

                    Case VbShapeEnum.Polygon
                        ' When the shape is filled, the points computed for the fill are reused,
                        ' so fill and border match exactly.
                        If Not Filled Then
                            polygonPoints = GetPolygonCoordinates(rec, False)
                        End If

                        graphicID.DrawPolygon(borderPen, polygonPoints)

                    Case VbShapeEnum.Line
                        'Draw the border
                        capStartTemp = LineCapStart
                        capEndTemp = LineCapEnd

                        ' GetLineCoordinates has already inset the endpoints by these caps'
                        ' offsets, so the caps are drawn inside the control.
                        borderPen.StartCap = capStartTemp
                        borderPen.EndCap = capEndTemp

                        ' This is the second call to GetLineCoordinates during this paint; it
                        ' returns the same points unless the first call changed the control's
                        ' thickness.
                        lineCoordinates = GetLineCoordinates(bWidth)
                        graphicID.DrawLine(borderPen, lineCoordinates(0), lineCoordinates(1))

                    Case VbShapeEnum.ZalveRixLine
                        ' The ZalveRixLine border is the filled arrow outline, painted with the
                        ' border brush. The pen is not used, so BorderDashStyle has no effect on
                        ' this shape.
                        graphicID.FillPolygon(shapeBrush, shapeControlID.PathPoints)

                End Select
                ' Only the pen is released here; the brush is released in the clean-up below,
                ' because with BorderWidth 0 the fill brush is still held then.
                borderPen.Dispose()

            End If

            ' Clean up
            If shapeControlID IsNot Nothing Then
                shapeControlID.Dispose()
            End If
            If shapeBrush IsNot Nothing Then
                shapeBrush.Dispose()
            End If

        End Sub

        ' Redraws the control
        Protected Overrides Sub OnResize(ByVal e As System.EventArgs)
            ' Overrides default method
            MyBase.OnResize(e)

            ' A resize changes every outline, so the repaint also rebuilds the Region, subject to
            ' the paint flags.
            UpdateShape()
        End Sub

        Public Overrides Function ToString() As String
            Dim s As String

            s = MyBase.ToString
            ' Concat formats the enum by name, giving a result such as "..., ShapeType: Polygon".
            s = String.Concat(s, ", ShapeType: ", ShapeType)

            Return s
        End Function

        ''' <summary>
        ''' Blocks only UpdateShape's invalidation for this control, so several properties can
        ''' change with one repaint at the end.
        ''' </summary>
        Public Sub StopPaint()
            c_allowPaint = False
        End Sub

        ''' <summary>
        ''' Repaints once when painting resumes; calling it while painting is already allowed does
        ''' nothing.
        ''' </summary>
        Public Sub StartPaint()
            If c_allowPaint = False Then
                c_allowPaint = True
                UpdateShape()
            End If
        End Sub

        ''' <summary>
        ''' Stops UpdateShape from invalidating any Shape until StartPaintingAll runs.
        ''' </summary>
        Public Shared Sub StopPaintingAll()
            c_allowPaintAll = False
        End Sub

        ''' <summary>
        ''' Only clears the shared flag; controls redraw at their next UpdateShape or system paint.
        ''' </summary>
        Public Shared Sub StartPaintingAll()
            If c_allowPaintAll = False Then
                c_allowPaintAll = True
            End If
        End Sub

        <CategoryAttribute("_ZalveRix"), _
        Description("The type of shape."), DefaultValueAttribute(GetType(VbShapeEnum), "Ellipse")> _
        Public Property ShapeType() As VbShapeEnum
            Get
                Return c_shapeType
            End Get
            Set(ByVal Value As VbShapeEnum)

                ' Leaving a Line or ZalveRixLine that was Horizontal or Vertical makes the control
                ' square, because those lines forced it thin. The resize happens between StopPaint
                ' and StartPaint, so StartPaint issues the only repaint.
                If c_shapeType <> Value Then
                    If c_shapeType = VbShapeEnum.Line OrElse c_shapeType = VbShapeEnum.ZalveRixLine Then
                        If LineAngleType = LineAngleEnum.Horizontal OrElse LineAngleType = LineAngleEnum.Vertical Then
                            Select Case Value
                                Case VbShapeEnum.Line, VbShapeEnum.ZalveRixLine
                                    'do nothing
                                Case Else
                                    ' Verticla/Horizontal lines cause the resizing issue
                                    StopPaint()
                                    MakeControlSquare()
                                    StartPaint()
                            End Select
                        End If
                    End If
                End If
                ' The value is stored and a repaint requested even when it is unchanged.
                c_shapeType = Value
                UpdateShape()
            End Set
        End Property

        <DefaultValueAttribute(GetType(Drawing2D.SmoothingMode), "AntiAlias"), _
        Description("The smoothing mode to use for the outer edge."), CategoryAttribute("_ZalveRix")> _
        Public Property Smoothing() As Drawing2D.SmoothingMode
            Get
                Return c_smoothingMode
            End Get
            Set(ByVal Value As Drawing2D.SmoothingMode)

                ' Invalid is ignored because OnPaint copies this value straight onto
                ' Graphics.SmoothingMode.
                If Value <> Drawing2D.SmoothingMode.Invalid Then
                    c_smoothingMode = Value
                    UpdateShape()
                End If

            End Set
        End Property

        <CategoryAttribute("_ZalveRix"), _
        Description("Indicates if the shape is filled."), DefaultValueAttribute(False)> _
        Public Property Filled() As Boolean
            Get
                Return c_filled
            End Get
            Set(ByVal Value As Boolean)
                c_filled = Value
                UpdateShape()
            End Set
        End Property

        <CategoryAttribute("_ZalveRix( Border )"), _
        Description("Border width as an integer 0 to 99."), DefaultValueAttribute(GetType(Single), "1")> _
        Public Property BorderWidth() As Single
            'Sets the width of the border.
            'Setting this property to zero draws no outline.

            'As of 5-15-2005, Setting this property to values < 2 makes the shape
            'look like a circle is half off the top or bottom of the control when clipped 
            'by a panel (= moving out of panel region)  This occurs when using a
            'Texture or Gradient effect (Possible MS bug - haven't figured out why).

            Get
                Return c_borderWidth
            End Get
            Set(ByVal Value As Single)

                ' The range and change checks use the unrounded value, and the stored width is
                ' rounded: 2.5 becomes 2 and 2.6 becomes 3.
                If (Value >= 0 AndAlso Value < 100) AndAlso (Value <> c_borderWidth) Then
                    c_borderWidth = CInt(Value)
                    UpdateShape()
                End If

            End Set
        End Property

        <CategoryAttribute("_ZalveRix( Border )"), _
        DescriptionAttribute("The effect (brush type) to use for the border."), _
        DefaultValueAttribute(GetType(BrushTypeEnum), "Solid")> _
        Public Overridable Property BorderEffect() As BrushTypeEnum
            Get
                Return c_borderBrushType
            End Get
            Set(ByVal Value As BrushTypeEnum)
                ' Repaints even when the shape is unfilled, because the border and a shared
                ' gradient both depend on this effect.
                If Value <> c_borderBrushType Then
                    c_borderBrushType = Value
                    UpdateShape()
                End If
            End Set
        End Property

        <DescriptionAttribute("The primary border color."), _
        CategoryAttribute("_ZalveRix( Border )"), _
        DefaultValueAttribute(GetType(Color), "Black")> _
        Public Overridable Property BorderColor1() As Color
            Get
                Return c_borderColor1
            End Get
            Set(ByVal Value As Color)

                ' Color.Equals also compares how the color was created, so a named color and the
                ' same ARGB value built numerically count as different and trigger a repaint.
                If Value.Equals(c_borderColor1) = False Then
                    c_borderColor1 = Value
                    UpdateShape()
                End If

            End Set
        End Property

        <CategoryAttribute("_ZalveRix( Border )"), _
        DescriptionAttribute("The secondary border color for effects."), _
        DefaultValueAttribute(GetType(Color), "White")> _
        Public Overridable Property BorderColor2() As Color
            Get
                Return c_borderColor2
            End Get
            Set(ByVal Value As Color)

                If Value.Equals(c_borderColor2) = False Then
                    c_borderColor2 = Value
                    UpdateShape()
                End If

            End Set
        End Property

        <CategoryAttribute("_ZalveRix( Border )"), _
        Description("The transparency for the main border color " & _
        "(BorderColor1). From 0 (transparent) to 255 (opaque)."), _
        DefaultValueAttribute(GetType(Integer), "255")> _
        Public Property BorderTransparency1() As Integer
            Get
                Return c_borderTransparency1
            End Get
            Set(ByVal Value As Integer)

                'Set the variable and refresh the object
                If Value >= 0 AndAlso Value <= 255 AndAlso c_borderTransparency1 <> Value Then
                    c_borderTransparency1 = Value
                    UpdateShape()
                End If

            End Set
        End Property

        <Description("The transparency for the secondary border color " & _
        "(BorderColor2). From 0 (transparent) to 255 (opaque)."), _
        CategoryAttribute("_ZalveRix( Border )"), DefaultValueAttribute(GetType(Integer), "255")> _
        Public Property BorderTransparency2() As Integer
            Get
                Return c_borderTransparency2
            End Get
            Set(ByVal Value As Integer)

                If Value >= 0 AndAlso Value <= 255 AndAlso c_borderTransparency2 <> Value Then
                    c_borderTransparency2 = Value
                    UpdateShape()
                End If
            End Set
        End Property

        <Description("Image to use for border texture effect."), _
        CategoryAttribute("_ZalveRix( Border )"), _
        DefaultValueAttribute(GetType(Image), "Nothing")> _
        Public Overridable Property BorderTextureImage() As Image
            Get
                Return c_borderTextureImage
            End Get
            Set(ByVal Value As Image)

                ' This is a reference comparison: assigning the same Image object again does
                ' nothing. A repaint is requested only while the border uses Texture.
                If Value IsNot c_borderTextureImage Then
                    c_borderTextureImage = Value

                    If BorderEffect = BrushTypeEnum.Texture Then
                        UpdateShape()
                    End If
                End If

            End Set
        End Property

        <Description("Border dash style."), _
        CategoryAttribute("_ZalveRix( Border )"), _
        DefaultValueAttribute(GetType(Drawing2D.DashStyle), "Solid")> _
        Public Property BorderDashStyle() As Drawing2D.DashStyle
            Get
                Return c_borderDashStyle
            End Get
            Set(ByVal Value As Drawing2D.DashStyle)
                If Value <> c_borderDashStyle Then
                    ' Custom is stored as Solid, so BorderDashStyle never reports Custom.
                    If Value = Drawing2D.DashStyle.Custom Then
                        c_borderDashStyle = Drawing2D.DashStyle.Solid
                    Else
                        c_borderDashStyle = Value
                    End If
                    UpdateShape()
                End If
            End Set
        End Property

        <CategoryAttribute("_ZalveRix( Border )"), _
        DescriptionAttribute("Angle of the LinearGradient or start angle " & _
        "of the PathGradient_Arc for the border effect. Measured in degrees " & _
        "clockwise from the positive x-axis."), _
        DefaultValueAttribute(GetType(Single), "0")> _
        Public Property BorderGradientAngle() As Single
            Get
                Return c_borderGradientAngle
            End Get
            Set(ByVal Value As Single)
                ' Any angle is accepted and the control is always repainted, even when no gradient
                ' effect is active.
                c_borderGradientAngle = Value
                UpdateShape()
            End Set
        End Property

        <CategoryAttribute("_ZalveRix( Border )"), _
        Description("Sweep angle of the PathGradient_Arc effect for " & _
        "border. Measured in degrees clockwise from the positive x-axis; cannot be zero."), _
        DefaultValueAttribute(GetType(Single), "360")> _
        Public Property BorderGradientSweepAngle() As Single
            Get
                Return c_borderGradientSweepAngle
            End Get
            Set(ByVal Value As Single)
                ' Zero is ignored without an error and keeps the previous sweep.
                If Value = 0 Then
                    'do nothing
                Else
                    c_borderGradientSweepAngle = Value
                    UpdateShape()
                End If
            End Set
        End Property

        <CategoryAttribute("_ZalveRix( Border )"), _
        Description("Hatch style for Hatch BorderEffect."), _
        DefaultValueAttribute(GetType(Drawing2D.HatchStyle), "Weave")> _
        Public Overridable Property BorderHatchStyle() As Drawing2D.HatchStyle
            Get
                Return c_borderHatchStyle
            End Get
            Set(ByVal Value As Drawing2D.HatchStyle)
                If Value <> c_borderHatchStyle Then
                    c_borderHatchStyle = Value
                    ' A repaint is needed only when the hatch style is actually drawn.
                    If BorderEffect = BrushTypeEnum.Hatch Then
                        UpdateShape()
                    End If
                End If
            End Set
        End Property

        <CategoryAttribute("_ZalveRix( Fill )"), _
        Description("The effect (brush type) to use for the fill."), _
        DefaultValueAttribute(GetType(BrushTypeEnum), "Solid")> _
        Public Overridable Property FillEffect() As BrushTypeEnum
            Get
                Return c_fillBrushType
            End Get
            Set(ByVal Value As BrushTypeEnum)
                ' Repaints even when the shape is unfilled, because GetBrush compares FillEffect
                ' with BorderEffect to decide the border gradient's rectangle.
                If Value <> c_fillBrushType Then
                    c_fillBrushType = Value
                    UpdateShape()
                End If
            End Set
        End Property

        <CategoryAttribute("_ZalveRix( Fill )"), _
        Description("The primary fill color."), _
        DefaultValueAttribute(GetType(Color), "White")> _
        Public Overridable Property FillColor1() As Color
            Get
                Return c_fillColor1
            End Get
            Set(ByVal Value As Color)

                If Value.Equals(c_fillColor1) = False Then
                    c_fillColor1 = Value
                    ' Fill-only settings skip the repaint while Filled is False; the new value
                    ' appears on the next paint.
                    If Filled Then
                        UpdateShape()
                    End If
                End If

            End Set
        End Property

        <CategoryAttribute("_ZalveRix( Fill )"), _
        Description("The secondary color for fill effects."), _
        DefaultValueAttribute(GetType(Color), "Black")> _
        Public Overridable Property FillColor2() As Color
            Get
                Return c_fillColor2
            End Get
            Set(ByVal Value As Color)

                If Value.Equals(c_fillColor2) = False Then
                    c_fillColor2 = Value
                    If Filled Then
                        UpdateShape()
                    End If
                End If

            End Set
        End Property

        <CategoryAttribute("_ZalveRix( Fill )"), _
        Description("The transparency for the main fill color (FillColor1). From " & _
        "0 (transparent) to 255 (opaque)."), DefaultValueAttribute(GetType(Integer), "255")> _
        Public Property FillTransparency1() As Integer
            Get
                Return c_fillTransparency1
            End Get
            Set(ByVal Value As Integer)

                ' Values outside 0 to 255, or equal to the current value, are ignored.
                If Not (Value < 0 OrElse Value > 255 OrElse Value = c_fillTransparency1) Then
                    c_fillTransparency1 = Value
                    If Filled Then
                        UpdateShape()
                    End If
                End If

            End Set
        End Property

        <Description("The transparency for the secondary fill color (FillColor2). From 0 (transparent) to 255 (opaque)."), _
        CategoryAttribute("_ZalveRix( Fill )"), DefaultValueAttribute(GetType(Integer), "255")> _
        Public Property FillTransparency2() As Integer
            Get
                Return c_fillTransparency2
            End Get
            Set(ByVal Value As Integer)

                If Not (Value < 0 OrElse Value > 255 OrElse Value = c_fillTransparency2) Then
                    c_fillTransparency2 = Value
                    If Filled Then
                        UpdateShape()
                    End If
                End If

            End Set
        End Property

        <CategoryAttribute("_ZalveRix( Fill )"), _
        Description("Image to use for fill texture effect."), _
        DefaultValueAttribute(GetType(Image), "Nothing")> _
        Public Overridable Property FillTextureImage() As Image
            Get
                Return c_fillTextureImage
            End Get
            Set(ByVal Value As Image)
                If Value IsNot c_fillTextureImage Then
                    c_fillTextureImage = Value
                    ' The repaint is requested only when the texture is actually drawn, that is,
                    ' with the Texture effect on a filled shape.
                    If FillEffect = BrushTypeEnum.Texture And Filled = True Then
                        UpdateShape()
                    End If
                End If

            End Set
        End Property

        <DescriptionAttribute("Angle of the LinearGradient or start angle " & _
        "of the PathGradient_Arc for the fill effect. Measured in degrees " & _
        "clockwise from the positive x-axis."), _
        CategoryAttribute("_ZalveRix( Fill )"), _
        DefaultValueAttribute(GetType(Single), "0")> _
        Public Property FillGradientAngle() As Single
            Get
                Return c_fillGradientAngle
            End Get
            Set(ByVal Value As Single)
                ' Any angle is accepted; the repaint waits for Filled as with the other fill
                ' settings.
                c_fillGradientAngle = Value
                If Filled Then
                    UpdateShape()
                End If
            End Set
        End Property

        <CategoryAttribute("_ZalveRix( Fill )"), _
        Description("Sweep angle of the PathGradient_Arc effect for " & _
        "fill. Measured in degrees clockwise from the positive x-axis; cannot be zero."), _
        DefaultValueAttribute(GetType(Single), "360")> _
        Public Property FillGradientSweepAngle() As Single
            Get
                Return c_fillGradientSweepAngle
            End Get
            Set(ByVal Value As Single)
                ' Zero is ignored without an error, keeping the previous sweep.
                If Value = 0 Then
                    'do nothing
                Else

                    c_fillGradientSweepAngle = Value
                    If Filled Then
                        UpdateShape()
                    End If
                End If

            End Set
        End Property

        <CategoryAttribute("_ZalveRix( Fill )"), _
        Description("Hatch style for Hatch FillEffect."), _
        DefaultValueAttribute(GetType(Drawing2D.HatchStyle), "Weave")> _
        Public Overridable Property FillHatchStyle() As Drawing2D.HatchStyle
            Get
                Return c_fillHatchStyle
            End Get
            Set(ByVal Value As Drawing2D.HatchStyle)
                If Value <> c_fillHatchStyle Then
                    c_fillHatchStyle = Value
                    ' Repaints only when a hatch fill is actually shown.
                    If FillEffect = BrushTypeEnum.Hatch And Filled Then
                        UpdateShape()
                    End If
                End If
            End Set
        End Property

        <CategoryAttribute("_ZalveRix( Misc )"), _
        Description("The cap (line-end style) for the beginning of the line."), _
        DefaultValueAttribute(GetType(Drawing2D.LineCap), "Flat")> _
        Public Property LineCapStart() As Drawing2D.LineCap
            Get
                Return c_lineCapStart
            End Get
            Set(ByVal Value As Drawing2D.LineCap)
                ' Stored without a change check. The repaint is requested only for the Line shape,
                ' and this value also changes the endpoint insets in GetOffset.
                c_lineCapStart = Value

                ' Only the Line shape uses GDI+ caps. ZalveRixLine uses ZalveRixLineCapStart and
                ' ZalveRixLineCapEnd.
                If ShapeType = VbShapeEnum.Line Then
                    UpdateShape()
                End If
            End Set
        End Property

        <CategoryAttribute("_ZalveRix( Misc )"), _
        Description("The cap (line-end style) for the end of the line."), _
        DefaultValueAttribute(GetType(Drawing2D.LineCap), "Flat")> _
        Public Property LineCapEnd() As Drawing2D.LineCap
            Get
                Return c_lineCapEnd
            End Get
            Set(ByVal Value As Drawing2D.LineCap)
                c_lineCapEnd = Value

                If ShapeType = VbShapeEnum.Line Then
                    UpdateShape()
                End If
            End Set
        End Property

        <CategoryAttribute("_ZalveRix( Misc )"), _
        Description("The line angle type for the Line and the ZalveRixLine."), _
        DefaultValueAttribute(GetType(LineAngleEnum), "AngledDown")> _
        Public Property LineAngleType() As LineAngleEnum
            Get
                Return c_lineAngleType
            End Get
            Set(ByVal Value As LineAngleEnum)

                ' The old angle type is kept so ResizeControlForLineAngleType can tell whether to
                ' swap dimensions or square the control.
                If Value <> c_lineAngleType Then
                    Dim tempAngleType As LineAngleEnum
                    tempAngleType = c_lineAngleType
                    c_lineAngleType = Value
                    ' For other shapes the new angle is only stored, and the size is left alone.
                    If ShapeType = VbShapeEnum.Line OrElse ShapeType = VbShapeEnum.ZalveRixLine Then
                        ResizeControlForLineAngleType(tempAngleType, Value)
                        UpdateShape()
                    End If
                End If

            End Set
        End Property

        <CategoryAttribute("_ZalveRix( Misc )"), Description("The number of sides for the polygon."), _
        DefaultValueAttribute(3), TypeConverter(GetType(PolyNumSidesConverter))> _
        Public Property PolyNumberOfSides() As Integer
            Get
                Return c_polyNumSides
            End Get
            Set(ByVal Value As Integer)
                ' Stored without a range check; only Polygon shapes repaint.
                c_polyNumSides = Value
                If ShapeType = VbShapeEnum.Polygon Then
                    UpdateShape()
                End If
            End Set
        End Property

        <CategoryAttribute("_ZalveRix( Misc )"), _
        Description("Polygon rotation angle in degrees measured clockwise from the positive x-axis."), _
        DefaultValueAttribute(GetType(Single), "0")> _
        Public Property PolyRotationAngle() As Single
            'Sets the angle used to rotate the polygon
            Get
                Return c_polyRotation
            End Get
            Set(ByVal Value As Single)
                ' Any angle in degrees is accepted; it is added to the base orientation in
                ' GetPolygonCoordinates.
                c_polyRotation = Value
                If ShapeType = VbShapeEnum.Polygon Then
                    UpdateShape()
                End If
            End Set
        End Property

        <CategoryAttribute("_ZalveRix( Misc )"), _
        Description("The cap (line-end style) for the start of the ZalveRixLine line."), _
        DefaultValueAttribute(GetType(ZalveRixLineCapEnum), "Flat")> _
        Public Property ZalveRixLineCapStart() As ZalveRixLineCapEnum
            Get
                Return c_zalveRixLineCapStart
            End Get
            Set(ByVal Value As ZalveRixLineCapEnum)
                ' These caps change the outline, the spacing and the control size in the
                ' ZalveRixLine helpers, so only that shape repaints.
                c_zalveRixLineCapStart = Value

                If ShapeType = VbShapeEnum.ZalveRixLine Then
                    UpdateShape()
                End If
            End Set
        End Property

        <CategoryAttribute("_ZalveRix( Misc )"), _
        Description("The cap (line-end style) for the end of the ZalveRixLine line."), _
        DefaultValueAttribute(GetType(ZalveRixLineCapEnum), "Flat")> _
        Public Property ZalveRixLineCapEnd() As ZalveRixLineCapEnum
            Get
                Return c_zalveRixLineCapEnd
            End Get
            Set(ByVal Value As ZalveRixLineCapEnum)
                c_zalveRixLineCapEnd = Value
                If ShapeType = VbShapeEnum.ZalveRixLine Then
                    UpdateShape()
                End If
            End Set
        End Property

        <DefaultValueAttribute(0), CategoryAttribute("_ZalveRix( Misc )"), _
        Description("Amount to lengthen the line region at start of line (-90 to 90).")> _
        Public Property LineRegionAddLengthAtStart() As Integer
            Get
                Return c_lineRegionAddLengthAtStart
            End Get
            Set(ByVal Value As Integer)
                ' An out-of-range value is ignored, but a Line still gets a repaint request.
                If Value < -90 OrElse Value > 90 Then
                    'do nothing
                Else
                    c_lineRegionAddLengthAtStart = Value
                End If
                If ShapeType = VbShapeEnum.Line Then
                    UpdateShape()
                End If
            End Set
        End Property

        <DefaultValueAttribute(0), _
        Description("Amount to lengthen the line region at end of line (-90 to 90)."), _
        CategoryAttribute("_ZalveRix( Misc )")> _
        Public Property LineRegionAddLengthAtEnd() As Integer
            Get
                Return c_lineRegionAddLengthAtEnd
            End Get
            Set(ByVal Value As Integer)

                ' Like the start extension, this value moves the end of the Line hit region
                ' outward (positive) or inward (negative) along the line.
                If Value < -90 OrElse Value > 90 Then
                    'do nothing
                Else
                    c_lineRegionAddLengthAtEnd = Value
                End If
                If ShapeType = VbShapeEnum.Line Then
                    UpdateShape()
                End If
            End Set
        End Property

        <DefaultValueAttribute(0), _
        Description("Amount to widen the line region (-90 to 90)."), _
         CategoryAttribute("_ZalveRix( Misc )")> _
        Public Property LineRegionWiden() As Integer
            Get
                Return c_lineRegionWiden
            End Get
            Set(ByVal Value As Integer)
                ' This value is added to the width of the pen that widens the Line hit region;
                ' negative values narrow it.
                If Value < -90 OrElse Value > 90 Then
                    'do nothing
                Else
                    c_lineRegionWiden = Value
                End If
                If ShapeType = VbShapeEnum.Line Then
                    UpdateShape()
                End If
            End Set
        End Property

        ''' <summary>
        ''' Hidden from the property grid so the Transparent background set in the constructor stays
        ''' as it is unless code changes it.
        ''' </summary>
        <BrowsableAttribute(False)> _
        Public Overrides Property BackColor() As Color
            Get
                Return MyBase.BackColor
            End Get
            Set(ByVal Value As Color)
                MyBase.BackColor = Value
            End Set
        End Property

        ''' <summary>
        ''' Hidden from the property grid; painting never reads ForeColor, since colors come from
        ''' the border and fill properties.
        ''' </summary>
        <BrowsableAttribute(False)> _
        Public Overrides Property ForeColor() As Color
            Get
                Return MyBase.ForeColor
            End Get
            Set(ByVal Value As Color)
                MyBase.ForeColor = Value
            End Set
        End Property

    End Class

End Namespace
