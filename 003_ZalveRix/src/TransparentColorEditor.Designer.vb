Partial Friend Class TransparentColorEditor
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents CancelBtn As System.Windows.Forms.Button
    Friend WithEvents OKBtn As System.Windows.Forms.Button
    Friend WithEvents colorHexBox As System.Windows.Forms.TextBox
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents HexLabel As System.Windows.Forms.Label
    Friend WithEvents blueBox As System.Windows.Forms.NumericUpDown
    Friend WithEvents HelpBtn As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents greenBox As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents redBox As System.Windows.Forms.NumericUpDown
    Friend WithEvents RGBGroup As System.Windows.Forms.GroupBox
    Friend WithEvents colorLabel As System.Windows.Forms.Label
    Friend WithEvents descriptionBox As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.colorLabel = New System.Windows.Forms.Label
        Me.descriptionBox = New System.Windows.Forms.Label
        Me.HelpBtn = New System.Windows.Forms.Button
        Me.OKBtn = New System.Windows.Forms.Button
        Me.CancelBtn = New System.Windows.Forms.Button
        Me.RGBGroup = New System.Windows.Forms.GroupBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.blueBox = New System.Windows.Forms.NumericUpDown
        Me.Label2 = New System.Windows.Forms.Label
        Me.greenBox = New System.Windows.Forms.NumericUpDown
        Me.Label1 = New System.Windows.Forms.Label
        Me.redBox = New System.Windows.Forms.NumericUpDown
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider
        Me.colorHexBox = New System.Windows.Forms.TextBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.HexLabel = New System.Windows.Forms.Label
        Me.RGBGroup.SuspendLayout()
        CType(Me.blueBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.greenBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.redBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'colorLabel
        '
        Me.colorLabel.BackColor = System.Drawing.Color.Transparent
        Me.colorLabel.Location = New System.Drawing.Point(288, 56)
        Me.colorLabel.Name = "colorLabel"
        Me.colorLabel.Size = New System.Drawing.Size(92, 92)
        Me.colorLabel.TabIndex = 0
        '
        'descriptionBox
        '
        Me.descriptionBox.Location = New System.Drawing.Point(4, 12)
        Me.descriptionBox.Name = "descriptionBox"
        Me.descriptionBox.Size = New System.Drawing.Size(376, 28)
        Me.descriptionBox.TabIndex = 18
        Me.descriptionBox.Text = "Please enter either the hexidecimal (#) color or the individual RGB values."
        '
        'HelpBtn
        '
        Me.HelpBtn.Location = New System.Drawing.Point(4, 192)
        Me.HelpBtn.Name = "HelpBtn"
        Me.HelpBtn.Size = New System.Drawing.Size(64, 23)
        Me.HelpBtn.TabIndex = 3
        Me.HelpBtn.Text = "Help"
        Me.ToolTip1.SetToolTip(Me.HelpBtn, "Display Help")
        '
        'OKBtn
        '
        Me.OKBtn.Location = New System.Drawing.Point(244, 192)
        Me.OKBtn.Name = "OKBtn"
        Me.OKBtn.Size = New System.Drawing.Size(64, 23)
        Me.OKBtn.TabIndex = 4
        Me.OKBtn.Text = "OK"
        '
        'CancelBtn
        '
        Me.CancelBtn.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelBtn.Location = New System.Drawing.Point(316, 192)
        Me.CancelBtn.Name = "CancelBtn"
        Me.CancelBtn.Size = New System.Drawing.Size(64, 23)
        Me.CancelBtn.TabIndex = 5
        Me.CancelBtn.Text = "Cancel"
        '
        'RGBGroup
        '
        Me.RGBGroup.Controls.Add(Me.Label3)
        Me.RGBGroup.Controls.Add(Me.blueBox)
        Me.RGBGroup.Controls.Add(Me.Label2)
        Me.RGBGroup.Controls.Add(Me.greenBox)
        Me.RGBGroup.Controls.Add(Me.Label1)
        Me.RGBGroup.Controls.Add(Me.redBox)
        Me.RGBGroup.Location = New System.Drawing.Point(128, 56)
        Me.RGBGroup.Name = "RGBGroup"
        Me.RGBGroup.Size = New System.Drawing.Size(148, 116)
        Me.RGBGroup.TabIndex = 1
        Me.RGBGroup.TabStop = False
        Me.RGBGroup.Text = "RGB"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(12, 80)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(44, 23)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Blue"
        '
        'blueBox
        '
        Me.blueBox.Location = New System.Drawing.Point(60, 80)
        Me.blueBox.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.blueBox.Name = "blueBox"
        Me.blueBox.Size = New System.Drawing.Size(64, 20)
        Me.blueBox.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.blueBox, "The desired Blue value (0 - 255)")
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 52)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(44, 23)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Green"
        '
        'greenBox
        '
        Me.greenBox.Location = New System.Drawing.Point(60, 52)
        Me.greenBox.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.greenBox.Name = "greenBox"
        Me.greenBox.Size = New System.Drawing.Size(64, 20)
        Me.greenBox.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.greenBox, "The desired Green value (0 - 255)")
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(44, 23)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Red"
        '
        'redBox
        '
        Me.redBox.Location = New System.Drawing.Point(60, 24)
        Me.redBox.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.redBox.Name = "redBox"
        Me.redBox.Size = New System.Drawing.Size(64, 20)
        Me.redBox.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.redBox, "The desired Red value (0 - 255)")
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        Me.ErrorProvider1.DataMember = ""
        '
        'colorHexBox
        '
        Me.colorHexBox.Location = New System.Drawing.Point(32, 24)
        Me.colorHexBox.Name = "colorHexBox"
        Me.colorHexBox.Size = New System.Drawing.Size(64, 20)
        Me.colorHexBox.TabIndex = 0
        Me.colorHexBox.Text = ""
        Me.ToolTip1.SetToolTip(Me.colorHexBox, "The desired color in hexidecimal (000000 - FFFFFF) format")
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.colorHexBox)
        Me.GroupBox1.Controls.Add(Me.HexLabel)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 56)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(120, 116)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Hex (#)"
        '
        'HexLabel
        '
        Me.HexLabel.Location = New System.Drawing.Point(12, 24)
        Me.HexLabel.Name = "HexLabel"
        Me.HexLabel.Size = New System.Drawing.Size(20, 23)
        Me.HexLabel.TabIndex = 1
        Me.HexLabel.Text = "#"
        '
        'TransparentColorEditor
        '
        Me.AcceptButton = Me.OKBtn
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.CancelBtn
        Me.ClientSize = New System.Drawing.Size(384, 225)
        Me.Controls.Add(Me.RGBGroup)
        Me.Controls.Add(Me.descriptionBox)
        Me.Controls.Add(Me.HelpBtn)
        Me.Controls.Add(Me.OKBtn)
        Me.Controls.Add(Me.CancelBtn)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.colorLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Name = "TransparentColorEditor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Color Editor"
        Me.RGBGroup.ResumeLayout(False)
        CType(Me.blueBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.greenBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.redBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
