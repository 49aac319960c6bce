' Top-level presenter of the main form. It keeps one visible child view inside the main panel and
' swaps children in response to shared dispatcher events. Open-view and open-project-editor events
' have the form create the requested child, store it under its key and show it. A closed-view
' event from the project editor or from one of three overview presenters closes that area and
' returns to the overview child, and changed-view events rewrite the window title. Before each
' swap the previous tool strip merge is reverted and the form refreshed; then the new child's tool
' strip and panel are merged in.
Imports System.Windows.Forms
Imports Quadaren.FIT.Fitclient.CustomControls

Public Class PresenterFormMain

    Public Const OVERVIEW As String = "Overview"
    Public Const PROJECT_EDITOR As String = "ProjectEditor"
    Public Const CATEGORIES As String = "Categories"
    Public Const PART_DESCRIPTION As String = "PartDescription"
    Public Const ROLES As String = "Role"

    Public Sub New(ByVal view As IViewFormMain, ByVal childViews As IDictionary(Of String, IChildView))

        Me.View = view
        Me.ChildViews = childViews
        ' The handlers go onto shared events and nothing in this class removes them.
        AddHandler DispatcherChangedViewEvent.ChangedView, AddressOf ChangedView
        AddHandler DispatcherClosedViewEvent.ClosedView, AddressOf ClosedView
        AddHandler DispatcherOpenViewEvent.OpenView, AddressOf OpenView
        AddHandler DispatcherOpenProjectEditorViewEvent.OpenProjectEditorView, AddressOf OpenProjectEditorView
        Dim taskPrivileges As New Quadaren.FIT.Fitclient.Business.TaskPrivileges
        ' Privileges for the current user are stored on TaskInformation before any child view is
        ' shown.
        Business.TaskInformation.Instance.SetPrivileges = taskPrivileges.GetPrivilegesForEmployeeID(Business.TaskInformation.Instance.UserId)
        ' childViews must already contain an OVERVIEW entry, or the indexer throws.
        ShowChildPanelAndToolStrip(Me.ChildViews.Item(OVERVIEW))

        view.SetApplicationVersion(Business.TaskInformation.Instance.ApplicationVersion)

    End Sub

    Public Sub ShowChildPanelAndToolStrip(ByVal child As IChildView)

        MergeAndShowChildForm(View, child)

    End Sub

    Public ReadOnly Property UserId() As String
        Get
            Return Business.TaskInformation.Instance.UserId
        End Get
    End Property

    Private Sub ClosedView( _
    ByVal sender As Object, _
    ByVal e As ClosedViewEvent)

        ' Each branch closes its area in the form, then shows the overview. Senders of other
        ' types, such as the category or milestone editors, fall through with no effect.
        If sender.GetType Is GetType(PresenterFormProjectEditor) Then
            View.CloseProjectEditor()
            ShowChildPanelAndToolStrip(ChildViews.Item(OVERVIEW))

        ElseIf sender.GetType Is GetType(PresenterFormCategoryOverview) Then
            View.CloseCategories()
            ShowChildPanelAndToolStrip(ChildViews.Item(OVERVIEW))

        ElseIf sender.GetType Is GetType(PresenterFormPartDescriptionOverview) Then
            View.ClosePartDescription()
            ShowChildPanelAndToolStrip(ChildViews.Item(OVERVIEW))

        ElseIf sender.GetType Is GetType(PresenterFormRoleOverview) Then
            View.CloseRole()
            ShowChildPanelAndToolStrip(ChildViews.Item(OVERVIEW))

        End If

    End Sub

    Private Sub OpenView( _
    ByVal sender As Object, _
    ByVal e As OpenViewEvent)

        ' Names other than these three are ignored; the project editor arrives through
        ' OpenProjectEditorView instead.
        Select Case e.Name
            Case PresenterFormMain.CATEGORIES
                View.CreateCategories()
                ChildViews(CATEGORIES) = View.GetCategories

                ShowChildPanelAndToolStrip(ChildViews(CATEGORIES))

            Case PresenterFormMain.PART_DESCRIPTION
                View.CreatePartDescription()
                ChildViews(PART_DESCRIPTION) = View.GetPartDescription

                ShowChildPanelAndToolStrip(ChildViews(PART_DESCRIPTION))


            Case PresenterFormMain.ROLES
                View.CreateRole()
                ChildViews(ROLES) = View.GetRole

                ShowChildPanelAndToolStrip(ChildViews(ROLES))
        End Select

    End Sub

    Private Sub OpenProjectEditorView(ByVal sender As Object, ByVal e As OpenEditorViewEvent(Of Business.DataHolders.ProjectProposalRevision))

        Select Case e.Name
            Case PresenterFormMain.PROJECT_EDITOR
                View.CreateProjectEditor(e.SelectedData)
                ChildViews(PROJECT_EDITOR) = View.GetProjectEditor

                ShowChildPanelAndToolStrip(ChildViews(PROJECT_EDITOR))
        End Select

    End Sub

    Private Sub MergeAndShowChildForm(ByVal parent As IViewFormMain, ByVal child As IChildView)

        'Revert all merged Toolstrips/MenuStrips before updating mainform
        PanelAndToollStripManager.RevertMergedToolStrips(View)

        'Necesary when changing from a small to a big child view
        'Avoid al scrollable parts of the parent view
        View.RefreshForm()

        'Merge child toolstip with parent
        If Not child.GetToolstrip Is Nothing Then
            PanelAndToollStripManager.MergeToolStrips(View, child)

        End If

        ' Panels already embedded, such as the overview shown again after a close, are not added a
        ' second time.
        If Not parent.GetMainPanel.Contains(child.GetMainPanel) Then
            PanelAndToollStripManager.MergePanels(parent, child)
        End If

        'Show child, leave small interface
        child.ShowChild()

        'Hide current showing panel
        If Not CurrentPanel Is Nothing Then CurrentPanel.Hide()
        CurrentPanel = child.GetMainPanel
        CurrentPanel.Show()

    End Sub

    Private Sub ChangedView( _
    ByVal sender As Object, _
    ByVal e As ChangedViewEvent)

        ' String.Format renders Nothing as empty, so the suffix appears only in development mode.
        ' For example, name N and text T give "N [T]", or "N [T] - DEBUG MODE".
        Dim debugMode As String = Nothing
        If Business.TaskInformation.Instance.IsDevelopment Then
            debugMode = " - DEBUG MODE"
        End If

        View.UpdateText(String.Format("{0} [{1}]{2}", Business.TaskInformation.Instance.ApplicationName, e.Text, debugMode))

    End Sub

    Private Property View() As IViewFormMain

    Private Property CurrentPanel() As Panel

    Private Property ChildViews() As IDictionary(Of String, IChildView)

End Class
