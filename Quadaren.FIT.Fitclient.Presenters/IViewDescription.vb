''' <summary>
''' Marks the project screens whose form name the part descriptions admin lists.
''' </summary>
Public Interface IViewDescription
    Inherits IChildView, IViewFormProjectEditorChild
End Interface
