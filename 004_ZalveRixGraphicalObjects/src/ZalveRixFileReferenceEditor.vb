''' <summary>
''' A modal UITypeEditor that opens FileReferenceEditor for the property being edited. The dialog is
''' labelled with that property's name and says references are relative to the ImagesDirectory. The
''' current value goes in as text and is returned changed only when the dialog ends with OK. The
''' dialog is shown through the grid's IWindowsFormsEditorService and disposed afterwards.
''' </summary>
Class ZalveRixFileReferenceEditor
    Inherits System.Drawing.Design.UITypeEditor

    Public Overloads Overrides Function EditValue(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal provider As System.IServiceProvider, ByVal value As Object) As Object

        Dim freDlg As New FileReferenceEditor(context.PropertyDescriptor.Name, "the ImagesDirectory")
        Dim editorService As System.Windows.Forms.Design.IWindowsFormsEditorService = DirectCast(provider.GetService(GetType(System.Windows.Forms.Design.IWindowsFormsEditorService)), System.Windows.Forms.Design.IWindowsFormsEditorService)
        freDlg.FileReference = CStr(value)

        If editorService.ShowDialog(freDlg) = DialogResult.OK Then
            value = freDlg.FileReference
        End If
        freDlg.Dispose()

        Return value
    End Function

    Public Overloads Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
        Return System.Drawing.Design.UITypeEditorEditStyle.Modal
    End Function

End Class
