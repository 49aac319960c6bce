' Child view contract that holds one nested editor for a Role, with create, close and get calls.
Imports Quadaren.FIT.Fitclient.Business.DataHolders

Public Interface IViewFormRole
    Inherits IChildView

    Sub CloseRoleEditor()
    Sub CreateRoleEditor(ByVal role As Role)
    Function GetRoleEditor() As IViewFormRoleEditor
End Interface
