''' <summary>
''' Declares a project editor screen with sub-editors for work packages, milestones and team
''' members. Each sub-editor has a Create method, a Get method that returns its view interface, and
''' a Close method. CreateMilestoneEditor also needs the owning workPackageId.
''' </summary>
Public Interface IViewProjectScreen4
    Inherits IChildView, IViewFormProjectEditorChild

    Sub CloseWorkPackageEditor()
    Sub CreateWorkPackageEditor(ByVal workPackage As Business.DataHolders.WorkPackage)
    Function GetWorkPackageEditor() As IViewFormWorkPackageEditor
    Sub CloseMilestoneEditor()
    Sub CreateMilestoneEditor(ByVal workPackageId As Integer, ByVal milestone As Business.DataHolders.Milestone)
    Function GetMilestoneEditor() As IViewFormMilestoneEditor
    Sub CloseTeamMemberEditor()
    Sub CreateTeamMemberEditor(ByVal teamMember As Business.DataHolders.TeamMember)
    Function GetTeamMemberEditor() As IViewFormTeamMemberEditor
End Interface
