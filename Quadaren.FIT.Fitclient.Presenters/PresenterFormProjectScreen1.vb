' Presenter for the project info screen. It fills the view's category, sub-category,
' revision-status and employee pick lists from the business task singletons. It also passes each
' edited field on to the project proposal revision held by TaskProjectProposalRevision. Each
' public request or update runs inside a Try block and rethrows failures through ThrowException.
' On construction the presenter subscribes to the shared save and close dispatchers. After a save
' it reloads the view from the revision's selection, and when the project editor presenter closes
' it unsubscribes from both.
Imports Quadaren.FIT.Fitclient.Business
Imports Quadaren.FIT.Fitclient.Business.DataHolders
Imports System.Collections.Generic
Imports System.Windows.Forms

''' <summary>
''' Handles all application side logic of View for Project screen 1 (info)
''' </summary>
Public Class PresenterFormProjectScreen1

#Region "CTOR"

    ''' <summary>
    ''' Constructor of class
    ''' </summary>
    Public Sub New(ByVal view As IViewProjectScreen1, ByVal isAuditor As Boolean)
        ' The view is kept for the presenter's whole life; every request and refresh reads it
        ' through ScreenView.
        Me.ScreenView = view
        Me.HasAuditorRights = isAuditor

        'Handlers
        AddHandler DispatcherRefreshViewOnSaveEvent.RefreshViewOnSave, AddressOf RefreshViewOnSave
        ' Both subscriptions stay in place until ClosedView sees the project editor presenter
        ' close, so saves keep refreshing this view until then.
        AddHandler DispatcherClosedViewEvent.ClosedView, AddressOf ClosedView
    End Sub

#End Region

#Region "Public Interface"


    ''' <summary>
    ''' Sends ChangedViewEvent, to set proper Help, etc.
    ''' </summary>
    Public Sub SendChangedViewEvent()
        ' The event carries the view's text and the help description looked up by the view's name.
        ' There is no Try block here, so a failed lookup reaches the caller with its original
        ' exception type.
        DispatcherChangedViewEvent.SendChangedViewEvent(Me, New ChangedViewEvent(Me.ScreenView.GetText, TaskFormDescription.Instance.GetDescriptionByFormName(ScreenView.GetName).Description))
    End Sub

    ''' <summary>
    ''' Requests current selection
    ''' </summary>
    Public Sub RequestSelection()
        Try
            ' Pushes the revision's whole current selection into the view; RefreshViewOnSave does
            ' the same after each save.
            ScreenView.UpdateView(TaskProjectProposalRevision.Instance.GetSelection())
        Catch ex As Exception
            ThrowException(ex)
        End Try
    End Sub


    ''' <summary>
    ''' Requests all available categories
    ''' </summary>
    Public Sub RequestAllCategories()
        Try

            ' Clearing first keeps repeated requests from stacking duplicate entries in the combo
            ' list.
            ScreenView.ClearListViewComboBoxCategory()

            Dim allCategories As IList(Of Category) = TaskCategory.Instance.GetAllCategories()
            ' A Nothing list leaves the combo empty, yet UpdateCatagory below still runs so the
            ' view redraws the cleared list.
            If allCategories IsNot Nothing Then
                For Each currentCategory As Category In allCategories
                    Dim item As New CustomControls.FourStateListViewItem
                    item.Text = currentCategory.Description
                    ' Text shows the description while Tag holds the Id, the same shape
                    ' GetFourStateListViewItemsForSubCategories builds for sub-categories.
                    item.Tag = currentCategory.Id
                    ScreenView.AddToListViewComboBoxCategory(item)
                Next
            End If

            ScreenView.UpdateCatagory()

        Catch ex As Exception
            ThrowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Request subcategories for seleted category
    ''' </summary>
    Public Sub RequestSubCategoryForSelectedCategory(ByVal categoryId As Integer)
        Try

            ' Same flow as the description overload but without the category lookup.
            ' GetFourStateListViewItemsForSubCategories turns a Nothing result into an empty list,
            ' so the view always receives a list.
            ScreenView.ClearListViewComboBoxSubCategory()
            Dim subCategories As IList(Of SubCategory) = _
                TaskSubCategory.Instance.GetSubCategoriesByCategoryId(categoryId)

            ScreenView.AddToListViewComboBoxSubCategory(GetFourStateListViewItemsForSubCategories(subCategories))
            ScreenView.UpdateSubCatagory()

        Catch ex As Exception
            ThrowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Requests subcategories for selected category
    ''' </summary>
    Public Sub RequestSubCategoryForSelectedCategory(ByVal categoryDescription As String)
        Try

            ScreenView.ClearListViewComboBoxSubCategory()
            ' If this lookup returns Nothing, reading Id on the next statement raises. The catch
            ' then rethrows through ThrowException after the sub-category list has already been
            ' cleared.
            Dim selectedCategory As Category = TaskCategory.Instance.GetCategoryByDescription(categoryDescription)
            Dim subCategories As IList(Of SubCategory) = _
                TaskSubCategory.Instance.GetSubCategoriesByCategoryId(selectedCategory.Id)

            ScreenView.AddToListViewComboBoxSubCategory(GetFourStateListViewItemsForSubCategories(subCategories))

            ScreenView.UpdateSubCatagory()

        Catch ex As Exception
            ThrowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the revision-status pick list with every status except the two excluded by name below,
    ''' then asks the view to redraw it.
    ''' </summary>
    Public Sub RequestAllRevisionStatuses()
        Try

            ScreenView.ClearListViewComboBoxRevisionStatus()

            Dim allStatuses As IList(Of RevisionStatus) = TaskRevisionStatus.Instance.GetAllRevisionStatuses()
            If allStatuses IsNot Nothing Then
                For Each status As RevisionStatus In allStatuses
                    Dim addStatus As Boolean = True

                    ' The comparison is exact and case-sensitive. For statuses named Open,
                    ' Rejected and Released only Open is added, and a status named "rejected" in
                    ' lower case would still be listed.
                    If status.Name.Equals("Rejected") OrElse status.Name.Equals("Released") Then
                        addStatus = False
                    End If

                    If addStatus = True Then
                        Dim item As New CustomControls.FourStateListViewItem
                        item.Text = status.Name
                        ' The Tag holds the status Id, matching the statusId later passed to
                        ' UpdateCurrentRevisionStatus.
                        item.Tag = status.Id
                        ScreenView.AddToListViewComboBoxRevisionStatus(item)
                    End If
                Next
            End If

            ScreenView.UpdateRevisionStatus()

        Catch ex As Exception
            ThrowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Requests all employees for auditor
    ''' </summary>
    Public Sub RequestAllEmployeesForAuditor()
        Try

            ScreenView.ClearListViewComboBoxAuditor()
            ' Each of the four employee requests builds its own item list, so
            ' TaskEmployee.GetAllEmployees is called once per combo filled.
            ScreenView.AddToListViewComboBoxAuditor(GetFourStateListViewItemsForEmployees())
            ScreenView.UpdateAuditor()

        Catch ex As Exception
            ThrowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Requests all employees for Sponsor
    ''' </summary>
    Public Sub RequestAllEmployeesForSponsor()
        Try

            ScreenView.ClearListViewComboBoxSponsor()
            ScreenView.AddToListViewComboBoxSponsor(GetFourStateListViewItemsForEmployees())
            ScreenView.UpdateSponsor()

        Catch ex As Exception
            ThrowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Requests all employees for Pusher
    ''' </summary>
    Public Sub RequestAllEmployeesForPusher()
        Try

            ScreenView.ClearListViewComboBoxPusher()
            ScreenView.AddToListViewComboBoxPusher(GetFourStateListViewItemsForEmployees())
            ScreenView.UpdatePusher()

        Catch ex As Exception
            ThrowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Requests all employees for coordinator
    ''' </summary>
    Public Sub RequestAllEmployeesForCoordinator()
        Try

            ScreenView.ClearListViewComboBoxCoordinator()
            ScreenView.AddToListViewComboBoxCoordinator(GetFourStateListViewItemsForEmployees())
            ScreenView.UpdateCoordinator()

        Catch ex As Exception
            ThrowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Updates project name
    ''' </summary>
    Public Sub UpdateProjectName(ByVal name As String)
        Try
            ' These update methods only pass values on to the revision singleton and do not
            ' refresh the view; the view is reloaded on a save or by an explicit RequestSelection.
            TaskProjectProposalRevision.Instance.UpdateProjectName(name)
        Catch ex As Exception
            ThrowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Updates auditor
    ''' </summary>
    Public Sub UpdateAuditor(ByVal employeeId As String)
        Try
            TaskProjectProposalRevision.Instance.UpdateAuditor(employeeId)
        Catch ex As Exception
            ThrowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Updates project description
    ''' </summary>
    Public Sub UpdateProjectDescription(ByVal projectDescription As String)
        Try
            TaskProjectProposalRevision.Instance.UpdateDescription(projectDescription)
        Catch ex As Exception
            ThrowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Updates category
    ''' </summary>
    Public Sub UpdateCategory(ByVal category As Category)
        Try
            TaskProjectProposalRevision.Instance.UpdateCategory(category)
        Catch ex As Exception
            ThrowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Updates Sub category
    ''' </summary>
    Public Sub UpdateSubCategory(ByVal subCategory As SubCategory)
        Try
            TaskProjectProposalRevision.Instance.UpdateSubCategory(subCategory)
        Catch ex As Exception
            ThrowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Updates sponsor
    ''' </summary>
    Public Sub UpdateSponsor(ByVal sponsorId As String, ByVal sponsorName As String)
        Try
            TaskProjectProposalRevision.Instance.UpdateSponsor(sponsorId, sponsorName)
        Catch ex As Exception
            ThrowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Updates pusher
    ''' </summary>
    Public Sub UpdatePusher(ByVal pusherId As String, ByVal pusherName As String)
        Try
            TaskProjectProposalRevision.Instance.UpdatePusher(pusherId, pusherName)
        Catch ex As Exception
            ThrowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Updates coordinator
    ''' </summary>
    Public Sub UpdateCoordinator(ByVal coordinatorId As String, ByVal coordinatorName As String)
        Try
            TaskProjectProposalRevision.Instance.UpdateCoordinator(coordinatorId, coordinatorName)
        Catch ex As Exception
            ThrowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Updates Budget
    ''' </summary>
    Public Sub UpdateBudget(ByVal budget As String)
        Try
            TaskProjectProposalRevision.Instance.UpdateBudget(budget)
        Catch ex As Exception
            ThrowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Updates current revision (state)
    ''' </summary>
    Public Sub UpdateCurrentRevisionStatus(ByVal statusName As String, ByVal statusId As Integer)
        Try
            ' The status is built from the values the view passes rather than fetched from
            ' TaskRevisionStatus, so the caller must pair the name with its matching id.
            Dim newRevisionStatus As New RevisionStatus
            newRevisionStatus.Id = statusId
            newRevisionStatus.Name = statusName

            TaskProjectProposalRevision.Instance.UpdateRevisionStatus(newRevisionStatus)
        Catch ex As Exception
            ThrowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns whether the project is editable or not
    ''' </summary>
    ReadOnly Property IsEditable() As Boolean
        Get
            ' Evaluated on every read, so it reflects the revision's current state rather than a
            ' cached value.
            Return TaskProjectProposalRevision.Instance.IsEditable()
        End Get
    End Property

#End Region

#Region "Private functionality"

    Private Sub ThrowException(ByVal sourceException As Exception)
        ' Only the message is kept: the new exception carries neither the original type, its stack
        ' trace nor an inner exception, so callers can only catch a plain Exception.
        Throw New Exception(sourceException.Message)
    End Sub

    ''' <summary>
    ''' A screen lives as long as its project editor: when the editor closes, this presenter leaves
    ''' the shared dispatchers.
    ''' </summary>
    Private Sub ClosedView(ByVal sender As Object, ByVal e As ClosedViewEvent)
        ' Exact type match: close events from every other presenter are ignored, including a
        ' subclass of the project editor presenter.
        If sender.GetType Is GetType(PresenterFormProjectEditor) Then
            RemoveHandler DispatcherRefreshViewOnSaveEvent.RefreshViewOnSave, AddressOf RefreshViewOnSave
            RemoveHandler DispatcherClosedViewEvent.ClosedView, AddressOf ClosedView
        End If
    End Sub

    Private Sub RefreshViewOnSave(ByVal sender As Object, ByVal e As RefreshViewOnSaveEvent)
        ' Runs outside any Try block, so an error while reloading the selection escapes to
        ' whatever raised the save event.
        ScreenView.UpdateView(TaskProjectProposalRevision.Instance.GetSelection())
    End Sub

    ''' <summary>
    ''' Returns an empty list rather than Nothing when no sub-categories come back; two
    ''' sub-categories give two items in the order the task returned them.
    ''' </summary>
    Private Function GetFourStateListViewItemsForSubCategories(ByVal subCategories As IList(Of SubCategory)) As IList(Of CustomControls.FourStateListViewItem)
        Dim result As IList(Of CustomControls.FourStateListViewItem) = New List(Of CustomControls.FourStateListViewItem)
        If subCategories IsNot Nothing Then
            For Each currentSubCategory As SubCategory In subCategories
                Dim item As New CustomControls.FourStateListViewItem
                item.Text = currentSubCategory.Description
                item.Tag = currentSubCategory.Id
                result.Add(item)
            Next
        End If
        Return result
    End Function

    ''' <summary>
    ''' Returns all employees an items for Listview combobox
    ''' </summary>
    Private Function GetFourStateListViewItemsForEmployees() As IList(Of CustomControls.FourStateListViewItem)
        Dim result As IList(Of CustomControls.FourStateListViewItem) = New List(Of CustomControls.FourStateListViewItem)

        ' Employee items carry the employee id in Text and ToString as a second column, with no
        ' Tag set. The string id matches what UpdateAuditor, UpdateSponsor, UpdatePusher and
        ' UpdateCoordinator accept.
        Dim allEmployees As IList(Of Employee) = TaskEmployee.Instance.GetAllEmployees()
        If allEmployees IsNot Nothing Then
            For Each currentEmployee As Employee In allEmployees
                Dim item As New CustomControls.FourStateListViewItem
                item.Text = currentEmployee.EmployeeId
                item.SubItems.Add(New ListViewItem.ListViewSubItem(item, currentEmployee.ToString()))
                result.Add(item)
            Next
        End If

        Return result
    End Function

#End Region

#Region "Properties"

    Private m_View As IViewProjectScreen1
    Private Property ScreenView() As IViewProjectScreen1
        Get
            Return m_View
        End Get
        Set(ByVal value As IViewProjectScreen1)
            m_View = value
        End Set
    End Property

    Private m_IsAuditor As Boolean
    Private Property HasAuditorRights() As Boolean
        Get
            Return m_IsAuditor
        End Get
        Set(ByVal value As Boolean)
            m_IsAuditor = value
        End Set
    End Property

#End Region

End Class
