''' <summary>
''' Stores revisions. A stored revision is never changed again: saving makes a new revision, a
''' copy with its own work packages, milestones and team members, which becomes the project's
''' current revision and points back at the revision it was made from. A new project starts at
''' revision 1.0.0; saving in the editor raises the sub revision of the project's current
''' revision; a new revision from the overview raises the minor revision, or the major revision
''' once the current one is released, and starts again as a draft.
''' </summary>
Public Class TaskRevision

    Public Shared ReadOnly Instance As New TaskRevision

    Private Sub New()
    End Sub

    Public Sub CreateAndSaveNewRevision(ByVal projectNameId As Integer)
        Repository.Write(Sub(session)
                             Dim current As ProjectProposalRevision = GetCurrentRevision(session, projectNameId)
                             Dim revision As ProjectProposalRevision = current.DeepClone()
                             Dim line As RevisionStatusLine = revision.RevisionInformation
                             If line.RevisionStatus.Name = TaskRevisionStatus.RELEASED Then
                                 line.MajorRevision += 1
                                 line.MinorRevision = 0
                             Else
                                 line.MinorRevision += 1
                             End If
                             line.MinorSubRevision = 0
                             line.Description = Nothing
                             line.RevisedBy = Nothing
                             line.RevisionStatus = Repository.First(Repository.DaoFactory.RevisionStatusDao.GetRevisionStatusByName(session, TaskRevisionStatus.DRAFT))
                             Store(session, current, revision)
                         End Sub)
    End Sub

    ''' <summary>
    ''' Stores the edited revision as a new one and selects the stored revision in the editor.
    ''' </summary>
    Public Sub CreateAndSaveNewRevision(ByVal revision As ProjectProposalRevision)
        Dim newRevision As ProjectProposalRevision = revision.DeepClone()
        Repository.Write(Sub(session)
                             Dim current As ProjectProposalRevision = Nothing
                             If revision.Id <> -1 Then
                                 current = GetCurrentRevision(session, revision.Project.Id)
                                 newRevision.RevisionInformation.MajorRevision = current.RevisionInformation.MajorRevision
                                 newRevision.RevisionInformation.MinorRevision = current.RevisionInformation.MinorRevision
                                 newRevision.RevisionInformation.MinorSubRevision = current.RevisionInformation.MinorSubRevision + 1
                             End If
                             Store(session, current, newRevision)
                         End Sub)
        TaskProjectProposalRevision.Instance.Add(TaskProjectProposalRevision.Instance.GetProjectProposalRevisionById(newRevision.Id))
    End Sub

    Private Shared Function GetCurrentRevision(ByVal session As ISessionDao, ByVal projectNameId As Integer) As ProjectProposalRevision
        For Each revision As ProjectProposalRevision In Repository.DaoFactory.ProjectProposalRevisionDao.GetAllRevisionsByProjectPrososalNameId(session, projectNameId, Nothing)
            If revision.IsCurrentRevision Then
                Return revision
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Saves the copy as new rows: every id goes back to -1, and each ReportTo points at the
    ''' copied team member it stood for.
    ''' </summary>
    Private Shared Sub Store(ByVal session As ISessionDao, ByVal current As ProjectProposalRevision, ByVal revision As ProjectProposalRevision)
        Dim dao As IProjectProposalRevisionDao = Repository.DaoFactory.ProjectProposalRevisionDao
        If current IsNot Nothing Then
            revision.PreviousRevisionId = revision.Id
            current.IsCurrentRevision = False
            dao.Save(session, current)
        End If
        For Each member As TeamMember In revision.TeamMembers
            If member.ReportTo IsNot Nothing Then
                Dim reportToId As Integer = member.ReportTo.Id
                member.ReportTo = revision.TeamMembers.FirstOrDefault(Function(other) other.Id = reportToId)
            End If
        Next
        For Each member As TeamMember In revision.TeamMembers
            member.Id = -1
        Next
        For Each workPackage As WorkPackage In revision.WorkPackages
            workPackage.Id = -1
            For Each milestone As Milestone In workPackage.Milestones
                milestone.Id = -1
            Next
        Next
        revision.Id = -1
        revision.RevisionInformation.Id = -1
        revision.RevisionInformation.DateModified = Now
        revision.IsCurrentRevision = True
        dao.Save(session, revision)
    End Sub

End Class
