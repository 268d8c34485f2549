''' <summary>
''' Checks the MilaLorDemo form's load, its combos and its random demo. Each test builds the form
''' through LoadedDemo, which clears any evaluation notice, then shows the form and pumps messages
''' so that Load has run. Shape2 is expected to follow the combos. Shape1 is expected to take
''' settings drawn from the same combo lists whenever ChangeShape runs. Using disposes each demo
''' when its test ends.
''' </summary>
Public Class MilaLorDemoTests

    Private Function LoadedDemo() As MilaLorDemo
        Dim demo As MilaLorDemo = PastNotice(Function() New MilaLorDemo())
        demo.Show()
        Application.DoEvents()
        Return demo
    End Function

    <Fact>
    Public Sub LoadFillsTheCombosAndSetsShape2FromThem()
        Using demo As MilaLorDemo = LoadedDemo()
            Assert.Equal(5, demo.ShapeTypeCombo.Items.Count)
            Assert.Equal(demo.ShapeTypeCombo.Text, demo.Shape2.ShapeType.ToString())
            Assert.Equal(10.0F, demo.Shape2.BorderWidth)
            Assert.Equal(6, demo.Shape2.PolyNumberOfSides)
            Assert.Equal(demo.FillEffectCombo.Text, demo.Shape2.FillEffect.ToString())
            ' Comparing ToArgb values checks only the colour's value, so a named colour and an
            ' unnamed one with the same ARGB count as equal.
            Assert.Equal(Color.FromName(demo.FillColor1Combo.Text).ToArgb(), demo.Shape2.FillColor1.ToArgb())
            Assert.NotNull(demo.Shape1.FillTextureImage)
            Assert.Equal(demo.Shape1.FillTextureImage.Size, demo.Shape2.FillTextureImage.Size)
            Assert.Equal("Start Demo", demo.RandomDemoBtn.Text)
        End Using
    End Sub

    <Fact>
    Public Sub AComboChangeRedrawsShape2AndEnablesTheCombosThatApply()
        Using demo As MilaLorDemo = LoadedDemo()
            demo.ShapeTypeCombo.SelectedItem = "Polygon"
            Assert.Equal(Shape.VbShapeEnum.Polygon, demo.Shape2.ShapeType)
            Assert.True(demo.PolyNumSidesCombo.Enabled)
            Assert.False(demo.LineAngleCombo.Enabled)
            demo.PolyNumSidesCombo.SelectedItem = 8
            Assert.Equal(8, demo.Shape2.PolyNumberOfSides)
            demo.FilledCombo.SelectedItem = False
            Assert.False(demo.Shape2.Filled)
            Assert.False(demo.FillEffectCombo.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub StartDemoRunsTheTimerAndEachTickGivesShape1ATableShape()
        Using demo As MilaLorDemo = LoadedDemo()
            demo.RandomDemoBtn.PerformClick()
            Assert.True(demo.Timer1.Enabled)
            Assert.Equal("Stop Demo", demo.RandomDemoBtn.Text)
            ' ChangeShape is called directly instead of waiting for a tick, so the test does not
            ' depend on the timer's interval.
            demo.ChangeShape()
            Assert.Contains(demo.Shape1.ShapeType.ToString(), demo.ShapeTypeCombo.Items.Cast(Of String)())
            Assert.Contains(demo.Shape1.FillEffect.ToString(), demo.FillEffectCombo.Items.Cast(Of String)())
            Assert.InRange(demo.Shape1.BorderWidth, 1, 30)
            ' The smaller of the two alpha values being 255 means both colours are fully opaque.
            Assert.Equal(255, {demo.Shape1.FillColor1.A, demo.Shape1.BorderColor1.A}.Min())
            demo.RandomDemoBtn.PerformClick()
            Assert.False(demo.Timer1.Enabled)
        End Using
    End Sub

End Class
