' Drives the auditor's screen for the selected revision. `RequestAllRevisionStatuses` fills a
' public cache of list items from `TaskRevisionStatus`, leaving out "Draft", and then tells the
' view to read that cache. Choosing a status or writing a description updates the selected
' revision. Choosing a status also records the selection's auditor as the reviser. After either
' change, a can-save flag is broadcast. That flag is true only when the description is non-blank
' and the status is "Rejected" or "Released". Refresh-on-save and close handling follow the other
' project screens.
Imports System.Windows.Forms

Public Class PresenterFormProjectScreenAuditor

#Region "Properties"
    Private Property View() As IViewProjectScreenAuditor
    ''' <summary>
    ''' The view reads the list from here after `UpdateRevisionStatus` is called. The list is
    ''' rebuilt from empty on each request, so repeated requests do not pile up duplicate items.
    ''' </summary>
    Public Property ListViewRevisionStatusItemCache() As List(Of ListViewItem)
#End Region

#Region "Constructor"

    Sub New(ByVal view As IViewProjectScreenAuditor)
        Me.View = view
        ListViewRevisionStatusItemCache = New List(Of ListViewItem)
        AddHandler DispatcherRefreshViewOnSaveEvent.RefreshViewOnSave, AddressOf Me.RefreshViewOnSave
        AddHandler DispatcherClosedViewEvent.ClosedView, AddressOf Me.ClosedView
        ' Sending the flag at construction makes the save button match the revision that is
        ' already selected. This requires a selection whose `RevisionInformation` and
        ' `RevisionStatus` are already set, because `SendAuditorCanSaveEvent` dereferences them.
        SendAuditorCanSaveEvent()
    End Sub

#End Region

#Region "Public Methods"

    Public Sub SendChangedViewEvent()
        DispatcherChangedViewEvent.SendChangedViewEvent(Me, _
        New ChangedViewEvent(View.GetText, Business.TaskFormDescription.Instance.GetDescriptionByFormName(View.GetName()).Description))
    End Sub

    Public Sub RequestSelection()
        View.UpdateView(Business.TaskProjectProposalRevision.Instance.GetSelection())
    End Sub

#End Region

#Region "Public Methods"

    Public Sub RequestAllRevisionStatuses()
        Try
            ListViewRevisionStatusItemCache.Clear()
            Dim revisionsStatuses As IList(Of Business.DataHolders.RevisionStatus) = Business.TaskRevisionStatus.Instance.GetAllRevisionStatuses
            If Not revisionsStatuses Is Nothing Then
                For Each revisionStatus As Business.DataHolders.RevisionStatus In revisionsStatuses
                    Dim showState As Boolean = True
                    ' The comparison is exact and case-sensitive: "Draft" is hidden, but "draft"
                    ' would still be listed.
                    If revisionStatus.Name.Equals("Draft") Then
                        showState = False
                    End If
                    If showState Then
                        Dim item As New CustomControls.FourStateListViewItem()
                        item.Text = revisionStatus.Name
                        ' The status id rides on the item's `Tag`, which is presumably what the
                        ' view hands back as `statusId` when a status is picked.
                        item.Tag = revisionStatus.Id
                        ListViewRevisionStatusItemCache.Add(item)
                    End If
                Next
            End If
            ' The view is notified even when the task returned `Nothing`, and in that case it
            ' reads an empty cache.
            View.UpdateRevisionStatus()
        Catch ex As Exception
            ThrowException(ex)
        End Try
    End Sub

    Public Sub UpdateRevisionStatus(ByVal statusName As String, ByVal statusId As Integer)
        Try
            Dim revisionStatus As New Business.DataHolders.RevisionStatus
            revisionStatus.Id = statusId
            revisionStatus.Name = statusName
            Business.TaskProjectProposalRevision.Instance.UpdateRevisionStatus(revisionStatus)
            ' The reviser is set after the status is set, taking the `Auditor` text of the
            ' selection as it is at that moment.
            Business.TaskProjectProposalRevision.Instance.UpdateRevisedBy(Business.TaskProjectProposalRevision.Instance.GetSelection.Auditor.ToString())
            SendAuditorCanSaveEvent()
        Catch ex As Exception
            ThrowException(ex)
        End Try
    End Sub

    Public Sub UpdateAuditorDescription(ByVal auditorDescription As String)
        Try
            Business.TaskProjectProposalRevision.Instance.UpdateAuditorDescription(auditorDescription)
            SendAuditorCanSaveEvent()
        Catch ex As Exception
            ThrowException(ex)
        End Try
    End Sub

    Public ReadOnly Property IsEditable() As Boolean
        Get
            ' Editing needs both conditions: the revision has been reviewed, and its status is not
            ' marked read-only by `TaskRevisionStatus`.
            If Business.TaskProjectProposalRevision.Instance.IsReviewed() AndAlso Not Business.TaskRevisionStatus.Instance.IsReadOnly(Business.TaskProjectProposalRevision.Instance.GetSelection()) Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

#End Region

#Region "Private Methods"

    Private Sub SendAuditorCanSaveEvent()
        ' The flag starts as `False`, so every path that doesn't set it reports "cannot save".
        Dim canSave As Boolean
        ' Worked examples: a description of "  " trims to length 0, giving `False`; "ok" with
        ' status "Released" gives `True`; "ok" with "Draft" gives `False`.
        If Not Business.TaskProjectProposalRevision.Instance.GetSelection().RevisionInformation.Description Is Nothing AndAlso _
            Business.TaskProjectProposalRevision.Instance.GetSelection().RevisionInformation.Description.Trim().Length > 0 Then
            If Business.TaskProjectProposalRevision.Instance.GetSelection().RevisionInformation.RevisionStatus.Name.Equals("Rejected") OrElse _
                Business.TaskProjectProposalRevision.Instance.GetSelection().RevisionInformation.RevisionStatus.Name.Equals("Released") Then
                canSave = True
            End If
        End If
        ' The event is always sent, including when the flag is `False`, so listeners can turn
        ' saving back off after an earlier `True`.
        DispatcherAuditorCanSaveEvent.SendAuditorCanSaveEvent(Me, New AuditorCanSaveEvent(canSave))
    End Sub

    ''' <summary>
    ''' A screen lives as long as its project editor: when the editor closes, this presenter leaves
    ''' the shared dispatchers.
    ''' </summary>
    Private Sub ClosedView(ByVal sender As Object, ByVal e As ClosedViewEvent)
        If sender.GetType Is GetType(PresenterFormProjectEditor) Then
            RemoveHandler DispatcherRefreshViewOnSaveEvent.RefreshViewOnSave, AddressOf Me.RefreshViewOnSave
            RemoveHandler DispatcherClosedViewEvent.ClosedView, AddressOf Me.ClosedView
        End If
    End Sub

    Private Sub RefreshViewOnSave(ByVal sender As Object, ByVal e As RefreshViewOnSaveEvent)
        View.UpdateView(Business.TaskProjectProposalRevision.Instance.GetSelection)
    End Sub

    Private Sub ThrowException(ByVal exception As Exception)
        Throw New Exception(exception.Message)
    End Sub

#End Region

End Class
