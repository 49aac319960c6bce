' Drives a Windows Forms screen with two virtual-mode list views, one of project names and one of
' the revisions of the selected project, plus a toolstrip that opens other screens. Every user
' action is forwarded to a PresenterFormOverview built in the constructor with this form as its
' view. The presenter fills the lists back through the IViewFormOverview methods: it clears each
' list's VirtualModeCache, adds items, then calls UpdateNames or UpdateRevisions to repaint.
' MouseDown handlers record the pointer so the later click and double-click handlers can hit-test
' the item under it.
Imports Quadaren.FIT.Fitclient.Presenters
Imports Quadaren.FIT.Fitclient.Business.DataHolders
Public Class FormOverview
    Implements IViewFormOverview

#Region "Fields"
    ''' <summary>
    ''' Set once in the constructor and never replaced, so every handler and interface method talks
    ''' to the same presenter.
    ''' </summary>
    Private m_Presenter As PresenterFormOverview
    ''' <summary>
    ''' Last press position inside ListViewName, in that control's client coordinates; it stays at
    ''' (0,0) until the first MouseDown.
    ''' </summary>
    Private m_MouseLocationName As Point
    Private m_MouseLocationRevision As Point
    ''' <summary>
    ''' One comparator reused for every name-list sort; its Order and ColumnIndex are overwritten on
    ''' each sort request.
    ''' </summary>
    Private m_CacheComparator As ExtendedListviewComparator
    Private Const SCREEN_NAME As String = "Overview"
#End Region
#Region "Constructors"
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Presenter = New PresenterFormOverview(Me)
        CacheComparator = New ExtendedListviewComparator
    End Sub
#End Region
#Region "Gui events"

#Region "Toolstrip handlers"
    Private Sub ToolStripButtonNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonNew.Click
        ' Passes Nothing instead of a revision id, unlike the revision double-click, which passes
        ' the item's Tag.
        Presenter.SendOpenProjectEditor(Nothing)
    End Sub

    Private Sub ToolStripButtonCategories_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonCategories.Click
        Presenter.SendOpenCategories()
    End Sub

    Private Sub ToolStripButtonPartDescription_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonPartDescription.Click
        Presenter.SendOpenPartDescription()
    End Sub
    Private Sub ToolStripButtonRoles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonRoles.Click
        Presenter.SendOpenRoles()
    End Sub
#End Region

#Region "ListboxEventhandlers"

    Private Sub ListViewName_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListViewName.MouseClick
        ' Only a left click loads revisions; other buttons leave the current selection unchanged.
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            Try
                Cursor.Current = Cursors.WaitCursor

                ' Hit-tests at the MouseDown position; a click on empty space returns Nothing and
                ' nothing happens.
                Dim projectNameItem As ListViewItem = ListViewName.GetItemAt(MouseLocationName.X, MouseLocationName.Y)

                If Not projectNameItem Is Nothing Then
                    ' The id is kept on the presenter before loading, so ShowChild later reloads
                    ' revisions for this same project; a Tag that cannot convert throws and ends
                    ' in the message box.
                    Presenter.SelectedProjectNameId = Convert.ToInt32(projectNameItem.Tag)
                    Presenter.RequestAllRevisionsForProject(Presenter.SelectedProjectNameId)
                End If
            Catch ex As Exception
                ' Errors are shown to the user instead of escaping the event handler.
                MessageBox.Show(ex.Message)
            Finally
                ' Runs even after an error, so the wait cursor never stays on.
                Cursor.Current = Cursors.Default
            End Try
        End If
    End Sub

    Private Sub ListViewName_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListViewName.MouseDown
        MouseLocationName = e.Location
    End Sub

    Private Sub ListViewRevision_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewRevision.DoubleClick
        Try
            Cursor.Current = Cursors.WaitCursor

            ' DoubleClick carries only EventArgs, so the position stored by
            ' ListViewRevision_MouseDown is needed to find the item.
            Dim projectRevisionItem As ListViewItem = ListViewRevision.GetItemAt(MouseLocationRevision.X, MouseLocationRevision.Y)

            If Not projectRevisionItem Is Nothing Then
                ' The revision item's Tag is taken as the id handed to the editor.
                Presenter.ShowProjectEditor(Convert.ToInt32(projectRevisionItem.Tag))
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub ListViewRevision_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListViewRevision.MouseDown
        MouseLocationRevision = e.Location
    End Sub

#End Region

    Private Sub ToolStripMenuItemNewRevision_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemNewRevision.Click
        Try
            Cursor.Current = Cursors.WaitCursor
            Presenter.CreateNewRevision()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' In virtual mode the rows come from VirtualModeCache, so the cache itself is reordered and
    ''' the control repainted to show the new order.
    ''' </summary>
    Private Sub SortListViewName(ByVal sender As Object, ByVal e As Global.CustomControls.SortVirtualExtendedListviewEventArgs) Handles ListViewName.SortVirtualExtendedListview
        CacheComparator.Order = e.Order
        CacheComparator.ColumnIndex = e.ColumnIndex
        ListViewName.VirtualModeCache.Sort(CacheComparator)
        ListViewName.Invalidate()
    End Sub
#End Region
#Region "Properties"

    Private Property Presenter() As PresenterFormOverview
        Get
            Return Me.m_Presenter
        End Get
        Set(ByVal value As PresenterFormOverview)
            Me.m_Presenter = value
        End Set
    End Property
    Private Property MouseLocationName() As Point
        Get
            Return Me.m_MouseLocationName
        End Get
        Set(ByVal value As Point)
            Me.m_MouseLocationName = value
        End Set
    End Property
    Private Property MouseLocationRevision() As Point
        Get
            Return Me.m_MouseLocationRevision
        End Get
        Set(ByVal value As Point)
            Me.m_MouseLocationRevision = value
        End Set
    End Property

    Private Property CacheComparator() As ExtendedListviewComparator
        Get
            Return Me.m_CacheComparator
        End Get
        Set(ByVal value As ExtendedListviewComparator)
            Me.m_CacheComparator = value
        End Set
    End Property
#End Region
#Region "IViewFormOverview"
    ''' <summary>
    ''' This screen offers no child panel.
    ''' </summary>
    Public Function GetChildPanel() As System.Windows.Forms.Panel Implements IViewFormOverview.GetChildPanel
        Return Nothing
    End Function

    ''' <summary>
    ''' Order matters: admin rights are applied to the toolbar before the form appears, names load
    ''' before revisions, and the view-change notice goes out only after Show.
    ''' </summary>
    Public Sub ShowChild() Implements IViewFormOverview.ShowChild
        Try
            Cursor.Current = Cursors.WaitCursor
            Presenter.RequestIsAdmin()
            Presenter.RequestAllProjectNames()
            Presenter.RequestAllRevisionsForProject(Presenter.SelectedProjectNameId)
            Me.Show()
            Presenter.SendChangedViewEvent()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    Public Sub UpdateTopLevel(ByVal value As Boolean) Implements IViewFormOverview.UpdateTopLevel
        ' Passing False lets the form be placed inside another container, since a top-level form
        ' cannot be added as a child control.
        Me.SetTopLevel(value)
    End Sub
    Public Function GetMainPanel() As System.Windows.Forms.Panel Implements IViewFormOverview.GetMainPanel
        Return Me.PanelMain
    End Function

    Public Function GetToolstrip() As System.Windows.Forms.ToolStrip Implements IViewFormOverview.GetToolstrip
        Return Me.ToolStripMain
    End Function
    Public Function GetText() As String Implements IViewFormOverview.GetText
        ' The caption is the fixed SCREEN_NAME, not the form's Text.
        Return SCREEN_NAME
    End Function

    Public Sub UpdateNames() Implements IViewFormOverview.UpdateNames
        ' Names are re-sorted before repainting, while UpdateRevisions only repaints and keeps the
        ' cache order.
        ListViewName.Sort()
        ListViewName.Invalidate()
    End Sub

    Public Sub UpdateRevisions() Implements IViewFormOverview.UpdateRevisions
        ListViewRevision.Invalidate()

    End Sub

    ''' <summary>
    ''' Hides and disables the three admin buttons together; the New button is never affected.
    ''' </summary>
    Public Sub AdminFunction(ByVal enabled As Boolean) Implements IViewFormOverview.AdminFunction
        ToolStripButtonCategories.Enabled = enabled
        ToolStripButtonCategories.Visible = enabled
        ToolStripButtonPartDescription.Enabled = enabled
        ToolStripButtonPartDescription.Visible = enabled
        ToolStripButtonRoles.Enabled = enabled
        ToolStripButtonRoles.Visible = enabled
    End Sub
    ''' <summary>
    ''' Only empties the cache; the list is not repainted until the presenter calls UpdateNames.
    ''' </summary>
    Public Sub ClearExtendedListViewName() Implements IViewFormOverview.ClearExtendedListViewName
        ListViewName.VirtualModeCache.Clear()
    End Sub
    Public Sub AddToExtendedListViewName(ByVal fourStateListViewItem As Global.CustomControls.FourStateListViewItem) Implements IViewFormOverview.AddToExtendedListViewName
        ListViewName.VirtualModeCache.Add(fourStateListViewItem)
    End Sub

    ''' <summary>
    ''' Same pattern as the name list: clear, add, then UpdateRevisions to repaint.
    ''' </summary>
    Public Sub ClearExtendedListViewRevision() Implements IViewFormOverview.ClearExtendedListViewRevision
        ListViewRevision.VirtualModeCache.Clear()
    End Sub

    Public Sub AddToExtendedListViewRevision(ByVal fourStateListViewItem As Global.CustomControls.FourStateListViewItem) Implements IViewFormOverview.AddToExtendedListViewRevision
        ListViewRevision.VirtualModeCache.Add(fourStateListViewItem)
    End Sub
#End Region
End Class
