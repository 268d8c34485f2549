' Declares the controls of a Windows Forms dialog for editing how a shape looks and is saved. It
' covers fill and border colour and transparency, dash style, line caps, polygon sides and
' rotation, smoothing, background, image file and directory settings. Declaring each control
' WithEvents lets any method of this partial class bind to its events with a Handles clause. The
' private fields and the constant at the end are not WithEvents, so nothing can bind to them that
' way.
Imports System.Drawing.Text
Imports System.Drawing.Drawing2D
Imports System.ComponentModel.Design

Friend Partial Class ShapeEditor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' An ErrorProvider shows an icon beside any control whose error text has been set through it,
    ''' and the icon goes away when that text is set back to an empty string.
    ''' </summary>
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents CancelBtn As System.Windows.Forms.Button
    Friend WithEvents OKBtn As System.Windows.Forms.Button
    Friend WithEvents HelpBtn As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents FillEffectCombo As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' NumericUpDown holds its Value as a Decimal and clamps entries to its Minimum to Maximum
    ''' range, so code that reads it as an integer must convert it.
    ''' </summary>
    Friend WithEvents FillTransparency1Box As System.Windows.Forms.NumericUpDown
    Friend WithEvents FillTransparency2Box As System.Windows.Forms.NumericUpDown
    ''' <summary>
    ''' A single ToolTip component serves many controls, with the text for each control set through
    ''' SetToolTip.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents BorderTransparency2Box As System.Windows.Forms.NumericUpDown
    Friend WithEvents BorderTransparency1Box As System.Windows.Forms.NumericUpDown
    ''' <summary>
    ''' The border colour boxes are Labels rather than input controls, so they take no typed entry
    ''' and respond only to events such as Click.
    ''' </summary>
    Friend WithEvents BorderColor1Box As System.Windows.Forms.Label
    Friend WithEvents BorderColor2Box As System.Windows.Forms.Label
    Friend WithEvents BorderDashStyleCombo As System.Windows.Forms.ComboBox
    Friend WithEvents BorderEffectCombo As System.Windows.Forms.ComboBox
    Friend WithEvents LineCapEndCombo As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LineCapStartCombo As System.Windows.Forms.ComboBox
    Friend WithEvents PolyRotationAngleBox As System.Windows.Forms.NumericUpDown
    Friend WithEvents ZalveRixLineCapEndCombo As System.Windows.Forms.ComboBox
    Friend WithEvents ZalveRixLineCapStartCombo As System.Windows.Forms.ComboBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ImageFileNameBox As System.Windows.Forms.TextBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents LocalApplicationPathBrowseBtn As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    ''' <summary>
    ''' These are classic MenuItem objects that belong to a ContextMenu, not ToolStrip items, so
    ''' their Click events fire only from that older menu system.
    ''' </summary>
    Friend WithEvents ClearImageMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents LocalApplicationPathBox As System.Windows.Forms.TextBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents ImagesDirectoryBrowseBtn As System.Windows.Forms.Button
    Friend WithEvents ImagesDirectoryBox As System.Windows.Forms.TextBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents EditImageMenuItem As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' A ContextMenu appears on right-click over any control whose ContextMenu property refers to
    ''' it. One menu can be shared by several controls, and its SourceControl property tells which
    ''' control opened it.
    ''' </summary>
    Friend WithEvents GraphicMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents BackgroundColorBox As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents BackgroundImageBrowseBtn As System.Windows.Forms.Button
    Friend WithEvents BackgroundImageBox As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents BackgroundStyleCombo As System.Windows.Forms.ComboBox
    Friend WithEvents OverwriteCombo As System.Windows.Forms.ComboBox
    Friend WithEvents FileOrStreamingCombo As System.Windows.Forms.ComboBox
    Friend WithEvents ImageFileFormatCombo As System.Windows.Forms.ComboBox
    Friend WithEvents BorderThicknessBox As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label22 As System.Windows.Forms.Label
    ''' <summary>
    ''' Unlike the Friend controls, this dialog is Private, so only ShapeEditor can show it.
    ''' ShowDialog returns a DialogResult, and the chosen colour is read from its Color property.
    ''' </summary>
    Private WithEvents colorDialogId As System.Windows.Forms.ColorDialog
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents PolyNumberOfSidesBox As System.Windows.Forms.NumericUpDown
    ''' <summary>
    ''' Setting Visible or Enabled on a GroupBox applies to every control inside it, so one group
    ''' can be hidden or disabled as a unit.
    ''' </summary>
    Friend WithEvents LineGroup As System.Windows.Forms.GroupBox
    Friend WithEvents ColorAdjustmentContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents PolygonGroup As System.Windows.Forms.GroupBox
    Friend WithEvents LineAngleTypeCombo As System.Windows.Forms.ComboBox
    Friend WithEvents EditColorDialogMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents SmoothingCombo As System.Windows.Forms.ComboBox
    Friend WithEvents EditColorRGBHexMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents SetToColorTransparentMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents ShapeTypeCombo As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Only the controls on the selected TabPage are shown, but controls on the other pages still
    ''' exist and keep their values.
    ''' </summary>
    Friend WithEvents ShapeTabControl As System.Windows.Forms.TabControl
    Friend WithEvents FilledBox As System.Windows.Forms.CheckBox
    Friend WithEvents GeneralTab As System.Windows.Forms.TabPage
    Friend WithEvents ShapeGroup As System.Windows.Forms.GroupBox

    ''' <summary>
    ''' This is a plain field without WithEvents, so it can refer to any one of the Labels above
    ''' without binding to its events.
    ''' </summary>
    Private c_colorLabelId As System.Windows.Forms.Label
    ''' <summary>
    ''' As with the label field, this holds a reference to a PictureBox and has no Handles binding
    ''' of its own.
    ''' </summary>
    Private c_pictureBoxId As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' The constant ends with a space, so a word appended straight after it stays separate. For
    ''' example, appending "Red" gives "Click to display options. Current Red".
    ''' </summary>
    Private Const c_colorToolTip As String = "Click to display options. Current "

End Class
