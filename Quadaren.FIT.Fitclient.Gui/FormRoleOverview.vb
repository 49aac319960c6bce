' Shows the roles in a virtual-mode list as a child window and hands data work to a presenter that
' the constructor creates with the form itself. ClearExtendedListViewRole and
' AddToExtendedListViewRole rebuild the list's cache, and UpdateRole sorts and redraws it.
' MouseDown stores the click point and the pressed row's Tag as the presenter's selected role id.
' DoubleClick reuses that point to open the editor, and Remove deletes by the stored id and
' reloads. Opening the editor disables Close until UpdateRole turns it back on.
Imports CustomControls
Imports Quadaren.FIT.Fitclient.Presenters

Public Class FormRoleOverview
    Implements IViewFormRoleOverview

    Private m_Presenter As PresenterFormRoleOverview
    Private m_MouseLocationRole As Point
    Private m_CacheComparator As ExtendedListviewComparator
    Const SCREEN_NAME As String = "Role Overview"

    Sub New()

        InitializeComponent()
        Presenter = New PresenterFormRoleOverview(Me)
        ' The comparator lives as long as the form and is reused by every sort event, which
        ' overwrites its order and column each time.
        Me.CacheComparator = New ExtendedListviewComparator()

        ' Remove starts disabled because no row has been pressed yet; only MouseDown enables it.
        Me.ToolStripButtonRemoveEnabled(False)

    End Sub

    Private Sub ToolStripButtonAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonAdd.Click
        ' Passes Nothing where a row's text would go.
        OpenRoleEditor(Nothing)
    End Sub

    Private Sub ToolStripButtonRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonRemove.Click
        Try
            ' The role is the one the last MouseDown pressed, whose id MouseDown keeps; the row
            ' now under that point may be another one after the list scrolled.
            If (Me.Presenter.SelectedRoleId <> -1) Then
                If (MessageBox.Show("Remove selected data?", "Question", MessageBoxButtons.YesNo) = System.Windows.Forms.DialogResult.Yes) Then
                    Presenter.RemoveRole(Me.Presenter.SelectedRoleId)
                    ' Resets the -1 sentinel so the removed id cannot be used again before
                    ' RequestAllRoles reloads the list.
                    Presenter.SelectedRoleId = -1
                    Presenter.RequestAllRoles()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub ToolStripButtonClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonClose.Click

        Presenter.Close()
    End Sub

    ''' <summary>
    ''' Extended Listview DoubleClick handler
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e">EventArgs</param>
    ''' <remarks></remarks>
    Private Sub ExtendedListViewRole_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles ExtendedListViewRole.DoubleClick
        ' DoubleClick's EventArgs has no position, so the point stored by the preceding MouseDown
        ' finds the row. The row's Text, not its Tag, goes to the editor.
        Dim selectedObject As ListViewItem = ExtendedListViewRole.GetItemAt(Me.MouseLocationRole.X, Me.MouseLocationRole.Y)

        If (selectedObject IsNot Nothing) Then

            OpenRoleEditor(selectedObject.Text)

        End If
    End Sub

    Private Sub ExtendedListViewRole_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ExtendedListViewRole.MouseDown

        Me.MouseLocationRole = e.Location
        Dim selected As Boolean
        Dim selectedObject As ListViewItem = ExtendedListViewRole.GetItemAt(Me.MouseLocationRole.X, Me.MouseLocationRole.Y)
        ' A press on empty space leaves selected False, which disables Remove, and leaves
        ' SelectedRoleId unchanged.
        If (selectedObject IsNot Nothing) Then
            selected = True
            ' The Tag must convert to Int32, or this handler throws.
            Me.Presenter.SelectedRoleId = Convert.ToInt32(selectedObject.Tag)
        End If

        Me.ToolStripButtonRemoveEnabled(selected)

    End Sub

    ' Sorting

    Private Sub SortExtendedListViewRole(ByVal sender As Object, ByVal e As SortVirtualExtendedListviewEventArgs) Handles ExtendedListViewRole.SortVirtualExtendedListview
        ' The cache is sorted in place and then invalidated, because a virtual-mode list draws its
        ' rows from that cache.
        Me.CacheComparator.Order = e.Order
        Me.CacheComparator.ColumnIndex = e.ColumnIndex
        Me.ExtendedListViewRole.VirtualModeCache.Sort(Me.CacheComparator)
        Me.ExtendedListViewRole.Invalidate()
    End Sub


    Private Sub OpenRoleEditor(ByVal name As String)
        ' Close stays disabled while the editor is open; UpdateView re-enables it.
        Me.ToolStripButtonCloseEnabled(False)
        Me.Presenter.ShowRoleEditor(name)
    End Sub

    Private Sub ToolStripButtonAddEnabled(ByVal enable As Boolean)
        Me.ToolStripButtonAdd.Enabled = enable
    End Sub

    Private Sub ToolStripButtonRemoveEnabled(ByVal enable As Boolean)
        Me.ToolStripButtonRemove.Enabled = enable
    End Sub

    Private Sub ToolStripButtonCloseEnabled(ByVal enable As Boolean)
        Me.ToolStripButtonClose.Enabled = enable
    End Sub
    Private Property MouseLocationRole() As Point
        Get
            Return m_MouseLocationRole
        End Get
        Set(ByVal value As Point)
            m_MouseLocationRole = value
        End Set
    End Property
    Private Property CacheComparator() As ExtendedListviewComparator
        Get
            Return m_CacheComparator
        End Get
        Set(ByVal value As ExtendedListviewComparator)
            m_CacheComparator = value
        End Set
    End Property

    Private Property Presenter() As PresenterFormRoleOverview
        Get
            Return m_Presenter
        End Get
        Set(ByVal value As PresenterFormRoleOverview)
            m_Presenter = value
        End Set
    End Property

    'IGuiChild
    Public Function GetChildPanel() As Panel Implements IChildView.GetChildPanel
        ' This form supplies no child panel.
        Return Nothing
    End Function
    Public Function GetText() As String Implements IChildView.GetText
        Return SCREEN_NAME
    End Function
    Public Sub ShowChild() Implements IChildView.ShowChild
        Try
            ' Roles are requested before Show so the list is filled when it appears, and the
            ' changed-view event fires only after showing. Any failure is reported in a message
            ' box instead of propagating.
            Presenter.RequestAllRoles()
            Me.Show()
            Presenter.SendChangedViewEvent()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    Public Sub UpdateTopLevel(ByVal value As Boolean) Implements IChildView.UpdateTopLevel
        ' False lets a host embed the form as a control instead of a separate window.
        Me.SetTopLevel(value)
    End Sub
    Public Function GetMainPanel() As Panel Implements IChildView.GetMainPanel
        Return PanelMain
    End Function
    Public Function GetToolstrip() As ToolStrip Implements IChildView.GetToolstrip
        Return Me.ToolStripMain
    End Function

    'IViewFormRoleOverview
    Public Sub UpdateRole() Implements IViewFormRoleOverview.UpdateRole
        Me.UpdateView(Me.ExtendedListViewRole)
    End Sub

    Private Sub UpdateView(ByVal listView As ExtendedListView)
        ' After a refresh the previously pressed row may be gone, so Remove waits for a new
        ' MouseDown.
        Me.ToolStripButtonRemoveEnabled(False)
        Me.ToolStripButtonCloseEnabled(True)
        listView.Sort()
        listView.Invalidate()
    End Sub

    Public Sub ClearExtendedListViewRole() Implements IViewFormRoleOverview.ClearExtendedListViewRole
        Me.ExtendedListViewRole.VirtualModeCache.Clear()
    End Sub

    Public Sub AddToExtendedListViewRole(ByVal fourStateListViewItem As FourStateListViewItem) Implements IViewFormRoleOverview.AddToExtendedListViewRole
        ' Added items stay invisible until UpdateRole sorts and invalidates the list.
        Me.ExtendedListViewRole.VirtualModeCache.Add(fourStateListViewItem)
    End Sub

End Class
