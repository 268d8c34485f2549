Option Strict On
Option Explicit On 
Partial Class MilaLorDemo
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents FillColor1Combo As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents RandomDemoBtn As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents BorderWidthCombo As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents FilledCombo As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents FillEffectCombo As System.Windows.Forms.ComboBox

    '*****************************
    ' set properties of shapecontrol using its designer
    '****************************

    Friend WithEvents Shape1 As ZalveRix.GraphicalObjects.Shape
    Friend WithEvents Shape2 As ZalveRix.GraphicalObjects.Shape
    Friend WithEvents PolyNumSidesCombo As System.Windows.Forms.ComboBox
    Friend WithEvents ShapeTypeCombo As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LineAngleCombo As System.Windows.Forms.ComboBox
    Friend WithEvents ZalveRixLineCapCombo As System.Windows.Forms.ComboBox

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    'Required by the Windows Form Designer
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
         Me.components = New System.ComponentModel.Container
         Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(MilaLorDemo))
         Me.RandomDemoBtn = New System.Windows.Forms.Button
         Me.ShapeTypeCombo = New System.Windows.Forms.ComboBox
         Me.FillEffectCombo = New System.Windows.Forms.ComboBox
         Me.LineAngleCombo = New System.Windows.Forms.ComboBox
         Me.ZalveRixLineCapCombo = New System.Windows.Forms.ComboBox
         Me.Label1 = New System.Windows.Forms.Label
         Me.Label2 = New System.Windows.Forms.Label
         Me.PolyNumSidesCombo = New System.Windows.Forms.ComboBox
         Me.Shape2 = New ZalveRix.GraphicalObjects.Shape
         Me.Shape1 = New ZalveRix.GraphicalObjects.Shape
         Me.Label3 = New System.Windows.Forms.Label
         Me.Label4 = New System.Windows.Forms.Label
         Me.Label5 = New System.Windows.Forms.Label
         Me.FilledCombo = New System.Windows.Forms.ComboBox
         Me.Label6 = New System.Windows.Forms.Label
         Me.Label7 = New System.Windows.Forms.Label
         Me.Label8 = New System.Windows.Forms.Label
         Me.Label9 = New System.Windows.Forms.Label
         Me.BorderWidthCombo = New System.Windows.Forms.ComboBox
         Me.Label10 = New System.Windows.Forms.Label
         Me.FillColor1Combo = New System.Windows.Forms.ComboBox
         Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
         Me.Label11 = New System.Windows.Forms.Label
         Me.Label12 = New System.Windows.Forms.Label
         Me.SuspendLayout()
         '
         'RandomDemoBtn
         '
         Me.RandomDemoBtn.Cursor = System.Windows.Forms.Cursors.Hand
         Me.RandomDemoBtn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
         Me.RandomDemoBtn.Location = New System.Drawing.Point(88, 328)
         Me.RandomDemoBtn.Name = "RandomDemoBtn"
         Me.RandomDemoBtn.Size = New System.Drawing.Size(120, 23)
         Me.RandomDemoBtn.TabIndex = 0
         Me.RandomDemoBtn.Text = "Start Demo"
         '
         'ShapeTypeCombo
         '
         Me.ShapeTypeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
         Me.ShapeTypeCombo.Location = New System.Drawing.Point(368, 280)
         Me.ShapeTypeCombo.Name = "ShapeTypeCombo"
         Me.ShapeTypeCombo.Size = New System.Drawing.Size(136, 21)
         Me.ShapeTypeCombo.TabIndex = 1
         '
         'FillEffectCombo
         '
         Me.FillEffectCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
         Me.FillEffectCombo.Location = New System.Drawing.Point(368, 376)
         Me.FillEffectCombo.Name = "FillEffectCombo"
         Me.FillEffectCombo.Size = New System.Drawing.Size(136, 21)
         Me.FillEffectCombo.TabIndex = 5
         '
         'LineAngleCombo
         '
         Me.LineAngleCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
         Me.LineAngleCombo.Location = New System.Drawing.Point(536, 328)
         Me.LineAngleCombo.Name = "LineAngleCombo"
         Me.LineAngleCombo.Size = New System.Drawing.Size(136, 21)
         Me.LineAngleCombo.TabIndex = 4
         '
         'ZalveRixLineCapCombo
         '
         Me.ZalveRixLineCapCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
         Me.ZalveRixLineCapCombo.Location = New System.Drawing.Point(536, 376)
         Me.ZalveRixLineCapCombo.Name = "ZalveRixLineCapCombo"
         Me.ZalveRixLineCapCombo.Size = New System.Drawing.Size(136, 21)
         Me.ZalveRixLineCapCombo.TabIndex = 6
         '
         'Label1
         '
         Me.Label1.Location = New System.Drawing.Point(368, 264)
         Me.Label1.Name = "Label1"
         Me.Label1.Size = New System.Drawing.Size(136, 16)
         Me.Label1.TabIndex = 1
         Me.Label1.Text = "Shape Type"
         '
         'Label2
         '
         Me.Label2.Location = New System.Drawing.Point(368, 360)
         Me.Label2.Name = "Label2"
         Me.Label2.Size = New System.Drawing.Size(136, 16)
         Me.Label2.TabIndex = 9
         Me.Label2.Text = "Fill Effect"
         '
         'PolyNumSidesCombo
         '
         Me.PolyNumSidesCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
         Me.PolyNumSidesCombo.Location = New System.Drawing.Point(536, 424)
         Me.PolyNumSidesCombo.Name = "PolyNumSidesCombo"
         Me.PolyNumSidesCombo.Size = New System.Drawing.Size(136, 21)
         Me.PolyNumSidesCombo.TabIndex = 8
         '
         'Shape2
         '
         Me.Shape2.BackColor = System.Drawing.Color.Transparent
         Me.Shape2.BorderWidth = 2
         Me.Shape2.Filled = True
         Me.Shape2.FillEffect = ZalveRix.GraphicalObjects.Shape.BrushTypeEnum.Texture
         Me.Shape2.Location = New System.Drawing.Point(440, 80)
         Me.Shape2.Name = "Shape2"
         Me.Shape2.PolyNumberOfSides = 5
         Me.Shape2.Size = New System.Drawing.Size(168, 168)
         Me.Shape2.TabIndex = 11
         Me.Shape2.TabStop = False
         Me.Shape2.Text = "Shape2"
         '
         'Shape1
         '
         Me.Shape1.BackColor = System.Drawing.Color.Transparent
         Me.Shape1.Location = New System.Drawing.Point(40, 80)
         Me.Shape1.Name = "Shape1"
         Me.Shape1.Size = New System.Drawing.Size(216, 216)
         Me.Shape1.TabIndex = 13
         Me.Shape1.TabStop = False
         Me.Shape1.Text = "Shape1"
         '
         'Label3
         '
         Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
         Me.Label3.Location = New System.Drawing.Point(72, 16)
         Me.Label3.Name = "Label3"
         Me.Label3.Size = New System.Drawing.Size(168, 16)
         Me.Label3.TabIndex = 14
         Me.Label3.Text = "Automated Demo"
         Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
         '
         'Label4
         '
         Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
         Me.Label4.Location = New System.Drawing.Point(440, 16)
         Me.Label4.Name = "Label4"
         Me.Label4.Size = New System.Drawing.Size(168, 16)
         Me.Label4.TabIndex = 15
         Me.Label4.Text = "Try It Yourself"
         Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
         '
         'Label5
         '
         Me.Label5.Location = New System.Drawing.Point(368, 312)
         Me.Label5.Name = "Label5"
         Me.Label5.Size = New System.Drawing.Size(136, 16)
         Me.Label5.TabIndex = 18
         Me.Label5.Text = "Filled"
         '
         'FilledCombo
         '
         Me.FilledCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
         Me.FilledCombo.Location = New System.Drawing.Point(368, 328)
         Me.FilledCombo.Name = "FilledCombo"
         Me.FilledCombo.Size = New System.Drawing.Size(136, 21)
         Me.FilledCombo.TabIndex = 3
         '
         'Label6
         '
         Me.Label6.Location = New System.Drawing.Point(536, 312)
         Me.Label6.Name = "Label6"
         Me.Label6.Size = New System.Drawing.Size(136, 16)
         Me.Label6.TabIndex = 19
         Me.Label6.Text = "Line Angle"
         '
         'Label7
         '
         Me.Label7.Location = New System.Drawing.Point(536, 360)
         Me.Label7.Name = "Label7"
         Me.Label7.Size = New System.Drawing.Size(136, 16)
         Me.Label7.TabIndex = 20
         Me.Label7.Text = "ZalveRix Line Caps"
         '
         'Label8
         '
         Me.Label8.Location = New System.Drawing.Point(536, 408)
         Me.Label8.Name = "Label8"
         Me.Label8.Size = New System.Drawing.Size(152, 16)
         Me.Label8.TabIndex = 21
         Me.Label8.Text = "Polynomial Number of Sides"
         '
         'Label9
         '
         Me.Label9.Location = New System.Drawing.Point(536, 264)
         Me.Label9.Name = "Label9"
         Me.Label9.Size = New System.Drawing.Size(136, 16)
         Me.Label9.TabIndex = 23
         Me.Label9.Text = "Border Width"
         '
         'BorderWidthCombo
         '
         Me.BorderWidthCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
         Me.BorderWidthCombo.Location = New System.Drawing.Point(536, 280)
         Me.BorderWidthCombo.Name = "BorderWidthCombo"
         Me.BorderWidthCombo.Size = New System.Drawing.Size(136, 21)
         Me.BorderWidthCombo.TabIndex = 2
         '
         'Label10
         '
         Me.Label10.Location = New System.Drawing.Point(368, 408)
         Me.Label10.Name = "Label10"
         Me.Label10.Size = New System.Drawing.Size(136, 16)
         Me.Label10.TabIndex = 25
         Me.Label10.Text = "Fill Color 1"
         '
         'FillColor1Combo
         '
         Me.FillColor1Combo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
         Me.FillColor1Combo.Location = New System.Drawing.Point(368, 424)
         Me.FillColor1Combo.Name = "FillColor1Combo"
         Me.FillColor1Combo.Size = New System.Drawing.Size(136, 21)
         Me.FillColor1Combo.TabIndex = 7
         '
         'Timer1
         '
         Me.Timer1.Enabled = True
         Me.Timer1.Interval = 1000
         '
         'Label11
         '
         Me.Label11.BackColor = System.Drawing.SystemColors.Info
         Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
         Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
         Me.Label11.ForeColor = System.Drawing.SystemColors.ActiveCaption
         Me.Label11.Location = New System.Drawing.Point(12, 56)
         Me.Label11.Name = "Label11"
         Me.Label11.Size = New System.Drawing.Size(272, 128)
         Me.Label11.TabIndex = 26
         Me.Label11.Text = "This is a label behind the shape."
         Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopCenter
         '
         'Label12
         '
         Me.Label12.BackColor = System.Drawing.SystemColors.Info
         Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
         Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
         Me.Label12.ForeColor = System.Drawing.SystemColors.ActiveCaption
         Me.Label12.Location = New System.Drawing.Point(384, 56)
         Me.Label12.Name = "Label12"
         Me.Label12.Size = New System.Drawing.Size(272, 128)
         Me.Label12.TabIndex = 27
         Me.Label12.Text = "This is a label behind the shape."
         Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopCenter
         '
         'MilaLorDemo
         '
         Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
         Me.ClientSize = New System.Drawing.Size(712, 461)
         Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label10, Me.FillColor1Combo, Me.Label9, Me.BorderWidthCombo, Me.Label8, Me.Label7, Me.Label6, Me.Label5, Me.FilledCombo, Me.Label4, Me.Label3, Me.Shape1, Me.PolyNumSidesCombo, Me.Label2, Me.Label1, Me.ZalveRixLineCapCombo, Me.LineAngleCombo, Me.FillEffectCombo, Me.ShapeTypeCombo, Me.RandomDemoBtn, Me.Shape2, Me.Label11, Me.Label12})
         Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
         Me.Name = "MilaLorDemo"
         Me.Text = "Shape Demo"
         Me.ResumeLayout(False)

    End Sub

End Class
