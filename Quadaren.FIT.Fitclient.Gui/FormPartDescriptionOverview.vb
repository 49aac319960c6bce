Imports Quadaren.FIT.Fitclient.Presenters
Imports Quadaren.FIT.Fitclient.Gui.CustomControls

Public Class FormPartDescriptionOverview
    Implements IViewFormPartDescriptionOverview

    ' *********************************************************************************
    ' Screen name
    ' *********************************************************************************
    Private Const SCREEN_NAME As String = "Form Description Overview"

#Region "Fields and Properties"
    ' *********************************************************************************
    ' Fields and Properties
    ' *********************************************************************************
    Private m_Presenter As PresenterFormPartDescriptionOverview
    Private Property Presenter() As PresenterFormPartDescriptionOverview
        Get
            Return m_Presenter
        End Get
        Set(ByVal value As PresenterFormPartDescriptionOverview)
            m_Presenter = value
        End Set
    End Property

    Private m_MouseLocation As Point
    Private Property MouseLocation() As Point
        Get
            Return m_MouseLocation
        End Get
        Set(ByVal value As Point)
            m_MouseLocation = value
        End Set
    End Property

    Private Property SelectedPartDescriptionId As Integer = -1

    Private m_CacheComparator As ExtendedListviewComparator
    Private Property CacheComparator() As ExtendedListviewComparator
        Get
            Return m_CacheComparator
        End Get
        Set(ByVal value As ExtendedListviewComparator)
            m_CacheComparator = value
        End Set
    End Property
#End Region

    ' *********************************************************************************
    ' Public Constructors
    ' *********************************************************************************
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Presenter = New PresenterFormPartDescriptionOverview(Me)
        ' One comparator is created here and reused for every column sort.
        Me.CacheComparator = New ExtendedListviewComparator

        ' Stays disabled until a MouseDown hits an item.
        Me.ToolStripButtonRemoveEnabled(False)
    End Sub

#Region "Toolstrip handlers"
    ' *********************************************************************************
    ' Toolstrip handlers
    ' *********************************************************************************
    Private Sub ToolStripButtonAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonAdd.Click
        Me.OpenPartDescriptionEditor(Nothing)
    End Sub

    ''' <summary>
    ''' Acts on the item the last MouseDown pressed, whose id MouseDown keeps, so a scroll or sort
    ''' since then does not change it. After removal the whole list is requested again. Errors
    ''' from either call are shown to the user, not rethrown.
    ''' </summary>
    Private Sub ToolStripButtonRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonRemove.Click
        Try
            ' When an item was clicked
            If Me.SelectedPartDescriptionId <> -1 Then
                ' And the confirmation is given
                If MessageBox.Show("Remove selected data?", "Question", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                    ' Remove
                    Me.Presenter.Remove(Me.SelectedPartDescriptionId)

                    ' Update 
                    Me.Presenter.RequestAllPartDescriptions()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub ToolStripButtonClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonClose.Click
        Me.Presenter.Close()
    End Sub
#End Region

#Region "Listview handlers"
    ' *********************************************************************************
    ' Listview handlers
    ' *********************************************************************************
    Private Sub ListViewPartDescription_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewPartDescription.DoubleClick
        ' Get editor id
        Dim item As ListViewItem = Me.ListViewPartDescription.GetItemAt(Me.MouseLocation.X, Me.MouseLocation.Y)

        ' Uses the location from the MouseDown that came before the double click.
        If item Is Nothing = False Then
            ' Tag must convert to Int32. There is no Try here, so a conversion error
            ' propagates to the caller.
            Me.OpenPartDescriptionEditor(Convert.ToInt32(item.Tag))
        End If
    End Sub

    ''' <summary>
    ''' Stores the point that DoubleClick later uses for hit-testing, and the id Remove acts on.
    ''' Remove is enabled only when this press lands on an item.
    ''' </summary>
    Private Sub ListViewPartDescription_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListViewPartDescription.MouseDown
        ' Store mouse location
        Me.MouseLocation = e.Location

        ' Get item on location
        Dim item As ListViewItem = Me.ListViewPartDescription.GetItemAt(Me.MouseLocation.X, Me.MouseLocation.Y)

        ' Inititialize enable state
        Dim enable As Boolean

        ' When no empty location is found
        If item Is Nothing = False Then
            ' Toolstrip remove button may be enabled
            enable = True
        End If
        ' The id Remove acts on; -1 when the press hit no item
        Me.SelectedPartDescriptionId = If(enable, Convert.ToInt32(item.Tag), -1)

        ' Enable/disable toolstrip
        Me.ToolStripButtonRemoveEnabled(enable)
    End Sub

    ''' <summary>
    ''' Sorts the virtual-mode cache in place with the one shared comparator. In virtual mode
    ''' the rows are read from that cache, so Invalidate is needed to redraw them in the new
    ''' order.
    ''' </summary>
    Private Sub SortListViewPartDescription(ByVal sender As Object, ByVal e As SortVirtualExtendedListviewEventArgs) Handles ListViewPartDescription.SortVirtualExtendedListview
        ' Update sort properties
        Me.CacheComparator.Order = e.Order
        Me.CacheComparator.ColumnIndex = e.ColumnIndex

        ' Sort
        Me.ListViewPartDescription.VirtualModeCache.Sort(Me.CacheComparator)

        ' Refresh
        Me.ListViewPartDescription.Invalidate()
    End Sub
#End Region

    ''' <summary>
    ''' Close stays disabled while the editor is open. UpdateView enables it again. Add passes
    ''' Nothing, which arrives here as 0.
    ''' </summary>
    Private Sub OpenPartDescriptionEditor(ByVal id As Int32)
        ' Disable close button
        Me.ToolStripButtonCloseEnabled(False)

        ' Open part description editor
        Me.Presenter.ShowPartDescriptionEditor(id)
    End Sub

    Private Sub ToolStripButtonRemoveEnabled(ByVal enable As Boolean)
        ' Enable/disable remove toolstrip
        Me.ToolStripButtonRemove.Enabled = enable
    End Sub

    Private Sub ToolStripButtonCloseEnabled(ByVal enable As Boolean)
        ' Enable/disable close toolstrip
        Me.ToolStripButtonClose.Enabled = enable
    End Sub

    ''' <summary>
    ''' This screen offers no child panel.
    ''' </summary>
    Public Function GetChildPanel() As System.Windows.Forms.Panel Implements Presenters.IViewFormPartDescriptionOverview.GetChildPanel
        Return Nothing
    End Function

    Public Function GetMainPanel() As System.Windows.Forms.Panel Implements Presenters.IViewFormPartDescriptionOverview.GetMainPanel
        Return Me.PanelMain
    End Function

    Public Function GetText() As String Implements Presenters.IViewFormPartDescriptionOverview.GetText
        Return SCREEN_NAME
    End Function

    ''' <summary>
    ''' This strip holds the Close button, which this form enables and disables itself.
    ''' </summary>
    Public Function GetToolstrip() As System.Windows.Forms.ToolStrip Implements Presenters.IViewFormPartDescriptionOverview.GetToolstrip
        Return Me.ToolStripMain
    End Function

    ''' <summary>
    ''' Data is requested before Show so the screen never appears empty. The changed-view event
    ''' is sent only after Show succeeds. If loading fails, the screen is not shown and no event
    ''' is sent.
    ''' </summary>
    Public Sub ShowChild() Implements Presenters.IViewFormPartDescriptionOverview.ShowChild
        Try
            ' Update
            Me.Presenter.RequestAllPartDescriptions()

            ' Show screen
            Me.Show()

            ' Send event that this screen is shown
            Me.Presenter.SendChangedViewEvent()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Passing False lets a host embed this form as a child control.
    ''' </summary>
    Public Sub UpdateTopLevel(ByVal value As Boolean) Implements Presenters.IViewFormPartDescriptionOverview.UpdateTopLevel
        Me.SetTopLevel(value)
    End Sub

    ''' <summary>
    ''' Remove is disabled because a reload leaves no known item under the mouse. This is also
    ''' where Close is enabled again after an editor was opened.
    ''' </summary>
    Public Sub UpdateView() Implements Presenters.IViewFormPartDescriptionOverview.UpdateView
        ' Disable remove button
        Me.ToolStripButtonRemoveEnabled(False)

        ' Enable close button
        Me.ToolStripButtonCloseEnabled(True)

        ' Sort list
        ' Otherwise the list would be displayed in case (A-Z/a-z) 
        ' because it is sorted in the database on the primary key id
        Me.ListViewPartDescription.Sort()

        ' Update listview
        Me.ListViewPartDescription.Invalidate()
    End Sub

    Public Sub ClearExtendedListViewPartDescription() Implements Presenters.IViewFormPartDescriptionOverview.ClearExtendedListViewPartDescription
        Me.ListViewPartDescription.VirtualModeCache.Clear()
    End Sub

    ''' <summary>
    ''' Rows go into the cache only; redrawing happens in UpdateView.
    ''' </summary>
    Public Sub AddToExtendedListViewPartDescription(ByVal fourStateListViewItem As Global.CustomControls.FourStateListViewItem) Implements Presenters.IViewFormPartDescriptionOverview.AddToExtendedListViewPartDescription
        Me.ListViewPartDescription.VirtualModeCache.Add(fourStateListViewItem)
    End Sub
End Class
