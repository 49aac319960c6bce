''' <summary>
''' Standalone contract that inherits neither IForm nor IChildView and only reports a name.
''' </summary>
Public Interface IViewFormProjectEditorChild

    Function GetName() As String
End Interface
