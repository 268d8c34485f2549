' Keeps the demo shape's settings in session state, one "WS_" key per setting, so every page
' derived from this base page sees the same settings for a user. Derived pages write through the
' Demo properties and call UpdateDemoShape to apply the saved settings to a WebShape, as the
' streaming page does for its streamed shape.
Imports System.Drawing
Imports ZalveRix.GraphicalObjects

Public Class WebShapeMasterPage
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Copies each stored setting onto the given shape; if nothing is stored yet, the getters
    ''' return defaults such as 0, False and Color.Empty, and the shape takes them as they are.
    ''' </summary>
    Protected Sub UpdateDemoShape(ByRef shapeID As WebShape)
        With shapeID
            .Filled = DemoFilled
            .ShapeType = DemoShapeType
            .FillEffect = DemoFillEffect
            .FillColor1 = DemoFillColor1
            .FillColor2 = DemoFillColor2
            .BorderThickness = DemoBorderThickness
            .PolyNumberOfSides = DemoPolyNumSides

            .LineAngleType = DemoLineAngleType
            ' One stored cap value feeds both ends of the line.
            .ZalveRixLineCapStart = DemoLineCap
            .ZalveRixLineCapEnd = DemoLineCap
        End With
    End Sub

    Protected Property DemoShapeType() As WebShape.VbShapeEnum
        Get
            ' The setter stores the enum value itself; CType turns it back, and a missing key
            ' converts to the enum's zero value.
            Return CType(Session("WS_DemoShapeType"), WebShape.VbShapeEnum)
        End Get
        Set(ByVal Value As WebShape.VbShapeEnum)
            Session("WS_DemoShapeType") = Value
        End Set
    End Property

    Protected Property DemoFilled() As Boolean
        Get
            ' A missing key reads as False.
            Return CBool(Session("WS_DemoFilled"))
        End Get
        Set(ByVal Value As Boolean)
            Session("WS_DemoFilled") = Value
        End Set
    End Property

    Protected Property DemoFillEffect() As WebShape.BrushTypeEnum
        Get
            Return CType(Session("WS_DemoFillEffect"), WebShape.BrushTypeEnum)
        End Get
        Set(ByVal Value As WebShape.BrushTypeEnum)
            Session("WS_DemoFillEffect") = Value
        End Set
    End Property

    Protected Property DemoFillColor1() As Color
        Get
            ' A missing key, before any page has stored the colours, reads as Color.Empty.
            Return CType(Session("WS_DemoFillColor1"), Color)

        End Get
        Set(ByVal Value As Color)
            Session("WS_DemoFillColor1") = Value
        End Set
    End Property

    Protected Property DemoFillColor2() As Color
        Get
            Return CType(Session("WS_DemoFillColor2"), Color)

        End Get
        Set(ByVal Value As Color)
            Session("WS_DemoFillColor2") = Value
        End Set
    End Property

    Protected Property DemoPolyNumSides() As Integer
        Get
            ' A missing key reads as 0, and the same holds for DemoBorderThickness below.
            Return CInt(Session("WS_DemoPolyNumSides"))

        End Get
        Set(ByVal Value As Integer)
            Session("WS_DemoPolyNumSides") = Value
        End Set
    End Property

    Protected Property DemoBorderThickness() As Integer
        Get
            Return CInt(Session("WS_DemoBorderThickness"))

        End Get
        Set(ByVal Value As Integer)
            Session("WS_DemoBorderThickness") = Value
        End Set
    End Property


    Protected Property DemoLineAngleType() As WebShape.LineAngleEnum
        Get
            Return CType(Session("WS_DemoLineAngleType"), WebShape.LineAngleEnum)
        End Get
        Set(ByVal Value As WebShape.LineAngleEnum)
            Session("WS_DemoLineAngleType") = Value
        End Set
    End Property


    Protected Property DemoLineCap() As WebShape.ZalveRixLineCapEnum
        Get
            ' Holds a single cap used for both the start and the end of a line.
            Return CType(Session("WS_DemoLineCap"), WebShape.ZalveRixLineCapEnum)
        End Get
        Set(ByVal Value As WebShape.ZalveRixLineCapEnum)
            Session("WS_DemoLineCap") = Value
        End Set
    End Property
End Class
