''' <summary>
''' The settings that Shape and WebShape share. ZalveRix compiles this file too: EditedShape is the
''' project's import alias for the edited control (WebShape here, Shape in ZalveRix), so each part
''' gets these members typed as its own control's properties.
''' </summary>
Partial Friend Class ShapeEditor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each enum property here maps a combo box to an enum by name. The setter selects the item
    ''' whose text is the value's name, and the getter parses the combo's text back with Enum.Parse,
    ''' so each combo's items must be spelt as that enum's member names. For example, setting
    ''' VbShapeEnum.Polygon selects "Polygon", and reading parses "Polygon" back. Enum.Parse returns
    ''' an Object, which is converted to the property's type on return.
    ''' </summary>
    Public Property ShapeType() As EditedShape.VbShapeEnum
        Get
            ' Enum.Parse throws ArgumentException when the text names no member, an empty combo
            ' included, so a value should be set through the setter before this is read.
            Return [Enum].Parse(GetType(EditedShape.VbShapeEnum), ShapeTypeCombo.Text)
        End Get
        Set(ByVal Value As EditedShape.VbShapeEnum)
            ShapeTypeCombo.SelectedItem = Value.ToString
        End Set
    End Property

    Public Property Filled() As Boolean
        Get
            Return FilledBox.Checked
        End Get
        Set(ByVal Value As Boolean)
            FilledBox.Checked = Value
        End Set
    End Property

    ''' <summary>
    ''' The list must hold the library's own SmoothingMode names, such as AntiAlias, for the round
    ''' trip to hold.
    ''' </summary>
    Public Property Smoothing() As Drawing2D.SmoothingMode
        Get
            Return [Enum].Parse(GetType(Drawing2D.SmoothingMode), SmoothingCombo.Text)
        End Get
        Set(ByVal Value As Drawing2D.SmoothingMode)
            SmoothingCombo.SelectedItem = Value.ToString
        End Set
    End Property

    ''' <summary>
    ''' NumericUpDown.Value is a Decimal, and the getter narrows it to Integer. That narrowing
    ''' rounds a fraction to the nearest even whole number, so 4.5 would come back as 4, which is
    ''' why the Validating rule below keeps typed sides whole. Setting a Value outside the box's
    ''' Minimum and Maximum throws ArgumentOutOfRangeException.
    ''' </summary>
    Public Property PolyNumberOfSides() As Integer
        Get
            Return PolyNumberOfSidesBox.Value
        End Get
        Set(ByVal Value As Integer)
            PolyNumberOfSidesBox.Value = Value
        End Set
    End Property

    ''' <summary>
    ''' The angle is widened from the box's Decimal on the way out and converted back to Decimal on
    ''' the way in.
    ''' </summary>
    Public Property PolyRotationAngle() As Single
        Get
            Return PolyRotationAngleBox.Value
        End Get
        Set(ByVal Value As Single)
            PolyRotationAngleBox.Value = Value
        End Set
    End Property

    Public Property LineAngleType() As EditedShape.LineAngleEnum
        Get
            Return [Enum].Parse(GetType(EditedShape.LineAngleEnum), LineAngleTypeCombo.Text)
        End Get
        Set(ByVal Value As EditedShape.LineAngleEnum)
            LineAngleTypeCombo.SelectedItem = Value.ToString
        End Set
    End Property

    ''' <summary>
    ''' These start and end caps use the library's LineCap names. The ZalveRix pair below parses
    ''' against the edited control's own enum, and each of the four has its own combo.
    ''' </summary>
    Public Property LineCapStart() As Drawing2D.LineCap
        Get
            Return [Enum].Parse(GetType(Drawing2D.LineCap), LineCapStartCombo.Text)
        End Get
        Set(ByVal Value As Drawing2D.LineCap)
            LineCapStartCombo.SelectedItem = Value.ToString
        End Set
    End Property

    Public Property LineCapEnd() As Drawing2D.LineCap
        Get
            Return [Enum].Parse(GetType(Drawing2D.LineCap), LineCapEndCombo.Text)
        End Get
        Set(ByVal Value As Drawing2D.LineCap)
            LineCapEndCombo.SelectedItem = Value.ToString
        End Set
    End Property

    Public Property ZalveRixLineCapStart() As EditedShape.ZalveRixLineCapEnum
        Get
            Return [Enum].Parse(GetType(EditedShape.ZalveRixLineCapEnum), ZalveRixLineCapStartCombo.Text)
        End Get
        Set(ByVal Value As EditedShape.ZalveRixLineCapEnum)
            ZalveRixLineCapStartCombo.SelectedItem = Value.ToString
        End Set
    End Property

    Public Property ZalveRixLineCapEnd() As EditedShape.ZalveRixLineCapEnum
        Get
            Return [Enum].Parse(GetType(EditedShape.ZalveRixLineCapEnum), ZalveRixLineCapEndCombo.Text)
        End Get
        Set(ByVal Value As EditedShape.ZalveRixLineCapEnum)
            ZalveRixLineCapEndCombo.SelectedItem = Value.ToString
        End Set
    End Property

    ''' <summary>
    ''' A colour is stored only in the label's BackColor. The getter reads it back, and the setter
    ''' goes through SetColor so that the tooltip stays in step.
    ''' </summary>
    Public Property BorderColor1() As Color
        Get
            Return BorderColor1Box.BackColor
        End Get
        Set(ByVal Value As Color)
            SetColor(BorderColor1Box, Value)
        End Set
    End Property

    Public Property BorderColor2() As Color
        Get
            Return BorderColor2Box.BackColor
        End Get
        Set(ByVal Value As Color)
            SetColor(BorderColor2Box, Value)
        End Set
    End Property

    Public Property BorderDashStyle() As Drawing2D.DashStyle
        Get
            Return [Enum].Parse(GetType(Drawing2D.DashStyle), BorderDashStyleCombo.Text)
        End Get
        Set(ByVal Value As Drawing2D.DashStyle)
            BorderDashStyleCombo.SelectedItem = Value.ToString
        End Set
    End Property

    ''' <summary>
    ''' Border and fill effects both parse against BrushTypeEnum, so each of the two combos may list
    ''' only that enum's names.
    ''' </summary>
    Public Property BorderEffect() As EditedShape.BrushTypeEnum
        Get
            Return [Enum].Parse(GetType(EditedShape.BrushTypeEnum), BorderEffectCombo.Text)
        End Get
        Set(ByVal Value As EditedShape.BrushTypeEnum)
            BorderEffectCombo.SelectedItem = Value.ToString
        End Set
    End Property

    Public Property BorderGradientAngle() As Single
        Get
            Return BorderGradientAngleBox.Value
        End Get
        Set(ByVal Value As Single)
            BorderGradientAngleBox.Value = Value
        End Set
    End Property

    Public Property BorderGradientSweepAngle() As Single
        Get
            Return BorderGradientSweepAngleBox.Value
        End Get
        Set(ByVal Value As Single)
            BorderGradientSweepAngleBox.Value = Value
        End Set
    End Property

    Public Property BorderHatchStyle() As Drawing2D.HatchStyle
        Get
            Return [Enum].Parse(GetType(Drawing2D.HatchStyle), BorderHatchStyleCombo.Text)
        End Get
        Set(ByVal Value As Drawing2D.HatchStyle)
            BorderHatchStyleCombo.SelectedItem = Value.ToString
        End Set
    End Property

    ''' <summary>
    ''' No Validating handler here covers the transparency boxes, so their only range is the one the
    ''' NumericUpDown's own limits enforce.
    ''' </summary>
    Public Property BorderTransparency1() As Integer
        Get
            Return BorderTransparency1Box.Value
        End Get
        Set(ByVal Value As Integer)
            BorderTransparency1Box.Value = Value
        End Set
    End Property

    Public Property BorderTransparency2() As Integer
        Get
            Return BorderTransparency2Box.Value
        End Get
        Set(ByVal Value As Integer)
            BorderTransparency2Box.Value = Value
        End Set
    End Property

    Public Property FillColor1() As Color
        Get
            Return FillColor1Box.BackColor
        End Get
        Set(ByVal Value As Color)
            SetColor(FillColor1Box, Value)
        End Set
    End Property

    Public Property FillColor2() As Color
        Get
            Return FillColor2Box.BackColor
        End Get
        Set(ByVal Value As Color)
            SetColor(FillColor2Box, Value)
        End Set
    End Property

    Public Property FillEffect() As EditedShape.BrushTypeEnum
        Get
            Return [Enum].Parse(GetType(EditedShape.BrushTypeEnum), FillEffectCombo.Text)
        End Get
        Set(ByVal Value As EditedShape.BrushTypeEnum)
            FillEffectCombo.SelectedItem = Value.ToString
        End Set
    End Property

    Public Property FillGradientAngle() As Single
        Get
            Return FillGradientAngleBox.Value
        End Get
        Set(ByVal Value As Single)
            FillGradientAngleBox.Value = Value
        End Set
    End Property

    Public Property FillGradientSweepAngle() As Single
        Get
            Return FillGradientSweepAngleBox.Value
        End Get
        Set(ByVal Value As Single)
            FillGradientSweepAngleBox.Value = Value
        End Set
    End Property

    Public Property FillHatchStyle() As Drawing2D.HatchStyle
        Get
            Return [Enum].Parse(GetType(Drawing2D.HatchStyle), FillHatchStyleCombo.Text)
        End Get
        Set(ByVal Value As Drawing2D.HatchStyle)
            FillHatchStyleCombo.SelectedItem = Value.ToString
        End Set
    End Property

    Public Property FillTransparency1() As Integer
        Get
            Return FillTransparency1Box.Value
        End Get
        Set(ByVal Value As Integer)
            FillTransparency1Box.Value = Value
        End Set
    End Property

    Public Property FillTransparency2() As Integer
        Get
            Return FillTransparency2Box.Value
        End Get
        Set(ByVal Value As Integer)
            FillTransparency2Box.Value = Value
        End Set
    End Property

    ''' <summary>
    ''' A colour label shows its colour as its BackColor and names it in its tooltip.
    ''' </summary>
    Private Sub SetColor(ByVal colorLabelId As Label, ByVal Value As Color)
        colorLabelId.BackColor = Value
        ' The tooltip is c_colorToolTip followed by Color.ToString. That gives "Color [Red]" for a
        ' named colour, or a form like "Color [A=128, R=255, G=0, B=0]" for one made from its
        ' parts.
        ToolTip1.SetToolTip(colorLabelId, c_colorToolTip & Value.ToString)
    End Sub

#Region " Event Handlers "

    ''' <summary>
    ''' The topic name that both the Help button and F1 pass to ShowHelp.
    ''' </summary>
    Private Const c_helpTopic As String = "Shape Editor"

    Private Sub OKBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OKBtn.Click
        ' Each Validating handler below sets or clears its own box's message. A message therefore
        ' stays until that box is validated again with good text, and OK stays blocked until then.
        Dim errorstring As String = ""
        ' The concatenation is empty only when none of the checked controls has an error set.
        For Each checkedControl As Control In New Control() {BorderGradientAngleBox, BorderGradientSweepAngleBox, FillGradientAngleBox, FillGradientSweepAngleBox, BorderThicknessBox, PolyNumberOfSidesBox, BorderTextureImageBox, FillTextureImageBox, BackgroundImageBox}
            errorstring &= ErrorProvider1.GetError(checkedControl)
        Next
        If errorstring = "" Then
            ' The caller of ShowDialog gets this DialogResult back.
            DialogResult = System.Windows.Forms.DialogResult.OK
            Close()
        Else
            ' On error the dialog stays open with its values untouched, so the user can correct
            ' the flagged boxes.
            MessageBox.Show("Please correct validation errors before proceeding.", "Errors", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Private Sub CancelBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CancelBtn.Click
        ' Cancel checks no errors, so invalid text never stops the user leaving.
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    Private Sub HelpBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HelpBtn.Click
        ShowHelp(c_helpTopic, Me, True)
    End Sub

    Private Sub ShapeEditor_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' F1 opens the same topic as the Help button whenever this KeyDown reaches the form.
        If e.KeyCode = Keys.F1 Then
            ShowHelp(c_helpTopic, Me, True)
        End If
    End Sub

    Private Sub ColorBox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FillColor1Box.Click, FillColor2Box.Click, BorderColor1Box.Click, BorderColor2Box.Click, BackgroundColorBox.Click
        ' The clicked label is remembered, and each colour menu item below acts on it. The menu
        ' must therefore be opened through this handler before any of its items runs.
        c_colorLabelId = CType(sender, Label)
        ColorAdjustmentContextMenu.Show(c_colorLabelId, New Point(0, c_colorLabelId.Height))
    End Sub

    Private Sub EditColorDialogMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EditColorDialogMenuItem.Click
        ' The ColorDialog is created on first use and then kept, so colours defined in it stay for
        ' later opens. Each time, it opens on the label's current colour.
        If colorDialogId Is Nothing Then colorDialogId = New ColorDialog
        colorDialogId.Color = c_colorLabelId.BackColor
        If colorDialogId.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            SetColor(c_colorLabelId, colorDialogId.Color)
        End If
    End Sub

    Private Sub EditColorRGBHexMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EditColorRGBHexMenuItem.Click
        ' Unlike the ColorDialog, this editor is made fresh for each use, started on the label's
        ' colour, and disposed afterwards whether or not OK was chosen.
        Dim colorEditor As New TransparentColorEditor
        colorEditor.CurrentColor = c_colorLabelId.BackColor
        If colorEditor.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            SetColor(c_colorLabelId, colorEditor.CurrentColor)
        End If
        colorEditor.Dispose()
    End Sub

    Private Sub SetToColorTransparentMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetToColorTransparentMenuItem.Click
        ' Color.Transparent has alpha 0. It goes through SetColor like any other choice, so the
        ' tooltip names it too.
        SetColor(c_colorLabelId, Color.Transparent)
    End Sub

    ' The ranges are those of the shapes' property descriptions and setters.
    Private Sub GradientAngleBox_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles BorderGradientAngleBox.Validating, FillGradientAngleBox.Validating
        ' Sender is converted to NumericUpDown without a check, so these handlers can be attached
        ' only to NumericUpDown boxes. Any number passes here, negative or over 360; only text
        ' that is not a number, such as "abc" or an empty box, gets the message.
        CheckNumber(sender, "The angle must be a number.", Function(n) True)
    End Sub

    Private Sub GradientSweepAngleBox_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles BorderGradientSweepAngleBox.Validating, FillGradientSweepAngleBox.Validating
        ' Zero is the only number refused: 0 fails n <> 0, while -90 and 720 both pass.
        CheckNumber(sender, "The sweep angle must be a number other than zero.", Function(n) n <> 0)
    End Sub

    Private Sub BorderThicknessBox_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles BorderThicknessBox.Validating
        ' Worked case: "2.5" is numeric, but 2.5 differs from Math.Floor(2.5) = 2, so it is
        ' refused. "0" and "99" pass, and "100" fails the upper bound.
        CheckNumber(sender, "The border width must be a whole number from 0 to 99.", Function(n) n >= 0 AndAlso n <= 99 AndAlso n = Math.Floor(n))
    End Sub

    Private Sub PolyNumberOfSidesBox_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles PolyNumberOfSidesBox.Validating
        ' Sides run from 3 to 10 inclusive. These are the eight values, Enumerable.Range(3, 8),
        ' that the tests expect the property grid to offer.
        CheckNumber(sender, "The number of sides must be a whole number from 3 to 10.", Function(n) n >= 3 AndAlso n <= 10 AndAlso n = Math.Floor(n))
    End Sub

#End Region

    ''' <summary>
    ''' Checks the box's typed text, before the box commits it, against the rule.
    ''' </summary>
    Private Sub CheckNumber(ByVal boxId As NumericUpDown, ByVal message As String, ByVal rule As Func(Of Decimal, Boolean))
        ' IsNumeric comes first and AndAlso short-circuits, so CDec only ever converts text that
        ' IsNumeric accepted. The text is read instead of Value because Value may still hold the
        ' previous number at this point.
        If IsNumeric(boxId.Text) AndAlso rule(CDec(boxId.Text)) Then
            ' An empty message clears the error, which is how OKBtn_Click sees the box as fixed.
            ErrorProvider1.SetError(boxId, "")
        Else
            ErrorProvider1.SetError(boxId, message)
        End If
    End Sub

End Class
