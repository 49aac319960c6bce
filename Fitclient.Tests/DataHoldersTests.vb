''' <summary>
''' DeepClone must give a revision that can be edited without touching the one it came from.
''' </summary>
Public Class DataHoldersTests

    <Fact>
    Public Sub DeepCloneCopiesNestedHoldersInsteadOfSharingThem()
        Dim source As New ProjectProposalRevision()
        source.Id = 7
        source.PreviousRevisionId = 3
        source.Project.Name = "Intranet"
        source.SubCategory = New SubCategory()
        source.SubCategory.Category.Description = "IT"
        Dim workPackage As New WorkPackage()
        Dim milestone As New Milestone()
        milestone.Name = "Go live"
        workPackage.Milestones.Add(milestone)
        source.WorkPackages.Add(workPackage)
        Dim boss As New TeamMember()
        boss.EmployeeName = "Boss"
        Dim member As New TeamMember()
        ' ReportTo points to a TeamMember that is not in TeamMembers, so DeepClone must copy the
        ' holders it refers to as well, not only the list items.
        member.ReportTo = boss
        member.Role = New Role()
        source.TeamMembers.Add(member)

        Dim clone As ProjectProposalRevision = source.DeepClone()
        ' Every nested holder is changed on the clone only. The source assertions below show that
        ' none of them is shared.
        clone.Project.Name = "Extranet"
        clone.SubCategory.Category.Description = "HR"
        clone.WorkPackages(0).Milestones(0).Name = "Kick off"
        clone.TeamMembers(0).ReportTo.EmployeeName = "Other"

        ' Plain values come across unchanged, including the nullable PreviousRevisionId.
        Assert.Equal(7, clone.Id)
        Assert.Equal(3, clone.PreviousRevisionId.Value)
        Assert.Equal("Intranet", source.Project.Name)
        Assert.Equal("IT", source.SubCategory.Category.Description)
        Assert.Equal("Go live", source.WorkPackages(0).Milestones(0).Name)
        Assert.Equal("Boss", source.TeamMembers(0).ReportTo.EmployeeName)
        ' Role has no field set to change, so the check compares references instead.
        Assert.NotSame(source.TeamMembers(0).Role, clone.TeamMembers(0).Role)
    End Sub

    <Fact>
    Public Sub DeepCloneKeepsAnEmptySubCategoryEmpty()
        ' A new revision has no SubCategory. The clone must keep that Nothing rather than build an
        ' empty one, and it keeps the default revision number "1.0.0".
        Dim clone As ProjectProposalRevision = New ProjectProposalRevision().DeepClone()
        Assert.Null(clone.SubCategory)
        Assert.False(clone.PreviousRevisionId.HasValue)
        Assert.Equal("1.0.0", clone.RevisionInformation.RevisionNumber)
    End Sub

End Class
