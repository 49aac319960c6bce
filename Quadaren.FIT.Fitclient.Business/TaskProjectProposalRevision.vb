''' <summary>
''' The revision open in the project editor. Add selects a copy of it, the Update members change
''' the copy, Cancel goes back to the revision as it was added, ClearSelection drops it. Work
''' packages, milestones and team members new in the editor get an id above those of their list,
''' so the screens can find them again before the revision is saved.
''' </summary>
Public Class TaskProjectProposalRevision

    ''' <summary>
    ''' One shared instance, so the revision selected in the editor is the same one TaskDiff reaches
    ''' through GetSelection.
    ''' </summary>
    Public Shared ReadOnly Instance As New TaskProjectProposalRevision

    ''' <summary>
    ''' The revision exactly as passed to Add; Cancel clones it afresh, so edits to the selection
    ''' never reach it.
    ''' </summary>
    Private m_Original As ProjectProposalRevision
    ''' <summary>
    ''' The working copy the Update members write to; they, the checks and the list members
    ''' dereference it, so Add must run first and not be followed by ClearSelection.
    ''' </summary>
    Private m_Selection As ProjectProposalRevision

    Private Sub New()
    End Sub

#Region "Store"
    ''' <summary>
    ''' Revisions read with a properties list may carry only those properties, so check which are
    ''' filled before editing one; the whole list is read in one session.
    ''' </summary>
    Public Function GetAllRevisionsForProjectPrososalNameId(ByVal projectProposalNameId As Integer, ByVal properties As IList(Of String)) As IList(Of ProjectProposalRevision)
        Return Repository.Read(Function(session) Repository.DaoFactory.ProjectProposalRevisionDao.GetAllRevisionsByProjectPrososalNameId(session, projectProposalNameId, properties))
    End Function

    Public Function GetProjectProposalRevisionById(ByVal id As Integer) As ProjectProposalRevision
        ' Nothing when no revision has this id; TaskDiff uses it to load the previous revision.
        Return Repository.Read(Function(session) Repository.First(Repository.DaoFactory.ProjectProposalRevisionDao.GetProjectProposalRevisionById(session, id)))
    End Function
#End Region

#Region "Selection"
    Public Sub Add(ByVal revision As ProjectProposalRevision)
        ' Keeps the caller's own instance as the original and edits a clone, so the object the
        ' caller holds is not changed by the Update members.
        m_Original = revision
        m_Selection = revision.DeepClone()
    End Sub

    Public Function GetSelection() As ProjectProposalRevision
        Return m_Selection
    End Function

    Public Function GetCurrentProjectProposalRevision() As ProjectProposalRevision
        Return m_Selection
    End Function

    Public Sub Cancel()
        ' Clones again instead of assigning m_Original, so a later Cancel still finds the
        ' untouched original; all edits since Add are lost.
        m_Selection = m_Original.DeepClone()
    End Sub

    Public Sub ClearSelection()
        m_Original = Nothing
        m_Selection = Nothing
    End Sub

    ''' <summary>
    ''' The creator edits the revision until it goes to review or is released or rejected.
    ''' </summary>
    Public Function IsEditable() As Boolean
        ' True only when the signed-in user is the creator and the status is neither under review
        ' nor read-only; a creator whose revision is under review gets False, and so does any
        ' other user whatever the status.
        Return TaskInformation.Instance.IsCreator(m_Selection.Creator) _
            AndAlso Not TaskRevisionStatus.Instance.IsReviewing(m_Selection) _
            AndAlso Not TaskRevisionStatus.Instance.IsReadOnly(m_Selection)
    End Function

    Public Function IsReviewed() As Boolean
        ' True while the selection is under review, whoever the user is; unlike IsEditable it
        ' ignores the creator.
        Return TaskRevisionStatus.Instance.IsReviewing(m_Selection)
    End Function

    Public Function AreRequiredFieldsFilledIn() As Boolean
        ' True exactly when GetRequiredFieldNames finds nothing missing, so it shares that
        ' method's need for Project, Auditor and RevisionInformation to be set.
        Return GetRequiredFieldNames().Count = 0
    End Function

    ''' <summary>
    ''' The fields a revision cannot be stored without that are still empty.
    ''' </summary>
    Public Function GetRequiredFieldNames() As IList(Of String)
        ' Example: a selection with a project name, SubCategory Nothing, an empty auditor id and a
        ' named status gives the list SubCategory, Auditor, in the order the checks run.
        Dim names As IList(Of String) = New List(Of String)
        If String.IsNullOrEmpty(m_Selection.Project.Name) Then
            names.Add("Project name")
        End If
        ' Nothing or Id -1 counts as no subcategory chosen; UpdateCategory leaves a new
        ' SubCategory holding only the category until UpdateSubCategory replaces it.
        If m_Selection.SubCategory Is Nothing OrElse m_Selection.SubCategory.Id = -1 Then
            names.Add("SubCategory")
        End If
        If String.IsNullOrEmpty(m_Selection.Auditor.EmployeeId) Then
            names.Add("Auditor")
        End If
        ' Checks the status's Name, so a status object without a name still counts as missing;
        ' RevisionStatus itself must not be Nothing here.
        If m_Selection.RevisionInformation.RevisionStatus.Name Is Nothing Then
            names.Add("Status")
        End If
        Return names
    End Function
#End Region

#Region "Update"
    Public Sub UpdateProjectName(ByVal name As String)
        m_Selection.Project.Name = name
    End Sub

    Public Sub UpdateDescription(ByVal description As String)
        m_Selection.ProjectDescription = description
    End Sub

    ''' <summary>
    ''' Keeps the category until a subcategory of it is chosen.
    ''' </summary>
    Public Sub UpdateCategory(ByVal category As Category)
        ' A fresh SubCategory holds the category, so the subcategory chosen earlier is dropped
        ' whenever the category changes.
        m_Selection.SubCategory = New SubCategory
        m_Selection.SubCategory.Category = category
    End Sub

    ''' <summary>
    ''' Moves the category kept by UpdateCategory onto the chosen subcategory, overwriting the
    ''' Category it came with; the passed instance itself is changed, not a copy.
    ''' </summary>
    Public Sub UpdateSubCategory(ByVal subCategory As SubCategory)
        If m_Selection.SubCategory IsNot Nothing Then
            subCategory.Category = m_Selection.SubCategory.Category
        End If
        m_Selection.SubCategory = subCategory
    End Sub

    Public Sub UpdateCreator(ByVal creatorId As String)
        ' The name comes from the store through TaskEmployee; an unknown or Nothing id leaves the
        ' name Nothing.
        m_Selection.Creator.EmployeeId = creatorId
        m_Selection.Creator.EmployeeName = GetEmployeeName(creatorId)
    End Sub

    Public Sub UpdateAuditor(ByVal employeeId As String)
        ' Same lookup as UpdateCreator; GetRequiredFieldNames checks only the id, so an auditor
        ' unknown to the store still passes that check.
        m_Selection.Auditor.EmployeeId = employeeId
        m_Selection.Auditor.EmployeeName = GetEmployeeName(employeeId)
    End Sub

    Public Sub UpdateSponsor(ByVal sponsorId As String, ByVal sponsorName As String)
        ' Unlike creator and auditor, sponsor, pusher and coordinator keep the name the caller
        ' passes, with no lookup.
        m_Selection.SponsorId = sponsorId
        m_Selection.SponsorName = sponsorName
    End Sub

    Public Sub UpdatePusher(ByVal pusherId As String, ByVal pusherName As String)
        m_Selection.PusherId = pusherId
        m_Selection.PusherName = pusherName
    End Sub

    Public Sub UpdateCoordinator(ByVal coordinatorId As String, ByVal coordinatorName As String)
        m_Selection.CoordinatorId = coordinatorId
        m_Selection.CoordinatorName = coordinatorName
    End Sub

    Public Sub UpdateBudget(ByVal budget As String)
        m_Selection.Budget = budget
    End Sub

    Public Sub UpdateRevisionStatus(ByVal status As RevisionStatus)
        ' A status whose Name is Nothing still counts as missing in GetRequiredFieldNames.
        m_Selection.RevisionInformation.RevisionStatus = status
    End Sub

    Public Sub UpdateRevisionLastModified(ByVal lastModified As Date)
        m_Selection.RevisionInformation.DateModified = lastModified
    End Sub

    Public Sub UpdateRevisedBy(ByVal revisedBy As String)
        m_Selection.RevisionInformation.RevisedBy = revisedBy
    End Sub

    Public Sub UpdateAuditorDescription(ByVal auditorDescription As String)
        ' Writes RevisionInformation.Description; the project's own description is set by
        ' UpdateDescription instead.
        m_Selection.RevisionInformation.Description = auditorDescription
    End Sub

    ''' <summary>
    ''' From here on, each Update member sets one text field of the selection, with no check.
    ''' </summary>
    Public Sub UpdateWhy(ByVal value As String)
        m_Selection.Why = value
    End Sub

    Public Sub UpdateInclude(ByVal value As String)
        m_Selection.Include = value
    End Sub

    Public Sub UpdateExclude(ByVal value As String)
        m_Selection.Exclude = value
    End Sub

    Public Sub UpdateAsIs(ByVal value As String)
        m_Selection.AsIs = value
    End Sub

    Public Sub UpdateToBe(ByVal value As String)
        m_Selection.ToBe = value
    End Sub

    Public Sub UpdateObjectifs(ByVal value As String)
        m_Selection.Objectifs = value
    End Sub

    Public Sub UpdateCost(ByVal value As String)
        m_Selection.Cost = value
    End Sub

    Public Sub UpdateBenefits(ByVal value As String)
        m_Selection.Benefits = value
    End Sub

    Public Sub UpdateAlignation(ByVal value As String)
        m_Selection.Alignation = value
    End Sub

    Public Sub UpdatePreconditions(ByVal value As String)
        m_Selection.Preconditions = value
    End Sub

    Public Sub UpdateConstraints(ByVal value As String)
        m_Selection.Constraints = value
    End Sub

    Public Sub UpdateDependencies(ByVal value As String)
        m_Selection.Dependencies = value
    End Sub

    Public Sub UpdateRisk(ByVal value As String)
        m_Selection.Risk = value
    End Sub

    Public Sub UpdateSupport(ByVal value As String)
        m_Selection.Support = value
    End Sub
#End Region

#Region "Work packages, milestones and team members"
    Public Function GetWorkPackageById(ByVal id As Integer) As WorkPackage
        ' Nothing when no work package in the selection has this id.
        Return FindById(m_Selection.WorkPackages, id)
    End Function

    Public Sub AddOrUpdateWorkPackage(ByVal workPackage As WorkPackage)
        ' Replaces the work package with the same id, or appends it under the next free id; the
        ' passed instance itself goes into the list and may get its Id changed.
        AddOrReplace(m_Selection.WorkPackages, workPackage)
    End Sub

    Public Sub RemoveWorkPackage(ByVal id As Integer)
        ' Finds the instance by id first, because Remove matches items by instance rather than by
        ' id.
        m_Selection.WorkPackages.Remove(GetWorkPackageById(id))
    End Sub

    Public Function GetMilestonesForWorkPackage(ByVal workPackageId As Integer) As IList(Of Milestone)
        ' Throws NullReferenceException when no work package has this id, and so do the milestone
        ' members below that go through it.
        Return GetWorkPackageById(workPackageId).Milestones
    End Function

    Public Function GetMilestoneById(ByVal workPackageId As Integer, ByVal id As Integer) As Milestone
        Return FindById(GetMilestonesForWorkPackage(workPackageId), id)
    End Function

    Public Sub AddOrUpdateMilestone(ByVal workPackageId As Integer, ByVal milestone As Milestone)
        ' Numbers milestones within their own work package, so two work packages can each hold a
        ' milestone with Id 1.
        AddOrReplace(GetMilestonesForWorkPackage(workPackageId), milestone)
    End Sub

    Public Sub RemoveMilestone(ByVal workPackageId As Integer, ByVal id As Integer)
        GetMilestonesForWorkPackage(workPackageId).Remove(GetMilestoneById(workPackageId, id))
    End Sub

    Public Function GetAllTeamMembers() As IList(Of TeamMember)
        Return m_Selection.TeamMembers
    End Function

    Public Function GetTeamMemberById(ByVal id As Integer) As TeamMember
        Return FindById(m_Selection.TeamMembers, id)
    End Function

    Public Sub AddOrUpdateTeamMember(ByVal teamMember As TeamMember)
        AddOrReplace(m_Selection.TeamMembers, teamMember)
    End Sub

    Public Sub RemoveTeamMember(ByVal id As Integer)
        m_Selection.TeamMembers.Remove(GetTeamMemberById(id))
    End Sub
#End Region

#Region "Private"
    Private Shared Function GetEmployeeName(ByVal employeeId As String) As String
        ' GetEmployee returns Nothing for a Nothing id without reading the store.
        Dim employee As Employee = TaskEmployee.Instance.GetEmployee(employeeId)
        If employee Is Nothing Then
            Return Nothing
        End If
        ' ToString gives the employee's Name, the text the screens show.
        Return employee.ToString()
    End Function

    ''' <summary>
    ''' Linear search returning the first match, or Nothing, the default of T, when no item has the
    ''' id.
    ''' </summary>
    Private Shared Function FindById(Of T As IIdentifier)(ByVal items As IList(Of T), ByVal id As Integer) As T
        For Each item As T In items
            If item.Id = id Then
                Return item
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Replaces the item with the same id, or adds the item under the next free id.
    ''' </summary>
    Private Shared Sub AddOrReplace(Of T As IIdentifier)(ByVal items As IList(Of T), ByVal item As T)
        ' Starting from 0 gives the first item of an empty list Id 1, and ids of -1 never lower
        ' the result.
        Dim highestId As Integer = 0
        For index As Integer = 0 To items.Count - 1
            ' A match returns at once, before highestId has seen the rest of the list; a replaced
            ' item keeps its id, so no new id is needed.
            If items(index).Id = item.Id Then
                items(index) = item
                Return
            End If
            highestId = Math.Max(highestId, items(index).Id)
        Next
        ' Example: ids 1, 4 and 2 with a new item of Id -1 give highestId 4, so the item is added
        ' as 5; had an item of Id -1 been in the list, it would have been replaced instead.
        item.Id = highestId + 1
        items.Add(item)
    End Sub
#End Region

End Class
