' Shows a team's timing data in three virtual list views (work packages, the milestones of one
' package, and team members) as the view of a presenter that holds the item caches, the chosen
' work package id and the editors. A mouse down records the point and the id in the pressed row's
' Tag. The double-click and remove handlers then act on that stored point or id, not on the list's
' current selection. Pressing a work package asks the presenter for its milestones. The presenter
' calls back through the Update methods, which size each list from its cache and repaint it, while
' Editable and ClearSelection set the toolstrip buttons.
Imports Quadaren.FIT.Fitclient.Presenters

Public Class FormTiming_Team
    Implements Quadaren.FIT.Fitclient.Presenters.IViewFormTiming_Team


#Region "0. Declarations"

    ''' <summary>
    ''' Assigned once in the constructor; every handler reaches data and editors through it.
    ''' </summary>
    Private m_Presenter As PresenterFormTiming_Team
    ''' <summary>
    ''' The last mouse-down point in each list's client coordinates. The DoubleClick handlers look
    ''' up the row at this point, because a double click follows a mouse down on the same spot.
    ''' </summary>
    Private m_MouseLocationWorkPackage As Point
    Private m_MouseLocationMilestone As Point
    Private m_MouseLocationTeamMember As Point
    ' The ids of the milestone and team member last pressed; -1 when the press hit no item.
    Private m_SelectedMilestoneId As Integer = -1
    Private m_SelectedTeamMemberId As Integer = -1
    ''' <summary>
    ''' True when the presenter reports the view as not editable. It is set only through Editable,
    ''' and it blocks the double-click editors and the milestone and team mouse-down handling.
    ''' </summary>
    Private m_ReadOnlyMode As Boolean

    ''' <summary>
    ''' Returned by GetText as the screen's caption.
    ''' </summary>
    Const SCREEN_NAME As String = "Timing - Team"

#End Region


#Region "1. Constructor"
    Public Sub New()

        InitializeComponent()
        ' InitializeComponent runs first so the list views and buttons exist before the presenter
        ' receives this view and may call back into it.
        Presenter = New PresenterFormTiming_Team(Me)
    End Sub
#End Region


#Region "2. Eventhandlers"
    Private Sub ToolStripButtonAddWorkPackage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonAddWorkPackage.Click
        ' The Add buttons pass id 0 to the editor, where a double click passes the pressed row's
        ' id.
        OpenWorkPackageEditor(0)
    End Sub

    Private Sub ToolStripButtonRemoveWorkPackage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonRemoveWorkPackage.Click

        Try
            ' Removal acts on the package the last mouse down pressed, whose id MouseDown keeps, so
            ' a scroll since then does not change it. If that click hit empty space, nothing is
            ' removed and no question is asked.
            If Me.Presenter.SelectedWorkPackageId <> -1 Then
                If System.Windows.Forms.MessageBox.Show("Remove selected data?", "Question", System.Windows.Forms.MessageBoxButtons.YesNo) = System.Windows.Forms.DialogResult.Yes Then
                    Me.Presenter.RemoveWorkPackage(Me.Presenter.SelectedWorkPackageId)
                    ' Clearing the id before the reload makes the milestone request below ask for
                    ' package -1, the same request a mouse down on empty space makes.
                    Me.Presenter.SelectedWorkPackageId = -1
                    ' No package is chosen now, so Remove and Add milestone wait for a new press.
                    ToolStripButtonRemoveWorkPackageEnabled(False)
                    ToolStripButtonAddMileStoneEnabled(False)
                    Me.Presenter.RequestAllWorkPackages()
                    Me.Presenter.RequestMilestonesForWorkPackage(Me.Presenter.SelectedWorkPackageId)
                End If
            End If
        Catch ex As Exception
            ' A failure in any presenter call shows the exception's own text and skips the
            ' remaining steps.
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub ToolStripButtonAddMilestone_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonAddMilestone.Click
        OpenMilestoneEditor(0)
    End Sub

    Private Sub ToolStripButtonRemoveMilestone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonRemoveMilestone.Click
        Try
            ' The milestone the last mouse down pressed, as for packages above.
            If Me.m_SelectedMilestoneId <> -1 Then
                If System.Windows.Forms.MessageBox.Show("Remove selected data?", "Question", System.Windows.Forms.MessageBoxButtons.YesNo) = System.Windows.Forms.DialogResult.Yes Then
                    Me.Presenter.RemoveMilestone(Me.m_SelectedMilestoneId)
                    ' Only the milestone list is reloaded; the chosen work package stays as it
                    ' was.
                    Me.Presenter.RequestMilestonesForWorkPackage(Me.Presenter.SelectedWorkPackageId)
                    ToolStripButtonRemoveMileStoneEnabled(False)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    Private Sub ToolStripButtonAddTeamMember_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonAddTeamMember.Click
        OpenTeamMemberEditor(0)
    End Sub

    Private Sub ToolStripButtonRemoveTeamMember_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonRemoveTeamMember.Click
        Try
            ' The team member the last mouse down pressed, as for packages above. Unlike work
            ' package removal, no selection id is reset here, because the team list has no
            ' dependent list.
            If Me.m_SelectedTeamMemberId <> -1 Then
                If System.Windows.Forms.MessageBox.Show("Remove selected data?", "Question", System.Windows.Forms.MessageBoxButtons.YesNo) = System.Windows.Forms.DialogResult.Yes Then
                    Me.Presenter.RemoveTeamMember(Me.m_SelectedTeamMemberId)
                    Me.Presenter.RequestAllTeamMembers()
                    ToolStripButtonRemoveTeamMemberEnabled(False)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

#End Region


#Region "3. Methods"
    ''' <summary>
    ''' The three Open methods only forward the id to the presenter, which owns the editors.
    ''' </summary>
    Private Sub OpenWorkPackageEditor(ByVal id As Integer)
        Me.Presenter.ShowWorkPackageEditor(id)
    End Sub

    Private Sub OpenMilestoneEditor(ByVal id As Integer)
        Me.Presenter.ShowMilestoneEditor(id)
    End Sub

    Private Sub OpenTeamMemberEditor(ByVal id As Integer)
        Me.Presenter.ShowTeamMemberEditor(id)
    End Sub

    ''' <summary>
    ''' One setter per toolstrip button, so Editable, UpdateMileStones and the handlers change each
    ''' button's Enabled state in one place.
    ''' </summary>
    Private Sub ToolStripButtonAddWorkPackageEnabled(ByVal value As Boolean)
        Me.ToolStripButtonAddWorkPackage.Enabled = value
    End Sub

    Private Sub ToolStripButtonRemoveWorkPackageEnabled(ByVal value As Boolean)
        Me.ToolStripButtonRemoveWorkPackage.Enabled = value
    End Sub

    Private Sub ToolStripButtonAddMileStoneEnabled(ByVal value As Boolean)
        Me.ToolStripButtonAddMilestone.Enabled = value
    End Sub

    Private Sub ToolStripButtonRemoveMileStoneEnabled(ByVal value As Boolean)
        Me.ToolStripButtonRemoveMilestone.Enabled = value
    End Sub

    Private Sub ToolStripButtonAddTeamMemberEnabled(ByVal value As Boolean)
        Me.ToolStripButtonAddTeamMember.Enabled = value
    End Sub

    Private Sub ToolStripButtonRemoveTeamMemberEnabled(ByVal value As Boolean)
        Me.ToolStripButtonRemoveTeamMember.Enabled = value
    End Sub


    Private Sub ListViewWorkPackage_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewWorkPackage.DoubleClick
        ' In read-only mode a double click opens nothing.
        If Not Me.IsReadOnlyMode Then
            Try
                ' The row is found from the point MouseDown stored, because the double-click
                ' EventArgs carries no location.
                Dim listViewItem As ListViewItem = Me.ListViewWorkPackage.GetItemAt(Me.MouseLocationWorkPackage.X, Me.MouseLocationWorkPackage.Y)
                If listViewItem IsNot Nothing Then
                    ' Each row's Tag holds its id; a Tag that cannot be converted lands in the
                    ' catch below.
                    Me.OpenWorkPackageEditor(Convert.ToInt32(listViewItem.Tag))
                End If
            Catch ex As Exception
                Me.ShowErrorMessage("Unable to open workpackage editor.")
            End Try
        End If

    End Sub

    Private Sub ListViewWorkPackage_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListViewWorkPackage.MouseDown
        ' Unlike the milestone and team handlers, this one also runs in read-only mode, so
        ' pressing a package still loads its milestones for viewing; only the button updates below
        ' are skipped.
        Try
            Me.MouseLocationWorkPackage = e.Location
            Dim listViewItem As ListViewItem = Me.ListViewWorkPackage.GetItemAt(Me.MouseLocationWorkPackage.X, Me.MouseLocationWorkPackage.Y)
            Dim IsSelected As Boolean
            If listViewItem IsNot Nothing Then
                IsSelected = True
                Me.Presenter.SelectedWorkPackageId = Convert.ToInt32(listViewItem.Tag)
            Else
                ' A press on empty space clears the chosen package.
                Me.Presenter.SelectedWorkPackageId = -1
            End If
            ' For example, pressing a row whose Tag is 12 stores 12 on the presenter and requests
            ' the milestones of package 12; a miss requests package -1.
            Me.Presenter.RequestMilestonesForWorkPackage(Me.Presenter.SelectedWorkPackageId)
            ' In read-only mode the buttons stay as Editable set them.
            If Not Me.IsReadOnlyMode Then
                ToolStripButtonRemoveWorkPackageEnabled(IsSelected)
                ToolStripButtonAddMileStoneEnabled(IsSelected)
            End If
        Catch ex As Exception
            Me.ShowErrorMessage("Unable to retrieve milstone(s) for the selected package.")
        End Try
    End Sub

    Private Sub ListViewWorkPackage_RetrieveVirtualItem(ByVal sender As Object, ByVal e As System.Windows.Forms.RetrieveVirtualItemEventArgs) Handles ListViewWorkPackage.RetrieveVirtualItem
        ' Each virtual list draws from its own presenter cache through the shared
        ' RetrieveVirtualItem.
        RetrieveVirtualItem(CType(sender, Global.CustomControls.ExtendedListView), Me.Presenter.ListViewWorkPackageItemCache, e)
    End Sub


    Private Sub ListViewMilestones_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewMilestones.DoubleClick
        If Not Me.IsReadOnlyMode Then
            Try
                Dim listViewItem As ListViewItem = Me.ListViewMilestones.GetItemAt(Me.MouseLocationMilestone.X, Me.MouseLocationMilestone.Y)
                If listViewItem IsNot Nothing Then
                    Me.OpenMilestoneEditor(Convert.ToInt32(listViewItem.Tag))
                End If
            Catch ex As Exception
                Me.ShowErrorMessage("Unable to open milestone editor.")
            End Try
        End If
    End Sub

    Private Sub ListViewMilestones_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListViewMilestones.MouseDown
        ' In read-only mode neither the point nor the id is updated, so both keep the values from
        ' the last editable press.
        If Not Me.IsReadOnlyMode Then
            Me.MouseLocationMilestone = e.Location
            Dim listViewItem As ListViewItem = Me.ListViewMilestones.GetItemAt(Me.MouseLocationMilestone.X, Me.MouseLocationMilestone.Y)

            Dim IsSelected As Boolean
            If listViewItem IsNot Nothing Then
                IsSelected = True
            End If
            ' IsSelected stays False when no row was hit, so the id becomes -1 and the Remove
            ' button below is disabled.
            Me.m_SelectedMilestoneId = If(IsSelected, Convert.ToInt32(listViewItem.Tag), -1)

            ToolStripButtonRemoveMileStoneEnabled(IsSelected)
        End If
    End Sub

    Private Sub ListViewMilestones_RetrieveVirtualItem(ByVal sender As Object, ByVal e As System.Windows.Forms.RetrieveVirtualItemEventArgs) Handles ListViewMilestones.RetrieveVirtualItem
        RetrieveVirtualItem(CType(sender, Global.CustomControls.ExtendedListView), Me.Presenter.ListViewMilestoneItemCache, e)
    End Sub

    Private Sub ListViewTeam_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewTeam.DoubleClick
        If Not Me.IsReadOnlyMode Then
            Try
                Dim listViewItem As ListViewItem = Me.ListViewTeam.GetItemAt(Me.MouseLocationTeamMember.X, Me.MouseLocationTeamMember.Y)
                If listViewItem IsNot Nothing Then
                    Me.OpenTeamMemberEditor(Convert.ToInt32(listViewItem.Tag))
                End If
            Catch ex As Exception
                Me.ShowErrorMessage("Unable to open teammember editor.")
            End Try
        End If

    End Sub

    Private Sub ListViewTeam_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListViewTeam.MouseDown
        If Not Me.IsReadOnlyMode Then
            Me.MouseLocationTeamMember = e.Location
            Dim listViewItem As ListViewItem = Me.ListViewTeam.GetItemAt(Me.MouseLocationTeamMember.X, Me.MouseLocationTeamMember.Y)
            Dim IsSelected As Boolean
            If listViewItem IsNot Nothing Then
                IsSelected = True
            End If
            ' Same rule as for milestones: a hit row's Tag becomes the id, and a miss gives -1.
            Me.m_SelectedTeamMemberId = If(IsSelected, Convert.ToInt32(listViewItem.Tag), -1)
            ToolStripButtonRemoveTeamMemberEnabled(IsSelected)
        End If
    End Sub


    Private Sub ListViewTeam_RetrieveVirtualItem(ByVal sender As Object, ByVal e As System.Windows.Forms.RetrieveVirtualItemEventArgs) Handles ListViewTeam.RetrieveVirtualItem
        RetrieveVirtualItem(CType(sender, Global.CustomControls.ExtendedListView), Me.Presenter.ListViewTeamMemberItemCache, e)
    End Sub

    ''' <summary>
    ''' Answers the virtual list's request for the row at e.ItemIndex. Indices inside the cache get
    ''' the cached item, and any other index gets a fresh item from Helper. With a cache of 3 items,
    ''' index 2 returns the third cached item and index 3 a new one; a Nothing cache always yields
    ''' new items.
    ''' </summary>
    Private Sub RetrieveVirtualItem(ByVal listView As Global.CustomControls.ExtendedListView, ByVal listViewCache As Collections.Generic.List(Of Global.CustomControls.FourStateListViewItem), ByVal e As System.Windows.Forms.RetrieveVirtualItemEventArgs)
        'Check whether the relevant item is in the cache.
        If Not listViewCache Is Nothing AndAlso listViewCache.Count > 0 AndAlso listViewCache.Count > e.ItemIndex Then
            'A cache hit, so get the ListViewItem from the cache instead of making a new one.
            e.Item = listViewCache.Item(e.ItemIndex)
        Else
            'A cache miss, so create a new ListViewItem and pass it back.
            e.Item = Helper.CreateFourStateListViewItem(listView)

        End If

    End Sub

    ''' <summary>
    ''' Sets the read-only flag and all six toolstrip buttons. Add work package and Add team member
    ''' follow value alone, while the others also need a selected row in the list they depend on.
    ''' For example, value True with no package row selected enables Add work package but leaves
    ''' Remove work package and Add milestone off.
    ''' </summary>
    Private Sub Editable(ByVal value As Boolean)
        IsReadOnlyMode = Not value
        ToolStripButtonAddWorkPackageEnabled(value)
        Me.ToolStripButtonRemoveWorkPackageEnabled(value AndAlso Me.ListViewWorkPackage.SelectedIndices.Count > 0)
        Me.ToolStripButtonAddMileStoneEnabled(value AndAlso Me.ListViewWorkPackage.SelectedIndices.Count > 0)
        Me.ToolStripButtonRemoveMileStoneEnabled(value AndAlso Me.ListViewMilestones.SelectedIndices.Count > 0)
        ToolStripButtonAddTeamMemberEnabled(value)
        Me.ToolStripButtonRemoveTeamMemberEnabled(value AndAlso Me.ListViewTeam.SelectedIndices.Count > 0)
    End Sub

    ''' <summary>
    ''' Shows the given text in a plain message box; most handlers pass a fixed text instead of the
    ''' exception's.
    ''' </summary>
    Private Sub ShowErrorMessage(ByVal message As String)
        MessageBox.Show(message)
    End Sub

#End Region


#Region "4. Properties"

    Private Property Presenter() As PresenterFormTiming_Team
        Get
            Return Me.m_Presenter
        End Get
        Set(ByVal value As PresenterFormTiming_Team)
            Me.m_Presenter = value
        End Set
    End Property

    Private Property MouseLocationWorkPackage() As Point
        Get
            Return Me.m_MouseLocationWorkPackage
        End Get
        Set(ByVal value As Point)
            Me.m_MouseLocationWorkPackage = value
        End Set
    End Property

    Private Property MouseLocationMilestone() As Point
        Get
            Return Me.m_MouseLocationMilestone
        End Get
        Set(ByVal value As Point)
            Me.m_MouseLocationMilestone = value
        End Set
    End Property

    Private Property MouseLocationTeamMember() As Point
        Get
            Return Me.m_MouseLocationTeamMember
        End Get
        Set(ByVal value As Point)
            Me.m_MouseLocationTeamMember = value
        End Set
    End Property
    Private Property IsReadOnlyMode() As Boolean
        Get
            Return Me.m_ReadOnlyMode
        End Get
        Set(ByVal value As Boolean)
            Me.m_ReadOnlyMode = value
        End Set
    End Property

#End Region


#Region "5. Interface"
    ''' <summary>
    ''' This view offers no child panel or toolstrip of its own, so both getters return Nothing.
    ''' </summary>
    Public Function GetChildPanel() As System.Windows.Forms.Panel Implements IViewFormTiming_Team.GetChildPanel
        Return Nothing
    End Function

    Public Function GetText() As String Implements IViewFormTiming_Team.GetText
        Return SCREEN_NAME
    End Function

    Public Sub ShowChild() Implements IViewFormTiming_Team.ShowChild
        ' The three lists are requested first, with milestones for whatever package the presenter
        ' still holds as chosen, and then the selection is requested. The form is shown only after
        ' that, and the changed-view event is sent once it is visible. A failure at any step shows
        ' the exception text and skips the rest, so the form may stay hidden.
        Try
            Me.Presenter.RequestAllWorkPackages()
            Me.Presenter.RequestMilestonesForWorkPackage(Me.Presenter.SelectedWorkPackageId)
            Me.Presenter.RequestAllTeamMembers()
            Me.Presenter.RequestSelection()
            Me.Show()
            Me.Presenter.SendChangedViewEvent()
        Catch ex As Exception
            Me.ShowErrorMessage(ex.Message)
        End Try
    End Sub

    Public Sub UpdateTopLevel(ByVal value As Boolean) Implements IViewFormTiming_Team.UpdateTopLevel
        ' Passes the flag to Form.SetTopLevel; with False the form stops being a top-level window
        ' and can be placed inside another control.
        Me.SetTopLevel(value)
    End Sub

    Public Function GetMainPanel() As System.Windows.Forms.Panel Implements IViewFormTiming_Team.GetMainPanel
        Return Me.PanelMain
    End Function

    Public Function GetToolstrip() As System.Windows.Forms.ToolStrip Implements IViewFormTiming_Team.GetToolstrip
        Return Nothing

    End Function

    Public Sub UpdateWorkPackages() Implements IViewFormTiming_Team.UpdateWorkPackages
        ' The list size is taken from the cache, so the indices RetrieveVirtualItem receives fall
        ' inside it; Invalidate then repaints the rows already on screen.
        Me.ListViewWorkPackage.VirtualListSize = Me.Presenter.ListViewWorkPackageItemCache.Count
        Me.ListViewWorkPackage.Invalidate()
    End Sub

    Public Sub UpdateMileStones() Implements IViewFormTiming_Team.UpdateMileStones
        Me.ListViewMilestones.VirtualListSize = Me.Presenter.ListViewMilestoneItemCache.Count
        Me.ListViewMilestones.Invalidate()
        ' Remove milestone stays on only when editing is allowed, the cache has items and a
        ' milestone row is still selected. After the last milestone is removed, the count is 0 and
        ' the button goes off whatever the selection.
        Me.ToolStripButtonRemoveMileStoneEnabled(Not Me.IsReadOnlyMode AndAlso Me.Presenter.ListViewMilestoneItemCache.Count > 0 AndAlso Me.ListViewMilestones.SelectedIndices.Count > 0)
    End Sub


    Public Sub UpdateTeamMembers() Implements IViewFormTiming_Team.UpdateTeamMembers
        Me.ListViewTeam.VirtualListSize = Me.Presenter.ListViewTeamMemberItemCache.Count
        Me.ListViewTeam.Invalidate()
    End Sub

    Public Sub UpdateView() Implements IViewFormTiming_Team.UpdateView
        ' The presenter's IsEditable decides read-only mode and every button state.
        Me.Editable(Presenter.IsEditable)
    End Sub

    Public Sub ClearSelection() Implements IViewFormTiming_Team.ClearSelection
        ' No row is pressed now, so the buttons that act on one wait for a new press.
        Me.m_SelectedMilestoneId = -1
        Me.m_SelectedTeamMemberId = -1
        ' The list selections are cleared before Editable runs, because Editable enables the
        ' row-dependent buttons from SelectedIndices; in this order those buttons all end
        ' disabled.
        Me.ListViewWorkPackage.SelectedIndices.Clear()
        Me.ListViewMilestones.SelectedIndices.Clear()
        Me.ListViewTeam.SelectedIndices.Clear()
        ' Editable gets the current mode, so read-only mode is kept and only the button states
        ' change.
        Me.Editable(Not Me.IsReadOnlyMode)
    End Sub
#End Region

End Class
