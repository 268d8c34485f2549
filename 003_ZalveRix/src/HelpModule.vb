''' <summary>
''' Keeps the single help viewer and the location and size reused by each later help topic.
''' </summary>
Friend Module HelpModule

    ' Keeps track of the HelpViewer control instance
    Private c_helpViewer As HelpViewer

    ' Default location for the HelpViewer control
    Friend c_helpLoc As Point

    ' Default size for the HelpViewer control
    Friend c_helpSize As Size

    ''' <summary>
    ''' Only one help viewer exists at a time: any open one is closed before the new topic loads.
    ''' formId owns the new viewer, so it stays above that form and closes with it.
    ''' </summary>
    Friend Sub ShowHelp(ByVal topicName As String, _
        ByRef formId As Form, _
        Optional ByVal useDefaultLoc As Boolean = False)
        If Not IsNothing(c_helpViewer) Then
            ' Close the current help page, if one exists
            c_helpViewer.Close()

            ' Clean up
            c_helpViewer = Nothing
        End If
        ' Set the current help file to load
        c_helpViewer = New HelpViewer(topicName)
        ' Set the form to be the current parent form
        formId.AddOwnedForm(c_helpViewer)
        ' If this is the first time help has been loaded during this
        ' invocation of the application, center the help viewer;
        ' otherwise use the stored size and location
        If c_helpLoc.Equals(New Point(-1, -1)) OrElse _
            c_helpSize.Equals(New Size(0, 0)) Then
            ' Centring is used while the location is (-1, -1) or the size is zero.
            c_helpViewer.CenterForm(formId, useDefaultLoc)
        Else
            c_helpViewer.Size = c_helpSize
            c_helpViewer.Location = c_helpLoc
        End If
        ' Show help
        c_helpViewer.Show()
    End Sub
End Module
