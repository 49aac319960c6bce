' Presenter for a project screen that hosts several named child views inside the parent view's
' panel and shows one at a time. The constructor copies the child views and subscribes to the
' shared close and open-editor dispatchers. An open-editor event with the matching name creates
' that editor through the view, stores it under its key and shows it, while closing any of those
' editors returns to the timing/team child. Showing a child merges its panel into the parent once,
' hides the previously shown panel and tracks the new one. When the project editor presenter
' closes, all four subscriptions are removed.
Imports Quadaren.FIT.Fitclient.Business
Imports Quadaren.FIT.Fitclient.Business.DataHolders
Imports System.Windows.Forms

Public Class PresenterFormProjectScreen4

#Region "CTOR"

    ''' <summary>
    ''' Keys into ChildViewsByName; the last three are also the only event names the matching open
    ''' handlers act on.
    ''' </summary>
    Public Const TIMING_TEAM As String = "Timing_Team"
    Public Const WORK_PACKAGE_EDITOR As String = "WorkPackageEditor"
    Public Const MILESTONE_EDITOR As String = "MilestoneEditor"
    Public Const TEAM_MEMBER_EDITOR As String = "TeamMemberEditor"

    Public Sub New(ByVal view As IViewProjectScreen4, ByVal childViews As IDictionary(Of String, IChildView))
        ScreenView = view
        Me.ChildViewsByName = childViews

        AddHandler DispatcherClosedViewEvent.ClosedView, AddressOf ClosedView

        AddHandler DispatcherOpenWorkPackageEditorViewEvent.OpenWorkPackageEditorView, AddressOf OpenWorkPackageEditorView
        AddHandler DispatcherOpenMilestoneEditorViewEvent.OpenMilestoneEditorView, AddressOf OpenMilestoneEditorView
        AddHandler DispatcherOpenTeamMemberEditorViewEvent.OpenTeamMemberEditorView, AddressOf OpenTeamMemberEditorView
    End Sub

#End Region

#Region "Public Interface"


    ''' <summary>
    ''' Sends ChangedViewEvent, to set proper Help, etc.
    ''' </summary>
    Public Sub SendChangedViewEvent()
        DispatcherChangedViewEvent.SendChangedViewEvent(Me, New ChangedViewEvent(Me.ScreenView.GetText, TaskFormDescription.Instance.GetDescriptionByFormName(ScreenView.GetName).Description))
    End Sub

    Public Sub ShowChildPanelAndToolStrip(ByVal child As IChildView)
        MergeAndShowChildForm(ScreenView, child)
    End Sub

    Public Sub ShowDefaultScreen()
        ' The indexer raises KeyNotFoundException for a missing key, so the dictionary given to
        ' the constructor must contain a TIMING_TEAM entry.
        ShowChildPanelAndToolStrip(ChildViewsByName(TIMING_TEAM))
    End Sub

#End Region

#Region "Private functionality"

    Private Sub MergeAndShowChildForm(ByVal parent As IChildView, ByVal child As IChildView)
        ' The merge runs only the first time a child is shown; later calls find its panel already
        ' inside the parent and only switch visibility.
        If Not (parent.GetMainPanel.Contains(child.GetMainPanel)) Then
            PanelAndToollStripManager.MergePanels(parent, child)
        End If
        child.ShowChild()

        ' CurrentPanel is Nothing before the first child is shown. Showing the same child again
        ' hides its panel and then shows it straight away.
        If CurrentPanel IsNot Nothing Then CurrentPanel.Hide()

        CurrentPanel = child.GetMainPanel()
        CurrentPanel.Show()
    End Sub

    Private Sub ClosedView(ByVal sender As Object, ByVal e As ClosedViewEvent)
        ' Closing any of the three editors returns to the timing/team child; the editors' panels
        ' stay merged in the parent and are only hidden.
        If (sender.GetType() Is GetType(PresenterFormWorkPackageEditor)) _
                OrElse (sender.GetType() Is GetType(PresenterFormMilestoneEditor)) _
                OrElse (sender.GetType() Is GetType(PresenterFormTeamMemberEditor)) Then

            ShowChildPanelAndToolStrip(ChildViewsByName(TIMING_TEAM))
        ElseIf sender.GetType() Is GetType(PresenterFormProjectEditor) Then
            ' The screen lives as long as its project editor, so this presenter leaves the shared
            ' dispatchers when the editor closes.
            RemoveHandler DispatcherClosedViewEvent.ClosedView, AddressOf ClosedView
            RemoveHandler DispatcherOpenWorkPackageEditorViewEvent.OpenWorkPackageEditorView, AddressOf OpenWorkPackageEditorView
            RemoveHandler DispatcherOpenMilestoneEditorViewEvent.OpenMilestoneEditorView, AddressOf OpenMilestoneEditorView
            RemoveHandler DispatcherOpenTeamMemberEditorViewEvent.OpenTeamMemberEditorView, AddressOf OpenTeamMemberEditorView
        End If
    End Sub

    Private Sub OpenWorkPackageEditorView(ByVal sender As Object, ByVal e As OpenEditorViewEvent(Of WorkPackage))
        ' The dispatcher is shared, so events with any other Name are ignored here. Each open
        ' creates a new editor and replaces the earlier entry in this presenter's own dictionary.
        Select Case e.Name
            Case WORK_PACKAGE_EDITOR
                ScreenView.CreateWorkPackageEditor(e.SelectedData)
                ChildViewsByName(WORK_PACKAGE_EDITOR) = ScreenView.GetWorkPackageEditor()
                ShowChildPanelAndToolStrip(ChildViewsByName(WORK_PACKAGE_EDITOR))
        End Select
    End Sub

    Private Sub OpenMilestoneEditorView(ByVal sender As Object, ByVal e As OpenEditorViewEvent(Of Milestone))
        Select Case e.Name
            Case MILESTONE_EDITOR
                ScreenView.CreateMilestoneEditor(e.Id.Value, e.SelectedData)
                ChildViewsByName(MILESTONE_EDITOR) = ScreenView.GetMilestoneEditor()
                ShowChildPanelAndToolStrip(ChildViewsByName(MILESTONE_EDITOR))
        End Select
    End Sub

    Private Sub OpenTeamMemberEditorView(ByVal sender As Object, ByVal e As OpenEditorViewEvent(Of TeamMember))
        Select Case e.Name
            Case TEAM_MEMBER_EDITOR
                ScreenView.CreateTeamMemberEditor(e.SelectedData)
                ChildViewsByName(TEAM_MEMBER_EDITOR) = ScreenView.GetTeamMemberEditor()
                ShowChildPanelAndToolStrip(ChildViewsByName(TEAM_MEMBER_EDITOR))
        End Select
    End Sub

#End Region

#Region "Properties"

    Private m_View As IViewProjectScreen4
    Private Property ScreenView() As IViewProjectScreen4
        Get
            Return m_View
        End Get
        Set(ByVal value As IViewProjectScreen4)
            m_View = value
        End Set
    End Property

    Private m_CurrentPanel As Panel
    Private Property CurrentPanel() As Panel
        Get
            Return m_CurrentPanel
        End Get
        Set(ByVal value As Panel)
            m_CurrentPanel = value
        End Set
    End Property

    Private m_ChildViews As IDictionary(Of String, IChildView)
    Private Property ChildViewsByName() As IDictionary(Of String, IChildView)
        Get
            Return m_ChildViews
        End Get
        Set(ByVal value As IDictionary(Of String, IChildView))
            ' Copies the given dictionary, so editor entries added later never reach the caller's
            ' dictionary; passing Nothing makes the Dictionary constructor throw
            ' ArgumentNullException.
            m_ChildViews = New Dictionary(Of String, IChildView)(value)
        End Set
    End Property

#End Region

End Class
