' Provides a Windows Forms view for editing a project revision's auditor description and revision
' status, handing every user change to a presenter that the constructor builds around this form.
' Description edits and status selections go to the presenter. The status combo's inner list view
' is filled virtually from the presenter's item cache. The presenter calls back through UpdateView
' to load a revision and set read-only state, and through UpdateRevisionStatus to resize the
' virtual list after the cache changes. Exceptions in handlers and callbacks are shown in a
' message box instead of propagating.
Imports Quadaren.FIT.Fitclient.Presenters
Imports Quadaren.FIT.Fitclient.Business.DataHolders
Imports CustomControls

Public Class FormProjectScreenAuditor
    Implements IViewProjectScreenAuditor, IViewDescription


    Private Const SCREEN_NAME As String = "Screen Auditor"

    Public Sub New()
        InitializeComponent()
        ' The event belongs to the ListView inside the custom control rather than a WithEvents
        ' field, so it cannot use a Handles clause and is wired here instead.
        AddHandler Me.ListViewComboBoxAuditorRevisionStatus.ListView.RetrieveVirtualItem, AddressOf ListViewComboBoxAuditorRevisionStatus_RetrieveVirtualItem
        ' The presenter receives this form so that it can call back into the
        ' IViewProjectScreenAuditor members below.
        Me.Presenter = New PresenterFormProjectScreenAuditor(Me)
    End Sub

#Region " Event handling "

    Private Sub TextBoxAuditorDescription_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxAuditorDescription.TextChanged
        Try
            Me.Presenter.UpdateAuditorDescription(Me.TextBoxAuditorDescription.Text)
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        End Try
    End Sub

    Private Sub ListViewComboBoxAuditorRevisionStatus_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewComboBoxAuditorRevisionStatus.DropDown
        Try
            ' Opening the drop-down is what asks for the status list, so the list is not loaded
            ' when the form is built.
            Me.Presenter.RequestAllRevisionStatuses()
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        End Try
    End Sub

    Private Sub ListViewComboBoxAuditorRevisionStatus_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewComboBoxAuditorRevisionStatus.SelectionChanged
        Try
            Dim item As ListViewItem = Me.ListViewComboBoxAuditorRevisionStatus.SelectedListViewitem
            ' Each status row carries its name in Text and its id in Tag, the same pairing
            ' UpdateView writes to the combo's Text and Tag.
            Me.Presenter.UpdateRevisionStatus(item.Text, Convert.ToInt32(item.Tag))
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        End Try
    End Sub

    Private Sub ListViewComboBoxAuditorRevisionStatus_RetrieveVirtualItem(ByVal sender As Object, ByVal e As System.Windows.Forms.RetrieveVirtualItemEventArgs)
        Try
            ' The rows come from the presenter's cache, so what this list shows depends on the
            ' count last passed to UpdateListViewComboBox.
            RetrieveVirtualItem(CType(sender, ListView), Me.Presenter.ListViewRevisionStatusItemCache, e)
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        End Try
    End Sub

#End Region

#Region " Private Methods "
    ''' <summary>
    ''' Serves a virtual-list row request: an index below the cache count is a hit. For example,
    ''' with 3 cached items, index 2 returns the cached item, while index 3 gets a blank item. The
    ''' blank item has an empty subitem added for each column, so the control is always handed an
    ''' item.
    ''' </summary>
    Private Sub RetrieveVirtualItem(ByVal listView As ListView, ByVal listViewCache As List(Of ListViewItem), ByVal e As System.Windows.Forms.RetrieveVirtualItemEventArgs)
        'Check if the item is in the cache
        If Not listViewCache Is Nothing AndAlso listViewCache.Count > 0 AndAlso listViewCache.Count > e.ItemIndex Then
            ' A cache hit, so get the ListViewItem from the cache instead of making a new one.
            e.Item = listViewCache(e.ItemIndex)
        Else
            ' A cache miss, so create a new ListViewItem and pass it back.
            Dim item As New ListViewItem
            For index As Integer = 0 To listView.Columns.Count - 1
                item.SubItems.Add(New ListViewItem.ListViewSubItem)
            Next
            e.Item = item
        End If
    End Sub

    Private Sub UpdateListViewComboBox(ByVal listViewComboBox As ListViewComboBox, ByVal count As Integer)
        Try
            ' VirtualListSize is how many rows the list will request through RetrieveVirtualItem,
            ' so it must match the cache count.
            listViewComboBox.ListView.VirtualListSize = count
            listViewComboBox.Invalidate()
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Switches both editable inputs together, so the description and the status cannot be left in
    ''' different read-only states.
    ''' </summary>
    Private Sub Editable(ByVal value As Boolean)
        Me.TextBoxAuditorDescription.ReadOnly = Not value
        Me.ListViewComboBoxAuditorRevisionStatus.ReadOnly = Not value
    End Sub

    Private Sub ShowErrorMessage(ByVal message As String)
        MessageBox.Show(message)
    End Sub
#End Region

#Region " Private Properties "

    Private Property Presenter() As PresenterFormProjectScreenAuditor
        Get
            Return m_Presenter
        End Get
        Set(ByVal value As PresenterFormProjectScreenAuditor)
            m_Presenter = value
        End Set
    End Property
    Private m_Presenter As PresenterFormProjectScreenAuditor

#End Region

#Region " IViewWinChildBasic Members "

    ''' <summary>
    ''' Returns Nothing because this screen hosts no child views of its own.
    ''' </summary>
    Public Function GetChildPanel() As System.Windows.Forms.Panel Implements IChildView.GetChildPanel
        Return Nothing
    End Function

    Public Function GetText() As String Implements IChildView.GetText
        Return SCREEN_NAME
    End Function

    Public Sub ShowChild() Implements IChildView.ShowChild
        Try
            ' The form is shown first, then the presenter is told the view changed, then it is
            ' asked for the current selection.
            Me.Show()
            Me.Presenter.SendChangedViewEvent()
            Me.Presenter.RequestSelection()
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        End Try
    End Sub

    Public Sub UpdateTopLevel(ByVal value As Boolean) Implements IChildView.UpdateTopLevel
        SetTopLevel(value)
    End Sub

#End Region

#Region " IViewChildForm Members "

    Public Function GetMainPanel() As System.Windows.Forms.Panel Implements IChildView.GetMainPanel
        Return Me.PanelMain
    End Function

    Public Function GetToolstrip() As System.Windows.Forms.ToolStrip Implements IChildView.GetToolstrip
        Return Nothing
    End Function

    Public Function GetName() As String Implements IViewFormProjectEditorChild.GetName
        Return Me.Name
    End Function

    Public Sub UpdateRevisionStatus() Implements IViewProjectScreenAuditor.UpdateRevisionStatus
        Try
            ' Called after the presenter has refreshed its cache, so the list size follows the new
            ' item count.
            UpdateListViewComboBox(Me.ListViewComboBoxAuditorRevisionStatus, Me.Presenter.ListViewRevisionStatusItemCache.Count)
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        End Try
    End Sub

    Public Sub UpdateView(ByVal project As Business.DataHolders.ProjectProposalRevision) Implements IViewProjectScreenAuditor.UpdateView
        Me.ListViewComboBoxAuditorRevisionStatus.Text = project.RevisionInformation.RevisionStatus.Name
        Me.ListViewComboBoxAuditorRevisionStatus.Tag = project.RevisionInformation.RevisionStatus.Id
        Me.TextBoxAuditorDescription.Text = project.RevisionInformation.Description
        ' Read-only state is taken from the presenter on every load, so each revision shown gets
        ' its own editability.
        Me.Editable(Me.Presenter.IsEditable)
    End Sub

#End Region
End Class
