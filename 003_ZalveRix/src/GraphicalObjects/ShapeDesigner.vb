' Gives a Shape control an Edit command at design time. Choosing it copies the shape's appearance
' settings into a modal ShapeEditor dialog. If the user accepts with OK, each setting is copied
' back and reported to the designer host as a component change. OnEdit has to fill propColl before
' it makes any UpdateProperty call, because UpdateProperty looks up descriptors only in that
' collection. After everything is written back the shape is redrawn through UpdateShape, and the
' dialog is disposed whether it was accepted or not.
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Windows.Forms

Namespace GraphicalObjects

    Friend Class ShapeDesigner
        Inherits System.Windows.Forms.Design.ControlDesigner

#Region "Class Data"
        ''' <summary>
        ''' Array with upper bound 0, so it holds exactly one verb; that slot is overwritten with a
        ''' fresh verb every time Verbs is read.
        ''' </summary>
        Private verbId(0) As DesignerVerb
        ''' <summary>
        ''' Property descriptors of the designed control, filled in OnEdit only after the dialog
        ''' returns OK; it stays Nothing until the first accepted edit, so UpdateProperty must not
        ''' run before that assignment.
        ''' </summary>
        Private propColl As PropertyDescriptorCollection
#End Region

#Region "Properties"
        ''' <summary>
        ''' The design surface reads this to list commands for the control; each read builds a new
        ''' verb and collection, and the ampersand makes E the access key of the Edit command.
        ''' </summary>
        Public Overrides ReadOnly Property Verbs() As DesignerVerbCollection
            Get
                verbId(0) = New DesignerVerb("&Edit", AddressOf OnEdit)
                Return New DesignerVerbCollection(verbId)
            End Get
        End Property
#End Region

#Region "Methods"
        ' ******************************************************************
        ' Handler for launching a dialog for changing Shape
        ' ******************************************************************
        Protected Sub OnEdit(ByVal sender As Object, ByVal e As EventArgs)

            ' Control is the component this designer is attached to; DirectCast throws
            ' InvalidCastException if it is not a Shape, so this designer only works when it is
            ' attached to Shape or a subclass.
            Dim _shape As Shape = DirectCast(Control, Shape)

            ' Invoke the shape editor
            Dim _shapeEditor As New ShapeEditor()
            ' Loads the dialog with the shape's current settings so it opens showing the shape as
            ' it is now; every property copied here is copied back below, so adding a property
            ' means editing both blocks and passing its exact name to UpdateProperty.
            With _shape
                _shapeEditor.ShapeType = .ShapeType
                _shapeEditor.Filled = .Filled
                _shapeEditor.Smoothing = .Smoothing
                _shapeEditor.PolyNumberOfSides = .PolyNumberOfSides
                _shapeEditor.PolyRotationAngle = .PolyRotationAngle
                _shapeEditor.LineAngleType = .LineAngleType
                _shapeEditor.LineCapEnd = .LineCapEnd
                _shapeEditor.LineCapStart = .LineCapStart
                _shapeEditor.LineRegionAddLengthAtEnd = .LineRegionAddLengthAtEnd
                _shapeEditor.LineRegionAddLengthAtStart = .LineRegionAddLengthAtStart
                _shapeEditor.LineRegionWiden = .LineRegionWiden
                _shapeEditor.ZalveRixLineCapEnd = .ZalveRixLineCapEnd
                _shapeEditor.ZalveRixLineCapStart = .ZalveRixLineCapStart
                _shapeEditor.BorderColor1 = .BorderColor1
                _shapeEditor.BorderColor2 = .BorderColor2
                _shapeEditor.BorderDashStyle = .BorderDashStyle
                _shapeEditor.BorderEffect = .BorderEffect
                _shapeEditor.BorderGradientAngle = .BorderGradientAngle
                _shapeEditor.BorderGradientSweepAngle = .BorderGradientSweepAngle
                _shapeEditor.BorderHatchStyle = .BorderHatchStyle
                _shapeEditor.BorderTextureImage = .BorderTextureImage
                _shapeEditor.BorderTransparency1 = .BorderTransparency1
                _shapeEditor.BorderTransparency2 = .BorderTransparency2
                _shapeEditor.BorderWidth = .BorderWidth
                _shapeEditor.FillColor1 = .FillColor1
                _shapeEditor.FillColor2 = .FillColor2
                _shapeEditor.FillEffect = .FillEffect
                _shapeEditor.FillGradientAngle = .FillGradientAngle
                _shapeEditor.FillGradientSweepAngle = .FillGradientSweepAngle
                _shapeEditor.FillHatchStyle = .FillHatchStyle
                _shapeEditor.FillTextureImage = .FillTextureImage
                _shapeEditor.FillTransparency1 = .FillTransparency1
                _shapeEditor.FillTransparency2 = .FillTransparency2
            End With

            ' Cancel or closing the dialog any other way skips the whole write-back, so the shape
            ' and the designer's change tracking are left untouched.
            If _shapeEditor.ShowDialog() = DialogResult.OK Then

                ' Get the set of Properties.
                propColl = TypeDescriptor.GetProperties(Control)

                With _shapeEditor

                    ' Each pair sets the property directly on the control and then raises a
                    ' component-changed notification for it; that notification lets the designer
                    ' mark the form as modified and keep the change. The name string is looked up
                    ' with case ignored, so it must match a real property name apart from case.
                    _shape.ShapeType = .ShapeType
                    UpdateProperty("ShapeType", _shape.ShapeType, .ShapeType)

                    _shape.Filled = .Filled
                    UpdateProperty("Filled", _shape.Filled, .Filled)

                    _shape.Smoothing = .Smoothing
                    UpdateProperty("Smoothing", _shape.Smoothing, .Smoothing)

                    _shape.PolyNumberOfSides = .PolyNumberOfSides
                    UpdateProperty("PolyNumberOfSides", _shape.PolyNumberOfSides, .PolyNumberOfSides)

                    _shape.PolyRotationAngle = .PolyRotationAngle
                    UpdateProperty("PolyRotationAngle", _shape.PolyRotationAngle, .PolyRotationAngle)

                    _shape.LineAngleType = .LineAngleType
                    UpdateProperty("LineAngleType", _shape.LineAngleType, .LineAngleType)

                    _shape.LineCapEnd = .LineCapEnd
                    UpdateProperty("LineCapEnd", _shape.LineCapEnd, .LineCapEnd)

                    _shape.LineCapStart = .LineCapStart
                    UpdateProperty("LineCapStart", _shape.LineCapStart, .LineCapStart)

                    _shape.LineRegionAddLengthAtEnd = .LineRegionAddLengthAtEnd
                    UpdateProperty("LineRegionAddLengthAtEnd", _shape.LineRegionAddLengthAtEnd, .LineRegionAddLengthAtEnd)

                    _shape.LineRegionAddLengthAtStart = .LineRegionAddLengthAtStart
                    UpdateProperty("LineRegionAddLengthAtStart", _shape.LineRegionAddLengthAtStart, .LineRegionAddLengthAtStart)

                    _shape.LineRegionWiden = .LineRegionWiden
                    UpdateProperty("LineRegionWiden", _shape.LineRegionWiden, .LineRegionWiden)


                    ' Border settings follow the same set-then-report pattern; colors,
                    ' transparencies and gradient angles are copied as the dialog returns them,
                    ' with no range checks here.
                    _shape.BorderColor1 = .BorderColor1
                    UpdateProperty("BorderColor1", _shape.BorderColor1, .BorderColor1)
                    _shape.BorderColor2 = .BorderColor2
                    UpdateProperty("BorderColor2", _shape.BorderColor2, .BorderColor2)
                    _shape.BorderDashStyle = .BorderDashStyle
                    UpdateProperty("BorderDashStyle", _shape.BorderDashStyle, .BorderDashStyle)
                    _shape.BorderEffect = .BorderEffect
                    UpdateProperty("BorderEffect", _shape.BorderEffect, .BorderEffect)
                    _shape.BorderGradientAngle = .BorderGradientAngle
                    UpdateProperty("BorderGradientAngle", _shape.BorderGradientAngle, .BorderGradientAngle)
                    _shape.BorderGradientSweepAngle = .BorderGradientSweepAngle
                    UpdateProperty("BorderGradientSweepAngle", _shape.BorderGradientSweepAngle, .BorderGradientSweepAngle)
                    _shape.BorderHatchStyle = .BorderHatchStyle
                    UpdateProperty("BorderHatchStyle", _shape.BorderHatchStyle, .BorderHatchStyle)
                    _shape.BorderTextureImage = .BorderTextureImage
                    UpdateProperty("BorderTextureImage", _shape.BorderTextureImage, .BorderTextureImage)
                    _shape.BorderTransparency1 = .BorderTransparency1
                    UpdateProperty("BorderTransparency1", _shape.BorderTransparency1, .BorderTransparency1)
                    _shape.BorderTransparency2 = .BorderTransparency2
                    UpdateProperty("BorderTransparency2", _shape.BorderTransparency2, .BorderTransparency2)
                    _shape.BorderWidth = .BorderWidth
                    UpdateProperty("BorderWidth", _shape.BorderWidth, .BorderWidth)

                    ' Fill settings mirror the border group one for one, including both texture
                    ' images, which are passed by reference as the dialog holds them.
                    _shape.FillColor1 = .FillColor1
                    UpdateProperty("FillColor1", _shape.FillColor1, .FillColor1)
                    _shape.FillColor2 = .FillColor2
                    UpdateProperty("FillColor2", _shape.FillColor2, .FillColor2)
                    _shape.FillEffect = .FillEffect
                    UpdateProperty("FillEffect", _shape.FillEffect, .FillEffect)
                    _shape.FillGradientAngle = .FillGradientAngle
                    UpdateProperty("FillGradientAngle", _shape.FillGradientAngle, .FillGradientAngle)
                    _shape.FillGradientSweepAngle = .FillGradientSweepAngle
                    UpdateProperty("FillGradientSweepAngle", _shape.FillGradientSweepAngle, .FillGradientSweepAngle)
                    _shape.FillHatchStyle = .FillHatchStyle
                    UpdateProperty("FillHatchStyle", _shape.FillHatchStyle, .FillHatchStyle)
                    _shape.FillTextureImage = .FillTextureImage
                    UpdateProperty("FillTextureImage", _shape.FillTextureImage, .FillTextureImage)
                    _shape.FillTransparency1 = .FillTransparency1
                    UpdateProperty("FillTransparency1", _shape.FillTransparency1, .FillTransparency1)
                    _shape.FillTransparency2 = .FillTransparency2
                    UpdateProperty("FillTransparency2", _shape.FillTransparency2, .FillTransparency2)

                    ' The two ZalveRix caps are loaded next to the other line settings but written
                    ' back last; they still follow the same set-then-report pattern as every other
                    ' property.
                    _shape.ZalveRixLineCapEnd = .ZalveRixLineCapEnd
                    UpdateProperty("ZalveRixLineCapEnd", _shape.ZalveRixLineCapEnd, .ZalveRixLineCapEnd)
                    _shape.ZalveRixLineCapStart = .ZalveRixLineCapStart
                    UpdateProperty("ZalveRixLineCapStart", _shape.ZalveRixLineCapStart, .ZalveRixLineCapStart)

                    ' Update to reflect changes.
                    _shape.UpdateShape()

                End With
            End If
            ' Runs after both OK and cancel; a form shown with ShowDialog is hidden rather than
            ' disposed when it closes, so this call is what releases its window and resources.
            _shapeEditor.Dispose()

        End Sub

        ' ******************************************************************
        ' Update designer for changed property
        ' ******************************************************************
        Private Sub UpdateProperty(ByVal propName As String, ByVal oldValue As Object, ByVal newValue As Object)

            ' Search for the property.
            Dim _propDesc As PropertyDescriptor = propColl.Find(propName, True)

            ' Now change the property.
            RaiseComponentChanged(_propDesc, oldValue, newValue)

        End Sub
#End Region

    End Class
End Namespace
