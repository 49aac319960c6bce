Imports System.IO
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Wordprocessing
Imports Quadaren.FIT.Fitclient.Word2007

''' <summary>
''' Screen 6 (preview, Word document, changes against the previous revision) and the mail on save,
''' through the presenters of the project editor and screen 6 as the program joins them.
''' </summary>
Public Class WordTests

    ''' <summary>
    ''' One view serves both presenters, so the editor and screen 6 use the same panel and
    ''' toolstrip, as the program joins them.
    ''' </summary>
    Private ReadOnly m_View As New Screen6View
    Private ReadOnly m_Editor As New PresenterFormProjectEditor(m_View)
    Private ReadOnly m_Screen6 As New PresenterFormProjectScreen6(m_View)

    ''' <summary>
    ''' Runs before each test. Reset empties the tables and restarts their identities, so the
    ''' category inserted here gets id 1, which the sub-category row relies on.
    ''' </summary>
    Public Sub New()
        TestStore.Reset()
        Repository.WordFactory = WordFactory.Instance
        TestStore.Execute("INSERT INTO category (description) VALUES ('Infrastructure'); INSERT INTO sub_category (description, category_id) VALUES ('Network', 1);" &
                          "INSERT INTO role (name) VALUES ('Engineer')")
    End Sub

    ''' <summary>
    ''' A new proposal with a work package, a milestone and a team member, saved in the editor: the
    ''' stored revision 1.0.0 is then the editor's selection.
    ''' </summary>
    Private Sub SaveNewProposal()
        ' Every field is set through the shared TaskProjectProposalRevision instance, not through
        ' the view.
        Dim revision As TaskProjectProposalRevision = TaskProjectProposalRevision.Instance
        revision.Add(New ProjectProposalRevision)
        m_Editor.CreateNewProject(TestStore.ANN)
        revision.UpdateProjectName("Fibre backbone")
        revision.UpdateDescription("Fibre between the two sites")
        ' These lookups find the rows the constructor inserted, by their descriptions.
        revision.UpdateCategory(TaskCategory.Instance.GetCategoryByDescription("Infrastructure"))
        revision.UpdateSubCategory(TaskSubCategory.Instance.GetSubCategoryByDescription("Network"))
        ' Bob as auditor, together with Ann as the signed-in creator, makes up the recipients the
        ' mail test expects.
        revision.UpdateAuditor(TestStore.BOB)
        revision.UpdateWhy("The copper lines are full")
        Dim workPackage As New WorkPackage With {.Name = "Dig trenches", .EstimatedTime = "3 weeks", .ResponsibleName = "Ann Creator"}
        revision.AddOrUpdateWorkPackage(workPackage)
        ' The milestone is attached through the work package's Id, so the work package has to be
        ' added first.
        revision.AddOrUpdateMilestone(workPackage.Id, New Milestone With {.Name = "Trench ready", .BeginDate = #3/1/2025#, .EndDate = #3/21/2025#})
        revision.AddOrUpdateTeamMember(New TeamMember With {.EmployeeId = TestStore.BOB, .EmployeeName = "Bob Auditor", .Role = TaskRole.Instance.GetRoleByName("Engineer")})
        ' Saving stores revision 1.0.0 and sends the save mail.
        m_Editor.Save()
    End Sub

    <Fact>
    Public Sub ThePreviewHoldsTheRevisionsTexts()
        SaveNewProposal()

        Dim html As String = m_Screen6.GetPreview()

        Assert.Contains("Fibre backbone", html)
        Assert.Contains("The copper lines are full", html)
        ' Matches the exact cell markup the preview gives a work package name.
        Assert.Contains("<td><p><span>Dig trenches</span></p></td>", html)
    End Sub

    <Fact>
    Public Sub TheSavedDocumentHoldsTheTextsAndTheWorkPackageTable()
        SaveNewProposal()
        ' A new file name for each run, so a file left over from an earlier run cannot interfere.
        Dim filename As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".docx")

        m_Screen6.Save(filename)

        Try
            Using document As WordprocessingDocument = WordprocessingDocument.Open(filename, False)
                Dim main As MainDocumentPart = document.MainDocumentPart
                Assert.Contains("Fibre between the two sites", main.Document.Body.InnerText)
                ' Reads the first table in the body, turning each row into its cell texts joined
                ' by "|".
                Dim rows As List(Of String) = main.Document.Body.Elements(Of Table)().First().Elements(Of TableRow)().Select(Function(row) String.Join("|", row.Elements(Of TableCell)().Select(Function(cell) cell.InnerText))).ToList()
                ' The due date is expected to be today. All dates are formatted with {0:d}, the
                ' current culture's short date, so the expected text follows the machine's
                ' culture.
                Assert.Equal({"Work package|Estimated time|Responsible|Due date|Milestones",
                              String.Format("Dig trenches|3 weeks|Ann Creator|{0:d}|Trench ready ({1:d} - {2:d})", Date.Today, #3/1/2025#, #3/21/2025#)}, rows)
                Assert.Equal("Fibre backbone - revision 1.0.0", main.HeaderParts.Single().Header.InnerText)
                Assert.Equal("Status: Draft - creator: Ann Creator", main.FooterParts.Single().Footer.InnerText)
                ' A file Word opens: what the schema requires, such as the header cells' shading.
                Assert.Empty(New DocumentFormat.OpenXml.Validation.OpenXmlValidator().Validate(document).Select(Function(failure) failure.Path.XPath & " " & failure.Description))
            End Using
        Finally
            ' The temporary file is deleted in Finally, even when an assertion fails.
            File.Delete(filename)
        End Try
    End Sub

    <Fact>
    Public Sub TheChangesListAFieldEditedSinceThePreviousRevision()
        SaveNewProposal()
        ' Only Why changes before the second save, so the new revision differs from 1.0.0 in that
        ' one field.
        TaskProjectProposalRevision.Instance.UpdateWhy("The copper lines are old")
        m_Editor.Save()

        Dim html As String = m_Screen6.ShowChanges()

        ' The columns are the field name, the old value and the new value.
        Assert.Contains("<tr><td>Why</td><td>The copper lines are full</td><td>The copper lines are old</td></tr>", html)
        ' Fields that did not change, such as Description, get no row.
        Assert.DoesNotContain("<td>Description</td>", html)
    End Sub

    <Fact>
    Public Sub SavingMailsTheCreatorAndTheAuditor()
        ' The listener keeps messages for the whole run, so only the messages after this count
        ' belong to this test. Single then requires exactly one new mail.
        Dim before As Integer = SmtpListener.Start().Messages.Count

        SaveNewProposal()

        Dim mail As SmtpListener.Message = SmtpListener.Start().Messages.Skip(before).Single()
        ' The creator's address comes first, then the auditor's.
        Assert.Equal({"ann@example.org", "bob@example.org"}, mail.Recipients)
        Assert.Contains("Subject: Project proposal Fibre backbone, revision 1.0.0 saved", mail.Data)
        Assert.Contains("status Draft", mail.Data)
    End Sub

    <Fact>
    Public Sub ThePreviewFailsWithoutTheTemplateBesideTheProgram()
        SaveNewProposal()
        ' The template is looked for in the folder of the assembly that holds IoWord.
        Dim template As String = Path.Combine(Path.GetDirectoryName(GetType(IoWord).Assembly.Location), "Project_Charter_Template.docx")
        ' The template is moved away and restored in Finally, so the tests that follow still find
        ' it.
        File.Move(template, template & ".away")
        Try
            ' xUnit's Throws requires the exact type Exception; a subclass would fail the test.
            Dim failure As Exception = Assert.Throws(Of Exception)(Function() m_Screen6.GetPreview())
            Assert.StartsWith("Unable to open file", failure.Message)
        Finally
            File.Move(template & ".away", template)
        End Try
    End Sub

    <Fact>
    Public Sub AFirstRevisionHasNoChangesToShow()
        SaveNewProposal()

        ' Screen 6 reports that it is not editable after the first save.
        Assert.False(m_Screen6.IsEditable)
        ' A first revision has nothing to compare against, so ShowChanges throws instead of
        ' returning HTML.
        Dim failure As Exception = Assert.Throws(Of Exception)(Function() m_Screen6.ShowChanges())
        Assert.Equal("Revision 1.0.0 has no previous revision.", failure.Message)
    End Sub

End Class

''' <summary>
''' The project editor and its screen 6, as the presenters see them.
''' </summary>
Friend Class Screen6View
    Implements IViewFormProjectEditor, IViewProjectScreen6

    Private ReadOnly m_Panel As New Panel
    Private ReadOnly m_ToolStrip As New ToolStrip

    Public Function GetMainPanel() As Panel Implements IForm.GetMainPanel
        Return m_Panel
    End Function
    Public Function GetToolstrip() As ToolStrip Implements IForm.GetToolstrip
        Return m_ToolStrip
    End Function
    ''' <summary>
    ''' Returns the same panel as GetMainPanel, as RecordingView does.
    ''' </summary>
    Public Function GetChildPanel() As Panel Implements IChildView.GetChildPanel
        Return m_Panel
    End Function
    Public Function GetText() As String Implements IChildView.GetText
        Return "Screen 6"
    End Function
    Public Function GetName() As String Implements IViewFormProjectEditorChild.GetName
        Return "FormProjectScreen6"
    End Function
    Public Sub ShowChild() Implements IChildView.ShowChild
    End Sub
    Public Sub UpdateTopLevel(ByVal value As Boolean) Implements IChildView.UpdateTopLevel
    End Sub
    ''' <summary>
    ''' Does nothing; the tests read screen 6's output from the presenter's return values instead.
    ''' </summary>
    Public Sub UpdateView() Implements IViewProjectScreen6.UpdateView
    End Sub
    Public Sub UpdateLabelCurrentPage(ByVal value As String) Implements IViewFormProjectEditor.UpdateLabelCurrentPage
    End Sub
    Public Sub UpdateTextboxDescription(ByVal description As String) Implements IViewFormProjectEditor.UpdateTextboxDescription
    End Sub
    Public Sub EnableToolStripButtonsSaveAndCancel(ByVal value As Boolean) Implements IViewFormProjectEditor.EnableToolStripButtonsSaveAndCancel
    End Sub
End Class
