Partial Friend Class ShapeEditor
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ShapeEditor))
        Me.CancelBtn = New System.Windows.Forms.Button
        Me.OKBtn = New System.Windows.Forms.Button
        Me.ShapeTabControl = New System.Windows.Forms.TabControl
        Me.GeneralTab = New System.Windows.Forms.TabPage
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.ZalveRixLineCapStartCombo = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.ZalveRixLineCapEndCombo = New System.Windows.Forms.ComboBox
        Me.ShapeGroup = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.SmoothingCombo = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.ShapeTypeCombo = New System.Windows.Forms.ComboBox
        Me.FilledBox = New System.Windows.Forms.CheckBox
        Me.PolygonGroup = New System.Windows.Forms.GroupBox
        Me.PolyRotationAngleBox = New System.Windows.Forms.NumericUpDown
        Me.Label14 = New System.Windows.Forms.Label
        Me.PolyNumberOfSidesBox = New System.Windows.Forms.NumericUpDown
        Me.Label13 = New System.Windows.Forms.Label
        Me.LineGroup = New System.Windows.Forms.GroupBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.LineAngleTypeCombo = New System.Windows.Forms.ComboBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.LineCapStartCombo = New System.Windows.Forms.ComboBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.LineCapEndCombo = New System.Windows.Forms.ComboBox
        Me.BorderAndFillTab = New System.Windows.Forms.TabPage
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.FillTextureImageBrowseBtn = New System.Windows.Forms.Button
        Me.FillTextureImageBox = New System.Windows.Forms.TextBox
        Me.FillColor1Box = New System.Windows.Forms.Label
        Me.FillTransparency2Box = New System.Windows.Forms.NumericUpDown
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.FillHatchStyleCombo = New System.Windows.Forms.ComboBox
        Me.FillTransparency1Box = New System.Windows.Forms.NumericUpDown
        Me.Label24 = New System.Windows.Forms.Label
        Me.FillGradientSweepAngleBox = New System.Windows.Forms.NumericUpDown
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.FillEffectCombo = New System.Windows.Forms.ComboBox
        Me.Label34 = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.FillColor2Box = New System.Windows.Forms.Label
        Me.Label37 = New System.Windows.Forms.Label
        Me.FillGradientAngleBox = New System.Windows.Forms.NumericUpDown
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.BorderThicknessBox = New System.Windows.Forms.NumericUpDown
        Me.Label3 = New System.Windows.Forms.Label
        Me.BorderTextureImageBrowseBtn = New System.Windows.Forms.Button
        Me.BorderTextureImageBox = New System.Windows.Forms.TextBox
        Me.BorderColor1Box = New System.Windows.Forms.Label
        Me.BorderTransparency2Box = New System.Windows.Forms.NumericUpDown
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.BorderHatchStyleCombo = New System.Windows.Forms.ComboBox
        Me.BorderTransparency1Box = New System.Windows.Forms.NumericUpDown
        Me.Label5 = New System.Windows.Forms.Label
        Me.BorderGradientSweepAngleBox = New System.Windows.Forms.NumericUpDown
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.BorderEffectCombo = New System.Windows.Forms.ComboBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.BorderDashStyleCombo = New System.Windows.Forms.ComboBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.BorderColor2Box = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.BorderGradientAngleBox = New System.Windows.Forms.NumericUpDown
        Me.ImageTab = New System.Windows.Forms.TabPage
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.BackgroundColorBox = New System.Windows.Forms.Label
        Me.Label40 = New System.Windows.Forms.Label
        Me.Label38 = New System.Windows.Forms.Label
        Me.BackgroundStyleCombo = New System.Windows.Forms.ComboBox
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.ImagesDirectoryBox = New System.Windows.Forms.TextBox
        Me.LocalApplicationPathBrowseBtn = New System.Windows.Forms.Button
        Me.LocalApplicationPathBox = New System.Windows.Forms.TextBox
        Me.ImagesDirectoryBrowseBtn = New System.Windows.Forms.Button
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.ImageFileNameBox = New System.Windows.Forms.TextBox
        Me.Label39 = New System.Windows.Forms.Label
        Me.BackgroundImageBrowseBtn = New System.Windows.Forms.Button
        Me.Label27 = New System.Windows.Forms.Label
        Me.BackgroundImageBox = New System.Windows.Forms.TextBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.Label36 = New System.Windows.Forms.Label
        Me.OverwriteCombo = New System.Windows.Forms.ComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.FileOrStreamingCombo = New System.Windows.Forms.ComboBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.ImageFileFormatCombo = New System.Windows.Forms.ComboBox
        Me.CreateAtDesignBox = New System.Windows.Forms.CheckBox
        Me.GraphicMenu = New System.Windows.Forms.ContextMenu
        Me.EditImageMenuItem = New System.Windows.Forms.MenuItem
        Me.ClearImageMenuItem = New System.Windows.Forms.MenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.HelpBtn = New System.Windows.Forms.Button
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider
        Me.ColorAdjustmentContextMenu = New System.Windows.Forms.ContextMenu
        Me.EditColorDialogMenuItem = New System.Windows.Forms.MenuItem
        Me.EditColorRGBHexMenuItem = New System.Windows.Forms.MenuItem
        Me.SetToColorTransparentMenuItem = New System.Windows.Forms.MenuItem
        Me.ShapeTabControl.SuspendLayout()
        Me.GeneralTab.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.ShapeGroup.SuspendLayout()
        Me.PolygonGroup.SuspendLayout()
        CType(Me.PolyRotationAngleBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PolyNumberOfSidesBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LineGroup.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.BorderAndFillTab.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.FillTransparency2Box, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FillTransparency1Box, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FillGradientSweepAngleBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FillGradientAngleBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.BorderThicknessBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BorderTransparency2Box, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BorderTransparency1Box, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BorderGradientSweepAngleBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BorderGradientAngleBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ImageTab.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.SuspendLayout()
        '
        'CancelBtn
        '
        Me.CancelBtn.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelBtn.Location = New System.Drawing.Point(560, 448)
        Me.CancelBtn.Name = "CancelBtn"
        Me.CancelBtn.Size = New System.Drawing.Size(64, 23)
        Me.CancelBtn.TabIndex = 3
        Me.CancelBtn.Text = "Cancel"
        Me.ToolTip1.SetToolTip(Me.CancelBtn, "Cancel changes and close")
        '
        'OKBtn
        '
        Me.OKBtn.Location = New System.Drawing.Point(488, 448)
        Me.OKBtn.Name = "OKBtn"
        Me.OKBtn.Size = New System.Drawing.Size(64, 23)
        Me.OKBtn.TabIndex = 2
        Me.OKBtn.Text = "OK"
        Me.ToolTip1.SetToolTip(Me.OKBtn, "Save changes and close")
        '
        'ShapeTabControl
        '
        Me.ShapeTabControl.Controls.AddRange(New System.Windows.Forms.Control() {Me.GeneralTab, Me.BorderAndFillTab, Me.ImageTab})
        Me.ShapeTabControl.Location = New System.Drawing.Point(4, 12)
        Me.ShapeTabControl.Name = "ShapeTabControl"
        Me.ShapeTabControl.SelectedIndex = 0
        Me.ShapeTabControl.Size = New System.Drawing.Size(620, 428)
        Me.ShapeTabControl.TabIndex = 0
        '
        'GeneralTab
        '
        Me.GeneralTab.Controls.AddRange(New System.Windows.Forms.Control() {Me.GroupBox2, Me.ShapeGroup, Me.PolygonGroup, Me.LineGroup, Me.GroupBox1})
        Me.GeneralTab.Location = New System.Drawing.Point(4, 22)
        Me.GeneralTab.Name = "GeneralTab"
        Me.GeneralTab.Size = New System.Drawing.Size(612, 402)
        Me.GeneralTab.TabIndex = 0
        Me.GeneralTab.Text = "General"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.AddRange(New System.Windows.Forms.Control() {Me.ZalveRixLineCapStartCombo, Me.Label8, Me.Label9, Me.ZalveRixLineCapEndCombo})
        Me.GroupBox2.Location = New System.Drawing.Point(312, 176)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(290, 88)
        Me.GroupBox2.TabIndex = 4
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "ZalveRix Line"
        '
        'ZalveRixLineCapStartCombo
        '
        Me.ZalveRixLineCapStartCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ZalveRixLineCapStartCombo.Items.AddRange(New Object() {"Flat", "SolidHead", "SolidTail"})
        Me.ZalveRixLineCapStartCombo.Location = New System.Drawing.Point(140, 56)
        Me.ZalveRixLineCapStartCombo.Name = "ZalveRixLineCapStartCombo"
        Me.ZalveRixLineCapStartCombo.Size = New System.Drawing.Size(121, 21)
        Me.ZalveRixLineCapStartCombo.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.ZalveRixLineCapStartCombo, "Select the cap for the ZalveRixLine start")
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(8, 58)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(128, 16)
        Me.Label8.TabIndex = 19
        Me.Label8.Text = "ZalveRix Line Cap Start"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(8, 26)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(120, 16)
        Me.Label9.TabIndex = 17
        Me.Label9.Text = "ZalveRix Line Cap End"
        '
        'ZalveRixLineCapEndCombo
        '
        Me.ZalveRixLineCapEndCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ZalveRixLineCapEndCombo.ItemHeight = 13
        Me.ZalveRixLineCapEndCombo.Items.AddRange(New Object() {"Flat", "SolidHead", "SolidTail"})
        Me.ZalveRixLineCapEndCombo.Location = New System.Drawing.Point(140, 24)
        Me.ZalveRixLineCapEndCombo.Name = "ZalveRixLineCapEndCombo"
        Me.ZalveRixLineCapEndCombo.Size = New System.Drawing.Size(121, 21)
        Me.ZalveRixLineCapEndCombo.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.ZalveRixLineCapEndCombo, "Select the cap for the ZalveRixLine end")
        '
        'ShapeGroup
        '
        Me.ShapeGroup.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label2, Me.SmoothingCombo, Me.Label1, Me.ShapeTypeCombo, Me.FilledBox})
        Me.ShapeGroup.Location = New System.Drawing.Point(8, 8)
        Me.ShapeGroup.Name = "ShapeGroup"
        Me.ShapeGroup.Size = New System.Drawing.Size(290, 156)
        Me.ShapeGroup.TabIndex = 0
        Me.ShapeGroup.TabStop = False
        Me.ShapeGroup.Text = "Shape"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 16)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Smoothing"
        '
        'SmoothingCombo
        '
        Me.SmoothingCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SmoothingCombo.Items.AddRange(New Object() {"AntiAlias", "Default", "HighQuality", "HighSpeed", "None"})
        Me.SmoothingCombo.Location = New System.Drawing.Point(140, 56)
        Me.SmoothingCombo.Name = "SmoothingCombo"
        Me.SmoothingCombo.Size = New System.Drawing.Size(121, 21)
        Me.SmoothingCombo.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.SmoothingCombo, "Select the Smoothing mode")
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 16)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Shape Type"
        '
        'ShapeTypeCombo
        '
        Me.ShapeTypeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ShapeTypeCombo.Items.AddRange(New Object() {"Ellipse", "Rectangle", "Line", "Polygon", "ZalveRixLine"})
        Me.ShapeTypeCombo.Location = New System.Drawing.Point(140, 24)
        Me.ShapeTypeCombo.Name = "ShapeTypeCombo"
        Me.ShapeTypeCombo.Size = New System.Drawing.Size(121, 21)
        Me.ShapeTypeCombo.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.ShapeTypeCombo, "Select the Shape Type")
        '
        'FilledBox
        '
        Me.FilledBox.Location = New System.Drawing.Point(8, 88)
        Me.FilledBox.Name = "FilledBox"
        Me.FilledBox.Size = New System.Drawing.Size(56, 24)
        Me.FilledBox.TabIndex = 7
        Me.FilledBox.Text = "Filled"
        Me.ToolTip1.SetToolTip(Me.FilledBox, "Check to fill the Shape; uncheck for unfilled")
        '
        'PolygonGroup
        '
        Me.PolygonGroup.Controls.AddRange(New System.Windows.Forms.Control() {Me.PolyRotationAngleBox, Me.Label14, Me.PolyNumberOfSidesBox, Me.Label13})
        Me.PolygonGroup.Location = New System.Drawing.Point(8, 176)
        Me.PolygonGroup.Name = "PolygonGroup"
        Me.PolygonGroup.Size = New System.Drawing.Size(290, 88)
        Me.PolygonGroup.TabIndex = 3
        Me.PolygonGroup.TabStop = False
        Me.PolygonGroup.Text = "Polygon"
        '
        'PolyRotationAngleBox
        '
        Me.PolyRotationAngleBox.Location = New System.Drawing.Point(197, 56)
        Me.PolyRotationAngleBox.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.PolyRotationAngleBox.Minimum = New Decimal(New Integer() {1000, 0, 0, -2147483648})
        Me.PolyRotationAngleBox.Name = "PolyRotationAngleBox"
        Me.PolyRotationAngleBox.Size = New System.Drawing.Size(64, 20)
        Me.PolyRotationAngleBox.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.PolyRotationAngleBox, "Enter polygon rotation angle")
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(8, 56)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(136, 16)
        Me.Label14.TabIndex = 26
        Me.Label14.Text = "Polygon Rotation Angle"
        '
        'PolyNumberOfSidesBox
        '
        Me.PolyNumberOfSidesBox.Location = New System.Drawing.Point(197, 24)
        Me.PolyNumberOfSidesBox.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.PolyNumberOfSidesBox.Minimum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.PolyNumberOfSidesBox.Name = "PolyNumberOfSidesBox"
        Me.PolyNumberOfSidesBox.Size = New System.Drawing.Size(64, 20)
        Me.PolyNumberOfSidesBox.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.PolyNumberOfSidesBox, "Enter number of polygon sides; 3 to 10")
        Me.PolyNumberOfSidesBox.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(8, 24)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(136, 16)
        Me.Label13.TabIndex = 24
        Me.Label13.Text = "Polygon Number of Sides "
        '
        'LineGroup
        '
        Me.LineGroup.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label4, Me.LineAngleTypeCombo})
        Me.LineGroup.Location = New System.Drawing.Point(312, 8)
        Me.LineGroup.Name = "LineGroup"
        Me.LineGroup.Size = New System.Drawing.Size(290, 56)
        Me.LineGroup.TabIndex = 1
        Me.LineGroup.TabStop = False
        Me.LineGroup.Text = "Line and ZalveRix Line"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 26)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(88, 16)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "Line Angle Type"
        '
        'LineAngleTypeCombo
        '
        Me.LineAngleTypeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.LineAngleTypeCombo.Items.AddRange(New Object() {"AngledDown", "AngledUp", "Vertical", "Horizontal"})
        Me.LineAngleTypeCombo.Location = New System.Drawing.Point(140, 24)
        Me.LineAngleTypeCombo.Name = "LineAngleTypeCombo"
        Me.LineAngleTypeCombo.Size = New System.Drawing.Size(121, 21)
        Me.LineAngleTypeCombo.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.LineAngleTypeCombo, "Select the line angle direction")
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label19, Me.LineCapStartCombo, Me.Label20, Me.LineCapEndCombo})
        Me.GroupBox1.Location = New System.Drawing.Point(312, 76)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(290, 88)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Line"
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(8, 58)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(88, 16)
        Me.Label19.TabIndex = 15
        Me.Label19.Text = "Line Cap Start"
        '
        'LineCapStartCombo
        '
        Me.LineCapStartCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.LineCapStartCombo.Items.AddRange(New Object() {"AnchorMask", "ArrowAnchor", "Custom", "DiamondAnchor", "Flat", "NoAnchor", "Round", "RoundAnchor", "Square", "SquareAnchor", "Triangle"})
        Me.LineCapStartCombo.Location = New System.Drawing.Point(140, 56)
        Me.LineCapStartCombo.Name = "LineCapStartCombo"
        Me.LineCapStartCombo.Size = New System.Drawing.Size(121, 21)
        Me.LineCapStartCombo.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.LineCapStartCombo, "Select the cap for the line start")
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(8, 26)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(88, 16)
        Me.Label20.TabIndex = 13
        Me.Label20.Text = "Line Cap End"
        '
        'LineCapEndCombo
        '
        Me.LineCapEndCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.LineCapEndCombo.Items.AddRange(New Object() {"AnchorMask", "ArrowAnchor", "Custom", "DiamondAnchor", "Flat", "NoAnchor", "Round", "RoundAnchor", "Square", "SquareAnchor", "Triangle"})
        Me.LineCapEndCombo.Location = New System.Drawing.Point(140, 24)
        Me.LineCapEndCombo.Name = "LineCapEndCombo"
        Me.LineCapEndCombo.Size = New System.Drawing.Size(121, 21)
        Me.LineCapEndCombo.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.LineCapEndCombo, "Select the cap for the line end")
        '
        'BorderAndFillTab
        '
        Me.BorderAndFillTab.Controls.AddRange(New System.Windows.Forms.Control() {Me.GroupBox4, Me.GroupBox3})
        Me.BorderAndFillTab.Location = New System.Drawing.Point(4, 22)
        Me.BorderAndFillTab.Name = "BorderAndFillTab"
        Me.BorderAndFillTab.Size = New System.Drawing.Size(612, 402)
        Me.BorderAndFillTab.TabIndex = 1
        Me.BorderAndFillTab.Text = "Border & Fill"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.AddRange(New System.Windows.Forms.Control() {Me.FillTextureImageBrowseBtn, Me.FillTextureImageBox, Me.FillColor1Box, Me.FillTransparency2Box, Me.Label18, Me.Label21, Me.Label23, Me.FillHatchStyleCombo, Me.FillTransparency1Box, Me.Label24, Me.FillGradientSweepAngleBox, Me.Label31, Me.Label32, Me.FillEffectCombo, Me.Label34, Me.Label35, Me.FillColor2Box, Me.Label37, Me.FillGradientAngleBox})
        Me.GroupBox4.Location = New System.Drawing.Point(312, 8)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(290, 388)
        Me.GroupBox4.TabIndex = 1
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Fill"
        '
        'FillTextureImageBrowseBtn
        '
        Me.FillTextureImageBrowseBtn.Location = New System.Drawing.Point(238, 320)
        Me.FillTextureImageBrowseBtn.Name = "FillTextureImageBrowseBtn"
        Me.FillTextureImageBrowseBtn.Size = New System.Drawing.Size(23, 20)
        Me.FillTextureImageBrowseBtn.TabIndex = 17
        Me.FillTextureImageBrowseBtn.Text = "..."
        Me.ToolTip1.SetToolTip(Me.FillTextureImageBrowseBtn, "Browse for an  image to be used for the fill texture")
        '
        'FillTextureImageBox
        '
        Me.FillTextureImageBox.Location = New System.Drawing.Point(8, 344)
        Me.FillTextureImageBox.Multiline = True
        Me.FillTextureImageBox.Name = "FillTextureImageBox"
        Me.FillTextureImageBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.FillTextureImageBox.Size = New System.Drawing.Size(254, 34)
        Me.FillTextureImageBox.TabIndex = 18
        Me.FillTextureImageBox.Text = ""
        Me.ToolTip1.SetToolTip(Me.FillTextureImageBox, "Enter the relative path of the image to be used for the fill texture")
        '
        'FillColor1Box
        '
        Me.FillColor1Box.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FillColor1Box.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FillColor1Box.Location = New System.Drawing.Point(88, 59)
        Me.FillColor1Box.Name = "FillColor1Box"
        Me.FillColor1Box.Size = New System.Drawing.Size(16, 16)
        Me.FillColor1Box.TabIndex = 1
        '
        'FillTransparency2Box
        '
        Me.FillTransparency2Box.Location = New System.Drawing.Point(197, 125)
        Me.FillTransparency2Box.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.FillTransparency2Box.Minimum = New Decimal(New Integer() {1000, 0, 0, -2147483648})
        Me.FillTransparency2Box.Name = "FillTransparency2Box"
        Me.FillTransparency2Box.Size = New System.Drawing.Size(64, 20)
        Me.FillTransparency2Box.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.FillTransparency2Box, "Enter the transparency for FillColor2;  0 (transparent) to 255 (opaque)")
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(8, 59)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(72, 16)
        Me.Label18.TabIndex = 0
        Me.Label18.Text = "Fill Color1"
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(8, 224)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(96, 16)
        Me.Label21.TabIndex = 10
        Me.Label21.Text = "Fill Hatch Style"
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(8, 125)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(120, 16)
        Me.Label23.TabIndex = 6
        Me.Label23.Text = "Fill Transparency2"
        '
        'FillHatchStyleCombo
        '
        Me.FillHatchStyleCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FillHatchStyleCombo.Items.AddRange(New Object() {"BackwardDiagonal", "Cross", "DarkDownwardDiagonal", "DarkHorizontal", "DarkUpwardDiagonal", "DarkVertical", "DashedDownwardDiagonal", "DashedHorizontal", "DashedUpwardDiagonal", "DashedVertical", "DiagonalBrick", "DiagonalCross", "Divot", "DottedDiamond", "DottedGrid", "ForwardDiagonal", "Horizontal", "HorizontalBrick", "LargeCheckerBoard", "LargeConfetti", "LargeGrid", "LightDownwardDiagonal", "LightHorizontal", "LightUpwardDiagonal", "LightVertical", "NarrowHorizontal", "NarrowVertical", "OutlinedDiamond", "Percent05", "Percent10", "Percent20", "Percent25", "Percent30", "Percent40", "Percent50", "Percent60", "Percent70", "Percent75", "Percent80", "Percent90", "Plaid", "Shingle", "SmallCheckerBoard", "SmallConfetti", "SmallGrid", "SolidDiamond", "Sphere", "Trellis", "Vertical", "Wave", "Weave", "WideDownwardDiagonal", "WideUpwardDiagonal", "ZigZag"})
        Me.FillHatchStyleCombo.Location = New System.Drawing.Point(140, 224)
        Me.FillHatchStyleCombo.Name = "FillHatchStyleCombo"
        Me.FillHatchStyleCombo.Size = New System.Drawing.Size(121, 21)
        Me.FillHatchStyleCombo.TabIndex = 11
        Me.ToolTip1.SetToolTip(Me.FillHatchStyleCombo, "Select the fill hatch style to use when the fill effect is Hatch")
        '
        'FillTransparency1Box
        '
        Me.FillTransparency1Box.Location = New System.Drawing.Point(197, 92)
        Me.FillTransparency1Box.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.FillTransparency1Box.Minimum = New Decimal(New Integer() {1000, 0, 0, -2147483648})
        Me.FillTransparency1Box.Name = "FillTransparency1Box"
        Me.FillTransparency1Box.Size = New System.Drawing.Size(64, 20)
        Me.FillTransparency1Box.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.FillTransparency1Box, "Enter the transparency for FillColor1;  0 (transparent) to 255 (opaque)")
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(8, 92)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(120, 16)
        Me.Label24.TabIndex = 4
        Me.Label24.Text = "Fill Transparency1"
        '
        'FillGradientSweepAngleBox
        '
        Me.FillGradientSweepAngleBox.Location = New System.Drawing.Point(197, 290)
        Me.FillGradientSweepAngleBox.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.FillGradientSweepAngleBox.Minimum = New Decimal(New Integer() {1000, 0, 0, -2147483648})
        Me.FillGradientSweepAngleBox.Name = "FillGradientSweepAngleBox"
        Me.FillGradientSweepAngleBox.Size = New System.Drawing.Size(64, 20)
        Me.FillGradientSweepAngleBox.TabIndex = 15
        Me.ToolTip1.SetToolTip(Me.FillGradientSweepAngleBox, "Enter the fill gradient sweep angle to use when the fill effect is a gradient ar" & _
                "c")
        '
        'Label31
        '
        Me.Label31.Location = New System.Drawing.Point(8, 158)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(80, 16)
        Me.Label31.TabIndex = 8
        Me.Label31.Text = "Fill Effect"
        '
        'Label32
        '
        Me.Label32.Location = New System.Drawing.Point(8, 290)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(152, 16)
        Me.Label32.TabIndex = 14
        Me.Label32.Text = "Fill Gradient Sweep Angle"
        '
        'FillEffectCombo
        '
        Me.FillEffectCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FillEffectCombo.Items.AddRange(New Object() {"Solid", "Texture", "LinearGradient", "PathGradient_Rectangle", "PathGradient_Ellipse", "PathGradient_Arc", "Hatch"})
        Me.FillEffectCombo.Location = New System.Drawing.Point(140, 158)
        Me.FillEffectCombo.Name = "FillEffectCombo"
        Me.FillEffectCombo.Size = New System.Drawing.Size(121, 21)
        Me.FillEffectCombo.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.FillEffectCombo, "Select the fill effect")
        '
        'Label34
        '
        Me.Label34.Location = New System.Drawing.Point(8, 323)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(112, 16)
        Me.Label34.TabIndex = 16
        Me.Label34.Text = "Fill Texture Image"
        '
        'Label35
        '
        Me.Label35.Location = New System.Drawing.Point(8, 257)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(112, 16)
        Me.Label35.TabIndex = 12
        Me.Label35.Text = "Fill Gradient Angle"
        '
        'FillColor2Box
        '
        Me.FillColor2Box.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FillColor2Box.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FillColor2Box.Location = New System.Drawing.Point(245, 59)
        Me.FillColor2Box.Name = "FillColor2Box"
        Me.FillColor2Box.Size = New System.Drawing.Size(16, 16)
        Me.FillColor2Box.TabIndex = 3
        '
        'Label37
        '
        Me.Label37.Location = New System.Drawing.Point(160, 59)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(72, 16)
        Me.Label37.TabIndex = 2
        Me.Label37.Text = "Fill Color2"
        '
        'FillGradientAngleBox
        '
        Me.FillGradientAngleBox.Location = New System.Drawing.Point(197, 257)
        Me.FillGradientAngleBox.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.FillGradientAngleBox.Minimum = New Decimal(New Integer() {1000, 0, 0, -2147483648})
        Me.FillGradientAngleBox.Name = "FillGradientAngleBox"
        Me.FillGradientAngleBox.Size = New System.Drawing.Size(64, 20)
        Me.FillGradientAngleBox.TabIndex = 13
        Me.ToolTip1.SetToolTip(Me.FillGradientAngleBox, "Enter the fill gradient angle to use when the fill effect is a gradient")
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.AddRange(New System.Windows.Forms.Control() {Me.BorderThicknessBox, Me.Label3, Me.BorderTextureImageBrowseBtn, Me.BorderTextureImageBox, Me.BorderColor1Box, Me.BorderTransparency2Box, Me.Label26, Me.Label25, Me.Label6, Me.BorderHatchStyleCombo, Me.BorderTransparency1Box, Me.Label5, Me.BorderGradientSweepAngleBox, Me.Label7, Me.Label29, Me.BorderEffectCombo, Me.Label10, Me.BorderDashStyleCombo, Me.Label17, Me.Label22, Me.BorderColor2Box, Me.Label28, Me.BorderGradientAngleBox})
        Me.GroupBox3.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(290, 388)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Border"
        '
        'BorderThicknessBox
        '
        Me.BorderThicknessBox.Location = New System.Drawing.Point(197, 24)
        Me.BorderThicknessBox.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.BorderThicknessBox.Name = "BorderThicknessBox"
        Me.BorderThicknessBox.Size = New System.Drawing.Size(64, 20)
        Me.BorderThicknessBox.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.BorderThicknessBox, "Enter the width of the border in pixels")
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 26)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(120, 16)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Border Thickness"
        '
        'BorderTextureImageBrowseBtn
        '
        Me.BorderTextureImageBrowseBtn.Location = New System.Drawing.Point(238, 320)
        Me.BorderTextureImageBrowseBtn.Name = "BorderTextureImageBrowseBtn"
        Me.BorderTextureImageBrowseBtn.Size = New System.Drawing.Size(23, 20)
        Me.BorderTextureImageBrowseBtn.TabIndex = 21
        Me.BorderTextureImageBrowseBtn.Text = "..."
        Me.ToolTip1.SetToolTip(Me.BorderTextureImageBrowseBtn, "Browse for an  image to be used for the border texture")
        '
        'BorderTextureImageBox
        '
        Me.BorderTextureImageBox.Location = New System.Drawing.Point(8, 344)
        Me.BorderTextureImageBox.Multiline = True
        Me.BorderTextureImageBox.Name = "BorderTextureImageBox"
        Me.BorderTextureImageBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.BorderTextureImageBox.Size = New System.Drawing.Size(254, 34)
        Me.BorderTextureImageBox.TabIndex = 22
        Me.BorderTextureImageBox.Text = ""
        Me.ToolTip1.SetToolTip(Me.BorderTextureImageBox, "Enter the relative path of the image to be used for the border texture")
        '
        'BorderColor1Box
        '
        Me.BorderColor1Box.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.BorderColor1Box.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BorderColor1Box.Location = New System.Drawing.Point(88, 59)
        Me.BorderColor1Box.Name = "BorderColor1Box"
        Me.BorderColor1Box.Size = New System.Drawing.Size(16, 16)
        Me.BorderColor1Box.TabIndex = 3
        '
        'BorderTransparency2Box
        '
        Me.BorderTransparency2Box.Location = New System.Drawing.Point(197, 124)
        Me.BorderTransparency2Box.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.BorderTransparency2Box.Minimum = New Decimal(New Integer() {1000, 0, 0, -2147483648})
        Me.BorderTransparency2Box.Name = "BorderTransparency2Box"
        Me.BorderTransparency2Box.Size = New System.Drawing.Size(64, 20)
        Me.BorderTransparency2Box.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.BorderTransparency2Box, "Enter the transparency for BorderColor2;  0 (transparent) to 255 (opaque).")
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(8, 59)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(76, 16)
        Me.Label26.TabIndex = 2
        Me.Label26.Text = "Border Color1"
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(8, 224)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(104, 16)
        Me.Label25.TabIndex = 14
        Me.Label25.Text = "Border Hatch Style"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 125)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(120, 16)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "Border Transparency2"
        '
        'BorderHatchStyleCombo
        '
        Me.BorderHatchStyleCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.BorderHatchStyleCombo.Items.AddRange(New Object() {"BackwardDiagonal", "Cross", "DarkDownwardDiagonal", "DarkHorizontal", "DarkUpwardDiagonal", "DarkVertical", "DashedDownwardDiagonal", "DashedHorizontal", "DashedUpwardDiagonal", "DashedVertical", "DiagonalBrick", "DiagonalCross", "Divot", "DottedDiamond", "DottedGrid", "ForwardDiagonal", "Horizontal", "HorizontalBrick", "LargeCheckerBoard", "LargeConfetti", "LargeGrid", "LightDownwardDiagonal", "LightHorizontal", "LightUpwardDiagonal", "LightVertical", "NarrowHorizontal", "NarrowVertical", "OutlinedDiamond", "Percent05", "Percent10", "Percent20", "Percent25", "Percent30", "Percent40", "Percent50", "Percent60", "Percent70", "Percent75", "Percent80", "Percent90", "Plaid", "Shingle", "SmallCheckerBoard", "SmallConfetti", "SmallGrid", "SolidDiamond", "Sphere", "Trellis", "Vertical", "Wave", "Weave", "WideDownwardDiagonal", "WideUpwardDiagonal", "ZigZag"})
        Me.BorderHatchStyleCombo.Location = New System.Drawing.Point(140, 224)
        Me.BorderHatchStyleCombo.Name = "BorderHatchStyleCombo"
        Me.BorderHatchStyleCombo.Size = New System.Drawing.Size(121, 21)
        Me.BorderHatchStyleCombo.TabIndex = 15
        Me.ToolTip1.SetToolTip(Me.BorderHatchStyleCombo, "Select the border hatch style to use when the border effect is Hatch")
        '
        'BorderTransparency1Box
        '
        Me.BorderTransparency1Box.Location = New System.Drawing.Point(197, 92)
        Me.BorderTransparency1Box.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.BorderTransparency1Box.Name = "BorderTransparency1Box"
        Me.BorderTransparency1Box.Size = New System.Drawing.Size(64, 20)
        Me.BorderTransparency1Box.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.BorderTransparency1Box, "Enter the transparency for BorderColor1;  0 (transparent) to 255 (opaque)")
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 92)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(120, 16)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Border Transparency1"
        '
        'BorderGradientSweepAngleBox
        '
        Me.BorderGradientSweepAngleBox.Location = New System.Drawing.Point(197, 288)
        Me.BorderGradientSweepAngleBox.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.BorderGradientSweepAngleBox.Minimum = New Decimal(New Integer() {1000, 0, 0, -2147483648})
        Me.BorderGradientSweepAngleBox.Name = "BorderGradientSweepAngleBox"
        Me.BorderGradientSweepAngleBox.Size = New System.Drawing.Size(64, 20)
        Me.BorderGradientSweepAngleBox.TabIndex = 19
        Me.ToolTip1.SetToolTip(Me.BorderGradientSweepAngleBox, "Enter the border gradient sweep angle to use when the border effect is a gradien" & _
                "t arc")
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(8, 158)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(80, 16)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "Border Effect"
        '
        'Label29
        '
        Me.Label29.Location = New System.Drawing.Point(8, 290)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(160, 16)
        Me.Label29.TabIndex = 18
        Me.Label29.Text = "Border Gradient Sweep Angle"
        '
        'BorderEffectCombo
        '
        Me.BorderEffectCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.BorderEffectCombo.Items.AddRange(New Object() {"Solid", "Texture", "LinearGradient", "PathGradient_Rectangle", "PathGradient_Ellipse", "PathGradient_Arc", "Hatch"})
        Me.BorderEffectCombo.Location = New System.Drawing.Point(140, 156)
        Me.BorderEffectCombo.Name = "BorderEffectCombo"
        Me.BorderEffectCombo.Size = New System.Drawing.Size(121, 21)
        Me.BorderEffectCombo.TabIndex = 11
        Me.ToolTip1.SetToolTip(Me.BorderEffectCombo, "Select the border effect")
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(8, 191)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(96, 16)
        Me.Label10.TabIndex = 12
        Me.Label10.Text = "Border Dash Style"
        '
        'BorderDashStyleCombo
        '
        Me.BorderDashStyleCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.BorderDashStyleCombo.Items.AddRange(New Object() {"Custom", "Dash", "DashDot", "DashDotDot", "Dot", "Solid"})
        Me.BorderDashStyleCombo.Location = New System.Drawing.Point(140, 192)
        Me.BorderDashStyleCombo.Name = "BorderDashStyleCombo"
        Me.BorderDashStyleCombo.Size = New System.Drawing.Size(121, 21)
        Me.BorderDashStyleCombo.TabIndex = 13
        Me.ToolTip1.SetToolTip(Me.BorderDashStyleCombo, "Select the border dash style")
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(8, 323)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(156, 16)
        Me.Label17.TabIndex = 20
        Me.Label17.Text = "Border Texture Image"
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(8, 257)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(136, 16)
        Me.Label22.TabIndex = 16
        Me.Label22.Text = "Border Gradient Angle"
        '
        'BorderColor2Box
        '
        Me.BorderColor2Box.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.BorderColor2Box.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BorderColor2Box.Location = New System.Drawing.Point(245, 60)
        Me.BorderColor2Box.Name = "BorderColor2Box"
        Me.BorderColor2Box.Size = New System.Drawing.Size(16, 16)
        Me.BorderColor2Box.TabIndex = 5
        '
        'Label28
        '
        Me.Label28.Location = New System.Drawing.Point(164, 59)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(80, 16)
        Me.Label28.TabIndex = 4
        Me.Label28.Text = "Border Color2"
        '
        'BorderGradientAngleBox
        '
        Me.BorderGradientAngleBox.Location = New System.Drawing.Point(197, 256)
        Me.BorderGradientAngleBox.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.BorderGradientAngleBox.Minimum = New Decimal(New Integer() {1000, 0, 0, -2147483648})
        Me.BorderGradientAngleBox.Name = "BorderGradientAngleBox"
        Me.BorderGradientAngleBox.Size = New System.Drawing.Size(64, 20)
        Me.BorderGradientAngleBox.TabIndex = 17
        Me.ToolTip1.SetToolTip(Me.BorderGradientAngleBox, "Enter the border gradient angle to use when the border effect is a gradient")
        '
        'ImageTab
        '
        Me.ImageTab.Controls.AddRange(New System.Windows.Forms.Control() {Me.GroupBox8, Me.GroupBox7, Me.GroupBox6, Me.GroupBox5})
        Me.ImageTab.Location = New System.Drawing.Point(4, 22)
        Me.ImageTab.Name = "ImageTab"
        Me.ImageTab.Size = New System.Drawing.Size(612, 402)
        Me.ImageTab.TabIndex = 2
        Me.ImageTab.Text = "Image"
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.AddRange(New System.Windows.Forms.Control() {Me.BackgroundColorBox, Me.Label40, Me.Label38, Me.BackgroundStyleCombo})
        Me.GroupBox8.Location = New System.Drawing.Point(314, 8)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(290, 168)
        Me.GroupBox8.TabIndex = 1
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Background"
        '
        'BackgroundColorBox
        '
        Me.BackgroundColorBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.BackgroundColorBox.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BackgroundColorBox.Location = New System.Drawing.Point(136, 24)
        Me.BackgroundColorBox.Name = "BackgroundColorBox"
        Me.BackgroundColorBox.Size = New System.Drawing.Size(16, 16)
        Me.BackgroundColorBox.TabIndex = 1
        '
        'Label40
        '
        Me.Label40.Location = New System.Drawing.Point(8, 24)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(96, 16)
        Me.Label40.TabIndex = 0
        Me.Label40.Text = "Background Color"
        '
        'Label38
        '
        Me.Label38.Location = New System.Drawing.Point(8, 56)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(100, 16)
        Me.Label38.TabIndex = 2
        Me.Label38.Text = "Background Style"
        '
        'BackgroundStyleCombo
        '
        Me.BackgroundStyleCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.BackgroundStyleCombo.Items.AddRange(New Object() {"Color", "Image", "None"})
        Me.BackgroundStyleCombo.Location = New System.Drawing.Point(140, 56)
        Me.BackgroundStyleCombo.Name = "BackgroundStyleCombo"
        Me.BackgroundStyleCombo.Size = New System.Drawing.Size(121, 21)
        Me.BackgroundStyleCombo.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.BackgroundStyleCombo, "Select the background style of the image")
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.AddRange(New System.Windows.Forms.Control() {Me.ImagesDirectoryBox, Me.LocalApplicationPathBrowseBtn, Me.LocalApplicationPathBox, Me.ImagesDirectoryBrowseBtn, Me.Label33, Me.Label30})
        Me.GroupBox7.Location = New System.Drawing.Point(8, 296)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(596, 96)
        Me.GroupBox7.TabIndex = 3
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Paths"
        '
        'ImagesDirectoryBox
        '
        Me.ImagesDirectoryBox.Location = New System.Drawing.Point(316, 48)
        Me.ImagesDirectoryBox.Multiline = True
        Me.ImagesDirectoryBox.Name = "ImagesDirectoryBox"
        Me.ImagesDirectoryBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.ImagesDirectoryBox.Size = New System.Drawing.Size(254, 34)
        Me.ImagesDirectoryBox.TabIndex = 4
        Me.ImagesDirectoryBox.Text = ""
        Me.ToolTip1.SetToolTip(Me.ImagesDirectoryBox, "Enter the path of the directory used to read and write image files")
        '
        'LocalApplicationPathBrowseBtn
        '
        Me.LocalApplicationPathBrowseBtn.Location = New System.Drawing.Point(239, 24)
        Me.LocalApplicationPathBrowseBtn.Name = "LocalApplicationPathBrowseBtn"
        Me.LocalApplicationPathBrowseBtn.Size = New System.Drawing.Size(23, 20)
        Me.LocalApplicationPathBrowseBtn.TabIndex = 2
        Me.LocalApplicationPathBrowseBtn.Text = "..."
        Me.ToolTip1.SetToolTip(Me.LocalApplicationPathBrowseBtn, "Browse for a file within the local application")
        '
        'LocalApplicationPathBox
        '
        Me.LocalApplicationPathBox.Location = New System.Drawing.Point(8, 48)
        Me.LocalApplicationPathBox.Multiline = True
        Me.LocalApplicationPathBox.Name = "LocalApplicationPathBox"
        Me.LocalApplicationPathBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.LocalApplicationPathBox.Size = New System.Drawing.Size(254, 34)
        Me.LocalApplicationPathBox.TabIndex = 1
        Me.LocalApplicationPathBox.Text = ""
        Me.ToolTip1.SetToolTip(Me.LocalApplicationPathBox, "Enter the path of the current web application")
        '
        'ImagesDirectoryBrowseBtn
        '
        Me.ImagesDirectoryBrowseBtn.Location = New System.Drawing.Point(547, 24)
        Me.ImagesDirectoryBrowseBtn.Name = "ImagesDirectoryBrowseBtn"
        Me.ImagesDirectoryBrowseBtn.Size = New System.Drawing.Size(23, 20)
        Me.ImagesDirectoryBrowseBtn.TabIndex = 5
        Me.ImagesDirectoryBrowseBtn.Text = "..."
        Me.ToolTip1.SetToolTip(Me.ImagesDirectoryBrowseBtn, "Browse for a file within the directory to be used for reading and writing images")
        '
        'Label33
        '
        Me.Label33.Location = New System.Drawing.Point(316, 24)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(112, 16)
        Me.Label33.TabIndex = 3
        Me.Label33.Text = "Images Directory"
        '
        'Label30
        '
        Me.Label30.Location = New System.Drawing.Point(8, 24)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(192, 16)
        Me.Label30.TabIndex = 0
        Me.Label30.Text = "Local Application Path"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.AddRange(New System.Windows.Forms.Control() {Me.ImageFileNameBox, Me.Label39, Me.BackgroundImageBrowseBtn, Me.Label27, Me.BackgroundImageBox})
        Me.GroupBox6.Location = New System.Drawing.Point(8, 188)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(596, 96)
        Me.GroupBox6.TabIndex = 2
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Images"
        '
        'ImageFileNameBox
        '
        Me.ImageFileNameBox.Location = New System.Drawing.Point(8, 48)
        Me.ImageFileNameBox.Name = "ImageFileNameBox"
        Me.ImageFileNameBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.ImageFileNameBox.Size = New System.Drawing.Size(254, 20)
        Me.ImageFileNameBox.TabIndex = 1
        Me.ImageFileNameBox.Text = ""
        Me.ToolTip1.SetToolTip(Me.ImageFileNameBox, "Enter the name to be used for the image file")
        '
        'Label39
        '
        Me.Label39.Location = New System.Drawing.Point(316, 24)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(112, 16)
        Me.Label39.TabIndex = 3
        Me.Label39.Text = "Background Image"
        '
        'BackgroundImageBrowseBtn
        '
        Me.BackgroundImageBrowseBtn.Location = New System.Drawing.Point(547, 24)
        Me.BackgroundImageBrowseBtn.Name = "BackgroundImageBrowseBtn"
        Me.BackgroundImageBrowseBtn.Size = New System.Drawing.Size(23, 20)
        Me.BackgroundImageBrowseBtn.TabIndex = 5
        Me.BackgroundImageBrowseBtn.Text = "..."
        Me.ToolTip1.SetToolTip(Me.BackgroundImageBrowseBtn, "Browse for an  image to be used for the background image")
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(8, 24)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(112, 16)
        Me.Label27.TabIndex = 0
        Me.Label27.Text = "Image File Name"
        '
        'BackgroundImageBox
        '
        Me.BackgroundImageBox.Location = New System.Drawing.Point(316, 48)
        Me.BackgroundImageBox.Multiline = True
        Me.BackgroundImageBox.Name = "BackgroundImageBox"
        Me.BackgroundImageBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.BackgroundImageBox.Size = New System.Drawing.Size(254, 34)
        Me.BackgroundImageBox.TabIndex = 4
        Me.BackgroundImageBox.Text = ""
        Me.ToolTip1.SetToolTip(Me.BackgroundImageBox, "Enter the relative path of the image to be used for the background of the image")
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label36, Me.OverwriteCombo, Me.Label11, Me.FileOrStreamingCombo, Me.Label12, Me.ImageFileFormatCombo, Me.CreateAtDesignBox})
        Me.GroupBox5.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(290, 168)
        Me.GroupBox5.TabIndex = 0
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Shape"
        '
        'Label36
        '
        Me.Label36.Location = New System.Drawing.Point(8, 88)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(96, 16)
        Me.Label36.TabIndex = 4
        Me.Label36.Text = "Overwrite"
        '
        'OverwriteCombo
        '
        Me.OverwriteCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.OverwriteCombo.Items.AddRange(New Object() {"Always", "AtStartOfSession", "Never"})
        Me.OverwriteCombo.Location = New System.Drawing.Point(140, 88)
        Me.OverwriteCombo.Name = "OverwriteCombo"
        Me.OverwriteCombo.Size = New System.Drawing.Size(121, 21)
        Me.OverwriteCombo.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.OverwriteCombo, "Select overwriting options")
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(8, 56)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(96, 16)
        Me.Label11.TabIndex = 2
        Me.Label11.Text = "File Or Streaming"
        '
        'FileOrStreamingCombo
        '
        Me.FileOrStreamingCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FileOrStreamingCombo.Items.AddRange(New Object() {"File", "Streaming"})
        Me.FileOrStreamingCombo.Location = New System.Drawing.Point(140, 56)
        Me.FileOrStreamingCombo.Name = "FileOrStreamingCombo"
        Me.FileOrStreamingCombo.Size = New System.Drawing.Size(121, 21)
        Me.FileOrStreamingCombo.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.FileOrStreamingCombo, "Select whether to save image as a file or memory stream")
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(8, 24)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(100, 16)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "Image File Format"
        '
        'ImageFileFormatCombo
        '
        Me.ImageFileFormatCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ImageFileFormatCombo.Items.AddRange(New Object() {"Bmp", "Emf", "Exif", "Gif", "Icon", "Jpeg", "MemoryBmp", "Png", "Tiff", "Wmf"})
        Me.ImageFileFormatCombo.Location = New System.Drawing.Point(140, 24)
        Me.ImageFileFormatCombo.Name = "ImageFileFormatCombo"
        Me.ImageFileFormatCombo.Size = New System.Drawing.Size(121, 21)
        Me.ImageFileFormatCombo.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.ImageFileFormatCombo, "Select the file format (GIF, JPEG, etc.)")
        '
        'CreateAtDesignBox
        '
        Me.CreateAtDesignBox.Location = New System.Drawing.Point(8, 120)
        Me.CreateAtDesignBox.Name = "CreateAtDesignBox"
        Me.CreateAtDesignBox.Size = New System.Drawing.Size(128, 24)
        Me.CreateAtDesignBox.TabIndex = 6
        Me.CreateAtDesignBox.Text = "Create At Design"
        Me.ToolTip1.SetToolTip(Me.CreateAtDesignBox, "Check to render the image at design time")
        '
        'GraphicMenu
        '
        Me.GraphicMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.EditImageMenuItem, Me.ClearImageMenuItem})
        '
        'EditImageMenuItem
        '
        Me.EditImageMenuItem.Index = 0
        Me.EditImageMenuItem.Text = "Choose Graphic"
        '
        'ClearImageMenuItem
        '
        Me.ClearImageMenuItem.Index = 1
        Me.ClearImageMenuItem.Text = "Clear Graphic"
        '
        'HelpBtn
        '
        Me.HelpBtn.Location = New System.Drawing.Point(4, 448)
        Me.HelpBtn.Name = "HelpBtn"
        Me.HelpBtn.Size = New System.Drawing.Size(64, 23)
        Me.HelpBtn.TabIndex = 1
        Me.HelpBtn.Text = "Help"
        Me.ToolTip1.SetToolTip(Me.HelpBtn, "Display help")
        '
        'ColorAdjustmentContextMenu
        '
        Me.ColorAdjustmentContextMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.EditColorDialogMenuItem, Me.EditColorRGBHexMenuItem, Me.SetToColorTransparentMenuItem})
        '
        'EditColorDialogMenuItem
        '
        Me.EditColorDialogMenuItem.Index = 0
        Me.EditColorDialogMenuItem.Text = "Edit Color (Dialog)"
        '
        'EditColorRGBHexMenuItem
        '
        Me.EditColorRGBHexMenuItem.Index = 1
        Me.EditColorRGBHexMenuItem.Text = "Edit Color (RGB or Hex)"
        '
        'SetToColorTransparentMenuItem
        '
        Me.SetToColorTransparentMenuItem.Index = 2
        Me.SetToColorTransparentMenuItem.Text = "Set to Color.Transparent"
        '
        'ShapeEditor
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(634, 475)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.ShapeTabControl, Me.HelpBtn, Me.OKBtn, Me.CancelBtn})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximumSize = New System.Drawing.Size(640, 500)
        Me.MinimizeBox = False
        Me.Name = "ShapeEditor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Web Shape Editor"
        Me.ShapeTabControl.ResumeLayout(False)
        Me.GeneralTab.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ShapeGroup.ResumeLayout(False)
        Me.PolygonGroup.ResumeLayout(False)
        CType(Me.PolyRotationAngleBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PolyNumberOfSidesBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LineGroup.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.BorderAndFillTab.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.FillTransparency2Box, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FillTransparency1Box, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FillGradientSweepAngleBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FillGradientAngleBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.BorderThicknessBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BorderTransparency2Box, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BorderTransparency1Box, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BorderGradientSweepAngleBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BorderGradientAngleBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ImageTab.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
