''' <summary>
''' Fills the Word template from the revision selected in the editor, for the preview and for the
''' saved document. Each text placeholder is a field name in brackets, such as "[Why]"; the work
''' packages and the team members fill the tables "[Work packages]" and "[Team members]".
''' </summary>
Public Class TaskWord

    ''' <summary>
    ''' The Finally block closes the template even when Fill or SaveAs throws, so a failed save does
    ''' not leave the template open for the next Save or GetPreview.
    ''' </summary>
    Public Sub Save(ByVal filename As String)
        Dim word As IWordDao = Repository.WordFactory.Word
        word.OpenTemplate()
        Try
            Fill(word)
            word.SaveAs(filename)
        Finally
            word.CloseTemplate()
        End Try
    End Sub

    ''' <summary>
    ''' This follows the same steps as Save but returns the document as HTML. The Return value is
    ''' computed before Finally closes the template, so the preview comes from the filled document.
    ''' </summary>
    Public Function GetPreview() As String
        Dim word As IWordDao = Repository.WordFactory.Word
        word.OpenTemplate()
        Try
            Fill(word)
            Return word.PreviewDocumentAsHtml()
        Finally
            word.CloseTemplate()
        End Try
    End Function

    ''' <summary>
    ''' The revision's fields by name, in the order the template and the changes list show them.
    ''' </summary>
    Friend Shared Function GetFields(ByVal revision As ProjectProposalRevision) As IDictionary(Of String, String)
        ' The keys, wrapped in brackets, are the template's placeholders. A repeated key would
        ' make the initializer throw. Status, Category and Subcategory come through ?. and are
        ' Nothing when missing, but Project, Creator and Auditor are read directly and must be
        ' set.
        Return New Dictionary(Of String, String) From {
            {"Project name", revision.Project.Name},
            {"Description", revision.ProjectDescription},
            {"Revision", revision.RevisionInformation.RevisionNumber},
            {"Status", revision.RevisionInformation.RevisionStatus?.Name},
            {"Category", revision.SubCategory?.Category?.Description},
            {"Subcategory", revision.SubCategory?.Description},
            {"Creator", revision.Creator.EmployeeName},
            {"Auditor", revision.Auditor.EmployeeName},
            {"Sponsor", revision.SponsorName},
            {"Pusher", revision.PusherName},
            {"Coordinator", revision.CoordinatorName},
            {"Budget", revision.Budget},
            {"Why", revision.Why},
            {"Include", revision.Include},
            {"Exclude", revision.Exclude},
            {"As is", revision.AsIs},
            {"To be", revision.ToBe},
            {"Objectives", revision.Objectifs},
            {"Cost", revision.Cost},
            {"Benefits", revision.Benefits},
            {"Alignment", revision.Alignation},
            {"Preconditions", revision.Preconditions},
            {"Constraints", revision.Constraints},
            {"Dependencies", revision.Dependencies},
            {"Risk", revision.Risk},
            {"Support", revision.Support}}
    End Function

    ''' <summary>
    ''' Fill takes the revision from TaskProjectProposalRevision's selection, so a revision must be
    ''' selected before Save or GetPreview. The header and footer get only the text replacements.
    ''' The main document also gets both tables.
    ''' </summary>
    Private Shared Sub Fill(ByVal word As IWordDao)
        Dim revision As ProjectProposalRevision = TaskProjectProposalRevision.Instance.GetSelection()
        Dim texts As New List(Of AbstractWordData)
        For Each field As KeyValuePair(Of String, String) In GetFields(revision)
            ' IoWord puts the text into the document's XML as it is, so markup characters are
            ' escaped here.
            texts.Add(New WordTextData With {.SearchValue = "[" & field.Key & "]", .ReplaceWith = Security.SecurityElement.Escape(field.Value)})
        Next
        word.GenerateHeaderDocument(texts)
        word.GenerateFooterDocument(texts)

        ' TableData is one flat list filled row by row: five cells per work package, in the order
        ' of TableHeaders. For example, two work packages give ten entries.
        Dim workPackages As New WordTableData With {.SearchValue = "[Work packages]", .TableData = New List(Of String),
            .TableHeaders = New List(Of String) From {"Work package", "Estimated time", "Responsible", "Due date", "Milestones"}}
        For Each workPackage As WorkPackage In revision.WorkPackages
            ' Each milestone becomes "Name (begin - end)" with short dates in the current culture.
            ' A work package's milestones are joined with "; " into one cell, and an empty list
            ' gives an empty string.
            Dim milestones As IEnumerable(Of String) = workPackage.Milestones.Select(Function(milestone) String.Format("{0} ({1:d} - {2:d})", milestone.Name, milestone.BeginDate, milestone.EndDate))
            workPackages.TableData.Add(workPackage.Name)
            workPackages.TableData.Add(workPackage.EstimatedTime)
            workPackages.TableData.Add(workPackage.ResponsibleName)
            workPackages.TableData.Add(workPackage.DueDate.ToString("d"))
            workPackages.TableData.Add(String.Join("; ", milestones))
        Next
        Dim teamMembers As New WordTableData With {.SearchValue = "[Team members]", .TableData = New List(Of String),
            .TableHeaders = New List(Of String) From {"Team member", "Role", "Reports to"}}
        ' Each team member adds three cells. A missing Role or ReportTo adds Nothing, which keeps
        ' the row three cells wide.
        For Each member As TeamMember In revision.TeamMembers
            teamMembers.TableData.Add(member.EmployeeName)
            teamMembers.TableData.Add(member.Role?.Name)
            teamMembers.TableData.Add(member.ReportTo?.EmployeeName)
        Next
        ' The tables go into the same list after the text fields, so GenerateMainDocument receives
        ' both kinds of placeholder in one call.
        texts.Add(workPackages)
        texts.Add(teamMembers)
        word.GenerateMainDocument(texts)
    End Sub

End Class
