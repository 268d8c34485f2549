Partial Friend Class ShapeEditor
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents BorderGradientAngleBox As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents BorderGradientSweepAngleBox As System.Windows.Forms.NumericUpDown
    Friend WithEvents CreateAtDesignBox As System.Windows.Forms.CheckBox
    Friend WithEvents BorderHatchStyleCombo As System.Windows.Forms.ComboBox
    Friend WithEvents ImageTab As System.Windows.Forms.TabPage
    Friend WithEvents FillColor1Box As System.Windows.Forms.Label
    Friend WithEvents FillTextureImageBox As System.Windows.Forms.TextBox
    Friend WithEvents FillTextureImageBrowseBtn As System.Windows.Forms.Button
    Friend WithEvents FillGradientSweepAngleBox As System.Windows.Forms.NumericUpDown
    Friend WithEvents BorderTextureImageBox As System.Windows.Forms.TextBox
    Friend WithEvents FillColor2Box As System.Windows.Forms.Label
    Friend WithEvents FillHatchStyleCombo As System.Windows.Forms.ComboBox
    Friend WithEvents FillGradientAngleBox As System.Windows.Forms.NumericUpDown
    Friend WithEvents BorderTextureImageBrowseBtn As System.Windows.Forms.Button
    Friend WithEvents BorderAndFillTab As System.Windows.Forms.TabPage

    Private components As System.ComponentModel.IContainer

    Public Sub New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
