''' <summary>
''' The Web Shape Editor dialog, opened modally and answered through its controls.
''' </summary>
Public Class WebShapeEditorTests

    ''' <summary>
    ''' Copies a WebShape's values into a new editor; a red fill and thickness 3 are the starting
    ''' point the tests compare against.
    ''' </summary>
    Private Function SeededEditor() As WebShapeEditor
        Dim shape As New WebShape With {.FillColor1 = Color.Red, .BorderThickness = 3}
        Dim editor As New WebShapeEditor
        editor.FillColor1 = shape.FillColor1
        editor.BorderThickness = shape.BorderThickness
        editor.BorderGradientSweepAngle = shape.BorderGradientSweepAngle
        editor.FillGradientSweepAngle = shape.FillGradientSweepAngle
        editor.FillTextureImage = shape.FillTextureImage
        Return editor
    End Function

    <Fact>
    Public Sub AColourAndANumberChangedThroughTheDialogComeBackOnOK()
        Using editor As WebShapeEditor = SeededEditor()
            Answer("Web Shape Editor",
                Sub(dialog)
                    ' Armed inside the dialog's answer, before the menu click that opens the
                    ' colour editor modally.
                    Answer("Color Editor",
                        Sub(colorEditor)
                            ' FF8000 is red 255, green 128, blue 0, as checked after OK;
                            ' ValidateChildren commits the text before OK is clicked.
                            Find(Of TextBox)(colorEditor, Function(box) box.Name = "colorHexBox").Text = "FF8000"
                            colorEditor.ValidateChildren()
                            Click(colorEditor, "OK")
                        End Sub)
                    editor.ShapeTabControl.SelectedTab = editor.BorderAndFillTab
                    ChooseFromMenu(editor.FillColor1Box, 1)
                    ' Four steps up from 3 give the 7 checked below.
                    For i As Integer = 1 To 4
                        editor.BorderThicknessBox.UpButton()
                    Next
                    Click(dialog, "OK")
                End Sub)

            ' ShowDialog blocks; the timers answer inside its modal loop, and it returns the
            ' result of the final OK.
            Assert.Equal(DialogResult.OK, editor.ShowDialog())
            Assert.Equal(Color.FromArgb(255, 128, 0).ToArgb(), editor.FillColor1.ToArgb())
            Assert.Equal(7, editor.BorderThickness)
        End Using
    End Sub

    <Fact>
    Public Sub OKIsRefusedWhileAValueBreaksItsRule()
        Dim refused As New List(Of String)
        Using editor As WebShapeEditor = SeededEditor()
            Answer("Web Shape Editor",
                Sub(dialog)
                    Dim tryOK = Sub(box As Control, bad As String, good As String)
                                    ' Typed into the box's text field, which the box commits on leaving it.
                                    If box.Controls.Count > 0 Then box.Controls.OfType(Of TextBox)().First().Text = bad Else box.Text = bad
                                    ' Validated before OK so the bad text is committed; the Errors
                                    ' box a refused OK shows is answered, and a dialog still
                                    ' visible afterwards means OK was refused.
                                    dialog.ValidateChildren()
                                    Answer("Errors", Sub(message) Click(message, "OK"))
                                    Click(dialog, "OK")
                                    If dialog.Visible Then refused.Add(box.Name)
                                    box.Text = good
                                    dialog.ValidateChildren()
                                End Sub
                    ' Each pair is a refused value and an accepted one: sweep angle 0 against 360,
                    ' a word against 0 for an angle, 2.5 against 3 for thickness, 11 against 3
                    ' sides, a drive path with backslashes against a relative path with slashes.
                    tryOK(editor.BorderGradientSweepAngleBox, "0", "360")
                    tryOK(editor.FillGradientAngleBox, "north", "0")
                    tryOK(editor.BorderThicknessBox, "2.5", "3")
                    tryOK(editor.PolyNumberOfSidesBox, "11", "3")
                    tryOK(editor.FillTextureImageBox, "C:\textures\wood.gif", "textures/wood.gif")
                    ' With every box back to a good value, OK closes the dialog.
                    Click(dialog, "OK")
                End Sub)

            Assert.Equal(DialogResult.OK, editor.ShowDialog())
            ' Refusals are recorded in call order, so all five must have been refused.
            Assert.Equal({"BorderGradientSweepAngleBox", "FillGradientAngleBox", "BorderThicknessBox", "PolyNumberOfSidesBox", "FillTextureImageBox"}, refused)
            Assert.Equal("textures/wood.gif", editor.FillTextureImage)
        End Using
    End Sub

    <Fact>
    Public Sub TheColourMenuOpensTheColorDialogAtTheLabelsColourAndSetsTransparent()
        Using editor As WebShapeEditor = SeededEditor()
            Answer("Web Shape Editor",
                Sub(dialog)
                    editor.ShapeTabControl.SelectedTab = editor.BorderAndFillTab
                    ' Closes the Color dialog with OK, so the fill stays red only if the dialog
                    ' opened at the label's colour.
                    Answer("Color", Sub(colorDialog) Click(colorDialog, "OK"))
                    ChooseFromMenu(editor.FillColor1Box, 0)
                    ' The third row of the second colour menu sets that fill colour to
                    ' Transparent.
                    ChooseFromMenu(editor.FillColor2Box, 2)
                    Click(dialog, "Cancel")
                End Sub)

            ' Cancel only sets the result; the editor's properties keep what the menus set.
            Assert.Equal(DialogResult.Cancel, editor.ShowDialog())
            Assert.Equal(Color.Red.ToArgb(), editor.FillColor1.ToArgb())
            Assert.Equal(Color.Transparent, editor.FillColor2)
            Assert.Contains("Transparent", editor.ToolTip1.GetToolTip(editor.FillColor2Box))
        End Using
    End Sub

    <Fact>
    Public Sub TheColourEditorChecksItsBoxesAndKeepsThemInStep()
        Using colorEditor As New TransparentColorEditor With {.CurrentColor = Color.Black}
            ' Shown without a modal loop, so the test can set its boxes and validate them
            ' directly.
            colorEditor.Show()
            ' Five digits are refused, as is the non-hex GG0000; 00FF10 passes and sets the blue
            ' box to 16, which is hex 10.
            colorEditor.colorHexBox.Text = "12345"
            colorEditor.ValidateChildren()
            Assert.NotEqual("", colorEditor.ErrorProvider1.GetError(colorEditor.colorHexBox))
            colorEditor.colorHexBox.Text = "GG0000"
            colorEditor.ValidateChildren()
            Assert.Equal("Invalid hexidecimal representation of a color.", colorEditor.ErrorProvider1.GetError(colorEditor.colorHexBox))
            colorEditor.colorHexBox.Text = "00FF10"
            colorEditor.ValidateChildren()
            Assert.Equal("", colorEditor.ErrorProvider1.GetError(colorEditor.colorHexBox))
            Assert.Equal("16", colorEditor.blueBox.Text)

            ' 256 is outside 0 to 255; 255 is accepted and updates the hex box to FFFF10 and the
            ' current colour to 255, 255, 16.
            colorEditor.redBox.Text = "256"
            colorEditor.ValidateChildren()
            Assert.NotEqual("", colorEditor.ErrorProvider1.GetError(colorEditor.redBox))
            colorEditor.redBox.Text = "255"
            colorEditor.ValidateChildren()
            Assert.Equal("FFFF10", colorEditor.colorHexBox.Text)
            Assert.Equal(Color.FromArgb(255, 255, 16).ToArgb(), colorEditor.CurrentColor.ToArgb())
        End Using
    End Sub

End Class
