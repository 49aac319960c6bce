''' <summary>
''' Project editor child view whose UpdateView takes no argument, unlike the other screens.
''' </summary>
Public Interface IViewProjectScreen6
    Inherits IChildView, IViewFormProjectEditorChild

    Sub UpdateView()
End Interface
