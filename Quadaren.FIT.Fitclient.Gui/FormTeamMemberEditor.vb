' A WinForms view for editing one team member that hands user actions to
' PresenterFormTeamMemberEditor and exposes methods the presenter calls back to fill it.
' Initialize wires key handlers, blanks the labels, creates the presenter and disables Apply; the
' second constructor then gives the presenter a team member and displays it. Each of the three
' list-view combo boxes asks the presenter for its items when it drops down, and the Clear/AddTo
' methods write into that control's virtual-mode cache. Each selection passes its values to the
' presenter and rechecks whether Apply may be enabled.
Imports Quadaren.FIT.Fitclient.Presenters
Imports Quadaren.FIT.Fitclient.Business
Imports Quadaren.FIT.Fitclient.Business.DataHolders
Imports System.Windows.Forms


Public Class FormTeamMemberEditor
    Implements IViewFormTeamMemberEditor
    ''' <summary>
    ''' Set once in Initialize and read through the Presenter property, so it is Nothing until
    ''' Initialize has run.
    ''' </summary>
    Private m_Presenter As PresenterFormTeamMemberEditor
    Private Const SCREEN_NAME As String = "Teammember Editor"

#Region "Constructor"
    Public Sub New()
        Initialize()
    End Sub

    ''' <summary>
    ''' Order matters: Initialize must create the presenter before SetSelection, and UpdateView
    ''' reads teamMember.Role.Name directly, so Role needs a value while ReportTo may be Nothing.
    ''' </summary>
    Public Sub New(ByVal teamMember As DataHolders.TeamMember)
        Initialize()
        Presenter.SetSelection(teamMember)
        UpdateView(teamMember)
    End Sub

    Private Sub Initialize()
        InitializeComponent()

        ' Attached by hand because Handles cannot reach the inner ListView's KeyPress; only the
        ' team member and report-to boxes get type-to-search, the role box does not.
        AddHandler ListViewComboBoxTeamMember.ListView.KeyPress, AddressOf ListViewComboBoxTeamMember_KeyPress
        AddHandler ListViewComboBoxReportTo.ListView.KeyPress, AddressOf ListViewComboBoxReportTo_KeyPress

        ' Blanked so no designer text shows before an employee is chosen or UpdateView fills them.
        LabelEmployeeName.Text = Nothing
        LabelDepartment.Text = Nothing
        LabelSubDepartment.Text = Nothing
        LabelEmailAddress.Text = Nothing

        Presenter = New PresenterFormTeamMemberEditor(Me)
        ' Apply stays disabled until RequiredFieldsAreFilledIn finds team member text.
        ToolStripButtonApplyEnabled(False)

    End Sub
#End Region

#Region "Event handlers"

    Private Sub ToolStripButtonApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonApply.Click
        ' The presenter is told to update the team member before Apply runs.
        Presenter.UpdateTeamMember()
        Presenter.Apply()
    End Sub

    Private Sub ToolStripButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonCancel.Click
        Presenter.Cancel()
    End Sub

    Private Sub ListViewComboBoxTeamMember_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewComboBoxTeamMember.DropDown
        ' BeginUpdate/EndUpdate suppress redraws while the presenter refills this list through
        ' ClearListViewComboBoxTeamMember and AddToListViewComboBoxTeamMember.
        Me.ListViewComboBoxTeamMember.ListView.BeginUpdate()
        Me.Presenter.RequestAllEmployeesForTeamMember()
        Me.ListViewComboBoxTeamMember.ListView.EndUpdate()
    End Sub

    Private Sub ListViewComboBoxTeamMember_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewComboBoxTeamMember.SelectionChanged
        ' The item needs at least five columns: 0 holds the employee id shown as combo text, then
        ' 1 name, 2 department, 3 sub-department, 4 e-mail address.
        Dim listViewItem As ListViewItem = ListViewComboBoxTeamMember.SelectedListViewitem
        Me.LabelEmployeeName.Text = listViewItem.SubItems(1).Text
        Me.LabelDepartment.Text = listViewItem.SubItems(2).Text
        Me.LabelSubDepartment.Text = listViewItem.SubItems(3).Text
        Me.LabelEmailAddress.Text = listViewItem.SubItems(4).Text

        ' The combo text is passed as the employee id, together with the four label values just
        ' copied from the selected row.
        Me.Presenter.UpdateTeamMemberInfo(Me.ListViewComboBoxTeamMember.Text, Me.LabelEmployeeName.Text _
                , Me.LabelDepartment.Text, Me.LabelSubDepartment.Text, Me.LabelEmailAddress.Text)
        ToolStripButtonApplyEnabled(Me.RequiredFieldsAreFilledIn())
    End Sub

    Private Sub ListViewComboBoxTeamMember_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ListViewComboBoxKeyPressed(ListViewComboBoxTeamMember)
    End Sub

    Private Sub ListViewComboBoxRole_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewComboBoxRole.DropDown
        Me.ListViewComboBoxRole.ListView.BeginUpdate()
        Me.Presenter.RequestAllRoles()
        Me.ListViewComboBoxRole.ListView.EndUpdate()
    End Sub

    Private Sub ListViewComboBoxRole_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewComboBoxRole.SelectionChanged
        Dim listViewItem As ListViewItem = Me.ListViewComboBoxRole.SelectedListViewitem
        ' The row's Tag holds the role id; Convert.ToInt32 turns a Tag of "7" into 7 and a Tag of
        ' Nothing into 0.
        Me.Presenter.UpdateRole(Convert.ToInt32(listViewItem.Tag))
        ToolStripButtonApplyEnabled(Me.RequiredFieldsAreFilledIn())
    End Sub

    Private Sub ListViewComboBoxReportTo_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewComboBoxReportTo.DropDown
        Me.ListViewComboBoxReportTo.ListView.BeginUpdate()
        Me.Presenter.RequestAllTeamMembersForReportTo()
        Me.ListViewComboBoxReportTo.ListView.EndUpdate()
    End Sub

    Private Sub ListViewComboBoxReportTo_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewComboBoxReportTo.SelectionChanged
        Dim listViewItem As ListViewItem = Me.ListViewComboBoxReportTo.SelectedListViewitem
        Me.Presenter.UpdateReportTo(Convert.ToInt32(listViewItem.Tag))
        ToolStripButtonApplyEnabled(Me.RequiredFieldsAreFilledIn())
    End Sub

    Private Sub ListViewComboBoxReportTo_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ListViewComboBoxKeyPressed(Me.ListViewComboBoxReportTo)
    End Sub

    ''' <summary>
    ''' Shared by both key handlers: FindItemWithText searches from index 0 and includes sub-items,
    ''' so the first row whose text or any column begins with the search string gets selected and
    ''' scrolled into view; any exception is shown in a message box instead of escaping the key
    ''' event.
    ''' </summary>
    Private Sub ListViewComboBoxKeyPressed(ByVal listviewCombobox As Global.CustomControls.ListViewComboBox)
        Try
            Dim listviewItem As ListViewItem = listviewCombobox.ListView.FindItemWithText(listviewCombobox.GetSearchString(), True, 0)
            If listviewItem IsNot Nothing Then
                listviewCombobox.ListView.Items(listviewItem.Index).Selected = True
                listviewCombobox.ListView.Items(listviewItem.Index).EnsureVisible()
            End If
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        End Try
    End Sub
#End Region


    Private Sub ShowErrorMessage(ByVal message As String)
        MessageBox.Show(message)
    End Sub

    Private Sub ToolStripButtonApplyEnabled(ByVal enabled As Boolean)
        Me.ToolStripButtonApply.Enabled = enabled
    End Sub

    ''' <summary>
    ''' Only the team member text counts, so Apply can be enabled without a role or report-to
    ''' choice.
    ''' </summary>
    Private Function RequiredFieldsAreFilledIn() As Boolean
        Return Not String.IsNullOrEmpty(Me.ListViewComboBoxTeamMember.Text)
    End Function

    Private Property Presenter() As PresenterFormTeamMemberEditor
        Get
            Return Me.m_Presenter
        End Get
        Set(ByVal value As PresenterFormTeamMemberEditor)
            Me.m_Presenter = value
        End Set
    End Property

    ''' <summary>
    ''' Returning Nothing here and from GetToolstrip means the form offers its host no child panel
    ''' or tool strip, only PanelMain.
    ''' </summary>
    Public Function GetChildPanel() As System.Windows.Forms.Panel Implements IChildView.GetChildPanel
        Return Nothing
    End Function

    Public Function GetMainPanel() As System.Windows.Forms.Panel Implements IChildView.GetMainPanel
        Return Me.PanelMain
    End Function

    Public Function GetText() As String Implements IChildView.GetText
        Return FormTeamMemberEditor.SCREEN_NAME
    End Function

    Public Function GetToolstrip() As ToolStrip Implements IChildView.GetToolstrip
        Return Nothing
    End Function

    ''' <summary>
    ''' The presenter is told about the view change only after the form is visible.
    ''' </summary>
    Public Sub ShowChild() Implements IChildView.ShowChild
        Me.Show()
        Me.Presenter.SendChangedViewEvent()
    End Sub

    ''' <summary>
    ''' Passing False lets the host embed the form as a child control rather than a top-level
    ''' window.
    ''' </summary>
    Public Sub UpdateTopLevel(ByVal value As Boolean) Implements IChildView.UpdateTopLevel
        Me.SetTopLevel(value)
    End Sub

    ''' <summary>
    ''' The team member box shows the employee id while the report-to box shows the manager's name;
    ''' report-to text stays unchanged when ReportTo is Nothing.
    ''' </summary>
    Public Sub UpdateView(ByVal teamMember As DataHolders.TeamMember) Implements IViewFormTeamMemberEditor.UpdateView
        Me.ListViewComboBoxTeamMember.Text = teamMember.EmployeeId
        Me.LabelEmployeeName.Text = teamMember.EmployeeName
        Me.LabelDepartment.Text = teamMember.Department
        Me.LabelSubDepartment.Text = teamMember.SubDepartment
        Me.LabelEmailAddress.Text = teamMember.EmailAddress
        If teamMember.ReportTo IsNot Nothing Then
            Me.ListViewComboBoxReportTo.Text = teamMember.ReportTo.EmployeeName
        End If
        Me.ListViewComboBoxRole.Text = teamMember.Role.Name
    End Sub

    Public Sub UpdateTeamMember() Implements IViewFormTeamMemberEditor.UpdateTeamMember
        ' Forces a repaint so a changed cache or text becomes visible.
        Me.ListViewComboBoxTeamMember.Invalidate()
        Me.ListViewComboBoxTeamMember.ResumeLayout()
    End Sub

    Public Sub UpdateReportTo() Implements IViewFormTeamMemberEditor.UpdateReportTo
        Me.ListViewComboBoxReportTo.Invalidate()
    End Sub

    Public Sub UpdateRole() Implements IViewFormTeamMemberEditor.UpdateRole
        Me.ListViewComboBoxRole.Invalidate()
    End Sub

    ''' <summary>
    ''' Clearing before adding keeps the report-to cache from holding duplicates when a drop-down
    ''' reloads it.
    ''' </summary>
    Public Sub ClearListViewComboBoxReportTo() Implements IViewFormTeamMemberEditor.ClearListViewComboBoxReportTo
        Me.ListViewComboBoxReportTo.ListView.VirtualModeCache.Clear()
    End Sub

    ''' <summary>
    ''' Report-to and team member items arrive as whole lists via AddRange, while roles are added
    ''' one item at a time.
    ''' </summary>
    Public Sub AddToListViewComboBoxReportTo(ByVal fourStateListViewItems As System.Collections.Generic.IList(Of Global.CustomControls.FourStateListViewItem)) Implements IViewFormTeamMemberEditor.AddToListViewComboBoxReportTo
        Me.ListViewComboBoxReportTo.ListView.VirtualModeCache.AddRange(fourStateListViewItems)
    End Sub

    Public Sub ClearListViewComboBoxRole() Implements IViewFormTeamMemberEditor.ClearListViewComboBoxRole
        Me.ListViewComboBoxRole.ListView.VirtualModeCache.Clear()
    End Sub

    Public Sub AddToListViewComboBoxRole(ByVal fourStateListViewItem As Global.CustomControls.FourStateListViewItem) Implements IViewFormTeamMemberEditor.AddToListViewComboBoxRole
        Me.ListViewComboBoxRole.ListView.VirtualModeCache.Add(fourStateListViewItem)
    End Sub

    Public Sub ClearListViewComboBoxTeamMember() Implements IViewFormTeamMemberEditor.ClearListViewComboBoxTeamMember
        Me.ListViewComboBoxTeamMember.ListView.VirtualModeCache.Clear()
    End Sub

    Public Sub AddToListViewComboBoxTeamMember(ByVal fourStateListViewItems As System.Collections.Generic.IList(Of Global.CustomControls.FourStateListViewItem)) Implements IViewFormTeamMemberEditor.AddToListViewComboBoxTeamMember
        Me.ListViewComboBoxTeamMember.ListView.VirtualModeCache.AddRange(fourStateListViewItems)
    End Sub
End Class
