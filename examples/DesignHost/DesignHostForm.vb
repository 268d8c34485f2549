''' <summary>
''' Does the part of Visual Studio's designer that the product's design-time code needs, and no
''' more: a design surface holding a Shape, a property grid on the selected control, and the
''' Shape designer's verbs on a menu. Mono's System.Design leaves the web designers' base class,
''' System.Web.UI.Design.ControlDesigner, unimplemented (its constructor throws), so under Mono
''' the WebShape is not put on the surface: it is shown in the grid without its designer.
''' </summary>
Public Class DesignHostForm
    Inherits Form

    Friend ReadOnly Surface As New DesignSurface(GetType(Form))
    Friend ReadOnly Host As IDesignerHost = CType(Surface.GetService(GetType(IDesignerHost)), IDesignerHost)
    Friend ReadOnly Shape1 As Shape
    Friend ReadOnly WebShape1 As WebShape
    Friend ReadOnly Grid As New PropertyGrid With {.Dock = DockStyle.Right, .Width = 300}
    Friend ReadOnly VerbsMenu As New MenuItem("&Verbs")
    Private ReadOnly selection As ISelectionService = CType(Surface.GetService(GetType(ISelectionService)), ISelectionService)

    <STAThread()> Public Shared Sub Main()
        Application.Run(New DesignHostForm())
    End Sub

    Public Sub New()
        Text = "ZalveRix Design Host"
        Size = New Size(900, 600)
        Menu = New MainMenu(New MenuItem() {New MenuItem("&Select", New MenuItem() {
            New MenuItem("&Shape", Sub() selection.SetSelectedComponents(New Object() {Shape1})),
            New MenuItem("&WebShape", Sub() Grid.SelectedObject = WebShape1)}), VerbsMenu})
        Shape1 = CType(Host.CreateComponent(GetType(Shape), "Shape1"), Shape)
        Shape1.SetBounds(20, 20, 120, 120)
        CType(Host.RootComponent, Form).Controls.Add(Shape1)
        ' Visual Studio gives a web control its ID from its name.
        WebShape1 = New WebShape With {.ID = "WebShape1"}
        Dim view As Control = CType(Surface.View, Control)
        view.Dock = DockStyle.Fill
        Controls.AddRange(New Control() {view, Grid})
        AddHandler selection.SelectionChanged, AddressOf ShowSelected
        selection.SetSelectedComponents(New Object() {Shape1})
    End Sub

    ''' <summary>
    ''' The grid and the Verbs menu follow the selected component.
    ''' </summary>
    Private Sub ShowSelected(ByVal sender As Object, ByVal e As EventArgs)
        Dim selected As IComponent = CType(selection.PrimarySelection, IComponent)
        Grid.SelectedObject = selected
        VerbsMenu.MenuItems.Clear()
        For Each verb As DesignerVerb In Host.GetDesigner(selected).Verbs
            Dim chosen As DesignerVerb = verb
            VerbsMenu.MenuItems.Add(verb.Text, Sub() chosen.Invoke())
        Next
    End Sub

End Class
