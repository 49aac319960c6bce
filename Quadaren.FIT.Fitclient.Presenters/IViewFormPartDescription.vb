' Child view contract that holds one nested editor for a FormDescription, with create, close and
' get calls.
Imports Quadaren.FIT.Fitclient.Business.DataHolders

Public Interface IViewFormPartDescription
    Inherits IChildView

    Sub ClosePartDescriptionEditor()
    Sub CreatePartDescriptionEditor(ByVal formDescription As FormDescription)
    Function GetPartDescriptionEditor() As IViewFormPartDescriptionEditor
End Interface
