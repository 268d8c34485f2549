''' <summary>
''' The design-time jobs through the example host: its verbs menu, and the property grid's
''' converters and editors.
''' </summary>
Public Class DesignHostTests
    Implements IDisposable

    ''' <summary>
    ''' Building the host creates a Shape, which may raise the evaluation notice, so construction
    ''' goes through PastNotice. Each test runs on its own instance, so each gets a fresh host.
    ''' </summary>
    Private ReadOnly hostForm As DesignHost.DesignHostForm = PastNotice(Function() New DesignHost.DesignHostForm())

    Public Sub New()
        ' Showing the form and pumping messages creates its handles and fills the grid, which the
        ' grid lookups and the verbs menu rely on.
        hostForm.Show()
        Application.DoEvents()
    End Sub

    Private Function GridItem(ByVal label As String) As GridItem
        ' Climbs from the selected row to the root, then searches two levels down, categories and
        ' then their rows. Single throws unless exactly one row has the label.
        Dim root As GridItem = hostForm.Grid.SelectedGridItem
        While root.Parent IsNot Nothing
            root = root.Parent
        End While
        Return root.GridItems.Cast(Of GridItem)().SelectMany(Function(category) category.GridItems.Cast(Of GridItem)()).Single(Function(item) item.Label = label)
    End Function

    <Fact>
    Public Sub TheVerbsMenuOpensTheShapeEditorOnTheSelectedShape()
        Dim edited As String = ""
        ' The answer is queued before the click because the Edit verb opens the editor modally.
        ' PerformClick does not return until Cancel closes that editor.
        Answer("Shape Editor", Sub(editor)
                                   edited = CType(editor, ZalveRix.ShapeEditor).ShapeTypeCombo.Text
                                   Click(editor, "Cancel")
                               End Sub)

        hostForm.VerbsMenu.MenuItems.Cast(Of MenuItem)().Single(Function(item) item.Text = "&Edit").PerformClick()

        ' The Shape1 that the host creates is expected to be an Ellipse.
        Assert.Equal("Ellipse", edited)
    End Sub

    <Fact>
    Public Sub TheGridOffersThreeToTenSidesForBothShapes()
        For Each control As Object In New Object() {hostForm.Shape1, hostForm.WebShape1}
            Dim sides As PropertyDescriptor = TypeDescriptor.GetProperties(control)("PolyNumberOfSides")
            Assert.True(sides.Converter.GetStandardValuesExclusive())
            ' Range(3, 8) yields 3 through 10, the same range the editor's own sides rule accepts.
            Assert.Equal(Enumerable.Range(3, 8), sides.Converter.GetStandardValues().Cast(Of Integer)())
        Next
    End Sub

    ''' <summary>
    ''' Clicks the "..." button of the grid's row for the property, which Mono's grid view handles
    ''' in DropDownEdit.
    ''' </summary>
    Private Sub EditInGrid(ByVal label As String)
        hostForm.Grid.SelectedGridItem = GridItem(label)
        Dim view As Control = Find(Of Control)(hostForm.Grid, Function(child) child.GetType().Name = "PropertyGridView")
        view.GetType().GetMethod("DropDownEdit", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(view, Nothing)
    End Sub

    <Fact>
    Public Sub TheFileReferenceEditorTakesARelativePathOnOKAndKeepsTheOldOneOnCancel()
        hostForm.Grid.SelectedObject = hostForm.WebShape1
        Dim refused As Boolean = False
        Answer("File Reference Editor",
            Sub(dialog)
                Dim fileRef As TextBox = Find(Of TextBox)(dialog, Function(box) box.Name = "FileRefText")
                fileRef.Text = "C:\images\shape.jpg"
                dialog.ValidateChildren()
                ' This answer is registered before OK is clicked, because OK shows the message
                ' modally. The absolute path is refused, and the dialog stays open for the
                ' relative one.
                Answer("Invalid Property Value", Sub(message)
                                                     refused = True
                                                     Click(message, "OK")
                                                 End Sub)
                Click(dialog, "OK")
                fileRef.Text = "images/shape.jpg"
                dialog.ValidateChildren()
                Click(dialog, "OK")
            End Sub)

        EditInGrid("ImageFileName")

        Assert.True(refused)
        Assert.Equal("images/shape.jpg", hostForm.WebShape1.ImageFileName)
        ' Cancelling must leave the relative path from the first edit in place.
        Answer("File Reference Editor", Sub(dialog) Click(dialog, "Cancel"))
        EditInGrid("ImageFileName")
        Assert.Equal("images/shape.jpg", hostForm.WebShape1.ImageFileName)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        hostForm.Dispose()
    End Sub

End Class
