Option Strict On
Option Explicit On 

Imports System
Imports System.ComponentModel
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.webcontrols
Imports System.Web.UI.Design
Imports System.Drawing
Imports System.Drawing.Design
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Drawing.Text
Imports System.IO

<ComponentModel.DesignerAttribute(GetType(WebShapeDesigner)), _
DefaultProperty("Shape"), _
ToolboxData("<{0}:WebShape runat=server></{0}:WebShape>")> _
Public Class WebShape : Inherits System.Web.UI.WebControls.Image

    ''' <summary>
    ''' A control created without an HTTP context is treated as being in design mode for its whole
    ''' life. The flag is set once, when the object is built.
    ''' </summary>
    Dim c_inDesignMode As Boolean = IsNothing(Context)

    Const c_demoVersion As Boolean = False

    Const c_CreateAtDesign As Boolean = True
    Const c_FileOrStreaming As FileOrStreamingEnum = FileOrStreamingEnum.File
    Const c_BackgroundStyle As BackgroundStyleEnum = BackgroundStyleEnum.Color

    Const c_OverwriteFile As OverwriteEnum = OverwriteEnum.Always
    Shared ReadOnly c_imageFileLock As New Object
    ''' <summary>
    ''' ImageFormat and Color cannot be Visual Basic constants, so these defaults are fields.
    ''' </summary>
    Dim c_ImageFileFormat As ImageFormat = ImageFormat.Jpeg
    Dim c_BackgroundColor As Color = System.Drawing.Color.White
    Const c_Filled As Boolean = False
    Const c_Smoothing As SmoothingMode = SmoothingMode.AntiAlias
    Const c_ShapeType As VbShapeEnum = VbShapeEnum.Ellipse
    Const c_BorderThickness As Integer = 1
    Const c_BorderEffect As BrushTypeEnum = BrushTypeEnum.Solid

    Const c_BorderGradientAngle As Single = 0
    Const c_BorderGradientSweepAngle As Single = 360

    Dim c_BorderColor1 As Color = System.Drawing.Color.Black
    Dim c_BorderColor2 As Color = System.Drawing.Color.White
    Const c_BorderTransparency1 As Integer = 255
    Const c_BorderTransparency2 As Integer = 255

    Const c_BorderTextureImage As String = ""
    Const c_BorderDashStyle As DashStyle = DashStyle.Solid
    Const c_BorderHatchStyle As HatchStyle = HatchStyle.Weave

    Const c_FillEffect As BrushTypeEnum = BrushTypeEnum.Solid

    Const c_FillGradientAngle As Single = 0
    Const c_FillGradientSweepAngle As Single = 360

    Dim c_FillColor1 As Color = System.Drawing.Color.White
    Dim c_FillColor2 As Color = System.Drawing.Color.Black
    Const c_FillTransparency1 As Integer = 255
    Const c_FillTransparency2 As Integer = 255

    Const c_FillHatchStyle As HatchStyle = HatchStyle.Weave

    Const c_LineCapStart As LineCap = LineCap.Flat
    Const c_LineCapEnd As LineCap = LineCap.Flat
    Const c_LineAngleType As LineAngleEnum = LineAngleEnum.AngledDown
    Const c_zalveRixLineCapStart As ZalveRixLineCapEnum = ZalveRixLineCapEnum.Flat
    Const c_zalveRixLineCapEnd As ZalveRixLineCapEnum = ZalveRixLineCapEnum.Flat
    Const c_PolyNumberOfSides As Integer = 3
    Const c_PolyRotationAngle As Single = 0

    Public Sub New()

        ' Outside design mode, the control starts at 100 x 100 pixels unless both sizes are
        ' already nonzero. Sizes from the page markup are applied after the constructor and
        ' replace these.
        If Not c_inDesignMode AndAlso Me.Height.Value <> 0 AndAlso Me.Width.Value <> 0 Then
            'base constructor sets .Height and .Width to zero
            'allow user-set values to override
        Else
            Me.Height = Unit.Pixel(100)
            Me.Width = Unit.Pixel(100)
        End If

    End Sub

    Protected Overrides Sub OnPreRender(ByVal e As System.EventArgs)
        ' The image is built at every PreRender, so the ImageUrl it sets is in place before the
        ' tag is rendered. At design time, UpdateShape and RefreshShape do this instead.
        If Not c_inDesignMode Then
            CreateShape()
        End If

        MyBase.OnPreRender(e)
    End Sub

    Public Overrides Function ToString() As String

        Dim s As String
        s = MyBase.ToString

        s = s & ", ShapeType: " & ShapeType.ToString

        Return s
    End Function

    'For (silent) refreshing that supports the webshape control's show formula
    'property.
    Private Sub UpdateShape()
        ' Unlike RefreshShape, this does not force a write, so the Overwrite rules still apply.
        If Not c_inDesignMode Then
            If Not IsNothing(Page) Then
                'We have a page object to work with so update the shape.
                CreateShape()
            End If
        Else
            If CreateAtDesign Then
                CreateShape()
            End If
        End If
    End Sub

    'to write output file and render graphic to the device
    Friend Function CreateShape(Optional ByVal forceWrite As Boolean = False, _
        Optional ByVal DesignOnly As Boolean = False) As String

        ' This must run before the size is read below, because it can make the control square when
        ' a straight line has just become another shape.
        ResizeFromLine() 'resize the control if a Line/ZalveRixLine was just changed to other than a Line/ZalveRixLine shape

        Dim shapeBrush As Brush
        Dim polyPoints() As Point
        Dim bWidth As Integer = BorderThickness
        Dim newImage As Bitmap
        Dim g As System.Drawing.Graphics
        Dim imageFile As String
        Dim s As VbShapeEnum = Me.ShapeType

        Dim rec As Rectangle
        Dim imageFileNameRelative As String
        Dim cWidth As Integer
        Dim cHeight As Integer

        imageFile = GetImageFile("shape")
        imageFileNameRelative = GetRelativeImageFile("shape")
        'Assigned below in case shape is a line
        cWidth = CInt(Me.Width.Value)
        cHeight = CInt(Me.Height.Value)

        'Assign pertinent coordinates
        Dim recID As New Rectangle(0, 0, cWidth, cHeight)
        rec = recID

        'Line and ZalveRixLine go from corner to corner; first click is the orginal 0,0 corner
        '2nd click defines opposite corner
        'hence its width and height properties are different than that of other shapes
        'have to assign here to account for angle and line cap type
        'rec is in the coordinate space of the user-drawn control

        Select Case Me.ShapeType
            Case VbShapeEnum.Line
                ' Called here only so that it resizes the control for horizontal and vertical
                ' lines before the bitmap is created. The points are recomputed when the border is
                ' drawn.
                GetLineCoordinates(bWidth) 'resizes the control for the line
                'cWidth and CHeight are now = control width and height since they were reassigned
                'if the line cap is of type flat then Control width = line width
                ' header is flat and intersects endoint of line
                cWidth = CInt(Me.Width.Value)
                cHeight = CInt(Me.Height.Value)
                recID = New Rectangle(0, 0, cWidth, cHeight)
                rec = recID
            Case VbShapeEnum.ZalveRixLine
                ' Called for the same resizing side effect. The returned path is not used here.
                GetZalveRixLineGraphicsPath(bWidth, rec).Dispose()
                'cWidth and CHeight are now = control width and height since they were reassigned
                'if the line cap is of type flat then Control width = line width
                'Solid head and tail caps already include width; fx width property
                cWidth = CInt(Me.Width.Value)
                cHeight = CInt(Me.Height.Value)
                recID = New Rectangle(0, 0, cWidth, cHeight)
                rec = recID
        End Select

        'create image file; must specify output size as image size is resizable
        'If shape type  and cap is a line or ZalveRixline then size is assigned
        'if Line then control width = line width unless the angle type = angled up or down,
        'then the height or width = Max(width, height)
        'ZalveRix line width = line width and height is set accordingly
        'If Control.BackgroundStyle = Image then the image gets stretched to the control size
        'try to get image if a bitmap object exists; no error
        If Me.BackgroundStyle = BackgroundStyleEnum.Image Then
            ' If the background file is missing, unreadable or not named, a blank bitmap of the
            ' same size is used instead. A loaded image is stretched to the control size.
            Try
                Dim bgImage As New Bitmap(GetImageFile("background"))
                newImage = New Bitmap(bgImage, cWidth, cHeight)
                bgImage.Dispose()
            Catch
                'use color instead
                newImage = New Bitmap(cWidth, cHeight)
            End Try
        Else
            newImage = New Bitmap(cWidth, cHeight)
        End If

        'render image
        g = Graphics.FromImage(newImage)

        'If it is a solid background image then fill the graphic with
        'the color that was chosen by the user
        If Me.BackgroundStyle = BackgroundStyleEnum.Color Then
            ' The background covers the whole control rectangle, before any shrinking for the
            ' border.
            Using backgroundBrush As New SolidBrush(Me.BackgroundColor)
                g.FillRectangle(backgroundBrush, rec)
            End Using
        End If

        g.SmoothingMode = Smoothing

        'Generate graphic object that represents the bounds of the shape to be created
        'within the space of the client region. This means taking all border properties
        'into consideration when making the shape
        'shrink rectangle so half of its border is in and half of it is out
        rec.X = CInt(rec.X + Int(bWidth / 2))
        rec.Y = CInt(rec.Y + Int(bWidth / 2))
         
        ' The pen straddles the path, so half of it would fall outside the bitmap. The rectangle
        ' was moved in by Int(bWidth / 2) above and now shrinks by the full width. Example: 100 x
        ' 100 with bWidth 5 gives (2, 2, 95, 95), and the stroke reaches 99.5. Math.Max keeps the
        ' rectangle at least 1 pixel when the border is thicker than the control.
        If s <> VbShapeEnum.Polygon Then
            'shrink rectangle so edge pixels are visible; thickness is odd #
            'reduce width and height of rectangular area by border thickness because
            'corner locations and width are the same. border effects always occur
            'within the area of the shape specified
            rec.Width = Math.Max(1, rec.Width - bWidth)
            rec.Height = Math.Max(1, rec.Height - bWidth)
        Else
            'make the control square so radius of the polygon doesn't get
            'stretched if the width and height of the control are resized

            MakeControlSquare()
            ' The size is read again because MakeControlSquare may have grown it. The rectangle is
            ' rebuilt without the border shift, because GetPolygonCoordinates allows for the
            ' border itself.
            cWidth = CInt(Me.Width.Value)
            cHeight = CInt(Me.Height.Value)

            'must get a new rectangle object because background was already filled
            'in above
            recID = New Rectangle(0, 0, cWidth, cHeight)
            rec = recID
        End If

        'Do special for antialias, which causes pixels outside shape to color-in
        'Need to do this after adjusting for line width because edge pixels always
        'appear, even for lines of 0 width
        ' so shapes look the same @ design and runtime, shrink shape by 2 pixels when
        ' antialiasing is specified
        ' do this after calculating lines dimensions otherwise the lines will disappear 
        ' at design time
        Select Case s
            Case VbShapeEnum.Line, VbShapeEnum.ZalveRixLine
                'shape gets drawn differently for these shapes
                'smoothing does not apply
                Exit Select
            Case Else
                'bWidth not used to adjust rectangle
                'bWidth = 1, 1 pixel will be trimmed from rectangle
                If Me.Smoothing = SmoothingMode.AntiAlias Then
                    ' Antialiasing colours pixels just outside the edge, so one more pixel is
                    ' trimmed from each side. Example: (2, 2, 95, 95) becomes (3, 3, 93, 93).
                    rec.X = rec.X + 1
                    rec.Width = Math.Max(1, rec.Width - 2)
                    rec.Y = rec.Y + 1
                    rec.Height = Math.Max(1, rec.Height - 2)
                End If
        End Select

        'Fill object
        If Me.Filled AndAlso s <> VbShapeEnum.Line AndAlso s <> VbShapeEnum.ZalveRixLine Then
            ' The brush is built from the final, shrunk rectangle, so gradients and arcs line up
            ' with the shape that is drawn.
            shapeBrush = GetBrush("fill", rec, g)
            Select Case s
                Case VbShapeEnum.Ellipse, VbShapeEnum.Rectangle
                    If s = VbShapeEnum.Ellipse Then
                        g.FillEllipse(shapeBrush, rec)
                    Else : g.FillRectangle(shapeBrush, rec)
                    End If
                Case VbShapeEnum.Polygon
                    polyPoints = GetPolygonCoordinates(rec, False)
                    g.FillPolygon(shapeBrush, polyPoints)

            End Select

        End If

        'Draw Border
        If bWidth > 0 Then
            ' A BorderThickness of 0 skips this block entirely. Line and ZalveRixLine are drawn
            ' only here, so with 0 they leave nothing but the background.
            If Not IsNothing(shapeBrush) Then shapeBrush.Dispose()
            shapeBrush = GetBrush("border", rec, g)

            'create pen here so that DrawRectangle can be used for some shapes
            Dim borderPen As New Pen(shapeBrush, CSng(Me.BorderThickness))
            borderPen.DashStyle = Me.BorderDashStyle

            Select Case s
                Case VbShapeEnum.Ellipse, VbShapeEnum.Rectangle
                    If s = VbShapeEnum.Ellipse Then
                        g.DrawEllipse(borderPen, rec)
                    Else
                        g.DrawRectangle(borderPen, rec)
                    End If
                Case VbShapeEnum.Polygon
                    'a filled polygon reuses the points computed for the fill
                    If Not Filled Then polyPoints = GetPolygonCoordinates(rec, False)
                    g.DrawPolygon(borderPen, polyPoints)
                Case VbShapeEnum.Line
                    borderPen.StartCap = Me.LineCapStart
                    borderPen.EndCap = Me.LineCapEnd
                    Dim lineID() As Point
                    ' This is the second call. The control was already resized at the top of this
                    ' method, so these points fit the bitmap.
                    lineID = GetLineCoordinates(bWidth)

                    g.DrawLine(borderPen, lineID(0), lineID(1))
                Case VbShapeEnum.ZalveRixLine

                    Dim graphicPath As Drawing2D.GraphicsPath
                    graphicPath = GetZalveRixLineGraphicsPath(bWidth, rec)

                    ' The ZalveRixLine outline is filled with the border brush rather than
                    ' stroked, so the pen width and BorderDashStyle have no effect on it.
                    g.FillPolygon(shapeBrush, graphicPath.PathPoints)
                    graphicPath.Dispose()
            End Select
            borderPen.Dispose()

        End If

        'write file here
        If IsNothing(Me.Context) Then
            ' Without an HTTP context (design time), the file is always written. The Overwrite
            ' rules are not applied and ImageUrl is not changed.
            newImage.Save(imageFile, Me.ImageFileFormat)
        ElseIf FileOrStreaming = FileOrStreamingEnum.File Then
            ' A write happens when it is forced, when Overwrite is Always, when it is
            ' AtStartOfSession and this page and control have not yet written in the session, or
            ' when the file does not exist. With Never, an existing file is left alone.
            Dim ow As OverwriteEnum = Overwrite
            Dim fileExists As Boolean = GetFileExists(imageFile)

            If forceWrite OrElse _
               ow = OverwriteEnum.Always OrElse _
               (ow = OverwriteEnum.AtStartOfSession AndAlso Not Written) OrElse _
               Not fileExists _
            Then

                ' Pages rendered at the same time write the shared file one after another.
                SyncLock c_imageFileLock
                    newImage.Save(imageFile, Me.ImageFileFormat)
                End SyncLock
                Written = True
            End If

            ' Every case except Never adds the time of day as a query string, so the browser
            ' fetches the file again whenever it may have been rewritten. Never keeps a stable
            ' URL, except on a forced refresh. The URL starts at the application's folder, where
            ' the file is, whatever folder the page is in.
            If (ow = OverwriteEnum.Never) And Not forceWrite Then

                Me.ImageUrl = ResolveClientUrl("~/" & imageFileNameRelative)
            Else
                Me.ImageUrl = ResolveClientUrl("~/" & imageFileNameRelative) & "?" & Now.TimeOfDay.ToString
            End If
        Else
            'save file by writing directly to the response buffer
            Dim memoryStream As New MemoryStream()
            ' When streaming, no file is written and ImageUrl is not set: the response is the
            ' encoded image alone, and the page's markup rendered after PreRender is not sent.
            Page.Response.Clear()
            Page.Response.ContentType = "image/" & LCase(Me.ImageFileFormat.ToString)
            newImage.Save(memoryStream, Me.ImageFileFormat)
            memoryStream.WriteTo(Page.Response.OutputStream)
            Page.Response.Flush()
            Page.Response.SuppressContent = True

        End If

        'clean up
        newImage.Dispose()
        If Not IsNothing(g) Then g.Dispose()
        If Not IsNothing(shapeBrush) Then shapeBrush.Dispose()

        ' The physical path is returned even when streaming, where no file exists at it.
        Return imageFile
    End Function

    Private Function GetFileExists(ByVal fileStr As String) As Boolean
        Dim fi As New FileInfo(fileStr)
        Return fi.Exists
    End Function

    Private Function GetImageUrl(ByVal inputUrl As String) As String
        'need to return a relative path from the current
        'directory. its easier to deal with a relative path

        Dim s As String

        If inputUrl.IndexOf("http") > -1 Then
            s = inputUrl
        ElseIf inputUrl.IndexOf(":") > -1 Then
            'not an URL ending with the http pattern; ensure
            'goes to invalid path in remaining assignments
            s = s & "invalid" 'non-matching path
        Else
            If inputUrl.IndexOf("\") > -1 Then
                s = inputUrl.Replace("\", "/")
            Else
                s = inputUrl
            End If

        End If

        'remove any slashes from the start of string
        If Not IsNothing(s) Then
            While s.StartsWith("/")
                s = s.TrimStart("/"c)
            End While
        End If
        Return s

    End Function

    'borderOrFill determine which variables to use for
    'color1, color2, transparency1, transparency2
    'and texture image
    Private Overloads Function GetBrush(ByVal borderOrFill As String, _
        ByVal recID As Rectangle, ByVal graphicID As Graphics) As Brush
        ' borderOrFill must be exactly "fill" or "border". Any other string is treated as border,
        ' except in the two checks that compare against "border".
        Dim brushType As BrushTypeEnum
        Dim vbColor1 As Color
        Dim vbColor2 As Color
        Dim t1 As Integer
        Dim t2 As Integer
        Dim aBrush As Brush
        Dim hStyle As HatchStyle
        Dim textureFileName As String

        'assign brush type and colors here to simplify code
        'cannot mix hatching and other types of brushes on a graphic.fill
        'command line; however, using PathGradient_Arc with the zero in u1
        'effectively does the same thing
        If borderOrFill = "fill" Then
            'assign the shape, texture, colors of the fill variable
            brushType = FillEffect
            vbColor1 = FillColor1
            vbColor2 = FillColor2
            t1 = FillTransparency1
            t2 = FillTransparency2
            textureFileName = GetImageFile("fillTexture")
            hStyle = FillHatchStyle
        Else
            brushType = BorderEffect
            vbColor1 = BorderColor1
            vbColor2 = BorderColor2
            t1 = BorderTransparency1
            t2 = BorderTransparency2
            textureFileName = GetImageFile("borderTexture")
            hStyle = BorderHatchStyle
        End If

        ' The transparency replaces the alpha of the chosen colour. Values outside 0 to 255 make
        ' Color.FromArgb throw.
        vbColor1 = Color.FromArgb(t1, vbColor1)
        vbColor2 = Color.FromArgb(t2, vbColor2)

        Select Case brushType
            Case BrushTypeEnum.Solid
                aBrush = New SolidBrush(vbColor1)
            Case BrushTypeEnum.Texture
                Dim textureImage As Bitmap
                ' A missing, empty or unreadable texture name ends in the Catch, which falls back
                ' to a solid brush of the first colour.
                Try
                    textureImage = New Bitmap(textureFileName)
                    If Not IsNothing(textureImage) Then
                        aBrush = New TextureBrush(textureImage)
                        textureImage.Dispose()
                    Else
                        aBrush = New SolidBrush(vbColor1)
                    End If
                Catch
                    'No action needed
                    aBrush = New SolidBrush(vbColor1)
                End Try

            Case BrushTypeEnum.LinearGradient
                ' The rectangle is enlarged for the border brush, and for the fill when fill and
                ' border use the same effect, so both gradients span the same area and match where
                ' they meet.
                If borderOrFill = "border" OrElse FillEffect = BorderEffect Then
                    'scale and center the rectangle to provide for a similar gradient shape
                    'as the border with thickness BWidth increases
                    recID = EnlargeRecByBWidth(recID)
                End If

                Dim aGradientAngle As Single
                If borderOrFill = "fill" Then
                    aGradientAngle = FillGradientAngle
                Else
                    aGradientAngle = BorderGradientAngle
                End If
                ' The rectangle here is at least 1 pixel in each direction, because of the
                ' Math.Max calls in CreateShape and the enlargement, which only grows it.
                aBrush = New Drawing2D.LinearGradientBrush(recID, vbColor1, vbColor2, aGradientAngle)
               
            Case BrushTypeEnum.PathGradient_Rectangle, BrushTypeEnum.PathGradient_Ellipse, BrushTypeEnum.PathGradient_Arc

                'PathGradientBrush - much more flexible; workaround for
                'the limitation where hatch, gradient, texture effect types are 
                'mutually exclusive.

                Dim graphicPath As Drawing2D.GraphicsPath = New GraphicsPath()
                If borderOrFill = "border" OrElse FillEffect = BorderEffect Then
                    'Add some room to the recID rectangle so that the gradient colors
                    'are similar in the center to the border when the border thickness
                    'is changed
                    recID = EnlargeRecByBWidth(recID)

                End If


                Select Case brushType
                    Case BrushTypeEnum.PathGradient_Arc
                        Dim aGradientAngle As Single
                        Dim aGradientSweepAngle As Single
                        If borderOrFill = "fill" Then
                            aGradientAngle = FillGradientAngle
                            aGradientSweepAngle = FillGradientSweepAngle
                        Else
                            aGradientAngle = BorderGradientAngle
                            aGradientSweepAngle = BorderGradientSweepAngle
                        End If
                        ' Angles are in degrees, clockwise from the x-axis. The defaults of 0 and
                        ' 360 make the arc a whole ellipse.
                        graphicPath.AddArc(recID, aGradientAngle, aGradientSweepAngle)

                    Case BrushTypeEnum.PathGradient_Ellipse
                        graphicPath.AddEllipse(recID)

                    Case BrushTypeEnum.PathGradient_Rectangle
                        graphicPath.AddRectangle(recID)

                End Select

                Dim pgbTemp As New PathGradientBrush(graphicPath)
                pgbTemp.CenterColor = vbColor1
                ' A single surround colour is used for every point on the boundary, so the
                ' gradient runs from vbColor1 at the centre to vbColor2 all round the edge.
                pgbTemp.SurroundColors = New Color() {vbColor2}
                aBrush = pgbTemp
                graphicPath.Dispose()


            Case BrushTypeEnum.Hatch
                ' Colour 1 draws the hatch lines and colour 2 fills the space between them.
                aBrush = New HatchBrush(hStyle, vbColor1, vbColor2)

        End Select

        Return aBrush
    End Function


    ' If shape is a line or ZalveRixLine then changes shape to/from a Line/ZalveRixLine
    ' shape object puts control in design mode so width and height must be manually 
    ' changed
    ' while a shape width an angleType of Horizontal or Vertical will disappear at design
    ' time unless they are equal
    Private Sub ResizeControlForLineAngleType(ByVal oldLineAngleType As LineAngleEnum, _
        ByVal newLineAngleType As LineAngleEnum)

        ' The swap reads m and h captured beforehand, so the order of the two assignments does not
        ' matter. Example: 200 x 10 Horizontal to Vertical gives 10 x 200. A change from
        ' Horizontal or Vertical to an angled type gives the larger side squared, so 200 x 10
        ' becomes 200 x 200. Every other change keeps the size.
        Dim m As Integer
        Dim h As Integer
        Dim recID As System.Drawing.Rectangle
        m = CInt(Me.Width.Value)
        h = CInt(Me.Height.Value)
        recID = New Rectangle(0, 0, m, h)

        With recID
            Select Case newLineAngleType
                Case LineAngleEnum.Horizontal
                    If oldLineAngleType = LineAngleEnum.Vertical Then
                        .Width = h
                        .Height = m
                    End If
                Case LineAngleEnum.Vertical
                    If oldLineAngleType = LineAngleEnum.Horizontal Then
                        .Height = m
                        .Width = h
                    End If
                Case LineAngleEnum.AngledUp, LineAngleEnum.AngledDown
                    Dim square As Integer
                    If oldLineAngleType = LineAngleEnum.Vertical OrElse _
                        oldLineAngleType = LineAngleEnum.Horizontal Then
                        square = Math.Max(h, m)
                        .Width = square
                        .Height = square
                    End If
            End Select
            Me.Width = Unit.Pixel(.Size.Width)
            Me.Height = Unit.Pixel(.Size.Height)

        End With
    End Sub

    'Return an offset when drawing a line if the line has caps 
    'offsetting line coordinates set the cap offsets from the LINE when no cap is used 
    'position of line is reset when a cap is used so as to retain the original angle of the line
    'retain line angle when using caps
    Private Function GetOffset(ByVal capType As LineCap, ByVal angleType As LineAngleEnum, _
     ByVal bWidth As Integer, Optional ByVal angle As Double = Math.PI / 4) As Integer


        ' Pixels the cap needs at one end of a Line. Any cap not listed here, including Flat,
        ' gives 0. Worked values for bWidth 6: RoundAnchor and DiamondAnchor give 7, SquareAnchor
        ' gives CInt(4.5) = 4 (halves round to even), and Square or Round give 2 on angled lines
        ' and 3 on straight ones. ArrowAnchor on an angled line gives -2 (pushed out) when the
        ' line is between 30 and 60 degrees and 2 otherwise. On a straight line it gives 7 when
        ' angle is 0 and 0 for any other angle.
        Dim offset As Integer = 0

        Select Case capType
            Case LineCap.ArrowAnchor
                'For angled lines the offset depends on how steep the line is
                If angleType = LineAngleEnum.AngledUp OrElse angleType = LineAngleEnum.AngledDown Then
                    ' The angle is in radians, and the limits are 30 and 60 degrees. When the
                    ' argument is omitted, angle is π/4, which falls in the band where the line is
                    ' pushed out.
                    If angle > (60 / 180) * Math.PI OrElse angle < (30 / 180) * Math.PI Then
                        'pull the line back when angle very flat or vertical
                        offset = CType(bWidth / 3, Integer)
                    Else
                        'push the line out otherwise
                        offset = CInt(-bWidth / 3)

                    End If
                ElseIf angle = 0 Then
                    offset = bWidth + 1
                Else
                    offset = 0
                End If

            Case LineCap.RoundAnchor, LineCap.DiamondAnchor
                offset = bWidth + 1
            Case LineCap.SquareAnchor
                offset = CInt(3 * bWidth / 4)
            Case LineCap.Square, LineCap.Round
                If angleType = LineAngleEnum.AngledUp OrElse angleType = LineAngleEnum.AngledDown _
                    Then
                    offset = CInt(5 * bWidth / 12)
                Else
                    offset = CType(0.5 * bWidth, Integer)
                End If

        End Select

        Return offset

    End Function

    'Only used for lines
    'return the end points of the line; resizes the control for horizontal and vertical lines
    Private Function GetLineCoordinates(ByVal bWidth As Integer) As Point()

        'retrieve coordinates for use in drawing the line

        Dim aLineAngleType As LineAngleEnum
        Dim vblinePoints() As Point

        Dim vbEndCap As LineCap
        Dim vbStartCap As LineCap
        Dim controlWidth As Integer
        Dim controlHeight As Integer

        controlWidth = CInt(Me.Width.Value)
        controlHeight = CInt(Me.Height.Value)
        Dim clientRec As Rectangle
        Dim recID As Rectangle
        recID = New Rectangle(0, 0, controlWidth, controlHeight)
        clientRec = recID
        ReDim vblinePoints(1) 'in case shape is not line

        aLineAngleType = Me.LineAngleType
        vbStartCap = Me.LineCapStart
        vbEndCap = Me.LineCapEnd

        'line angle; used in calculations

        Dim x1 As Integer
        Dim y1 As Integer
        Dim x2 As Integer
        Dim y2 As Integer
        Dim x1Offset As Double
        Dim y1Offset As Double
        Dim x2Offset As Double
        Dim y2Offset As Double


        'top left corner
        x1 = clientRec.X
        y1 = clientRec.Y

        'bottom right corner
        x2 = clientRec.X + clientRec.Width - 1
        ' x2 and y2 are the last pixel row and column (Width - 1 and Height - 1), so the far end
        ' of the line stays inside the bitmap.
        y2 = clientRec.Y + clientRec.Height - 1

        'Find the angle of the line from top left to bottom right
        Dim lineAngle As Double
        ' Angle of the diagonal in radians. A 100 x 50 control gives about 0.464 (26.6 degrees). A
        ' zero width gives Infinity inside Atan and therefore π/2.
        lineAngle = Math.Atan(clientRec.Height / clientRec.Width)

        Dim offset As Integer
        Dim offset2 As Integer
        Dim maxOffset As Integer

        'depends on the line style
        'a big cap could go outside the bounds of the line if there were no offset
        offset = GetOffset(vbStartCap, aLineAngleType, bWidth, lineAngle)
        offset2 = GetOffset(vbEndCap, aLineAngleType, bWidth, lineAngle)

        'The margin from the line must be large enough; otherwise, the line will not 
        ' 1. be Same length (size of bound) regardless of angle type or position of cap OR
        ' 2. head will be hidden
        If vbStartCap = LineCap.ArrowAnchor OrElse vbEndCap = LineCap.ArrowAnchor Then
            'arrow caps use the offset of a flat angle
            maxOffset = GetOffset(LineCap.ArrowAnchor, aLineAngleType, bWidth, 0)
        Else
            'no way of using just line angle when line angletype
            'is horizontal or vertical
            maxOffset = Math.Max(offset, offset2)
            ' Even with flat caps the margin is at least half the pen, so the pen does not spill
            ' past the control edge. For bWidth 5 this is CInt(2.5) = 2.
            maxOffset = Math.Max(CInt(bWidth / 2), maxOffset)  'for no endcaps; different style than default

        End If

        'work with LineAngleType as the points retain the angle of the line
        'with reference to line cap offsets
        Select Case aLineAngleType
            ' Each end is pulled in by half the pen width, split along the diagonal with sin and
            ' cos, plus that end's cap offset. For a 100 x 100 control with bWidth 4 and flat
            ' caps, sin = cos ≈ 0.707. The start becomes (1.41, 1.41), rounded to (1, 1), and the
            ' end becomes (97.6, 97.6), rounded to (98, 98).
            Case LineAngleEnum.AngledUp, LineAngleEnum.AngledDown
                'the line is drawn from the top left to the bottom right corner 
                'of the bounding rect for AngledDown lines regardless of which corner
                'was used to create it; angleup means origin is bottom left corner
                x1Offset = clientRec.X + bWidth / 2 * Math.Sin(lineAngle) + offset
                vblinePoints(0).X = CInt(x1Offset)

                If aLineAngleType = LineAngleEnum.AngledDown Then
                    y1Offset = clientRec.Y + offset + bWidth / 2 * Math.Cos(lineAngle)
                Else
                    y1Offset = y2 - offset - bWidth / 2 * Math.Cos(lineAngle)
                End If
                'the formula for each is different for AngleUp than for AngleDown
                vblinePoints(0).Y = CInt(y1Offset)

            Case LineAngleEnum.Horizontal
                'shift start of line in horizontal direction and down vertically
                vblinePoints(0).X = clientRec.X + offset
                ' The line runs along y = maxOffset, in the middle of a control whose height is
                ' set to 2 * maxOffset below. Example: bWidth 4 with RoundAnchor caps gives
                ' offsets of 5, a line at y 5 running from x 5 to Width - 6, and a height of 10.
                vblinePoints(0).Y = clientRec.Y + maxOffset
            Case LineAngleEnum.Vertical
                'shift start of line in vertical direction and over horizontally
                vblinePoints(0).X = clientRec.X + maxOffset
                vblinePoints(0).Y = clientRec.Y + offset

        End Select
        Select Case aLineAngleType
            Case LineAngleEnum.AngledUp, LineAngleEnum.AngledDown
                'the end of the line is positioned to account for the end cap
                x2Offset = x2 - offset2 - bWidth / 2 * Math.Sin(lineAngle)

                vblinePoints(1).X = CType(x2Offset, Integer)
                If aLineAngleType = LineAngleEnum.AngledDown Then
                    y2Offset = y2 - offset2 - bWidth / 2 * Math.Cos(lineAngle)
                Else
                    y2Offset = y1 + offset2 + bWidth / 2 * Math.Cos(lineAngle)
                End If

                vblinePoints(1).Y = CType(y2Offset, Integer)

            Case LineAngleEnum.Horizontal
                vblinePoints(1).X = x2 - offset2
                'same distance as the other end
                vblinePoints(1).Y = vblinePoints(0).Y
            Case LineAngleEnum.Vertical
                vblinePoints(1).X = vblinePoints(0).X
                vblinePoints(1).Y = y2 - offset2
        End Select

       

        'the control height or width is resized to fit the line
        'when the line is vertical or horizontal

        If aLineAngleType = LineAngleEnum.Horizontal OrElse aLineAngleType = LineAngleEnum.Vertical Then
            Dim boundSize As Integer
            ' The band across the line is at least 3 pixels. Flat caps with bWidth 4 give max(3,
            ' 4) = 4.
            boundSize = Math.Max(3, 2 * maxOffset)

            If aLineAngleType = LineAngleEnum.Horizontal Then
                ' This changes the control size while the points are being computed. CreateShape
                ' calls this method before it creates the bitmap and reads the size again
                ' afterwards, so the image matches the new size.
                If controlHeight <> boundSize Then Me.Height = Unit.Pixel(Math.Max(1, boundSize))
            Else
                If controlWidth <> boundSize Then Me.Width = Unit.Pixel(Math.Max(1, boundSize))
            End If
        End If

        Return vblinePoints

    End Function

    'Creates and returns the points of a polygon centered in the rectangle

    Private Function GetPolygonCoordinates(ByVal recID As Rectangle, _
     Optional ByVal ignoreBWidth As Boolean = False) As Point()
        Dim polyCenterX As Double
        Dim polyCenterY As Double
        Dim counter As Integer
        Dim bWidth As Single
        Dim rotationAngle As Double

        bWidth = BorderThickness
        If ignoreBWidth Then bWidth = 0

        Dim iNumSides As Integer
        iNumSides = Me.PolyNumberOfSides

        'incrementAngle = angle of each wedge in the polygon for simple
        'addition to each angle measure in progressive calculations, to
        'avoid repeated assignments of a multiplication equation

        Dim outerRadius As Double
        Dim incrementAngle As Double

        Dim polyPoint As New Point(0, 0)


        'Allocate space for points
        Dim pointList(2) As Point
        ' Room is made for a triangle first, and the loop grows the array for more sides. With
        ' fewer than 3 sides, the slots that the loop does not fill keep the point (0, 0).
        pointList(0) = polyPoint
        pointList(1) = polyPoint
        pointList(2) = polyPoint

        ' For 3 sides the wedge angle is 2.094 rad (120 degrees). Dividing the border by the
        ' cosine of half the wedge allows for the sharp corner of the stroke at each vertex.
        ' Example: Width 100, border 4 and 3 sides give 4 / 0.5 = 8 and a radius of (100 - 8) / 2
        ' = 46.
        incrementAngle = 2 * Math.PI / (iNumSides)

        'account for the border thickness so the border stays inside the control
        outerRadius = (bWidth / Math.Cos(incrementAngle / 2))
        outerRadius = (recID.Width - outerRadius) / 2

        'x and Y centre of polygon
        polyCenterX = CDbl(recID.X + (recID.Width - bWidth) / 2)
        ' Both centre coordinates and the radius use Width only. This relies on the control having
        ' been made square before the call; otherwise the polygon would not be centred vertically.
        polyCenterY = CDbl(recID.Y + (recID.Width - bWidth) / 2)


        ' The base term is iNumSides * π/2. For 4 sides that is 2π, a full turn, so the vertices
        ' fall at 90, 180, 270 and 360 degrees plus PolyRotationAngle. Sin grows downwards on
        ' screen, so 90 degrees is directly below the centre.
        rotationAngle = iNumSides * Math.PI / 2 + _
            (Me.PolyRotationAngle * Math.PI) / 180

        For counter = 1 To iNumSides
            polyPoint.X = CType(polyCenterX + (outerRadius * _
           Math.Cos(counter * incrementAngle + rotationAngle)), Integer)
            polyPoint.Y = CInt(polyCenterY + _
           outerRadius * Math.Sin(counter * incrementAngle + rotationAngle))
            ' ReDim Preserve copies the array once per extra vertex. The last index always equals
            ' iNumSides - 1 for three or more sides.
            If counter > 3 Then ReDim Preserve pointList(counter - 1)
            pointList(counter - 1) = polyPoint
        Next
        Return pointList


    End Function

    'To ensure the polygon does not get deformed, make the objects size equal
    Private Sub MakeControlSquare()
        Dim controlWidth As Integer
        Dim controlHeight As Integer
        Dim side As Integer

        controlWidth = CInt(Me.Width.Value)
        controlHeight = CInt(Me.Height.Value)
        side = Math.Max(controlWidth, controlHeight)
        Me.Width = Unit.Pixel(side)
        Me.Height = Unit.Pixel(side)
    End Sub

    ''' <summary>
    ''' Builds the outline of a line standing vertically, with its start at the top and y growing
    ''' along the length. A solid cap is 2 * lineWidth wide and 2 * lineWidth long, and the shaft is
    ''' lineWidth wide. Each branch fills every slot of the array, so the point count is 4 for two
    ''' flat caps, 7 when only one cap is solid and 10 when both are. Example with flat caps, width
    ''' 4 and length 50: (0,0), (4,0), (4,50), (0,50).
    ''' </summary>
    Private Function GetLineAsPolygon(ByVal startCap As ZalveRixLineCapEnum, _
    ByVal endCap As ZalveRixLineCapEnum, ByVal lineWidth As Integer, _
    ByVal lineLength As Integer) As PointF()

        'Only used for ZalveRixLine shapes

        'Using draw line for ZalveRix lines produces inperfect endcaps
        'especially arrows; gaps appear at the corners of the line
        'create the line as a polygon that is later moved and rotated

        Dim startEndIndex As Integer = 0
        Dim zalveRixLinePoints() As PointF
        Dim lastX As Integer = 0
        Dim lastY As Integer = 0


        'starting point is 0,0 for flat cap
        If startCap = ZalveRixLineCapEnum.Flat Then
            'Point(2) is last point added
            ReDim zalveRixLinePoints(3)
            ' With a flat start and a solid end, the shaft starts at lineWidth / 2 so that it is
            ' centred under the end cap, which is twice as wide. With width 4 the shaft spans x 2
            ' to 6 and the cap spans 0 to 8. CInt rounds halves to even, so width 5 gives an
            ' offset of 2.
            If endCap = ZalveRixLineCapEnum.Flat Then
                lastX = 0
            Else
                lastX = CInt(lineWidth / 2)
            End If

            zalveRixLinePoints(0).X = lastX
            zalveRixLinePoints(0).Y = 0
            zalveRixLinePoints(1).X = lastX + lineWidth
            zalveRixLinePoints(1).Y = 0
            zalveRixLinePoints(2).X = lastX + lineWidth
            zalveRixLinePoints(2).Y = lineLength
            'so (3) is the next point to be recorded in the point array
            startEndIndex = 3
        Else
            ReDim zalveRixLinePoints(6)
            ' SolidHead start with width 4 and length 50: (2,8), (0,8), (4,0), (8,8), (6,8),
            ' (6,58). The tip is at (4,0), the head ends at y = 8 and the shaft runs from x 2 to
            ' 6.
            If startCap = ZalveRixLineCapEnum.SolidHead Then
                zalveRixLinePoints(0).X = CInt(lineWidth / 2)
                zalveRixLinePoints(0).Y = 2 * lineWidth
                zalveRixLinePoints(1).X = 0
                zalveRixLinePoints(1).Y = 2 * lineWidth
                zalveRixLinePoints(2).X = lineWidth
                zalveRixLinePoints(2).Y = 0
                zalveRixLinePoints(3).X = 2 * lineWidth
                zalveRixLinePoints(3).Y = 2 * lineWidth
                zalveRixLinePoints(4).X = CInt(3 * lineWidth / 2)
                zalveRixLinePoints(4).Y = 2 * lineWidth
                zalveRixLinePoints(5).X = CInt(3 * lineWidth / 2)
                zalveRixLinePoints(5).Y = 2 * lineWidth + lineLength
                startEndIndex = 6
            Else
                'solidtail
                zalveRixLinePoints(0).X = CInt(lineWidth / 2)
                zalveRixLinePoints(0).Y = 2 * lineWidth
                zalveRixLinePoints(1).X = 0
                zalveRixLinePoints(1).Y = 0
                zalveRixLinePoints(2).X = lineWidth
                zalveRixLinePoints(2).Y = lineWidth
                zalveRixLinePoints(3).X = 2 * lineWidth
                zalveRixLinePoints(3).Y = 0
                zalveRixLinePoints(4).X = CInt(3 * lineWidth / 2)
                zalveRixLinePoints(4).Y = 2 * lineWidth
                zalveRixLinePoints(5).X = CInt(3 * lineWidth / 2)
                zalveRixLinePoints(5).Y = 2 * lineWidth + lineLength
                startEndIndex = 6
            End If
        End If
        'from first point to last point
        'so all cap heads are aligned with each other
        lastY = CInt(zalveRixLinePoints(startEndIndex - 1).Y)
        lastX = CInt(zalveRixLinePoints(startEndIndex - 1).X)

        If endCap = ZalveRixLineCapEnum.Flat Then
            zalveRixLinePoints(startEndIndex).X = lastX - lineWidth
            zalveRixLinePoints(startEndIndex).Y = lastY
        ElseIf endCap = ZalveRixLineCapEnum.SolidHead Then

            'Resize array
            ReDim Preserve zalveRixLinePoints(startEndIndex + 3)
            ' SolidHead end from the corner (6,58) with width 4: (8,58), (4,66), (0,58), (2,58).
            ' The tip lies 2 * lineWidth below the end of the shaft.
            zalveRixLinePoints(startEndIndex).X = lastX + CInt(lineWidth / 2)
            zalveRixLinePoints(startEndIndex).Y = lastY

            'new points being added to array
            zalveRixLinePoints(startEndIndex + 1).X = lastX - CInt(lineWidth / 2)
            zalveRixLinePoints(startEndIndex + 1).Y = lastY + 2 * lineWidth

            zalveRixLinePoints(startEndIndex + 2).X = lastX - CInt(3 * lineWidth / 2)
            zalveRixLinePoints(startEndIndex + 2).Y = lastY

            zalveRixLinePoints(startEndIndex + 3).X = lastX - lineWidth
            zalveRixLinePoints(startEndIndex + 3).Y = lastY
        Else
            'solidTail
            'Resize array
            ReDim Preserve zalveRixLinePoints(startEndIndex + 3)
            ' SolidTail end from (6,58) with width 4: (8,66), (4,62), (0,66), (2,58). The two
            ' outer corners reach 2 * lineWidth down, and the notch reaches lineWidth down.
            zalveRixLinePoints(startEndIndex).X = lastX + CInt(lineWidth / 2)
            zalveRixLinePoints(startEndIndex).Y = CInt(lastY + 2 * lineWidth)

            zalveRixLinePoints(startEndIndex + 1).X = lastX - CInt(lineWidth / 2)
            zalveRixLinePoints(startEndIndex + 1).Y = CInt(lastY + lineWidth)

            zalveRixLinePoints(startEndIndex + 2).X = lastX - CInt(3 * lineWidth / 2)
            zalveRixLinePoints(startEndIndex + 2).Y = CInt(lastY + 2 * lineWidth)

            zalveRixLinePoints(startEndIndex + 3).X = lastX - lineWidth
            zalveRixLinePoints(startEndIndex + 3).Y = lastY
        End If

        Return zalveRixLinePoints
    End Function

    ''' <summary>
    ''' Returns two values: (0) is the angle in degrees from the horizontal, and (1) is the length
    ''' of the shaft. The cap allowances are taken off both sides of the rectangle first. The angle
    ''' is measured after the start reduction only, and the length after the end reduction when
    ''' there is one.
    ''' </summary>
    Private Function GetLineLengthAndAngle(ByVal clientRecID As Rectangle, ByVal bWidth As Integer, _
      ByVal startCap As ZalveRixLineCapEnum, ByVal endCap As ZalveRixLineCapEnum) As Single()

        'find the angle (in degrees) and the length of the line so that
        'solid caps fit inside the bounding rectangle

        Dim lineAngle As Single
        Dim clientHeight As Integer
        Dim clientWidth As Integer
        Dim lineLength As Single
        Dim startReduction As Integer
        Dim endReduction As Integer
        Dim returnVal(1) As Single

        returnVal(0) = 0
        returnVal(1) = 0

        clientWidth = 0
        clientHeight = 0
        startReduction = 0
        endReduction = 0

        'the space taken by the caps depends on the cap types
        If startCap = ZalveRixLineCapEnum.SolidTail Then
            ' Worked numbers for a 100 x 100 rectangle with bWidth 4. With two flat caps the
            ' reduction is 4, so the angle comes from 96 x 96 (45 degrees) and the length is about
            ' 135.8. With SolidHead at both ends the reductions are 9 and 18, so the angle comes
            ' from 91 x 91 and the length from 82 x 82, about 116.0. With a flat start, only a
            ' SolidHead end adds an end reduction.
            startReduction = CInt(11 * bWidth / 4)
            If endCap <> ZalveRixLineCapEnum.Flat Then endReduction = CInt(19 * bWidth / 4)
        ElseIf startCap = ZalveRixLineCapEnum.SolidHead Then
            startReduction = CInt(9 * bWidth / 4)
            If endCap <> ZalveRixLineCapEnum.Flat Then endReduction = CInt(9 * bWidth / 2)
        Else
            If endCap = ZalveRixLineCapEnum.Flat Then
                startReduction = bWidth
            Else
                startReduction = CInt(11 * bWidth / 4)
                If endCap = ZalveRixLineCapEnum.SolidHead Then endReduction = CInt(5 * bWidth / 2)
            End If
        End If
        clientWidth = Math.Max(clientRecID.Width - startReduction, 0)
        clientHeight = Math.Max(clientRecID.Height - startReduction, 0)

        ' Both sides are Integers, but "/" divides as Double. A width reduced to 0 therefore gives
        ' Infinity and an angle of 90 degrees, while 0 / 0 gives NaN.
        lineAngle = CSng(Math.Atan(clientHeight / clientWidth) * 180 / Math.PI)

        If endReduction <> 0 Then
            clientWidth = Math.Max(clientRecID.Width - endReduction, 0)
            clientHeight = Math.Max(clientRecID.Height - endReduction, 0)
        End If


        'length of line; subtract cap sizes from fromHeight and fromWidth
        lineLength = CSng(Math.Sqrt(clientHeight ^ 2 + clientWidth ^ 2))

        returnVal(0) = lineAngle

        'set as returnvalues
        returnVal(1) = lineLength

        Return returnVal
    End Function


    Private Function GetZalveRixLineGraphicsPath(ByVal bWidth As Integer, _
    ByVal clientRecID As Rectangle) As System.Drawing.Drawing2D.GraphicsPath


        ' The ZalveRixLine is drawn as a polygon starting in the top left corner
        ' and is then moved and rotated onto the bounding rectangle:
        ' 1. construct the polygon
        ' 2. translate it to the location in the rectangle
        ' 3. rotate it around the rotation point by the line angle
        ' For horizontal and vertical lines the control is resized to the line width

        Dim controlWidth, controlHeight As Integer
        controlWidth = CInt(Me.Width.Value)
        controlHeight = CInt(Me.Height.Value)

        Dim zalveRixLinePath As Drawing2D.GraphicsPath = New GraphicsPath()
        Dim valueList() As Single
        Dim rotationAngle As Single
        Dim revRotatePoint As New PointF(0, 0) 'center of rotation 
        Dim revTranslatePoint As New Point(0, 0)


        Dim vbLineAngleType As LineAngleEnum
        Dim vblinePoints() As PointF
        Dim vbStartCap As ZalveRixLineCapEnum
        Dim vbEndCap As ZalveRixLineCapEnum
        Dim lineAngle As Single
        Dim lineLength As Integer
        Dim lineWidth As Integer
        Dim lineX As Integer
        Dim lineY As Integer

        Dim lineRotateMatrix As Drawing2D.Matrix = New Matrix()
        rotationAngle = 0
        lineX = clientRecID.X
        lineY = clientRecID.Y

        vbLineAngleType = Me.LineAngleType
        vbStartCap = Me.ZalveRixLineCapStart
        vbEndCap = Me.ZalveRixLineCapEnd
        lineLength = 0

        Select Case vbLineAngleType
            Case LineAngleEnum.AngledDown


                valueList = GetLineLengthAndAngle(clientRecID, bWidth, vbStartCap, vbEndCap)
                lineAngle = valueList(0)
                lineLength = CInt(valueList(1))
                vblinePoints = GetLineAsPolygon(vbStartCap, vbEndCap, bWidth, lineLength)

                'Assign reversal rotation and translation point
                'to map from bounding rectangle to drawn line 

                If vbStartCap = ZalveRixLineCapEnum.SolidHead Then
                    'position head point at 0,0 so that rotation of solid cap
                    'and this start point matches the rectangle bounds
                    'line is long enough to account for all caps

                    revTranslatePoint.X = lineX
                    revTranslatePoint.Y = lineY

                    revRotatePoint.X = bWidth
                    revRotatePoint.Y = bWidth

                ElseIf vbStartCap = ZalveRixLineCapEnum.SolidTail Then
                    revTranslatePoint.X = lineX + CInt(bWidth / 2)
                    revTranslatePoint.Y = lineY - CInt(bWidth / 12)
                    revRotatePoint.X = CType(3 * bWidth / 2, Integer)
                    revRotatePoint.Y = CType(3 * bWidth / 2, Integer)
                Else
                    If vbEndCap <> ZalveRixLineCapEnum.Flat Then
                        revRotatePoint.X = bWidth
                        revRotatePoint.Y = bWidth
                        revTranslatePoint.X = lineX + CInt(1 / 4 * bWidth)
                        revTranslatePoint.Y = lineY + CInt((1 / 4) * bWidth)
                    Else
                        'start and end caps are flat
                        revRotatePoint.X = bWidth
                        revRotatePoint.Y = 0
                        revTranslatePoint.X = lineX
                        revTranslatePoint.Y = lineY
                    End If
                End If
                ' The polygon is built along +y, and positive angles turn clockwise on screen. The
                ' 270 degrees turn +y onto +x, and adding the angle from GetLineLengthAndAngle
                ' tilts the line down to the right. In the AngledUp case, subtracting it tilts the
                ' line up to the right.
                rotationAngle = 270 + lineAngle
            Case LineAngleEnum.AngledUp

                'angled map from lower left corner, not from upper left corner

                valueList = GetLineLengthAndAngle(clientRecID, bWidth, vbStartCap, vbEndCap)
                lineAngle = valueList(0)
                lineLength = CInt(valueList(1))
                vblinePoints = GetLineAsPolygon(vbStartCap, vbEndCap, bWidth, lineLength)

                If vbStartCap = ZalveRixLineCapEnum.SolidHead Then


                    revTranslatePoint.X = lineX
                    revTranslatePoint.Y = lineY + clientRecID.Height - 2 * bWidth

                    revRotatePoint.X = bWidth
                    revRotatePoint.Y = bWidth


                ElseIf vbStartCap = ZalveRixLineCapEnum.SolidTail Then
                    revTranslatePoint.X = lineX + CInt(bWidth / 2)
                    revTranslatePoint.Y = lineY + clientRecID.Height - CInt(5 * bWidth / 2)

                    revRotatePoint.X = bWidth
                    revRotatePoint.Y = bWidth

                Else
                    If vbEndCap <> ZalveRixLineCapEnum.Flat Then
                        revTranslatePoint.X = lineX + CInt(bWidth / 4)
                        revTranslatePoint.Y = lineY + clientRecID.Height - (2 * bWidth + CInt(bWidth / 4))
                        revRotatePoint.X = bWidth
                        revRotatePoint.Y = bWidth
                    Else
                        ' Two flat caps in AngledUp: the polygon is turned about (bWidth, 0). The
                        ' translation uses -bWidth in x and Height - bWidth in y so that the start
                        ' of the line sits at the lower left corner.
                        revTranslatePoint.X = lineX - bWidth
                        revTranslatePoint.Y = lineY + clientRecID.Height - bWidth
                        revRotatePoint.X = bWidth

                        revRotatePoint.Y = 0
                    End If
                End If

                'rotate to account for translations; 
                rotationAngle = 270 - lineAngle
            Case LineAngleEnum.Vertical
                'the line is drawn in its default vertical position; the control
                'width is resized to fit the line and its caps
                If vbStartCap <> ZalveRixLineCapEnum.Flat AndAlso vbEndCap <> ZalveRixLineCapEnum.Flat Then
                    lineLength = Math.Max(1, controlHeight - 4 * bWidth)
                    lineWidth = Math.Max(1, 2 * bWidth)

                ElseIf vbStartCap <> ZalveRixLineCapEnum.Flat OrElse vbEndCap <> ZalveRixLineCapEnum.Flat Then
                    lineLength = Math.Max(1, controlHeight - 2 * bWidth)
                    lineWidth = Math.Max(1, 2 * bWidth)
                Else
                    lineLength = controlHeight
                    lineWidth = Math.Max(1, bWidth)
                End If

                ' This resizes the control itself. CreateShape reads Width again after this call,
                ' so the bitmap is made at the new width.
                Me.Width = Unit.Pixel(lineWidth)
                Dim rec As New System.Drawing.Rectangle(0, 0, lineWidth, controlHeight)
                clientRecID = rec

                vblinePoints = GetLineAsPolygon(vbStartCap, vbEndCap, bWidth, lineLength)

                revTranslatePoint.X = 0
                revTranslatePoint.Y = 0
            Case LineAngleEnum.Horizontal
                'the line is rotated by 270 degrees; the control height
                'is resized to fit the line and its caps
                If vbStartCap <> ZalveRixLineCapEnum.Flat AndAlso vbEndCap <> ZalveRixLineCapEnum.Flat Then
                    lineLength = Math.Max(1, controlWidth - 4 * bWidth)
                    lineWidth = Math.Max(1, 2 * bWidth)

                ElseIf vbStartCap <> ZalveRixLineCapEnum.Flat OrElse vbEndCap <> ZalveRixLineCapEnum.Flat Then
                    lineLength = Math.Max(1, controlWidth - 2 * bWidth)
                    lineWidth = Math.Max(1, 2 * bWidth)
                Else
                    lineLength = controlWidth
                    lineWidth = Math.Max(1, bWidth)
                End If

                'control height is resized to equal line width
                Me.Height = Unit.Pixel(lineWidth)
                ' The height set just above is the size the bitmap is created with. The rectangle
                ' is rebuilt to match it.
                Dim rec As New System.Drawing.Rectangle(0, 0, controlWidth, lineWidth)
                clientRecID = rec

                vblinePoints = GetLineAsPolygon(vbStartCap, vbEndCap, bWidth, lineLength)

                'negative values must be recorded to shift lines so that region is independent
                revRotatePoint.X = lineWidth
                revRotatePoint.Y = 0
                revTranslatePoint.X = -lineWidth
                revTranslatePoint.Y = 0
                rotationAngle = 270


        End Select


        ' The matrix methods prepend by default, so each point is first turned about
        ' revRotatePoint in the polygon's own coordinates and only then moved by
        ' revTranslatePoint, although Translate is called first. Swapping the two calls changes
        ' where the line lands.
        lineRotateMatrix.Translate(revTranslatePoint.X, revTranslatePoint.Y)
        lineRotateMatrix.RotateAt(rotationAngle, revRotatePoint)
        zalveRixLinePath.AddPolygon(vblinePoints)
        zalveRixLinePath.Transform(lineRotateMatrix)
        lineRotateMatrix.Dispose()
        Return zalveRixLinePath

    End Function


    'Enlarge rectangle area, centering the excess by half on each side
    Private Function EnlargeRecByBWidth(ByVal recID As Rectangle) As Rectangle
        Dim bWidth As Single
        bWidth = BorderThickness

        ' The rectangle grows by bWidth + 1 and moves back by (bWidth - 1) / 2. Math.Round rounds
        ' halves to even, so bWidth 2 moves by 0, bWidth 4 by 2 and bWidth 6 by 2. Example with
        ' bWidth 5: (3, 3, 93, 93) becomes (1, 1, 99, 99).
        recID.X = CInt(recID.X - Math.Round((bWidth - 1) / 2))
        recID.Y = CInt(recID.Y - Math.Round((bWidth - 1) / 2))
        recID.Width = CInt(recID.Width + Math.Round(bWidth + 1))
        recID.Height = CInt(recID.Height + Math.Round(bWidth + 1))

        Return recID
    End Function


    Private Function GetTempFolder() As String

        Dim tempFolder As String
        ' TEMP comes first. If it is unset or empty, the per-user application data folder is used.
        tempFolder = Environment.GetEnvironmentVariable("TEMP")

        If IsNothing(tempFolder) OrElse tempFolder = "" Then
            tempFolder = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
        End If

        Return tempFolder
    End Function


    Private Function GetImageFormatFromString(ByVal formatString As String) As ImageFormat

        Dim resultFormat As System.Drawing.Imaging.ImageFormat

        Select Case formatString
            Case "Bmp"
                resultFormat = ImageFormat.Bmp
            Case "Emf"
                resultFormat = ImageFormat.Emf
            Case "Exif"
                resultFormat = ImageFormat.Exif
            Case "Gif"
                resultFormat = ImageFormat.Gif
            Case "Icon"
                resultFormat = ImageFormat.Icon
            Case "Jpeg"
                resultFormat = ImageFormat.Jpeg
            Case "MemoryBmp"
                resultFormat = ImageFormat.MemoryBmp
            Case "Png"
                resultFormat = ImageFormat.Png
            Case "Tiff"
                resultFormat = ImageFormat.Tiff
            Case "Wmf"
                resultFormat = ImageFormat.Wmf
            ' Names not in the list give Gif.
            Case Else
                resultFormat = ImageFormat.Gif
        End Select

        Return resultFormat
    End Function

    ''' <summary>
    ''' checkStart and checkEnd pick which end to handle. addSlash adds a slash when there is none,
    ''' or removes one when it is False. Only one character is removed, so "//a" becomes "/a".
    ''' Design time adds the file system's separator for file paths, and run time adds forward slashes.
    ''' </summary>
    Private Function FormatPath(ByVal pathToFormat As String, ByVal checkStart As Boolean, ByVal checkEnd As Boolean, ByVal addSlash As Boolean) As String

        Dim newPath As String

        newPath = pathToFormat


        ' In Visual Basic, a Nothing string compares equal to "", so Nothing is also returned
        ' unchanged.
        If pathToFormat <> "" Then

            If addSlash Then

                'Add Slash if necessary
                If checkEnd AndAlso Not newPath.EndsWith("/") AndAlso Not newPath.EndsWith("\") Then
                    If c_inDesignMode Then
                        'add the file system's separator
                        newPath = newPath & Path.DirectorySeparatorChar
                    Else
                        'add forward slashes
                        newPath = newPath & "/"
                    End If
                End If

                If checkStart Then
                    If Not newPath.StartsWith("/") AndAlso Not newPath.StartsWith("\") Then
                        If c_inDesignMode Then
                            'add the file system's separator
                            newPath = newPath.Insert(0, Path.DirectorySeparatorChar)
                        Else
                            'add forward slash
                            newPath = newPath.Insert(0, "/")
                        End If
                    End If
                End If
            Else
                'Remove slash if necessary
                If checkEnd Then
                    If newPath.EndsWith("/") OrElse newPath.EndsWith("\") Then
                        newPath = newPath.Remove(newPath.Length - 1, 1)
                    End If
                End If

                If checkStart Then
                    If newPath.StartsWith("/") OrElse newPath.StartsWith("\") Then
                        newPath = newPath.Remove(0, 1)
                    End If
                End If

            End If

        End If

        Return newPath
    End Function

    ' Given an image type, determine what the relative url to
    ' that image is (this is used for web applications).
    Private Function GetRelativeImageFile(ByVal imageToGet As String) As String

        ' The result is ImagesDirectory plus the file name without the physical path. For example,
        ' "images" and "Shape1.Jpeg" give "images/Shape1.Jpeg", which ImageUrl takes from the
        ' application's folder.
        Dim imageDir As String

        imageDir = FormatPath(ImagesDirectory, False, True, True)

        Dim Filename As String
        Filename = GetImageFileOnly(imageToGet)

        If Not IsNothing(Filename) Then
            'Return the Image File File Name
            Filename = FormatPath(Filename, True, False, False)

            'Write imageDir into location var and return
            Filename = imageDir & Filename
        End If

        Return Filename

    End Function

    Private Function GetImageFileOnly(ByVal imageToGet As String) As String

        Dim imageType As String
        Dim returnImage As String
        imageType = LCase(imageToGet)

        Select Case imageType
            Case "background"
                returnImage = BackgroundImage
            Case "bordertexture"
                returnImage = BorderTextureImage
            Case "filltexture"
                returnImage = FillTextureImage
            Case "shape"
                returnImage = ImageFileName

                ' A name without a dot gets the format name as its extension. For example,
                ' "Shape1" saved as JPEG becomes "Shape1.Jpeg". An unknown imageToGet returns
                ' Nothing, and the callers then skip building a path.
                If returnImage.IndexOf(".") < 0 Then
                    returnImage = returnImage & "." & Me.ImageFileFormat.ToString
                End If
        End Select

        Return returnImage
    End Function

    ' Given an image type, determine the entire path to that image.
    Private Function GetImageFile(ByVal imageToGet As String) As String

        Dim destination As String   'Physical path to where image is located

        ' start with the local images directory 
        Dim imageDir As String = ImagesDirectory
        Dim useTempFolder As Boolean = False
        Dim fn As String

        fn = GetImageFileOnly(imageToGet)
        If Not IsNothing(fn) Then
            'Determine full directory
            If c_inDesignMode Then
                ' At design time the file goes under LocalApplicationPath. If that folder is
                ' empty, missing or invalid, the temp folder is used instead and ImagesDirectory
                ' is ignored.
                destination = LocalApplicationPath

                Dim tempInfo As DirectoryInfo
                Try
                    tempInfo = New DirectoryInfo(destination)
                    If Not tempInfo.Exists Then
                        'directory does not exist
                        useTempFolder = True
                    End If

                Catch
                    useTempFolder = True
                End Try
            Else
                ' At run time the path is built from the application's physical folder, so Page
                ' must be set.
                destination = Me.Page.Request.PhysicalApplicationPath
            End If

            'Ensure a trailing slash
            destination = FormatPath(destination, False, True, True)

            If useTempFolder Then
                imageDir = GetTempFolder()
                'do not add slashes as folder passed in
            Else
                ' ImagesDirectory loses any leading slash so that it joins the application path
                ' with a single separator, as in <app>\images/Shape1.Jpeg at run time.
                imageDir = FormatPath(imageDir, True, False, False)
                imageDir = destination & imageDir
            End If

            imageDir = FormatPath(imageDir, False, True, True)

            'Put the FileName together
            fn = FormatPath(fn, True, False, False)

            'Write ImageDir into Location Var
            fn = imageDir & fn

        End If

        Return fn
    End Function

    ''' <summary>
    ''' Turning a thin horizontal or vertical line into another shape would leave a control only a
    ''' few pixels thick, so it is made square. For example, 200 x 4 becomes 200 x 200. The last
    ''' line stores the current shape so that the next call sees only later changes.
    ''' </summary>
    Friend Sub ResizeFromLine()
        'first time round, Me.OldShapeType = Shape
        If Me.OldShapeType = VbShapeEnum.Line OrElse _
            Me.OldShapeType = VbShapeEnum.ZalveRixLine Then
            'smallest possible size is defined by the line style chosen;
            'Only if the user has drawn the line and its control can be resized
            'can a square polygon be modified back to a line thickness
            If Me.LineAngleType = LineAngleEnum.Horizontal OrElse _
                Me.LineAngleType = LineAngleEnum.Vertical Then
                'if line is horizontal/vertical and the shape is no longer a line
                'then the control must be made square
                Select Case Me.ShapeType
                    Case VbShapeEnum.Line, VbShapeEnum.ZalveRixLine
                        'OK
                    Case Else : MakeControlSquare()
                End Select
            End If
        End If
        Me.OldShapeType = Me.ShapeType
    End Sub


    ''' <summary>
    ''' Forces a write, ignoring Overwrite, and always adds the time query string to ImageUrl.
    ''' </summary>
    Public Sub RefreshShape()
        If Not c_inDesignMode Then
            If Not IsNothing(Page) Then
                'We have a page object to work with so call the refresh.
                CreateShape(True)
            End If
        Else
            'So that we can design it.
            If CreateAtDesign Then
                CreateShape(True)
            End If
        End If
    End Sub

#Region "Properties"

    Public Enum BackgroundStyleEnum
        [Color]         'Use backcolor
        [Image]         'Use Texture
        [None]        'No Background
    End Enum

    Public Enum BrushTypeEnum
        Solid
        Texture
        LinearGradient
        PathGradient_Rectangle 'Only when the inside color or outside is solid
        PathGradient_Ellipse
        PathGradient_Arc
        Hatch
    End Enum

    Public Enum FileOrStreamingEnum
        File
        Streaming
    End Enum

    ''' <summary>
    ''' AngledDown runs from the top left to the bottom right corner, and AngledUp from the bottom
    ''' left to the top right. Horizontal and Vertical resize the control to fit the line's
    ''' thickness.
    ''' </summary>
    Public Enum LineAngleEnum
        AngledDown
        AngledUp
        Vertical
        Horizontal
    End Enum

    ''' <summary>
    ''' The Overwrite rules apply only at run time when saving to a file. At design time the file is
    ''' always written.
    ''' </summary>
    Public Enum OverwriteEnum
        Always
        AtStartOfSession
        Never
    End Enum

    ''' <summary>
    ''' Used only by ZalveRixLine. Line uses the LineCap values of LineCapStart and LineCapEnd.
    ''' </summary>
    Public Enum ZalveRixLineCapEnum
        Flat
        SolidHead
        SolidTail
    End Enum

    Public Enum VbShapeEnum
        Ellipse
        Rectangle
        Line
        Polygon
        ZalveRixLine
    End Enum

    <Category("_ZalveRix"), _
    Description("The type of shape."), DefaultValue(GetType(VbShapeEnum), "Ellipse")> _
    Public Property ShapeType() As VbShapeEnum
        Get
            ' Reading a property stores its default in ViewState the first time. Later reads
            ' return the stored value. The other properties follow the same pattern.
            If IsNothing(ViewState("WS_ShapeType")) Then
                ViewState("WS_ShapeType") = c_ShapeType
            End If
            Return CType(ViewState("WS_ShapeType"), VbShapeEnum)
        End Get
        Set(ByVal Value As VbShapeEnum)
            ViewState("WS_ShapeType") = Value
        End Set
    End Property

    <Category("_ZalveRix"), _
      Description("The smoothing mode to use for the outer edge."), _
      DefaultValue(GetType(System.Drawing.Drawing2D.SmoothingMode), "AntiAlias")> _
    Public Property Smoothing() As SmoothingMode
        Get
            If IsNothing(ViewState("WS_Smoothing")) Then
                ViewState("WS_Smoothing") = c_Smoothing
            End If
            Return CType(ViewState("WS_Smoothing"), SmoothingMode)
        End Get

        Set(ByVal Value As SmoothingMode)
            'do not change the Smoothing property if the value assigned is Invalid
            If Value <> SmoothingMode.Invalid Then
                ' Graphics rejects SmoothingMode.Invalid, so an Invalid value is ignored and the
                ' previous setting is kept.
                ViewState("WS_Smoothing") = Value
            End If
        End Set
    End Property

    <Category("_ZalveRix"), _
    Description("Indicates if the shape is filled."), _
    DefaultValue(c_Filled)> _
    Public Property Filled() As Boolean
        Get
            If IsNothing(ViewState("WS_Filled")) Then
                ViewState("WS_Filled") = c_Filled
            End If
            Return CBool(ViewState("WS_Filled"))
        End Get
        Set(ByVal Value As Boolean)
            ViewState("WS_Filled") = Value
        End Set
    End Property

    <DesignOnly(True), _
    Category("_ZalveRix( Image )"), _
    Description("Whether to generate the image at design time (True) or not (False)."), _
    DefaultValue(c_CreateAtDesign)> _
    Public Property CreateAtDesign() As Boolean
        Get
            If IsNothing(ViewState("WS_CreateAtDesign")) Then
                ViewState("WS_CreateAtDesign") = c_CreateAtDesign
            End If
            Return CBool(ViewState("WS_CreateAtDesign"))
        End Get
        Set(ByVal Value As Boolean)
            ViewState("WS_CreateAtDesign") = Value
        End Set
    End Property

    ' Constraint between this property and the 
    ' ImageFileName property.
    <Category("_ZalveRix( Image )"), _
    Description("Image file format."), _
    DefaultValue(GetType(ImageFormat), "Jpeg")> _
    Public Property ImageFileFormat() As ImageFormat
        Get
            If IsNothing(ViewState("WS_ImageFileFormat")) Then
                ViewState("WS_ImageFileFormat") = c_ImageFileFormat
            End If
            Return CType(ViewState("WS_ImageFileFormat"), ImageFormat)
        End Get
        Set(ByVal Value As ImageFormat)
            ViewState("WS_ImageFileFormat") = Value
        End Set
    End Property

    <Category("_ZalveRix( Image )"), _
    Description("File name to use for generated Web Shape image; must be relative to ImagesDirectory. If no extension is specified, extension of ImageFileFormat is used. File need not preexist."), _
    DefaultValue(""), _
    System.ComponentModel.Editor(GetType(ZalveRixFileReferenceEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property ImageFileName() As String
        Get
            ' An empty name is replaced by the control ID on every read, not just the first. With
            ' no ID the name stays "", and GetImageFileOnly then produces only an extension such
            ' as ".Jpeg".
            If IsNothing(ViewState("WS_ImageFileName")) OrElse _
                CStr(ViewState("WS_ImageFileName")) = "" Then
                If IsNothing(Me.ID) Then
                    ViewState("WS_ImageFileName") = ""
                Else
                    ViewState("WS_ImageFileName") = Me.ID
                End If
            End If
            Return CStr(ViewState("WS_ImageFileName"))
        End Get
        Set(ByVal Value As String)
            ViewState("WS_ImageFileName") = Value
        End Set
    End Property

    <Category("_ZalveRix( Image )"), _
    Description("Path to your application folder (where your .proj file is)."), _
    DefaultValue(""), DesignOnly(True), _
    System.ComponentModel.Editor("System.Windows.Forms.Design.FolderNameEditor, System.Design", GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property LocalApplicationPath() As String
        Get
            If IsNothing(ViewState("WS_LocalApplicationPath")) Then
                ViewState("WS_LocalApplicationPath") = ""
            End If
            Return CStr(ViewState("WS_LocalApplicationPath"))
        End Get
        Set(ByVal Value As String)
            ViewState("WS_LocalApplicationPath") = Value
        End Set
    End Property

    <Category("_ZalveRix( Image )"), _
    Description("Images directory; must be relative to the application path."), _
    DefaultValue("")> _
    Public Property ImagesDirectory() As String
        Get
            If IsNothing(ViewState("WS_ImagesDirectory")) Then
                ViewState("WS_ImagesDirectory") = ""
            End If
            Return CStr(ViewState("WS_ImagesDirectory"))
        End Get
        Set(ByVal Value As String)
            ViewState("WS_ImagesDirectory") = Value
        End Set
    End Property

    <Category("_ZalveRix( Image )"), _
    Description("Indicates whether to save image as a file or use streaming."), _
    DefaultValue(GetType(FileOrStreamingEnum), "File")> _
    Public Property FileOrStreaming() As FileOrStreamingEnum
        Get
            If IsNothing(ViewState("WS_FileOrStreaming")) Then
                ViewState("WS_FileOrStreaming") = c_FileOrStreaming
            End If
            Return CType(ViewState("WS_FileOrStreaming"), FileOrStreamingEnum)
        End Get
        Set(ByVal Value As FileOrStreamingEnum)
            ViewState("WS_FileOrStreaming") = Value
        End Set
    End Property

    <Category("_ZalveRix( Image )"), _
    Description("Indicates how to fill the control region surrounding the Shape."), _
    DefaultValue(GetType(BackgroundStyleEnum), "Color")> _
    Public Property BackgroundStyle() As BackgroundStyleEnum
        Get
            If IsNothing(ViewState("WS_BackgroundStyle")) Then
                ViewState("WS_BackgroundStyle") = c_BackgroundStyle
            End If
            Return CType(ViewState("WS_BackgroundStyle"), BackgroundStyleEnum)
        End Get

        Set(ByVal Value As BackgroundStyleEnum)
            ViewState("WS_BackgroundStyle") = Value
        End Set
    End Property

    <Category("_ZalveRix( Image )"), _
    Description("The color for the region of the control outside the shape."), _
    DefaultValue(GetType(Color), "White")> _
    Public Overridable Property BackgroundColor() As Color
        Get
            If IsNothing(ViewState("WS_BackgroundColor")) Then
                ViewState("WS_BackgroundColor") = c_BackgroundColor
            End If
            Return CType(ViewState("WS_BackgroundColor"), Color)
        End Get
        Set(ByVal Value As Color)
            ViewState("WS_BackgroundColor") = Value
        End Set
    End Property

    <Category("_ZalveRix( Image )"), _
    Description("File name of the image to use as the background for the Shape. Must be relative to the ImagesDirectory."), _
    DefaultValue(""), _
    System.ComponentModel.Editor(GetType(ZalveRixFileReferenceEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property BackgroundImage() As String
        Get
            If IsNothing(ViewState("WS_BackgroundImage")) Then
                ViewState("WS_BackgroundImage") = ""
            End If
            Return CStr(ViewState("WS_BackgroundImage"))
        End Get
        Set(ByVal Value As String)
            ViewState("WS_BackgroundImage") = Value
        End Set
    End Property
    <Category("_ZalveRix( Image )"), _
    Description("Determines when the image file is overwritten."), _
    DefaultValue(GetType(OverwriteEnum), "Always")> _
    Public Property Overwrite() As OverwriteEnum
        Get
            If IsNothing(ViewState("WS_Overwrite")) Then
                ViewState("WS_Overwrite") = c_OverwriteFile
            End If
            Return CType(ViewState("WS_Overwrite"), OverwriteEnum)
        End Get
        Set(ByVal Value As OverwriteEnum)
            ViewState("WS_Overwrite") = Value
        End Set
    End Property

    <Category("_ZalveRix( Border )"), _
    Description("Border width as an integer 0 to 99."), _
    DefaultValue(GetType(Single), "1")> _
    Public Property BorderThickness() As Integer
        Get
            If IsNothing(ViewState("WS_BorderThickness")) Then
                ViewState("WS_BorderThickness") = c_BorderThickness
            End If
            Return CType(ViewState("WS_BorderThickness"), Integer)
        End Get
        Set(ByVal Value As Integer)
            ViewState("WS_BorderThickness") = Value
        End Set
    End Property

    <Category("_ZalveRix( Border )"), _
    Description("The effect (brush type) to use for the border."), _
        DefaultValue(GetType(BrushTypeEnum), "Solid")> _
    Public Overridable Property BorderEffect() As BrushTypeEnum
        Get
            If IsNothing(ViewState("WS_BorderEffect")) Then
                ViewState("WS_BorderEffect") = c_BorderEffect
            End If
            Return CType(ViewState("WS_BorderEffect"), BrushTypeEnum)
        End Get
        Set(ByVal Value As BrushTypeEnum)
            ViewState("WS_BorderEffect") = Value
        End Set
    End Property

    <Category("_ZalveRix( Border )"), _
    Description("The primary border color."), _
    DefaultValue(GetType(Color), "Black")> _
    Public Overridable Property BorderColor1() As Color
        Get
            If IsNothing(ViewState("WS_BorderColor1")) Then
                ViewState("WS_BorderColor1") = c_BorderColor1
            End If
            Return CType(ViewState("WS_BorderColor1"), Color)
        End Get
        Set(ByVal Value As Color)
            ViewState("WS_BorderColor1") = Value
        End Set
    End Property

    <Category("_ZalveRix( Border )"), _
    Description("The secondary border color for effects."), _
    DefaultValue(GetType(Color), "White")> _
    Public Overridable Property BorderColor2() As Color
        Get
            If IsNothing(ViewState("WS_BorderColor2")) Then
                ViewState("WS_BorderColor2") = c_BorderColor2
            End If
            Return CType(ViewState("WS_BorderColor2"), Color)
        End Get
        Set(ByVal Value As Color)
            ViewState("WS_BorderColor2") = Value
        End Set
    End Property

    <Category("_ZalveRix( Border )"), _
    Description("The transparency for the main border color (BorderColor1). From 0 (transparent) to 255 (opaque)."), _
    DefaultValue(GetType(Integer), "255")> _
    Public Property BorderTransparency1() As Integer
        Get
            If IsNothing(ViewState("WS_BorderTransparency1")) Then
                ViewState("WS_BorderTransparency1") = c_BorderTransparency1
            End If
            Return CType(ViewState("WS_BorderTransparency1"), Integer)
        End Get
        Set(ByVal Value As Integer)
            ViewState("WS_BorderTransparency1") = Value
        End Set
    End Property

    <Category("_ZalveRix( Border )"), _
    Description("The transparency for the secondary border color (BorderColor2). From 0 (transparent) to 255 (opaque)."), _
    DefaultValue(GetType(Integer), "255")> _
    Public Property BorderTransparency2() As Integer
        Get
            If IsNothing(ViewState("WS_BorderTransparency2")) Then
                ViewState("WS_BorderTransparency2") = c_BorderTransparency2
            End If
            Return CType(ViewState("WS_BorderTransparency2"), Integer)
        End Get
        Set(ByVal Value As Integer)
            ViewState("WS_BorderTransparency2") = Value
        End Set
    End Property

    <Category("_ZalveRix( Border )"), _
    Description("Image to use for border texture effect. Must be relative to the ImagesDirectory."), _
    DefaultValue(c_BorderTextureImage), _
    System.ComponentModel.Editor(GetType(ZalveRixFileReferenceEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Overridable Property BorderTextureImage() As String
        Get
            If IsNothing(ViewState("WS_BorderTextureImage")) Then
                ViewState("WS_BorderTextureImage") = c_BorderTextureImage
            End If
            Return CStr(ViewState("WS_BorderTextureImage"))
        End Get
        Set(ByVal Value As String)
            ViewState("WS_BorderTextureImage") = Value
        End Set
    End Property

    <Category("_ZalveRix( Border )"), _
    Description("Border dash style."), _
    DefaultValue(GetType(DashStyle), "Solid")> _
    Public Property BorderDashStyle() As DashStyle
        Get
            If IsNothing(ViewState("WS_BorderDashStyle")) Then
                ViewState("WS_BorderDashStyle") = c_BorderDashStyle
            End If
            Return CType(ViewState("WS_BorderDashStyle"), DashStyle)
        End Get
        Set(ByVal Value As DashStyle)
            ViewState("WS_BorderDashStyle") = Value
        End Set
    End Property

    <Category("_ZalveRix( Border )"), _
    Description("Angle of the LinearGradient or start angle of the PathGradient_Arc for the border effect. Measured in degrees clockwise from the positive x-axis."), _
    DefaultValue(GetType(Single), "0")> _
    Public Property BorderGradientAngle() As Single
        Get
            If IsNothing(ViewState("WS_BorderGradientAngle")) Then
                ViewState("WS_BorderGradientAngle") = c_BorderGradientAngle
            End If
            Return CType(ViewState("WS_BorderGradientAngle"), Single)
        End Get
        Set(ByVal Value As Single)
            ViewState("WS_BorderGradientAngle") = Value
        End Set
    End Property

    <Category("_ZalveRix( Border )"), _
    Description("Sweep angle of the PathGradient_Arc effect for border. Measured in degrees clockwise from the positive x-axis; cannot be zero."), _
    DefaultValue(GetType(Single), "360")> _
    Public Property BorderGradientSweepAngle() As Single
        Get
            If IsNothing(ViewState("WS_BorderGradientSweepAngle")) Then
                ViewState("WS_BorderGradientSweepAngle") = c_BorderGradientSweepAngle
            End If
            Return CType(ViewState("WS_BorderGradientSweepAngle"), Single)
        End Get
        Set(ByVal Value As Single)
            ViewState("WS_BorderGradientSweepAngle") = Value
        End Set
    End Property

    <Category("_ZalveRix( Border )"), _
    Description("Hatch style for Hatch BorderEffect."), _
    DefaultValue(GetType(HatchStyle), "Weave")> _
    Public Overridable Property BorderHatchStyle() As HatchStyle
        Get
            If IsNothing(ViewState("WS_BorderHatchStyle")) Then
                ViewState("WS_BorderHatchStyle") = c_BorderHatchStyle
            End If
            Return CType(ViewState("WS_BorderHatchStyle"), HatchStyle)
        End Get
        Set(ByVal Value As HatchStyle)
            ViewState("WS_BorderHatchStyle") = Value
        End Set
    End Property

    <Category("_ZalveRix( Fill )"), _
    Description("The effect (brush type) to use for the fill."), _
        DefaultValue(GetType(BrushTypeEnum), "Solid")> _
    Public Overridable Property FillEffect() As BrushTypeEnum
        Get
            If IsNothing(ViewState("WS_FillEffect")) Then
                ViewState("WS_FillEffect") = c_FillEffect
            End If
            Return CType(ViewState("WS_FillEffect"), BrushTypeEnum)
        End Get
        Set(ByVal Value As BrushTypeEnum)
            ViewState("WS_FillEffect") = Value
        End Set
    End Property

    <Category("_ZalveRix( Fill )"), _
    Description("The primary fill color."), _
    DefaultValue(GetType(Color), "White")> _
    Public Overridable Property FillColor1() As Color
        Get
            If IsNothing(ViewState("WS_FillColor1")) Then
                ViewState("WS_FillColor1") = c_FillColor1
            End If
            Return CType(ViewState("WS_FillColor1"), Color)
        End Get
        Set(ByVal Value As Color)
            ViewState("WS_FillColor1") = Value
        End Set
    End Property

    <Category("_ZalveRix( Fill )"), _
    Description("The secondary color for fill effects."), _
    DefaultValue(GetType(Color), "Black")> _
    Public Overridable Property FillColor2() As Color
        Get
            If IsNothing(ViewState("WS_FillColor2")) Then
                ViewState("WS_FillColor2") = c_FillColor2
            End If
            Return CType(ViewState("WS_FillColor2"), Color)
        End Get
        Set(ByVal Value As Color)
            ViewState("WS_FillColor2") = Value
        End Set
    End Property

    <Category("_ZalveRix( Fill )"), _
    Description("The transparency for the main fill color (FillColor1). From 0 (transparent) to 255 (opaque)."), _
    DefaultValue(GetType(Integer), "255")> _
    Public Property FillTransparency1() As Integer
        Get
            If IsNothing(ViewState("WS_FillTransparency1")) Then
                ViewState("WS_FillTransparency1") = c_FillTransparency1
            End If
            Return CType(ViewState("WS_FillTransparency1"), Integer)
        End Get
        Set(ByVal Value As Integer)
            ViewState("WS_FillTransparency1") = Value
        End Set
    End Property

    <Category("_ZalveRix( Fill )"), _
    Description("The transparency for the secondary fill color (FillColor2). From 0 (transparent) to 255 (opaque)."), _
    DefaultValue(GetType(Integer), "255")> _
    Public Property FillTransparency2() As Integer
        Get
            If IsNothing(ViewState("WS_FillTransparency2")) Then
                ViewState("WS_FillTransparency2") = c_FillTransparency2
            End If
            Return CType(ViewState("WS_FillTransparency2"), Integer)
        End Get
        Set(ByVal Value As Integer)
            ViewState("WS_FillTransparency2") = Value
        End Set
    End Property

    <Category("_ZalveRix( Fill )"), _
    Description("Image to use for fill texture effect. Must be relative to the ImagesDirectory."), _
    DefaultValue(""), _
    System.ComponentModel.Editor(GetType(ZalveRixFileReferenceEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Overridable Property FillTextureImage() As String
        Get
            If IsNothing(ViewState("WS_FillTextureImage")) Then
                ' Shares the empty default of the border texture.
                ViewState("WS_FillTextureImage") = c_BorderTextureImage
            End If
            Return CStr(ViewState("WS_FillTextureImage"))
        End Get
        Set(ByVal Value As String)
            ViewState("WS_FillTextureImage") = Value
        End Set
    End Property

    <Category("_ZalveRix( Fill )"), _
    Description("Angle of the LinearGradient or start angle of the PathGradient_Arc for the fill effect. Measured in degrees clockwise from the positive x-axis."), _
        DefaultValue(GetType(Single), "0")> _
    Public Property FillGradientAngle() As Single
        Get
            If IsNothing(ViewState("WS_FillGradientAngle")) Then
                ViewState("WS_FillGradientAngle") = c_FillGradientAngle
            End If
            Return CType(ViewState("WS_FillGradientAngle"), Single)
        End Get
        Set(ByVal Value As Single)
            ViewState("WS_FillGradientAngle") = Value
        End Set
    End Property

    <Category("_ZalveRix( Fill )"), _
        Description("Sweep angle of the PathGradient_Arc effect for fill. Measured in degrees clockwise from the positive x-axis; cannot be zero."), _
        DefaultValue(GetType(Single), "360")> _
    Public Property FillGradientSweepAngle() As Single
        Get
            If IsNothing(ViewState("WS_FillGradientSweepAngle")) Then
                ViewState("WS_FillGradientSweepAngle") = c_FillGradientSweepAngle
            End If
            Return CType(ViewState("WS_FillGradientSweepAngle"), Single)
        End Get
        Set(ByVal Value As Single)
            ViewState("WS_FillGradientSweepAngle") = Value
        End Set
    End Property

    <Category("_ZalveRix( Fill )"), _
    Description("Hatch style for Hatch FillEffect."), _
    DefaultValue(GetType(HatchStyle), "Weave")> _
    Public Overridable Property FillHatchStyle() As HatchStyle
        Get
            If IsNothing(ViewState("WS_FillHatchStyle")) Then
                ViewState("WS_FillHatchStyle") = c_FillHatchStyle
            End If
            Return CType(ViewState("WS_FillHatchStyle"), HatchStyle)
        End Get
        Set(ByVal Value As HatchStyle)
            ViewState("WS_FillHatchStyle") = Value
        End Set
    End Property

    <Category("_ZalveRix( Misc )"), _
    Description("The cap (line-end style) for the beginning of the line."), _
    DefaultValue(GetType(LineCap), "Flat")> _
    Public Property LineCapStart() As LineCap
        Get
            If IsNothing(ViewState("WS_LineCapStart")) Then
                ViewState("WS_LineCapStart") = c_LineCapStart
            End If
            Return CType(ViewState("WS_LineCapStart"), LineCap)
        End Get
        Set(ByVal Value As LineCap)
            ViewState("WS_LineCapStart") = Value
        End Set
    End Property

    <Category("_ZalveRix( Misc )"), _
    Description("The cap (line-end style) for the end of the line."), _
    DefaultValue(GetType(LineCap), "Flat")> _
    Public Property LineCapEnd() As LineCap
        Get
            If IsNothing(ViewState("WS_LineCapEnd")) Then
                ViewState("WS_LineCapEnd") = c_LineCapEnd
            End If
            Return CType(ViewState("WS_LineCapEnd"), LineCap)
        End Get
        Set(ByVal Value As LineCap)
            ViewState("WS_LineCapEnd") = Value
        End Set
    End Property

    <Category("_ZalveRix( Misc )"), _
    Description("The line angle type for the Line and the ZalveRixLine."), _
    DefaultValue(GetType(LineAngleEnum), "AngledDown")> _
    Public Property LineAngleType() As LineAngleEnum
        Get
            If IsNothing(ViewState("WS_LineAngleType")) Then
                ViewState("WS_LineAngleType") = c_LineAngleType
            End If
            Return CType(ViewState("WS_LineAngleType"), LineAngleEnum)
        End Get
        Set(ByVal Value As LineAngleEnum)
            'shape can change between default value and 
            'horiz/vertical/angled vlaues
            Dim oldValue As LineAngleEnum
            ' If the property was never set, ViewState holds Nothing, and CType turns that into 0,
            ' which is AngledDown, the same as the default.
            oldValue = CType(ViewState("WS_LineAngleType"), LineAngleEnum)

            ViewState("WS_LineAngleType") = Value
            ' Only a Line or ZalveRixLine is resized when the angle type changes. Other shapes
            ' keep their size.
            If Not c_demoVersion Then
                If ShapeType = VbShapeEnum.Line OrElse ShapeType = VbShapeEnum.ZalveRixLine Then
                    ResizeControlForLineAngleType(oldValue, Value)
                End If
            End If
        End Set
    End Property

    <Category("_ZalveRix( Misc )"), _
    Description("The number of sides for the polygon."), _
    DefaultValue(c_PolyNumberOfSides), _
    System.ComponentModel.TypeConverter(GetType(PolyNumSidesConverter))> _
    Public Property PolyNumberOfSides() As Integer
        Get
            If IsNothing(ViewState("WS_PolyNumberOfSides")) Then
                ViewState("WS_PolyNumberOfSides") = c_PolyNumberOfSides
            End If
            Return CType(ViewState("WS_PolyNumberOfSides"), Integer)
        End Get
        Set(ByVal Value As Integer)
            ViewState("WS_PolyNumberOfSides") = Value
        End Set
    End Property

    <Category("_ZalveRix( Misc )"), _
    Description("Polygon rotation angle in degrees measured clockwise from the positive x-axis."), _
    DefaultValue(GetType(Single), "0")> _
    Public Property PolyRotationAngle() As Single
        Get
            If IsNothing(ViewState("WS_PolyRotationAngle")) Then
                ViewState("WS_PolyRotationAngle") = c_PolyRotationAngle
            End If
            Return CType(ViewState("WS_PolyRotationAngle"), Single)
        End Get
        Set(ByVal Value As Single)
            ViewState("WS_PolyRotationAngle") = Value
        End Set
    End Property

    <Category("_ZalveRix( Misc )"), _
    Description("The cap (line-end style) for the start of the ZalveRixLine line."), DefaultValue(GetType(ZalveRixLineCapEnum), "Flat")> _
    Public Property ZalveRixLineCapStart() As ZalveRixLineCapEnum
        Get
            If IsNothing(ViewState("WS_ZalveRixLineCapStart")) Then
                ViewState("WS_ZalveRixLineCapStart") = c_zalveRixLineCapStart
            End If
            Return CType(ViewState("WS_ZalveRixLineCapStart"), ZalveRixLineCapEnum)
        End Get
        Set(ByVal Value As ZalveRixLineCapEnum)
            ViewState("WS_ZalveRixLineCapStart") = Value
        End Set
    End Property

    <Category("_ZalveRix( Misc )"), _
   Description("The cap (line-end style) for the end of the ZalveRixLine line."), _
   DefaultValue(GetType(ZalveRixLineCapEnum), "Flat")> _
    Public Property ZalveRixLineCapEnd() As ZalveRixLineCapEnum
        Get
            If IsNothing(ViewState("WS_ZalveRixLineCapEnd")) Then
                ViewState("WS_ZalveRixLineCapEnd") = c_zalveRixLineCapEnd
            End If
            Return CType(ViewState("WS_ZalveRixLineCapEnd"), ZalveRixLineCapEnum)
        End Get
        Set(ByVal Value As ZalveRixLineCapEnum)
            ViewState("WS_ZalveRixLineCapEnd") = Value
        End Set
    End Property

    <Browsable(False), EditorBrowsable(EditorBrowsableState.Advanced)> _
    Public Overrides Property ImageUrl() As String
        Get
            ' Hidden from the designer because CreateShape sets this value whenever it writes a
            ' file.
            Return MyBase.ImageUrl
        End Get
        Set(ByVal Value As String)
            MyBase.ImageUrl = Value
        End Set
    End Property

    <EditorBrowsable(EditorBrowsableState.Advanced), Browsable(False)> _
    Public Property RefreshProp() As Boolean
        Get
            ' Reading always gives False. Setting any value regenerates the image through
            ' UpdateShape.
            Return False
        End Get
        Set(ByVal Value As Boolean)
            UpdateShape()
        End Set
    End Property


#End Region

#Region "Private properties"

    'Written to indicate that this shape has already been written by this
    'object within the current session for this page and control.
    Private Property Written() As Boolean
        Get

            'Note that we base it's name on both the control ID and the page ID
            'this ensures that they can have multiple pages within the same
            'session that each have unique controls but the same ID's
            Dim fieldName As String = Page.ClientID & Me.ClientID & "Changed"
            ' The flag is kept in session state under the page and control ClientIDs plus
            ' "Changed". It needs session state on the page and is read only when a file is
            ' written at run time.
            If IsNothing(Page.Session(fieldName)) Then
                'Default value ensures it's written the first time for this page
                Return False
            End If
            Return CBool(Page.Session(fieldName))

        End Get
        Set(ByVal Value As Boolean)
            'Note that we base it's name on both the control ID and the page ID
            'this ensures that they can have multiple pages within the same
            'session that each have unique controls but the same ID's
            Dim fieldName As String = Page.ClientID & Me.ClientID & "Changed"

            Page.Session(fieldName) = Value
        End Set
    End Property

    'The shape type that was used when the shape was last created
    Private Property OldShapeType() As VbShapeEnum
        Get
            ' On the first read the stored value is the current shape, so the very first
            ' CreateShape sees no change of shape.
            If IsNothing(ViewState("WS_OldShapeType")) Then
                ViewState("WS_OldShapeType") = ShapeType
            End If
            Return CType(ViewState("WS_OldShapeType"), VbShapeEnum)
        End Get
        Set(ByVal Value As VbShapeEnum)
            ViewState("WS_OldShapeType") = Value
        End Set
    End Property

#End Region

End Class
