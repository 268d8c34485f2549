''' <summary>
''' The Shape's Edit verb on a design surface, which does Visual Studio's part of the host.
''' </summary>
Public Class ShapeDesignerTests

    ''' <summary>
    ''' Each test gets its own design surface with a Form as root, which supplies the designer host
    ''' and the change service used below.
    ''' </summary>
    Private ReadOnly surface As New DesignSurface(GetType(Form))
    Private ReadOnly changed As New List(Of String)
    Private ReadOnly shape As Shape

    Public Sub New()
        Dim host As IDesignerHost = surface.GetService(GetType(IDesignerHost))
        ' Created through the host so the shape is sited and has a designer with verbs; PastNotice
        ' closes the notice window if construction shows one.
        shape = PastNotice(Function() CType(host.CreateComponent(GetType(Shape)), Shape))
        Dim changes As IComponentChangeService = surface.GetService(GetType(IComponentChangeService))
        AddHandler changes.ComponentChanged, Sub(sender, e) changed.Add(e.Member.Name)
    End Sub

    Private Sub Edit(ByVal reply As Action(Of ZalveRix.ShapeEditor))
        ' The answer timer is armed first because invoking the verb shows the editor modally and
        ' does not return until it closes.
        Answer("Shape Editor", Sub(dialog) reply(CType(dialog, ZalveRix.ShapeEditor)))
        Dim host As IDesignerHost = surface.GetService(GetType(IDesignerHost))
        ' The first verb is the one that opens the Shape Editor.
        host.GetDesigner(shape).Verbs(0).Invoke()
    End Sub

    <Fact>
    Public Sub EditAppliesTheChosenSettingsAndReportsEachOne()
        ' A 12 by 7 texture, so the size read back at the end shows that this file became the fill
        ' texture.
        Dim textureFile As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName() & ".png")
        Using texture As New Bitmap(12, 7)
            texture.Save(textureFile, Imaging.ImageFormat.Png)
        End Using

        Edit(Sub(editor)
                 Assert.False(editor.ShapeTabControl.TabPages.Contains(editor.ImageTab))
                 editor.ShapeTypeCombo.SelectedItem = "Polygon"
                 editor.ShapeTabControl.SelectedTab = editor.BorderAndFillTab
                 ' Third row of the fill colour menu, which the check that the colour ends as
                 ' Transparent depends on.
                 ChooseFromMenu(editor.FillColor1Box, 2)
                 ' Armed before the browse menu is clicked, since the first row of that menu opens
                 ' a modal file dialog.
                 Answer("Choose Graphic",
                     Sub(fileDialog)
                         ' The editable box of plain ComboBox type is the file name field;
                         ' subclasses are passed over.
                         Find(Of ComboBox)(fileDialog, Function(box) box.DropDownStyle = ComboBoxStyle.DropDown AndAlso box.GetType() Is GetType(ComboBox)).Text = textureFile
                         Click(fileDialog, "Open")
                     End Sub)
                 ChooseFromMenu(editor.FillTextureImageBrowseBtn, 0)
                 Assert.Equal(Path.GetFileName(textureFile), editor.FillTextureImageBox.Text)
                 Click(editor, "OK")
             End Sub)

        Assert.Equal(Shape.VbShapeEnum.Polygon, shape.ShapeType)
        Assert.Equal(Color.Transparent, shape.FillColor1)
        Assert.Equal(New Size(12, 7), shape.FillTextureImage.Size)
        Assert.Contains("ShapeType", changed)
        Assert.Contains("FillColor1", changed)
        Assert.Contains("FillTextureImage", changed)
    End Sub

    <Fact>
    Public Sub CancelLeavesTheShapeAsItWas()
        Edit(Sub(editor)
                 editor.ShapeTypeCombo.SelectedItem = "Rectangle"
                 Click(editor, "Cancel")
             End Sub)

        ' Ellipse is what a new Shape starts with; Cancel must leave it and report no change.
        Assert.Equal(Shape.VbShapeEnum.Ellipse, shape.ShapeType)
        Assert.Empty(changed)
    End Sub

    <Fact>
    Public Sub ClearGraphicHandsBackNoImageAndTheLineRegionComesBackAsGiven()
        ' Set before the dialog opens so the editor starts from these values; the negative end
        ' length must survive the round trip too.
        shape.BorderTextureImage = New Bitmap(4, 4)
        shape.ShapeType = Shape.VbShapeEnum.Line
        shape.LineRegionAddLengthAtStart = 5
        shape.LineRegionAddLengthAtEnd = -6
        shape.LineRegionWiden = 7

        Edit(Sub(editor)
                 editor.ShapeTabControl.SelectedTab = editor.BorderAndFillTab
                 ' Second row of the border texture menu clears the graphic, leaving the box
                 ' empty.
                 ChooseFromMenu(editor.BorderTextureImageBrowseBtn, 1)
                 Assert.Equal("", editor.BorderTextureImageBox.Text)
                 Click(editor, "OK")
             End Sub)

        Assert.Null(shape.BorderTextureImage)
        Assert.Equal({5, -6, 7}, {shape.LineRegionAddLengthAtStart, shape.LineRegionAddLengthAtEnd, shape.LineRegionWiden})
    End Sub

End Class
