''' <summary>
''' Declares what a child view adds to IForm: a top-level flag, a show call, its own panel and its
''' text.
''' </summary>
Public Interface IChildView
    Inherits IForm

    Sub UpdateTopLevel(ByVal value As Boolean)
    Sub ShowChild()
    Function GetChildPanel() As Panel
    Function GetText() As String
End Interface
