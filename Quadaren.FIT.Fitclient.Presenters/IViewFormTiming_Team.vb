''' <summary>
''' Declares view operations to refresh work packages, milestones and team members, or to clear the
''' selection.
''' </summary>
Public Interface IViewFormTiming_Team
    Inherits IChildView

    Sub UpdateWorkPackages()
    Sub UpdateMileStones()
    Sub UpdateTeamMembers()
    Sub UpdateView()
    Sub ClearSelection()

End Interface
