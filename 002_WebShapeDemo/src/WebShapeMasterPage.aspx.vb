' Lets a user change a demo WebShape's look through drop-down lists and keeps the chosen settings
' in session state through the inherited Demo properties. The first request of a session copies
' the shape's own values into session. Every non-postback load then applies the session values to
' the shape and selects the matching list items. The update button reads the lists into the shape,
' saves them to session and transfers to WebShapeMasterPage.aspx.
Imports System.Drawing
Imports System.Web.UI.WebControls
Imports ZalveRix

Public Class WebShapeDemoPage1
    Inherits WebShapeMasterPage

#Region " Web Form Designer Generated Code "

    'This call is required by the Web Form Designer.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub
    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: This method call is required by the Web Form Designer
        'Do not modify it using the code editor.
        InitializeComponent()
    End Sub

#End Region


    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Postbacks skip this block, so on a postback the click handler alone decides what the
        ' shape shows.
        If Not IsPostBack Then

            If Not InitDone Then
                ' Runs once per session and seeds the session from the shape's designed values;
                ' without it the next line would apply empty session values, such as zero sides
                ' and Color.Empty.
                UpdatePropsFromShape()
            End If

            UpdateDemoShape(DemoShape)

            ' Must follow UpdateDemoShape, since each list is matched against the shape's current
            ' properties.
            InitCombos()

        End If
    End Sub
    Private Sub UpdateBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpdateBtn.Click


        With DemoShape
            Dim txt As String
            Dim objTemp As Object

            txt = ShapeTypeDropDown.SelectedItem.ToString
            ' The item text must name a member of the enum, or Enum.Parse throws.
            objTemp = System.Enum.Parse(GetType(GraphicalObjects.WebShape.VbShapeEnum), txt)
            .ShapeType = DirectCast(objTemp, GraphicalObjects.WebShape.VbShapeEnum)

            .Filled = CBool(FilledDropDown.SelectedItem.ToString)

            txt = FillEffectDropDown.SelectedItem.ToString
            objTemp = System.Enum.Parse(GetType(GraphicalObjects.WebShape.BrushTypeEnum), txt)
            .FillEffect = DirectCast(objTemp, GraphicalObjects.WebShape.BrushTypeEnum)

            .FillColor1 = Color.FromName(FillColor1DropDown.SelectedItem.ToString)

            .FillColor2 = Color.FromName(FillColor2DropDown.SelectedItem.ToString)

            .BorderThickness = Integer.Parse(BorderThicknessDropDown.SelectedItem.ToString)

            txt = LineAngleDropDown.SelectedItem.ToString
            objTemp = System.Enum.Parse(GetType(GraphicalObjects.WebShape.LineAngleEnum), txt)
            .LineAngleType = DirectCast(objTemp, GraphicalObjects.WebShape.LineAngleEnum)

            txt = ZalveRixLineCapDropDown.SelectedItem.ToString
            objTemp = System.Enum.Parse(GetType(GraphicalObjects.WebShape.ZalveRixLineCapEnum), txt)
            .ZalveRixLineCapStart = DirectCast(objTemp, GraphicalObjects.WebShape.ZalveRixLineCapEnum)
            ' One list sets both line caps, so they always match; only the start cap is saved
            ' below.
            .ZalveRixLineCapEnd = DirectCast(objTemp, GraphicalObjects.WebShape.ZalveRixLineCapEnum)

            .PolyNumberOfSides = Integer.Parse(PolyNumSidesDropDown.SelectedItem.ToString)

            ' Saving to session is what carries these choices past the transfer and into later
            ' loads.
            DemoFilled = .Filled
            DemoShapeType = .ShapeType
            DemoFillColor1 = .FillColor1
            DemoFillColor2 = .FillColor2
            DemoFillEffect = .FillEffect
            DemoBorderThickness = .BorderThickness
            DemoLineAngleType = .LineAngleType
            DemoLineCap = .ZalveRixLineCapStart
            DemoPolyNumSides = .PolyNumberOfSides

        End With

        Server.Transfer("WebShapeMasterPage.aspx")


    End Sub
    Private Sub InitCombos()
        ' IndexOf looks for an item equal to a new ListItem built from the text, and gives -1 when
        ' no item matches.
        FilledDropDown.SelectedIndex = FilledDropDown.Items.IndexOf(New ListItem(DemoShape.Filled.ToString))
        ShapeTypeDropDown.SelectedIndex = ShapeTypeDropDown.Items.IndexOf(New ListItem(DemoShape.ShapeType.ToString))
        FillEffectDropDown.SelectedIndex = FillEffectDropDown.Items.IndexOf(New ListItem(DemoShape.FillEffect.ToString))
        ' The colour lists hold colour names, read back with Color.FromName, so each colour is
        ' turned into a name first.
        FillColor1DropDown.SelectedIndex = FillColor1DropDown.Items.IndexOf(New ListItem(GetColorStringFromColor(DemoShape.FillColor1)))
        FillColor2DropDown.SelectedIndex = FillColor2DropDown.Items.IndexOf(New ListItem(GetColorStringFromColor(DemoShape.FillColor2)))
        BorderThicknessDropDown.SelectedIndex = BorderThicknessDropDown.Items.IndexOf(New ListItem(DemoShape.BorderThickness.ToString))
        LineAngleDropDown.SelectedIndex = LineAngleDropDown.Items.IndexOf(New ListItem(DemoShape.LineAngleType.ToString))
        ZalveRixLineCapDropDown.SelectedIndex = ZalveRixLineCapDropDown.Items.IndexOf(New ListItem(DemoShape.ZalveRixLineCapStart.ToString))
        PolyNumSidesDropDown.SelectedIndex = PolyNumSidesDropDown.Items.IndexOf(New ListItem(DemoShape.PolyNumberOfSides.ToString))

    End Sub
    Private Function GetColorStringFromColor(ByVal inputColor As Color) As String
        Dim retString As String

        ' Comparing ToArgb values matches a colour by its components, so Color.FromName("Red") and
        ' Color.Red both give "Red"; any colour other than the five, such as Color.Empty, falls to
        ' "White".
        Select Case inputColor.ToArgb
            Case Color.Blue.ToArgb
                retString = "Blue"
            Case Color.Yellow.ToArgb
                retString = "Yellow"
            Case Color.Orange.ToArgb
                retString = "Orange"
            Case Color.Green.ToArgb
                retString = "Green"
            Case Color.Red.ToArgb
                retString = "Red"
            Case Else
                retString = "White"
        End Select
        Return retString

    End Function

    Protected Property InitDone() As Boolean
        Get
            ' The setter stores text; CBool turns "True" back into True and a missing key into
            ' False, so a new session starts uninitialised.
            Return CBool(Session("WS_InitDone"))
        End Get
        Set(ByVal Value As Boolean)
            Session("WS_InitDone") = Value.ToString
        End Set
    End Property

    Protected Sub UpdatePropsFromShape()
        With DemoShape

            DemoFilled = .Filled
            DemoShapeType = .ShapeType
            DemoFillEffect = .FillEffect
            DemoFillColor1 = .FillColor1
            DemoFillColor2 = .FillColor2
            DemoBorderThickness = .BorderThickness
            DemoPolyNumSides = .PolyNumberOfSides

            DemoLineAngleType = .LineAngleType
            DemoLineCap = .ZalveRixLineCapStart
        End With
        ' Set last, so a later first load in the same session keeps the user's saved choices
        ' instead of reseeding from the shape.
        InitDone = True
    End Sub

End Class
