' A demo form that drives two shape controls. Shape1 is re-randomized on every timer tick, and
' Shape2 follows the user's combo box choices. At load, five Hashtables map display names to enum
' values or colors, and each table's keys are copied into a matching string array. The arrays fill
' the combo boxes and act as indexable key lists for random picks, while the tables turn selected
' text back into values. Tables must be built before the combos are filled, because setting
' SelectedIndex fires handlers that look up the tables by combo text.
Option Strict On
Option Explicit On 
Partial Class MilaLorDemo

    ''' <summary>
    ''' Maps each shape name to its VbShapeEnum value; both ChangeShape and ShapeTypeCombo read it.
    ''' </summary>
    Dim shapeTypeTable As New Hashtable
    Dim brushTypeTable As New Hashtable
    Dim lineAngleTable As New Hashtable
    Dim zalveRixLineCapTable As New Hashtable
    Dim fillColorTable As New Hashtable

    ''' <summary>
    ''' A bound of -1 makes each array empty until InitTablesAndArrays resizes it to hold the keys
    ''' of the matching table.
    ''' </summary>
    Dim shapeTypeArray(-1) As String
    Dim brushTypeArray(-1) As String
    Dim lineAngleArray(-1) As String
    Dim zalveRixLineCapArray(-1) As String
    Dim fillColorArray(-1) As String

    'note: colors cannot be defaulted to their enum value
    ' because some colors may be defined by a range of values.
    Const startCaption As String = "Start Demo"
    Const stopCaption As String = "Stop Demo"
    ''' <summary>
    ''' Shape1's size captured at load, so ChangeShape can put the shape back to it after a resize.
    ''' </summary>
    Dim shapeRec As Rectangle

    ''' <summary>
    ''' Entry point: runs the Windows Forms message loop on a new instance of this form.
    ''' </summary>
    <STAThread()> Public Shared Overloads Sub Main()
        System.Windows.Forms.Application.Run(New MilaLorDemo())
    End Sub

#Region " demo logic "

    Private Sub ZalveRixDemo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Const TEXTURE_NAME As String = "MilaLor_Demo.ZalveRixHeader.gif"

        ' The demo starts stopped, so the timer state matches the "Start Demo" caption that
        ' RandomDemoBtn_Click relies on to toggle.
        Timer1.Enabled = False
        RandomDemoBtn.Text = startCaption

        '*****************************
        ' initialize fieldsets
        '****************************

        InitTablesAndArrays()
        ' Must follow InitTablesAndArrays: the combos are filled from the arrays, and each
        ' SelectedIndex assignment raises a handler that indexes a table.
        InitComboBoxes()
        Try

            ' The name must match the embedded resource exactly. If nothing is found, the stream
            ' is Nothing, the decode fails, and the Catch below reports it.
            Dim stream As System.IO.Stream = Me.GetType().Assembly.GetManifestResourceStream(TEXTURE_NAME)
            Me.Shape1.FillTextureImage = Image.FromStream(stream)
            ' The first decode read the stream to its end, so the second starts it over.
            stream.Position = 0
            Me.Shape2.FillTextureImage = Image.FromStream(stream)

        Catch ex As Exception
            ' Loading carries on after the message, and neither shape gets a texture image.
            MessageBox.Show("There was a problem loading the embedded resource " & TEXTURE_NAME & ". Error: " & ex.Message)
        End Try
    End Sub

    Private Sub InitTablesAndArrays()
        shapeRec = Me.Shape1.ClientRectangle

        With shapeTypeTable
            .Add("Ellipse", ZalveRix.GraphicalObjects.Shape.VbShapeEnum.Ellipse)
            .Add("Line", ZalveRix.GraphicalObjects.Shape.VbShapeEnum.Line)
            .Add("Polygon", ZalveRix.GraphicalObjects.Shape.VbShapeEnum.Polygon)
            .Add("Rectangle", ZalveRix.GraphicalObjects.Shape.VbShapeEnum.Rectangle)
            .Add("ZalveRixLine", ZalveRix.GraphicalObjects.Shape.VbShapeEnum.ZalveRixLine)
            'Note: freeform shapes are not supported as random shapes.
            ReDim shapeTypeArray(.Count - 1)
            ' Hashtable key order is not insertion order, so the array, and the combo built from
            ' it, may list names in a different order than they were added.
            .Keys.CopyTo(shapeTypeArray, 0)
        End With

        With brushTypeTable
            .Add("Solid", ZalveRix.GraphicalObjects.Shape.BrushTypeEnum.Solid)
            .Add("LinearGradient", ZalveRix.GraphicalObjects.Shape.BrushTypeEnum.LinearGradient)
            .Add("PathGradient_Rectangle", ZalveRix.GraphicalObjects.Shape.BrushTypeEnum.PathGradient_Rectangle)
            .Add("Texture", ZalveRix.GraphicalObjects.Shape.BrushTypeEnum.Texture)
            ReDim brushTypeArray(.Count - 1)
            .Keys.CopyTo(brushTypeArray, 0)
        End With

        With lineAngleTable
            .Add("AngledDown", ZalveRix.GraphicalObjects.Shape.LineAngleEnum.AngledDown)
            .Add("AngledUp", ZalveRix.GraphicalObjects.Shape.LineAngleEnum.AngledUp)
            .Add("Vertical", ZalveRix.GraphicalObjects.Shape.LineAngleEnum.Vertical)
            .Add("Horizontal", ZalveRix.GraphicalObjects.Shape.LineAngleEnum.Horizontal)
            ReDim lineAngleArray(.Count - 1)
            ' As with the other tables, the array order comes from hashtable enumeration, not from
            ' the Add calls above.
            lineAngleTable.Keys.CopyTo(lineAngleArray, 0)
        End With

        With zalveRixLineCapTable
            .Add("Flat", ZalveRix.GraphicalObjects.Shape.ZalveRixLineCapEnum.Flat)
            .Add("SolidHead", ZalveRix.GraphicalObjects.Shape.ZalveRixLineCapEnum.SolidHead)
            .Add("SolidTail", ZalveRix.GraphicalObjects.Shape.ZalveRixLineCapEnum.SolidTail)
            ReDim zalveRixLineCapArray(.Count - 1)
            .Keys.CopyTo(zalveRixLineCapArray, 0)
        End With

        ' Holds boxed Color values, which FillColorCombo unboxes with CType.
        With fillColorTable
            .Add("White", Color.White)
            .Add("Blue", Color.Blue)
            .Add("Red", Color.Red)
            .Add("Yellow", Color.Yellow)
            .Add("Orange", Color.Orange)
            .Add("Green", Color.Green)
            ReDim fillColorArray(.Count - 1)
            .Keys.CopyTo(fillColorArray, 0)
        End With
    End Sub

    Private Sub InitComboBoxes()
        With Me.ShapeTypeCombo
            .Items.AddRange(shapeTypeArray)
            ' Index 4 is the fifth of the five keys, which is whichever name the hashtable
            ' ordering placed last, not necessarily the last one added.
            .SelectedIndex = 4
        End With

        With Me.FilledCombo
            ' The items are Booleans, and FilledCombo's handler converts their Text ("True" or
            ' "False") back with CType.
            .Items.Add(True)
            .Items.Add(False)
            .SelectedIndex = 0
        End With

        With Me.FillEffectCombo
            .Items.AddRange(brushTypeArray)
            .SelectedIndex = 0
        End With

        With Me.FillColor1Combo
            .Items.AddRange(fillColorArray)
            ' Selects the second of the six color names in hashtable order.
            .SelectedIndex = 1
        End With

        With Me.LineAngleCombo
            .Items.AddRange(lineAngleArray)
            .SelectedIndex = 0
        End With

        With Me.ZalveRixLineCapCombo
            .Items.AddRange(zalveRixLineCapArray)
            .SelectedIndex = 0
        End With

        With Me.PolyNumSidesCombo
            Dim i As Integer
            ' The loop adds the eight values 3 through 10, so index 3 below selects 6 sides.
            For i = 3 To 10
                .Items.Add(i)
            Next i
            .SelectedIndex = 3
        End With

        With Me.BorderWidthCombo
            .Items.Add(2)
            .Items.Add(5)
            .Items.Add(10)
            .Items.Add(20)
            ' Index 2 selects a border width of 10.
            .SelectedIndex = 2
        End With
    End Sub

    Private Sub RandomDemoBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RandomDemoBtn.Click
        ' The timer's Enabled flag is the only record of whether the demo is running; the caption
        ' is switched to match it.
        If Me.Timer1.Enabled = False Then
            Me.RandomDemoBtn.Text = stopCaption
            Me.Timer1.Enabled = True
        Else
            Me.RandomDemoBtn.Text = startCaption
            Me.Timer1.Enabled = False
        End If

    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ChangeShape()
    End Sub


    ' use random number generator to change the shapes
    ' characteristics
    Public Sub ChangeShape()
        ' Picks a random shape type, fill effect, border width, fill flag and two colors, then
        ' sets the line angle and caps or the side count only when the chosen type uses them.
        Dim shapeType As ZalveRix.GraphicalObjects.Shape.VbShapeEnum
        Dim lineAngleType As ZalveRix.GraphicalObjects.Shape.LineAngleEnum
        Dim zalveRixLineCap As ZalveRix.GraphicalObjects.Shape.ZalveRixLineCapEnum
        Dim fillEffect As ZalveRix.GraphicalObjects.Shape.BrushTypeEnum
        Dim val As Single

        ' reset the original shape dimensions (incase user has changed it)
        If Me.Shape1.ClientRectangle.Height <> Me.shapeRec.Height Then
            ' Shape1 is resized only when it differs from shapeRec, so no resize happens when the
            ' size already matches.
            Me.Shape1.Height = Me.shapeRec.Height
        End If
        If Me.Shape1.ClientRectangle.Width <> Me.shapeRec.Width Then
            Me.Shape1.Width = Me.shapeRec.Width
        End If

        ' Reseeds from the system timer on each call.
        Randomize()
        ' Only the shape type assignment sits between StartPaint and StopPaint; the remaining
        ' properties are set after StopPaint.
        Me.Shape1.StartPaint()

        ' randomly define shape type.
        Dim count As Integer = Me.shapeTypeTable.Count
        ' count*Rnd()+1 lies in [1, count+1), so Int gives 1..count and subtracting 1 gives a
        ' valid index 0..count-1. For example, count 5 and Rnd 0.93 give 5.65, then 5, then index
        ' 4.
        Dim randomIndex As Integer = CInt(Int(count * Rnd() + 1)) - 1
        Dim key As String = shapeTypeArray(randomIndex)
        shapeType = CType(Me.shapeTypeTable(key), ZalveRix.GraphicalObjects.Shape.VbShapeEnum)
        Me.Shape1.ShapeType = shapeType

        Me.Shape1.StopPaint()

        ' randomly define fill effect.
        count = Me.brushTypeTable.Count
        randomIndex = CInt(Int(count * Rnd() + 1)) - 1
        key = brushTypeArray(randomIndex)
        fillEffect = CType(Me.brushTypeTable(key), ZalveRix.GraphicalObjects.Shape.BrushTypeEnum)
        Me.Shape1.FillEffect = fillEffect

        ' Gives a whole width from 1 to 30; for example, Rnd 0.5 gives 16.
        val = CInt(Int(30 * Rnd() + 1))
        Me.Shape1.BorderWidth = val

        ' Filled is True for about 70% of the draws.
        Me.Shape1.Filled = Rnd() > 0.3

        ' define random color for brush and pen
        ' -- note: max random value is 16,777,215; the alpha of 255 makes the color opaque
        Dim randomColor As Color
        ' The inner value is below 2^24, so its alpha byte is 0 and it would be fully transparent.
        ' The outer FromArgb keeps its RGB and replaces the alpha. CInt rounds, so values span 0
        ' to 16,777,215.
        randomColor = Color.FromArgb(255, Color.FromArgb(CInt(16777215 * Rnd())))
        Me.Shape1.FillColor1 = randomColor
        randomColor = Color.FromArgb(255, Color.FromArgb(CInt(16777215 * Rnd())))
        Me.Shape1.BorderColor1 = randomColor


        ' define additional randomedge cap parms for line type shape
        Select Case Me.Shape1.ShapeType
            ' Line angle applies only to the two line shapes, and caps apply only to ZalveRixLine.
            Case ZalveRix.GraphicalObjects.Shape.VbShapeEnum.Line, ZalveRix.GraphicalObjects.Shape.VbShapeEnum.ZalveRixLine
                ' randomly define line angle
                count = Me.lineAngleTable.Count
                ' Same index formula as above, with count 4.
                randomIndex = CInt(Int(count * Rnd() + 1)) - 1
                key = lineAngleArray(randomIndex)
                lineAngleType = CType(Me.lineAngleTable(key), ZalveRix.GraphicalObjects.Shape.LineAngleEnum)
                Me.Shape1.LineAngleType = lineAngleType

                ' for the ZalveRixLine shape, also randomly define ZalveRixLine caps
                If Me.Shape1.ShapeType = ZalveRix.GraphicalObjects.Shape.VbShapeEnum.ZalveRixLine Then
                    count = Me.zalveRixLineCapTable.Count
                    randomIndex = CInt(Int(count * Rnd() + 1)) - 1
                    key = zalveRixLineCapArray(randomIndex)
                    zalveRixLineCap = CType(Me.zalveRixLineCapTable(key), ZalveRix.GraphicalObjects.Shape.ZalveRixLineCapEnum)

                    ' The same cap is applied to both ends of the line.
                    Me.Shape1.ZalveRixLineCapEnd = zalveRixLineCap
                    Me.Shape1.ZalveRixLineCapStart = zalveRixLineCap
                End If

            Case ZalveRix.GraphicalObjects.Shape.VbShapeEnum.Polygon
                ' define random polygon num sides
                randomIndex = CInt(Int(8 * Rnd() + 3))
                Me.Shape1.PolyNumberOfSides = randomIndex
        End Select

    End Sub

#End Region

#Region "comboboxes and custom control"

    Private Sub ShapeTypeCombo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShapeTypeCombo.SelectedIndexChanged

        ' The combo Text is always one of the table keys, because the items were copied from those
        ' keys.
        Dim shapeType As ZalveRix.GraphicalObjects.Shape.VbShapeEnum = CType(Me.shapeTypeTable.Item(Me.ShapeTypeCombo.Text), ZalveRix.GraphicalObjects.Shape.VbShapeEnum)
        Me.Shape2.ShapeType = shapeType

        ' enable or disable various features from the use interface.
        Me.LineAngleCombo.Enabled = shapeType = ZalveRix.GraphicalObjects.Shape.VbShapeEnum.Line Or shapeType = ZalveRix.GraphicalObjects.Shape.VbShapeEnum.ZalveRixLine
        Me.ZalveRixLineCapCombo.Enabled = shapeType = ZalveRix.GraphicalObjects.Shape.VbShapeEnum.ZalveRixLine
        Me.PolyNumSidesCombo.Enabled = shapeType = ZalveRix.GraphicalObjects.Shape.VbShapeEnum.Polygon
    End Sub

    Private Sub BorderWidthCombo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BorderWidthCombo.SelectedIndexChanged
        ' The item text, such as "10", is converted to the integer width.
        Me.Shape2.BorderWidth = CInt(Me.BorderWidthCombo.Text)
    End Sub

    Private Sub FilledCombo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FilledCombo.SelectedIndexChanged
        ' Converts the displayed "True" or "False" back to a Boolean.
        Dim filled As Boolean = CType(Me.FilledCombo.Text, Boolean)
        Me.Shape2.Filled = filled
        ' if no fill specified, don't enable other fill options (eg brushtype, color, etc)
        Me.FillEffectCombo.Enabled = filled
        Me.FillColor1Combo.Enabled = filled
    End Sub

    Private Sub FillEffectCombo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FillEffectCombo.SelectedIndexChanged
        Dim fillEffectText As String = Me.FillEffectCombo.Text
        Dim fillEffectEnum As ZalveRix.GraphicalObjects.Shape.BrushTypeEnum = CType(Me.brushTypeTable.Item(fillEffectText), ZalveRix.GraphicalObjects.Shape.BrushTypeEnum)
        Me.Shape2.FillEffect = fillEffectEnum
    End Sub

    Private Sub FillColorCombo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FillColor1Combo.SelectedIndexChanged
        Dim fillColor1Text As String = Me.FillColor1Combo.Text
        ' Unboxes the stored Color for the selected name.
        Me.Shape2.FillColor1 = CType(Me.fillColorTable.Item(fillColor1Text), Color)
    End Sub

    Private Sub LineAngleCombo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LineAngleCombo.SelectedIndexChanged
        Dim LineAngle As String = Me.LineAngleCombo.Text
        Me.Shape2.LineAngleType = CType(Me.lineAngleTable.Item(LineAngle), ZalveRix.GraphicalObjects.Shape.LineAngleEnum)
    End Sub

    Private Sub ZalveRixLineCapCombo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZalveRixLineCapCombo.SelectedIndexChanged
        Dim zalveRixLineCap As ZalveRix.GraphicalObjects.Shape.ZalveRixLineCapEnum
        Dim zalveRixLineCapText As String = Me.ZalveRixLineCapCombo.Text
        zalveRixLineCap = CType(Me.zalveRixLineCapTable.Item(zalveRixLineCapText), ZalveRix.GraphicalObjects.Shape.ZalveRixLineCapEnum)
        ' As in ChangeShape, one cap choice sets both the start and the end of the line.
        Me.Shape2.ZalveRixLineCapEnd = zalveRixLineCap
        Me.Shape2.ZalveRixLineCapStart = zalveRixLineCap
    End Sub

    Private Sub PolyNumSidesCombo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PolyNumSidesCombo.SelectedIndexChanged
        ' The text of an item from 3 to 10 becomes the polygon side count.
        Me.Shape2.PolyNumberOfSides = CInt(Me.PolyNumSidesCombo.Text)
    End Sub

#End Region

End Class
