Imports Quadaren.FIT.Fitclient.Business

''' <summary>
''' Pages through a list of screen child views. SelectedScreenIndex picks the screen shown, and
''' a save sets the Save and Cancel button state from the user's role.
''' </summary>
Public Class PresenterFormProjectEditor

#Region " Properties "
    ''' <summary>
    ''' View that belongs to this Presenter
    ''' </summary>
    Private m_View As IViewFormProjectEditor

    ''' <summary>
    ''' The current active panel.
    ''' </summary>
    Private m_CurrentPanel As Panel

    ''' <summary>
    ''' List of child views.
    ''' </summary>
    Private m_ChildViews As IList(Of IChildView)

    Private m_SelectedScreenIndex As Integer
#End Region

#Region " Constructor "
    ''' <summary>
    ''' Presenter of ViewProjectFormEditor
    ''' </summary>
    ''' <param name="view">ViewProjectFormEditor</param>
    Public Sub New(ByVal view As IViewFormProjectEditor)
        Me.View = view
        AddHandler DispatcherChangedViewEvent.ChangedView, AddressOf Me.ChangedView
        AddHandler DispatcherSubEditorOpenedEvent.SubEditorOpened, AddressOf Me.SubEditorOpened
        AddHandler DispatcherAuditorCanSaveEvent.AuditorCanSave, AddressOf Me.AuditorCanSave
        ' -1 means no screen is shown yet, so the first Next shows index 0.
        Me.SelectedScreenIndex = -1
    End Sub
#End Region

#Region " Methods "

    ''' <summary>
    ''' This must run before Next, Previous or SendChangedViewEvent, which all read ChildViews.
    ''' </summary>
    Public Sub AddChilViews(ByVal childViews As IList(Of IChildView))
        Me.ChildViews = childViews
    End Sub

    Public Sub CreateNewProject(ByVal creatorId As String)
        Try
            TaskProjectProposalRevision.Instance.UpdateCreator(creatorId)
            ' The status is looked up by the name "Draft", so a store without that name gives
            ' no usable status here.
            Dim status As Business.DataHolders.RevisionStatus = TaskRevisionStatus.Instance.GetRevisionStatusByName("Draft")
            TaskProjectProposalRevision.Instance.UpdateRevisionStatus(status)
            TaskProjectProposalRevision.Instance.UpdateRevisionLastModified(Now)
        Catch ex As Exception
            ThrowException(ex)
        End Try
    End Sub

    Public Sub [Next]()
        ' Stops at the last screen. With 3 screens the index goes -1, 0, 1, 2 and then stays
        ' at 2.
        If Me.SelectedScreenIndex < Me.ChildViews.Count - 1 Then
            Me.SelectedScreenIndex = Me.SelectedScreenIndex + 1
            ShowChildPanel(Me.View, Me.ChildViews(Me.SelectedScreenIndex))
            UpdateLabelCurrentPanel()
        End If
    End Sub

    Public Sub Previous()
        ' Stops at 0. Previous can't return to -1 once a screen is shown.
        If Me.SelectedScreenIndex > 0 Then
            Me.SelectedScreenIndex = Me.SelectedScreenIndex - 1
            ShowChildPanel(Me.View, Me.ChildViews(Me.SelectedScreenIndex))
            UpdateLabelCurrentPanel()
        End If
    End Sub

    Public Sub Save()
        Try
            ' The revision is saved before the refresh event, and the selection is read again
            ' afterwards for the role checks and the mail.
            TaskRevision.Instance.CreateAndSaveNewRevision(TaskProjectProposalRevision.Instance.GetSelection())
            Dim project As Business.DataHolders.ProjectProposalRevision = TaskProjectProposalRevision.Instance.GetSelection()
            DispatcherRefreshViewOnSaveEvent.SendRefreshViewOnSaveEvent(Me, New RefreshViewOnSaveEvent())
            ' Enabled when the user is the creator and the revision is not in review, or the
            ' user is the auditor, and in both cases it is not read-only. A creator during
            ' review who isn't the auditor gets the buttons disabled.
            Me.EnableToolStripButtonsSaveAndCancel(((TaskInformation.Instance.IsCreator(project.Creator) = True AndAlso TaskRevisionStatus.Instance.IsReviewing(project) = False) OrElse TaskInformation.Instance.IsAuditor(project.Auditor) = True) AndAlso TaskRevisionStatus.Instance.IsReadOnly(project) = False)
            ' Mail goes last. If it fails, the revision is already saved and the buttons
            ' already set, and the error is rethrown with its message only.
            TaskMail.Instance.SendMail(project)
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Sub

    Public Sub Cancel()
        TaskProjectProposalRevision.Instance.Cancel()
        DispatcherCancelEditorEvent.SendCancelEditorEvent(Me, New CancelEditorEvent())
    End Sub

    Public Sub SetSelection(ByVal project As Business.DataHolders.ProjectProposalRevision)
        TaskProjectProposalRevision.Instance.Add(project)
    End Sub

    Public Sub Close()
        ' The editor is done with, so its presenter leaves the shared dispatchers.
        RemoveHandler DispatcherChangedViewEvent.ChangedView, AddressOf Me.ChangedView
        RemoveHandler DispatcherSubEditorOpenedEvent.SubEditorOpened, AddressOf Me.SubEditorOpened
        RemoveHandler DispatcherAuditorCanSaveEvent.AuditorCanSave, AddressOf Me.AuditorCanSave
        TaskProjectProposalRevision.Instance.ClearSelection()
        DispatcherClosedViewEvent.SendClosedViewEvent(Me, New ClosedViewEvent())
    End Sub

    Public Sub SendChangedViewEvent()
        ' CurrentPanel stays Nothing until a screen is shown, which keeps index -1 from being
        ' used below.
        If Me.CurrentPanel IsNot Nothing Then
            DispatcherChangedViewEvent.SendChangedViewEvent(Me, New ChangedViewEvent(Me.ChildViews(Me.SelectedScreenIndex).GetText, Nothing))
        End If
    End Sub

    Public Function AreRequiredFieldsFilledIn() As Boolean
        Return TaskProjectProposalRevision.Instance.AreRequiredFieldsFilledIn
    End Function

    Public Function GetRequiredFieldNames() As IList(Of String)
        Return TaskProjectProposalRevision.Instance.GetRequiredFieldNames
    End Function
#End Region

#Region " Accessors "
    Public ReadOnly Property IsReadOnly() As Boolean
        Get
            ' These properties query the current selection on every read, so a selection must
            ' be set before they are used.
            Return TaskRevisionStatus.Instance.IsReadOnly(TaskProjectProposalRevision.Instance.GetSelection)
        End Get
    End Property

    Public ReadOnly Property IsReviewing() As Boolean
        Get
            Return TaskRevisionStatus.Instance.IsReviewing(TaskProjectProposalRevision.Instance.GetSelection)
        End Get
    End Property

    Public ReadOnly Property IsCreator() As Boolean
        Get
            Return TaskInformation.Instance.IsCreator(TaskProjectProposalRevision.Instance.GetSelection.Creator)
        End Get
    End Property

    Public ReadOnly Property IsAuditor() As Boolean
        Get
            Return TaskInformation.Instance.IsAuditor(TaskProjectProposalRevision.Instance.GetSelection.Auditor)
        End Get
    End Property

#End Region

#Region " Private "

    Private Sub ThrowException(ByVal exception As Exception)
        Throw New Exception(exception.Message)
    End Sub

    Private Sub ShowChildPanel(ByVal parent As IChildView, ByVal child As IChildView)
        MergeAndShowChildForm(parent, child)
    End Sub

    ''' <summary>
    ''' This Method Merges a panel from the child into the panel from the parent and add the tollstrip of the child to the parent.
    ''' </summary>
    ''' <param name="parent">Panel will be merged into</param>
    ''' <param name="child">Panel that will be merged</param>
    Private Sub MergeAndShowChildForm(ByVal parent As IChildView, ByVal child As IChildView)
        ' Unlike the part description presenter, this merges into the parent's child panel and
        ' merges no toolstrip.
        If parent.GetChildPanel.Contains(child.GetMainPanel) = False Then
            ' If it isn't there already..

            PanelAndToollStripManager.MergePanels(parent, child)
        End If
        child.ShowChild()

        If Me.CurrentPanel IsNot Nothing Then
            Me.CurrentPanel.Hide()
        End If
        Me.CurrentPanel = child.GetMainPanel
        Me.CurrentPanel.Show()
    End Sub

    Private Sub UpdateLabelCurrentPanel()
        Dim currentPageIndex As Integer
        If Me.ChildViews.Count > 0 Then
            ' The page label is 1-based. It reads 0 when there are no screens or none is shown
            ' yet. Index 1 of 3 screens gives "2\3".
            currentPageIndex = Me.SelectedScreenIndex + 1
        End If
        Me.View.UpdateLabelCurrentPage(String.Format("{0}\{1}", currentPageIndex.ToString, Me.ChildViews.Count.ToString))
    End Sub

    Private Sub EnableToolStripButtonsSaveAndCancel(ByVal value As Boolean)
        Me.View.EnableToolStripButtonsSaveAndCancel(value)
    End Sub

    ''' <summary>
    ''' Changed current panel related description to new panel related description {Button save fire event or reflect form panel fields and description panel fields}.
    ''' </summary>
    ''' <param name="sender">Can be any view</param>
    ''' <param name="e">Description for current panel</param>
    Private Sub ChangedView(ByVal sender As Object, ByVal e As ChangedViewEvent)
        ' The empty branches accept screens 2 to 6 and the auditor screen; screen 1 passes the
        ' outer check. Any other sender type, matched exactly, leaves the description
        ' unchanged.
        If sender.GetType IsNot GetType(PresenterFormProjectScreen1) Then
            If sender.GetType Is GetType(PresenterFormProjectScreen2) Then
            ElseIf sender.GetType Is GetType(PresenterFormProjectScreen3) Then
            ElseIf sender.GetType Is GetType(PresenterFormProjectScreen4) Then
            ElseIf sender.GetType Is GetType(PresenterFormProjectScreen5) Then
            ElseIf sender.GetType Is GetType(PresenterFormProjectScreen6) Then
            ElseIf sender.GetType Is GetType(PresenterFormProjectScreenAuditor) Then
            Else : Exit Sub
            End If
        End If
        '' Only show update description if changedview event is fired by a screen.
        Me.View.UpdateTextboxDescription(e.Description)
    End Sub

    ''' <summary>
    ''' Enable/disable save and cancel toolstrip buttons if a subeditor, like client addresses editor, is opened or closed.
    ''' </summary>
    ''' <param name="sender">sender type SubEditorOpened</param>
    ''' <param name="e">Custom event arguments</param>
    Private Sub SubEditorOpened(ByVal sender As Object, ByVal e As SubEditorOpenedEvent)
        ' The button state follows e.Closed directly.
        Me.EnableToolStripButtonsSaveAndCancel(e.Closed)
    End Sub

    ''' <summary>
    ''' Enable/disable save and cancel toolstrip buttons if the auditor didn't make changes to the form.
    ''' </summary>
    ''' <param name="sender">sender type PresenterFormProjectScreenAuditor</param>
    ''' <param name="e">Custom event arguments</param>
    Private Sub AuditorCanSave(ByVal sender As Object, ByVal e As AuditorCanSaveEvent)
        ' This overrides the role-based state set in Save. Whichever of these events or Save
        ' runs last decides the buttons.
        Me.EnableToolStripButtonsSaveAndCancel(e.CanSave)
    End Sub

#End Region


#Region " Accessors "
    Private Property View() As IViewFormProjectEditor
        Get
            Return Me.m_View
        End Get
        Set(ByVal value As IViewFormProjectEditor)
            Me.m_View = value
        End Set
    End Property

    Private Property CurrentPanel() As Panel
        Get
            Return Me.m_CurrentPanel
        End Get
        Set(ByVal value As Panel)
            Me.m_CurrentPanel = value
        End Set
    End Property

    Private Property ChildViews() As IList(Of IChildView)
        Get
            Return Me.m_ChildViews
        End Get
        Set(ByVal value As IList(Of IChildView))
            Me.m_ChildViews = value
        End Set
    End Property

    Private Property SelectedScreenIndex() As Integer
        Get
            Return Me.m_SelectedScreenIndex
        End Get
        Set(ByVal value As Integer)
            Me.m_SelectedScreenIndex = value
        End Set
    End Property
#End Region
End Class
