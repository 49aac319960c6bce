' Feeds the project overview. It lists project proposal names, lists the revisions of a chosen
' name, and opens other areas by sending open-view or open-project-editor events that the main
' presenter handles. List items keep the record id in Tag, so the view can pass it back to
' RequestAllRevisionsForProject or ShowProjectEditor. SelectedProjectNameId holds the chosen name
' for creating a new revision, after which the revision list is reloaded. Most request methods
' rethrow failures as plain exceptions carrying the original message.
Imports Quadaren.FIT.Fitclient.Business.DataHolders
Imports Quadaren.FIT.Fitclient.Business
Imports Quadaren.FIT.Fitclient.CustomControls
Imports System.Windows.Forms

Public Class PresenterFormOverview

    Public Sub New(ByVal view As IViewFormOverview)

        Me.View = view
        ' Stays at -1 until a project name is chosen. CreateNewRevision passes this id on
        ' unchanged.
        SelectedProjectNameId = -1

    End Sub

#Region "Requests"

    Public Sub RequestAllProjectNames()

        Try
            View.ClearExtendedListViewName()
            Dim names As IList(Of ProjectProposalName) = TaskProjectProposalName.Instance.GetAllProjectProposalNames

            If Not names Is Nothing Then
                For Each name In names

                    Dim item As New FourStateListViewItem
                    item.Text = name.Name
                    item.Tag = name.Id
                    View.AddToExtendedListViewName(item)

                Next
            End If
            View.UpdateNames()

        Catch ex As Exception
            Throw New Exception(ex.Message, ex.InnerException)
        End Try

    End Sub

    Public Sub RequestAllRevisionsForProject( _
    ByVal projectProposalNameId As Integer)

        Try
            View.ClearExtendedListViewRevision()

            Dim skipFields As IList(Of String) = New List(Of String)
            skipFields.Add("Id")
            skipFields.Add("RevisionInformation")

            Dim revisions As IList(Of Business.DataHolders.ProjectProposalRevision) = _
            Business.TaskProjectProposalRevision.Instance. _
            GetAllRevisionsForProjectPrososalNameId(projectProposalNameId, skipFields)

            If Not revisions Is Nothing Then
                For Each revision In revisions

                    Dim item As New FourStateListViewItem
                    ' Item text is the revision number. The sub-items follow in the order status
                    ' name, short modified date, description, so the view's columns must match
                    ' that order.
                    item.Text = revision.RevisionInformation.RevisionNumber

                    item.SubItems.Add( _
                    New ListViewItem.ListViewSubItem(item, revision.RevisionInformation.RevisionStatus.Name))

                    ' ToShortDateString formats with the current culture's short date pattern.
                    item.SubItems.Add( _
                    New ListViewItem.ListViewSubItem(item, revision.RevisionInformation.DateModified.ToShortDateString))

                    item.SubItems.Add( _
                    New ListViewItem.ListViewSubItem(item, revision.RevisionInformation.Description))

                    item.Tag = revision.Id
                    View.AddToExtendedListViewRevision(item)
                Next
            End If


            View.UpdateRevisions()

        Catch ex As Exception
            Throw New Exception(ex.Message, ex.InnerException)
        End Try


    End Sub

    Public Sub RequestIsAdmin()

        ' The view receives the admin flag and decides which functions to offer.
        View.AdminFunction(Business.TaskInformation.Instance.IsAdmin)

    End Sub

    Public Sub ShowProjectEditor(ByVal id As Integer)

        Try
            ' The revision is loaded by id first, so the event carries a full record for the main
            ' presenter to build the editor from.
            Dim prRevision As ProjectProposalRevision = Quadaren.FIT.Fitclient.Business.TaskProjectProposalRevision.Instance.GetProjectProposalRevisionById(id)

            DispatcherOpenProjectEditorViewEvent.SendOpenProjectEditorViewEvent( _
            Me, New OpenEditorViewEvent(Of Business.DataHolders.ProjectProposalRevision)(PresenterFormMain.PROJECT_EDITOR, prRevision))


        Catch ex As Exception
            Throw New Exception(ex.Message, ex.InnerException)
        End Try

    End Sub

    Public Sub SendChangedViewEvent()

        DispatcherChangedViewEvent.SendChangedViewEvent(Me, New ChangedViewEvent(View.GetText, Nothing))

    End Sub

    Public Sub SendOpenProjectEditor(ByVal project As Business.DataHolders.ProjectProposalRevision)

        ' Unlike ShowProjectEditor, this sends the given revision exactly as passed in, with no
        ' lookup.
        DispatcherOpenProjectEditorViewEvent.SendOpenProjectEditorViewEvent( _
        Me, New OpenEditorViewEvent(Of Business.DataHolders.ProjectProposalRevision)(PresenterFormMain.PROJECT_EDITOR, project))

    End Sub

    Public Sub SendOpenCategories()

        DispatcherOpenViewEvent.SendOpenViewEvent(Me, New OpenViewEvent(PresenterFormMain.CATEGORIES))

    End Sub

    Public Sub SendOpenPartDescription()

        DispatcherOpenViewEvent.SendOpenViewEvent(Me, New OpenViewEvent(PresenterFormMain.PART_DESCRIPTION))

    End Sub

    Public Sub SendOpenRoles()

        DispatcherOpenViewEvent.SendOpenViewEvent(Me, New OpenViewEvent(PresenterFormMain.ROLES))

    End Sub


#End Region

#Region "Project Management"

    Public Sub CreateNewRevision()

        Try
            Business.TaskRevision.Instance.CreateAndSaveNewRevision(SelectedProjectNameId)
            ' Reloading the revisions makes the newly saved revision appear in the list.
            RequestAllRevisionsForProject(SelectedProjectNameId)

        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try

    End Sub

#End Region

    Public Property SelectedProjectNameId() As Integer

    Private Property View() As IViewFormOverview


End Class
