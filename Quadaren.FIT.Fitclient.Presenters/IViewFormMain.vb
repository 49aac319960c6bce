' Top-level form contract that inherits IForm rather than IChildView and owns four child screens
' through create, close and get calls, along with calls for its text, version and refresh.
' CreateProjectEditor is the only create call that takes data, a ProjectProposalRevision.
Imports Quadaren.FIT.Fitclient.Business.DataHolders

Public Interface IViewFormMain
    Inherits IForm

    Sub SetApplicationVersion(ByVal version As String)
    Sub RefreshForm()
    Sub UpdateText(ByVal value As String)


    Sub CloseProjectEditor()
    Sub CreateProjectEditor(ByVal project As ProjectProposalRevision)
    Function GetProjectEditor() As IViewFormProjectEditor

    Sub CloseCategories()
    Sub CreateCategories()
    Function GetCategories() As IViewFormCategory

    Sub ClosePartDescription()
    Sub CreatePartDescription()
    Function GetPartDescription() As IViewFormPartDescription

    Sub CloseRole()
    Sub CreateRole()
    Function GetRole() As IViewFormRole
End Interface
