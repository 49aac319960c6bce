''' <summary>
''' Proposals and their revisions, through the presenters of the overview, the project editor and
''' its screens, down to PostgreSQL.
''' </summary>
Public Class ProposalTests

    ''' <summary>
    ''' The fields are initialised for each test instance. Every presenter in a test writes to
    ''' m_View, so Lists, Texts and SaveAndCancelEnabled hold the last values written.
    ''' </summary>
    Private ReadOnly m_View As New RecordingView
    Private ReadOnly m_Overview As New PresenterFormOverview(m_View)

    Public Sub New()
        ' The seeded category, sub-category and role take id 1 after the reset, and NewProposal
        ' passes Id 1 for them.
        TestStore.Reset()
        TestStore.Execute("INSERT INTO category (description) VALUES ('IT'); INSERT INTO sub_category (description, category_id) VALUES ('Laptops', 1);" &
                          "INSERT INTO role (name) VALUES ('Developer')")
    End Sub

    ''' <summary>
    ''' A new proposal as the editor starts it, filled in on screen 1.
    ''' </summary>
    Private Function NewProposal(ByVal name As String) As PresenterFormProjectEditor
        Dim editor As New PresenterFormProjectEditor(m_View)
        ' The editor starts from an empty revision, and CreateNewProject sets TestStore.ANN as
        ' creator. Tests then read the result through the shared
        ' TaskProjectProposalRevision.Instance: Draft status and today's date.
        editor.SetSelection(New ProjectProposalRevision)
        editor.CreateNewProject(TestStore.ANN)
        ' The screen presenter is not linked to the editor object. Its updates still reach the
        ' revision the editor saves, since both work on the shared task's selection.
        Dim screen1 As New PresenterFormProjectScreen1(m_View, False)
        screen1.UpdateProjectName(name)
        screen1.UpdateCategory(New Category With {.Id = 1, .Description = "IT"})
        screen1.UpdateSubCategory(New SubCategory With {.Id = 1, .Description = "Laptops"})
        screen1.UpdateAuditor(TestStore.BOB)
        Return editor
    End Function

    Private Function RevisionRows(ByVal projectNameId As Integer) As List(Of String)
        m_Overview.RequestAllRevisionsForProject(projectNameId)
        ' Each row is the revision number, status and sub-item 3 joined by spaces. Sub-item 3
        ' holds the auditor's text, so a revision without one ends in a space, as in "1.0.0 Draft
        ' ".
        Return m_View.Lists("Revision").ConvertAll(Function(item) item.Text & " " & item.SubItems(1).Text & " " & item.SubItems(3).Text)
    End Function

    <Fact>
    Public Sub ANewProposalIsStoredWithItsFirstRevisionAndListed()
        Dim editor As PresenterFormProjectEditor = NewProposal("Intranet")
        Dim selection As ProjectProposalRevision = TaskProjectProposalRevision.Instance.GetSelection()
        Assert.Equal("Ann Creator", selection.Creator.ToString())
        Assert.Equal("Draft", selection.RevisionInformation.RevisionStatus.Name)
        ' Only the date part is compared, since DateModified also carries a time.
        Assert.Equal(Date.Today, selection.RevisionInformation.DateModified.Date)

        editor.Save()

        m_Overview.RequestAllProjectNames()
        Assert.Equal({"Intranet"}, m_View.Texts("Name"))
        Dim projectNameId As Integer = CInt(m_View.Item("Name", "Intranet").Tag)
        Assert.Equal({"1.0.0 Draft "}, RevisionRows(projectNameId))
        Assert.Equal(Date.Today.ToShortDateString(), m_View.Lists("Revision")(0).SubItems(2).Text)
        ' After the save, the selection's Id is the stored revision's id, the same one the
        ' overview puts in the row's Tag.
        Assert.Equal(CInt(m_View.Lists("Revision")(0).Tag), TaskProjectProposalRevision.Instance.GetSelection().Id)
        ' SaveAndCancelEnabled is nullable, and Value throws if the editor never set it.
        Assert.True(m_View.SaveAndCancelEnabled.Value)
    End Sub

    <Fact>
    Public Sub SavingAgainMakesTheNextSubRevisionFromWhichChangesCanBeTraced()
        Dim editor As PresenterFormProjectEditor = NewProposal("Intranet")
        editor.Save()
        Dim first As ProjectProposalRevision = TaskProjectProposalRevision.Instance.GetSelection()
        Dim screen2 As New PresenterFormProjectScreen2(m_View)
        screen2.UpdateWhy("Paper is slow")
        ' A second save after a change makes a new revision. It bumps the last part, 1.0.0 to
        ' 1.0.1, and points PreviousRevisionId at the first.
        editor.Save()

        Dim second As ProjectProposalRevision = TaskProjectProposalRevision.Instance.GetSelection()
        Assert.Equal("1.0.1", second.RevisionInformation.RevisionNumber)
        Assert.Equal(first.Id, second.PreviousRevisionId.Value)
        Assert.True(second.IsCurrentRevision)
        ' The first revision is loaded again by id: it is no longer current and keeps Why as
        ' Nothing, so the change lives only in the new row.
        Dim stored As ProjectProposalRevision = TaskProjectProposalRevision.Instance.GetProjectProposalRevisionById(first.Id)
        Assert.False(stored.IsCurrentRevision)
        Assert.Null(stored.Why)
        Assert.Equal(2, RevisionRows(second.Project.Id).Count)
    End Sub

    <Fact>
    Public Sub ANewRevisionFromTheOverviewRaisesTheMinorAndAfterReleaseTheMajorRevision()
        Dim editor As PresenterFormProjectEditor = NewProposal("Intranet")
        editor.Save()
        Dim projectNameId As Integer = TaskProjectProposalRevision.Instance.GetSelection().Project.Id
        m_Overview.SelectedProjectNameId = projectNameId

        ' A new revision from the overview raises the middle part: 1.0.0 gives 1.1.0, and both
        ' stay listed.
        m_Overview.CreateNewRevision()
        Assert.Equal({"1.0.0 Draft ", "1.1.0 Draft "}, RevisionRows(projectNameId).OrderBy(Function(row) row))

        Dim auditor As New PresenterFormProjectScreenAuditor(m_View)
        ' The newest revision, found as the highest Tag id, is loaded and added to the shared
        ' task. The auditor presenter and the editor's save then work on 1.1.0.
        TaskProjectProposalRevision.Instance.Add(TaskProjectProposalRevision.Instance.GetProjectProposalRevisionById(m_View.Lists("Revision").Max(Function(item) CInt(item.Tag))))
        auditor.UpdateRevisionStatus("Released", 4)
        auditor.UpdateAuditorDescription("Go ahead")
        ' Saving the release makes 1.1.1 Released. The next new revision from the overview then
        ' raises the first part and resets the others: 2.0.0.
        editor.Save()
        m_Overview.CreateNewRevision()

        ' Sorting the rows as strings is enough here, since each part of these numbers is one
        ' digit.
        Assert.Equal({"1.0.0 Draft ", "1.1.0 Draft ", "1.1.1 Released Go ahead", "2.0.0 Draft "}, RevisionRows(projectNameId).OrderBy(Function(row) row))
    End Sub

    <Fact>
    Public Sub ARevisionOpensByIdWithAllItsChildren()
        Dim editor As PresenterFormProjectEditor = NewProposal("Intranet")
        Dim timing As New PresenterFormTiming_Team(m_View)

        Dim workPackageEditor As New PresenterFormWorkPackageEditor(m_View)
        workPackageEditor.UpdateName("Build")
        ' The package is added to the unsaved selection, and the timing presenter's cache shows it
        ' with its id in the Tag. That id ties the milestone to its package.
        workPackageEditor.UpdateWorkPackage()
        timing.RequestAllWorkPackages()
        Dim workPackageId As Integer = CInt(timing.ListViewWorkPackageItemCache(0).Tag)
        Dim milestoneEditor As New PresenterFormMilestoneEditor(m_View, workPackageId)
        milestoneEditor.UpdateName("Go live")
        milestoneEditor.UpdateMilestone()

        ' TestStore.BOB goes in first without a report-to, so he can appear in the report-to list
        ' when TestStore.ANN is added.
        AddTeamMember(TestStore.BOB, Nothing)
        AddTeamMember(TestStore.ANN, "Bob Auditor")
        editor.Save()

        Dim opened As ProjectProposalRevision = Nothing
        ' ShowProjectEditor loads the revision by id and sends it through the dispatcher. The
        ' handler captures it so its children can be checked.
        Dim handler As DispatcherOpenProjectEditorViewEvent.OpenProjectEditorViewEventHandler = Sub(sender, e) opened = e.SelectedData
        AddHandler DispatcherOpenProjectEditorViewEvent.OpenProjectEditorView, handler
        m_Overview.ShowProjectEditor(TaskProjectProposalRevision.Instance.GetSelection().Id)
        RemoveHandler DispatcherOpenProjectEditorViewEvent.OpenProjectEditorView, handler

        Assert.Equal("Go live", opened.WorkPackages.Single().Milestones.Single().Name)
        ' The reopened revision must bring back the milestone under its package, the role name and
        ' the full report-to member, including his contact fields.
        Dim ann As TeamMember = opened.TeamMembers.Single(Function(member) member.EmployeeId = TestStore.ANN)
        Assert.Equal("Developer", ann.Role.Name)
        Assert.Equal("Bob Auditor", ann.ReportTo.EmployeeName)
        Assert.Equal("bob@example.org", ann.ReportTo.EmailAddress)
    End Sub

    ''' <summary>
    ''' Picks the employee, the role and the person reported to as the team member editor does:
    ''' the pickers hand back the Text or Tag of the item chosen.
    ''' </summary>
    Private Sub AddTeamMember(ByVal employeeId As String, ByVal reportTo As String)
        Dim teamMemberEditor As New PresenterFormTeamMemberEditor(m_View)
        teamMemberEditor.RequestAllEmployeesForTeamMember()
        ' The team-member list shows the employee id as the item text. Sub-items 1 to 4 carry the
        ' other fields, passed on in that order.
        Dim employee As FourStateListViewItem = m_View.Item("TeamMember", employeeId)
        teamMemberEditor.UpdateTeamMemberInfo(employee.Text, employee.SubItems(1).Text, employee.SubItems(2).Text, employee.SubItems(3).Text, employee.SubItems(4).Text)
        teamMemberEditor.RequestAllRoles()
        ' Role and report-to are chosen by the id in the listed item's Tag. The report-to list is
        ' found by the member's name.
        teamMemberEditor.UpdateRole(CInt(m_View.Item("Role", "Developer").Tag))
        If reportTo IsNot Nothing Then
            teamMemberEditor.RequestAllTeamMembersForReportTo()
            teamMemberEditor.UpdateReportTo(CInt(m_View.Item("ReportTo", reportTo).Tag))
        End If
        teamMemberEditor.UpdateTeamMember()
    End Sub

    <Fact>
    Public Sub WorkPackagesMilestonesAndTeamMembersAreEditedAndRemoved()
        NewProposal("Intranet")
        Dim timing As New PresenterFormTiming_Team(m_View)
        Dim workPackageEditor As New PresenterFormWorkPackageEditor(m_View)
        workPackageEditor.UpdateName("Build")
        workPackageEditor.UpdateWorkPackage()
        timing.RequestAllWorkPackages()
        ' The first cached package's id becomes the selected one that the milestone editors and
        ' removals below use.
        timing.SelectedWorkPackageId = CInt(timing.ListViewWorkPackageItemCache(0).Tag)
        For Each name As String In {"Kick off", "Go live"}
            ' Each milestone gets its own editor, bound to the selected package's id.
            Dim milestoneEditor As New PresenterFormMilestoneEditor(m_View, timing.SelectedWorkPackageId)
            milestoneEditor.UpdateName(name)
            milestoneEditor.UpdateMilestone()
        Next
        AddTeamMember(TestStore.BOB, Nothing)

        ' ShowWorkPackageEditor is called, but the test builds the editor itself and loads the
        ' package by id. The rename therefore changes the existing package rather than adding one.
        timing.ShowWorkPackageEditor(timing.SelectedWorkPackageId)
        workPackageEditor = New PresenterFormWorkPackageEditor(m_View)
        workPackageEditor.SetSelection(TaskProjectProposalRevision.Instance.GetWorkPackageById(timing.SelectedWorkPackageId))
        workPackageEditor.UpdateName("Build and test")
        workPackageEditor.UpdateWorkPackage()
        timing.RequestMilestonesForWorkPackage(timing.SelectedWorkPackageId)
        ' Removes the first listed milestone, "Kick off", so only "Go live" remains.
        timing.RemoveMilestone(CInt(timing.ListViewMilestoneItemCache(0).Tag))
        timing.RequestMilestonesForWorkPackage(timing.SelectedWorkPackageId)
        timing.RequestAllWorkPackages()
        timing.RequestAllTeamMembers()

        Assert.Equal({"Build and test"}, timing.ListViewWorkPackageItemCache.Select(Function(item) item.Text))
        Assert.Equal({"Go live"}, timing.ListViewMilestoneItemCache.Select(Function(item) item.Text))
        Assert.Equal({TestStore.BOB}, timing.ListViewTeamMemberItemCache.Select(Function(item) item.Text))

        ' After the member and the package are removed, both lists must come back empty. The
        ' package's remaining milestone goes with it.
        timing.RemoveTeamMember(CInt(timing.ListViewTeamMemberItemCache(0).Tag))
        timing.RemoveWorkPackage(timing.SelectedWorkPackageId)
        timing.RequestAllWorkPackages()
        timing.RequestAllTeamMembers()
        Assert.Empty(timing.ListViewWorkPackageItemCache)
        Assert.Empty(timing.ListViewTeamMemberItemCache)
    End Sub

    <Fact>
    Public Sub AfterASaveTheTimingScreenAddsAMilestoneToTheSavedPackage()
        Dim editor As PresenterFormProjectEditor = NewProposal("Intranet")
        Dim timing As New PresenterFormTiming_Team(m_View)
        Dim workPackageEditor As New PresenterFormWorkPackageEditor(m_View)
        workPackageEditor.UpdateName("Build")
        workPackageEditor.UpdateWorkPackage()
        editor.Save()
        timing.RequestAllWorkPackages()
        timing.SelectedWorkPackageId = CInt(timing.ListViewWorkPackageItemCache(0).Tag)
        ' A second save happens while a package id from before it is still selected.
        editor.Save()

        ' Shown again as ShowChild does: the package pressed before the save is let go.
        timing.RequestAllWorkPackages()
        timing.RequestMilestonesForWorkPackage(timing.SelectedWorkPackageId)
        Assert.Equal(-1, timing.SelectedWorkPackageId)
        timing.SelectedWorkPackageId = CInt(timing.ListViewWorkPackageItemCache(0).Tag)
        Dim workPackageId As Integer? = Nothing
        Dim handler As DispatcherOpenMilestoneEditorViewEvent.OpenMilestoneEditorViewEventHandler = Sub(sender, e) workPackageId = e.Id
        AddHandler DispatcherOpenMilestoneEditorViewEvent.OpenMilestoneEditorView, handler
        ' The argument is 0, but the event's Id carries the selected package's id. The handler
        ' captures it, and the new milestone must appear under that package.
        timing.ShowMilestoneEditor(0)
        RemoveHandler DispatcherOpenMilestoneEditorViewEvent.OpenMilestoneEditorView, handler
        Dim milestoneEditor As New PresenterFormMilestoneEditor(m_View, workPackageId.Value)
        milestoneEditor.UpdateName("Go live")
        milestoneEditor.UpdateMilestone()
        timing.RequestMilestonesForWorkPackage(timing.SelectedWorkPackageId)

        Assert.Equal({"Go live"}, timing.ListViewMilestoneItemCache.Select(Function(item) item.Text))
    End Sub

    <Fact>
    Public Sub TheEditorNamesTheRequiredFieldsStillEmpty()
        Dim editor As New PresenterFormProjectEditor(m_View)
        editor.SetSelection(New ProjectProposalRevision)
        editor.CreateNewProject(TestStore.ANN)
        ' A fresh revision lists its three required fields, in this order, as still empty.
        Assert.Equal({"Project name", "SubCategory", "Auditor"}, editor.GetRequiredFieldNames())
        Assert.False(editor.AreRequiredFieldsFilledIn())

        ' Another editor fills the fields, and this editor's check now passes. The check reads the
        ' shared task, not state kept by the editor object.
        NewProposal("Intranet")
        Assert.True(editor.AreRequiredFieldsFilledIn())
    End Sub

    <Fact>
    Public Sub ReviewAndFinalStatusesDecideWhoMayEditAndSave()
        Dim editor As PresenterFormProjectEditor = NewProposal("Intranet")
        ' A Draft revision is editable.
        Assert.True(TaskProjectProposalRevision.Instance.IsEditable())

        ' In review the creator may no longer edit or save; the auditor may.
        TaskProjectProposalRevision.Instance.UpdateRevisionStatus(TaskRevisionStatus.Instance.GetRevisionStatusByName("Review"))
        editor.Save()
        Assert.True(editor.IsReviewing)
        Assert.False(TaskProjectProposalRevision.Instance.IsEditable())
        Assert.False(m_View.SaveAndCancelEnabled.Value)
        ' Switching the user to TestStore.BOB, the revision's auditor, makes IsReviewed true. His
        ' save enables Save and Cancel again.
        TaskInformation.Instance.UserId = TestStore.BOB
        Assert.True(TaskProjectProposalRevision.Instance.IsReviewed())
        editor.Save()
        Assert.True(m_View.SaveAndCancelEnabled.Value)

        ' Released and rejected revisions are read-only for everyone.
        TaskProjectProposalRevision.Instance.UpdateRevisionStatus(TaskRevisionStatus.Instance.GetRevisionStatusByName("Rejected"))
        editor.Save()
        Assert.True(editor.IsReadOnly)
        Assert.False(m_View.SaveAndCancelEnabled.Value)
    End Sub

    <Fact>
    Public Sub CancelDropsTheChangesSinceTheRevisionWasOpened()
        Dim editor As PresenterFormProjectEditor = NewProposal("Intranet")
        editor.Save()
        Dim screen3 As New PresenterFormProjectScreen3(m_View)
        screen3.UpdateObjectifs("Everything online")

        ' Cancel brings back the revision as last saved: the unsaved Objectifs is dropped, and the
        ' saved name stays.
        editor.Cancel()

        Assert.Null(TaskProjectProposalRevision.Instance.GetSelection().Objectifs)
        Assert.Equal("Intranet", TaskProjectProposalRevision.Instance.GetSelection().Project.Name)
    End Sub

End Class
