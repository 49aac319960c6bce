''' <summary>
''' Child view contract whose calls set a current-page label and a description text, and switch the
''' save and cancel buttons together with one flag.
''' </summary>
Public Interface IViewFormProjectEditor
    Inherits IChildView

    Sub UpdateLabelCurrentPage(ByVal value As String)
    Sub UpdateTextboxDescription(ByVal description As String)
    Sub EnableToolStripButtonsSaveAndCancel(ByVal value As Boolean)
End Interface
