Namespace GraphicalObjects
    Partial Class Shape
        Inherits System.Windows.Forms.Control

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
            MyBase.Dispose(disposing)

            ' Demo version code: frees the license, if it exists
            If myLicense IsNot Nothing Then
                myLicense.Dispose()
                myLicense = Nothing
            End If
            ' End demo version code

        End Sub

        ' Required by the Windows Form Designer
        Private components As System.ComponentModel.IContainer

        ' NOTE: The following procedure is required by the Windows Form Designer
        ' It can be modified using the Windows Form Designer.  
        ' Do not modify it using the code editor.
        <System.Diagnostics.DebuggerStepThrough()> _
        Private Sub InitializeComponent()
            Me.Size = New System.Drawing.Size(75, 75)
            Me.TabStop = False

        End Sub

    End Class

End Namespace
