' A design-time designer for WebShape controls. GetDesignTimeHtml asks the shape to create its
' image, reports any size change that this causes, and returns an img tag that shows the image at
' the shape's position. The Edit verb copies the shape's properties into a ShapeEditor dialog.
' When the user clicks OK, it writes each value back and raises a component-changed notification
' for each one through UpdateProperty, which searches the propColl field that OnEdit fills. While
' those values are written, the IsUpdating flag makes GetDesignTimeHtml build nothing. The Refresh
' Shape verb sets RefreshProp and announces that change the same way.
Option Strict On 
Option Explicit On 

Imports System.ComponentModel.Design
Imports System.Web.UI.Design
Imports System.Web.UI, System.Web.UI.WebControls
Public Class WebShapeDesigner

    Inherits ControlDesigner

    ''' <summary>
    ''' VB arrays are declared by upper bound, so (1) gives two slots, indexed by the EDIT and
    ''' REFRESH_SHAPE constants.
    ''' </summary>
    Private verbId(1) As DesignerVerb
    Const EDIT As Integer = 0, REFRESH_SHAPE As Integer = 1

    Public Overrides ReadOnly Property Verbs() As DesignerVerbCollection

        Get

            ' New verb objects are created and stored in the same two slots each time the host
            ' reads Verbs. The "&" in "&Edit" marks E as the menu access key.
            verbId(EDIT) = New DesignerVerb("&Edit", AddressOf OnEdit)

            verbId(REFRESH_SHAPE) = New DesignerVerb("Refresh Shape", AddressOf Refresh)

            Return New DesignerVerbCollection(verbId)

        End Get

    End Property


    Dim propColl As System.ComponentModel.PropertyDescriptorCollection
    Dim IsUpdating As Boolean = False

    ''' <summary>
    ''' The width and height are read before and after CreateShape because creating the shape can
    ''' change its size. For example, if Width is 100 before and 120 after, a Width change from 100
    ''' to 120 is raised. This lets the host's property grid and saved markup pick up the new size.
    ''' </summary>
    Public Overrides Function GetDesignTimeHtml() As String
        If Not IsUpdating Then
            Dim shape As WebShape = CType(Me.Component, WebShape)
            Dim shapeSrc As String
            Dim leftpos As String
            Dim toppos As String
            Dim newWidth As Integer
            Dim newHeight As Integer
            Dim oldWidth As Integer
            Dim oldHeight As Integer
            Dim propDesc As System.ComponentModel.PropertyDescriptor
            ' This local collection is separate from the propColl field that UpdateProperty
            ' searches. It serves only the Width and Height lookups below.
            Dim propColl As System.ComponentModel.PropertyDescriptorCollection
            propColl = System.ComponentModel.TypeDescriptor.GetProperties(Me.Component)
            oldWidth = CInt(shape.Width.Value)
            oldHeight = CInt(shape.Height.Value)
            shapeSrc = shape.CreateShape(False, False)
            newWidth = CInt(shape.Width.Value)
            newHeight = CInt(shape.Height.Value)
            leftpos = Unit.Parse(shape.Style("LEFT")).ToString()
            toppos = Unit.Parse(shape.Style("TOP")).ToString()
            If oldWidth <> newWidth Then
                ' Find's second argument, True, makes the name match case-insensitive. Find
                ' returns Nothing when no property has that name.
                propDesc = propColl.Find("Width", True)
                RaiseComponentChanged(propDesc, oldWidth, newWidth)
            End If
            If oldHeight <> newHeight Then
                propDesc = propColl.Find("Height", True)
                RaiseComponentChanged(propDesc, oldHeight, newHeight)
            End If
            ' Position values are inserted with their unit, px when stored without one. For
            ' example, LEFT "10", TOP "20px" and a 120 by 80 shape give "LEFT: 10px; TOP: 20px;
            ' width:120px; height:80px".
            Return "<img style='LEFT: " & leftpos & "; TOP: " & toppos & ";" & "width:" & CStr(newWidth) & "px; height:" & CStr(newHeight) & "px' src='" & shapeSrc & "'>"
        End If
    End Function

    ' Handle the Edit verb.
    '
    Protected Sub OnEdit(ByVal sender As Object, ByVal e As EventArgs)

        ' CType throws InvalidCastException if the designed component is not a WebShape.
        Dim shape As WebShape = CType(Component, WebShape)

        ' Launch the ShapeEditor dialog.

        Dim shapeEd As New ShapeEditor

        ' Every editable property is copied into the dialog first, so it opens showing the shape's
        ' current state. The assignments back to the shape further down mirror this list.
        With shape

            shapeEd.ShapeType = .ShapeType

            shapeEd.Filled = .Filled

            shapeEd.Smoothing = .Smoothing

            shapeEd.PolyNumberOfSides = .PolyNumberOfSides

            shapeEd.PolyRotationAngle = .PolyRotationAngle

            shapeEd.LineAngleType = .LineAngleType

            shapeEd.LineCapEnd = .LineCapEnd

            shapeEd.LineCapStart = .LineCapStart

            shapeEd.ZalveRixLineCapEnd = .ZalveRixLineCapEnd

            shapeEd.ZalveRixLineCapStart = .ZalveRixLineCapStart

            shapeEd.BorderColor1 = .BorderColor1

            shapeEd.BorderColor2 = .BorderColor2

            shapeEd.BorderDashStyle = .BorderDashStyle

            shapeEd.BorderEffect = .BorderEffect

            shapeEd.BorderGradientAngle = .BorderGradientAngle

            shapeEd.BorderGradientSweepAngle = .BorderGradientSweepAngle

            shapeEd.BorderHatchStyle = .BorderHatchStyle

            shapeEd.BorderTextureImage = .BorderTextureImage

            shapeEd.BorderThickness = .BorderThickness

            shapeEd.BorderTransparency1 = .BorderTransparency1

            shapeEd.BorderTransparency2 = .BorderTransparency2

            shapeEd.FillColor1 = .FillColor1

            shapeEd.FillColor2 = .FillColor2

            shapeEd.FillEffect = .FillEffect

            shapeEd.FillGradientAngle = .FillGradientAngle

            shapeEd.FillGradientSweepAngle = .FillGradientSweepAngle

            shapeEd.FillHatchStyle = .FillHatchStyle

            shapeEd.FillTextureImage = .FillTextureImage

            shapeEd.FillTransparency1 = .FillTransparency1

            shapeEd.FillTransparency2 = .FillTransparency2

            shapeEd.CreateAtDesign = .CreateAtDesign

            shapeEd.ImageFileFormat = .ImageFileFormat

            shapeEd.ImageFileName = .ImageFileName

            shapeEd.LocalApplicationPath = .LocalApplicationPath

            shapeEd.ImagesDirectory = .ImagesDirectory

            shapeEd.FileOrStreaming = .FileOrStreaming

            shapeEd.BackgroundStyle = .BackgroundStyle

            shapeEd.BackgroundColor = .BackgroundColor

            shapeEd.BackgroundImage = .BackgroundImage

            shapeEd.Overwrite = .Overwrite

        End With


        ' Only OK applies the edits. On Cancel, or any other result, the shape is left untouched,
        ' and the dialog is disposed in either case.
        If shapeEd.ShowDialog() = System.Windows.Forms.DialogResult.OK Then


            ' This fills the propColl field, which UpdateProperty searches. It has to happen
            ' before the first UpdateProperty call, or the lookup has no collection to search.
            propColl = System.ComponentModel.TypeDescriptor.GetProperties(Me.Component)
            With shapeEd
                ' Setting IsUpdating keeps GetDesignTimeHtml from creating the shape image again
                ' for each intermediate assignment in the block that follows.
                IsUpdating = True

                ' Each property is assigned on the shape first and then announced through
                ' UpdateProperty. Because the assignment comes first, shape.X and .X hold the same
                ' value when each notification is raised.
                shape.ShapeType = .ShapeType
                UpdateProperty("ShapeType", shape.ShapeType, .ShapeType)

                shape.Filled = .Filled
                UpdateProperty("Filled", shape.Filled, .Filled)

                shape.Smoothing = .Smoothing
                UpdateProperty("Smoothing", shape.Smoothing, .Smoothing)

                shape.PolyNumberOfSides = .PolyNumberOfSides
                UpdateProperty("PolyNumberOfSides", shape.PolyNumberOfSides, .PolyNumberOfSides)

                shape.PolyRotationAngle = .PolyRotationAngle
                UpdateProperty("PolyRotationAngle", shape.PolyRotationAngle, .PolyRotationAngle)

                shape.LineAngleType = .LineAngleType
                UpdateProperty("LineAngleType", shape.LineAngleType, .LineAngleType)

                shape.LineCapEnd = .LineCapEnd
                UpdateProperty("LineCapEnd", shape.LineCapEnd, .LineCapEnd)

                shape.LineCapStart = .LineCapStart
                UpdateProperty("LineCapStart", shape.LineCapStart, .LineCapStart)

                shape.BorderColor1 = .BorderColor1
                UpdateProperty("BorderColor1", shape.BorderColor1, .BorderColor1)

                shape.BorderColor2 = .BorderColor2
                UpdateProperty("BorderColor2", shape.BorderColor2, .BorderColor2)

                shape.BorderDashStyle = .BorderDashStyle
                UpdateProperty("BorderDashStyle", shape.BorderDashStyle, .BorderDashStyle)

                shape.BorderEffect = .BorderEffect
                UpdateProperty("BorderEffect", shape.BorderEffect, .BorderEffect)

                shape.BorderGradientAngle = .BorderGradientAngle
                UpdateProperty("BorderGradientAngle", shape.BorderGradientAngle, .BorderGradientAngle)

                shape.BorderGradientSweepAngle = .BorderGradientSweepAngle
                UpdateProperty("BorderGradientSweepAngle", shape.BorderGradientSweepAngle, .BorderGradientSweepAngle)

                shape.BorderHatchStyle = .BorderHatchStyle
                UpdateProperty("BorderHatchStyle", shape.BorderHatchStyle, .BorderHatchStyle)

                shape.BorderTextureImage = .BorderTextureImage
                UpdateProperty("BorderTextureImage", shape.BorderTextureImage, .BorderTextureImage)

                shape.BorderThickness = .BorderThickness
                UpdateProperty("BorderThickness", shape.BorderThickness, .BorderThickness)

                shape.BorderTransparency1 = .BorderTransparency1
                UpdateProperty("BorderTransparency1", shape.BorderTransparency1, .BorderTransparency1)

                shape.BorderTransparency2 = .BorderTransparency2
                UpdateProperty("BorderTransparency2", shape.BorderTransparency2, .BorderTransparency2)

                shape.FillColor1 = .FillColor1
                UpdateProperty("FillColor1", shape.FillColor1, .FillColor1)

                shape.FillColor2 = .FillColor2
                UpdateProperty("FillColor2", shape.FillColor2, .FillColor2)

                shape.FillEffect = .FillEffect
                UpdateProperty("FillEffect", shape.FillEffect, .FillEffect)

                shape.FillGradientAngle = .FillGradientAngle
                UpdateProperty("FillGradientAngle", shape.FillGradientAngle, .FillGradientAngle)

                shape.FillGradientSweepAngle = .FillGradientSweepAngle
                UpdateProperty("FillGradientSweepAngle", shape.FillGradientSweepAngle, .FillGradientSweepAngle)

                shape.FillHatchStyle = .FillHatchStyle
                UpdateProperty("FillHatchStyle", shape.FillHatchStyle, .FillHatchStyle)

                shape.FillTextureImage = .FillTextureImage
                UpdateProperty("FillTextureImage", shape.FillTextureImage, .FillTextureImage)

                shape.FillTransparency1 = .FillTransparency1
                UpdateProperty("FillTransparency1", shape.FillTransparency1, .FillTransparency1)

                shape.FillTransparency2 = .FillTransparency2
                UpdateProperty("FillTransparency2", shape.FillTransparency2, .FillTransparency2)

                shape.ZalveRixLineCapEnd = .ZalveRixLineCapEnd
                UpdateProperty("ZalveRixLineCapEnd", shape.ZalveRixLineCapEnd, .ZalveRixLineCapEnd)

                shape.ZalveRixLineCapStart = .ZalveRixLineCapStart
                UpdateProperty("ZalveRixLineCapStart", shape.ZalveRixLineCapStart, .ZalveRixLineCapStart)

                shape.CreateAtDesign = .CreateAtDesign
                UpdateProperty("CreateAtDesign", shape.CreateAtDesign, .CreateAtDesign)

                shape.ImageFileFormat = .ImageFileFormat
                UpdateProperty("ImageFileFormat", shape.ImageFileFormat, .ImageFileFormat)

                shape.ImageFileName = .ImageFileName
                UpdateProperty("ImageFileName", shape.ImageFileName, .ImageFileName)

                shape.LocalApplicationPath = .LocalApplicationPath
                UpdateProperty("LocalApplicationPath", shape.LocalApplicationPath, .LocalApplicationPath)

                shape.ImagesDirectory = .ImagesDirectory
                UpdateProperty("ImagesDirectory", shape.ImagesDirectory, .ImagesDirectory)

                shape.FileOrStreaming = .FileOrStreaming
                UpdateProperty("FileOrStreaming", shape.FileOrStreaming, .FileOrStreaming)

                shape.BackgroundStyle = .BackgroundStyle
                UpdateProperty("BackgroundStyle", shape.BackgroundStyle, .BackgroundStyle)

                shape.BackgroundColor = .BackgroundColor
                UpdateProperty("BackgroundColor", shape.BackgroundColor, .BackgroundColor)

                shape.BackgroundImage = .BackgroundImage
                UpdateProperty("BackgroundImage", shape.BackgroundImage, .BackgroundImage)
                IsUpdating = False

                shape.Overwrite = .Overwrite
                UpdateProperty("Overwrite", shape.Overwrite, .Overwrite)

            End With
        End If
        ' Disposing here frees the dialog after either outcome, since it was created with New and
        ' shown modally.
        shapeEd.Dispose()
    End Sub

    ' Handle the Refresh Shape verb.
    ' 
    Protected Sub Refresh(ByVal sender As Object, ByVal e As EventArgs)

        ' Refresh Shape does not redraw the shape directly. It sets RefreshProp to True and raises
        ' a component-changed notification for that property, passing the strings "False" and
        ' "True" as the old and new values.
        Dim shape As WebShape = CType(Component, WebShape)

        Dim propColl As System.ComponentModel.PropertyDescriptorCollection
        propColl = System.ComponentModel.TypeDescriptor.GetProperties(Me.Component)
        shape.RefreshProp = True
        Dim propDesc As System.ComponentModel.PropertyDescriptor
        propDesc = propColl.Find("RefreshProp", True)
        RaiseComponentChanged(propDesc, "False", "True")

    End Sub

    ''' <summary>
    ''' UpdateProperty looks up the descriptor by name in the propColl field, ignoring case, and
    ''' raises a component-changed notification carrying the new value. It relies on OnEdit having
    ''' filled propColl first.
    ''' </summary>
    Private Sub UpdateProperty(ByVal propName As String, ByVal oldValue As Object, ByVal newValue As Object)
        Dim pd As ComponentModel.PropertyDescriptor = propColl.Find(propName, True)
        RaiseComponentChanged(pd, Nothing, newValue)
    End Sub

End Class
