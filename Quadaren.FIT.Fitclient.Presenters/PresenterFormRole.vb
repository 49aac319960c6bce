''' <summary>
''' Hosts the role overview and role editor as child views inside one form, showing one child panel
''' at a time. It starts on the overview. An open-editor event builds the editor, stores it under
''' `ROLE_EDITOR` and shows it. When the editor closes, the form removes it and switches back to the
''' overview. When the overview closes, this presenter leaves both dispatchers.
''' </summary>
Public Class PresenterFormRole

#Region "Constants"
    Public Const ROLE_OVERVIEW As String = "RoleOverview"
    Public Const ROLE_EDITOR As String = "RoleEditor"
#End Region

#Region "Properties"
    Private Property View() As IViewFormRole
    Private Property CurrentPanel() As Windows.Forms.Panel
    Private Property ChildViews() As IDictionary(Of String, IChildView)
#End Region

#Region "Constructor"

    Sub New(view As IViewFormRole, childViews As IDictionary(Of String, IChildView))
        Me.View = view
        Me.ChildViews = childViews
        AddHandler DispatcherClosedViewEvent.ClosedView, AddressOf ClosedView
        AddHandler DispatcherOpenRoleEditorViewEvent.OpenRoleEditorView, AddressOf OpenRoleEditorView
        ' `childViews` must already hold an entry under `ROLE_OVERVIEW`, because it is read here
        ' before anything else.
        ShowChildPanelAndToolStrip(Me.ChildViews(ROLE_OVERVIEW))
    End Sub

#End Region

#Region "Private Methods"

    Private Sub ShowChildPanelAndToolStrip(child As IChildView)
        MergeAndShowChildForm(View, child)
    End Sub

    Private Sub MergeAndShowChildForm(parent As IChildView, child As IChildView)
        If Not child.GetToolstrip Is Nothing Then
            ' Toolstrips are always merged into the form's own view, whatever `parent` is.
            PanelAndToollStripManager.MergeToolStrips(View, child)
        End If
        ' A child's panel is merged only once. Showing the overview again later reuses the panel
        ' that was already merged.
        If Not parent.GetMainPanel().Contains(child.GetMainPanel) Then
            PanelAndToollStripManager.MergePanels(parent, child)
        End If
        child.ShowChild()
        ' The previously shown child is hidden so that only one panel is visible. On the first
        ' call there is no current panel.
        If Not CurrentPanel Is Nothing Then
            CurrentPanel.Hide()
        End If
        CurrentPanel = child.GetMainPanel()
        CurrentPanel.Show()
    End Sub

#End Region

#Region "Event Handlers"

    Private Sub ClosedView(sender As Object, e As ClosedViewEvent)
        If sender.GetType() Is GetType(PresenterFormRoleEditor) Then
            View.CloseRoleEditor()
            ShowChildPanelAndToolStrip(Me.ChildViews(ROLE_OVERVIEW))
        ElseIf sender.GetType() Is GetType(PresenterFormRoleOverview) Then
            ' Closing the overview ends the role view, so this presenter leaves the shared
            ' dispatchers.
            RemoveHandler DispatcherClosedViewEvent.ClosedView, AddressOf ClosedView
            RemoveHandler DispatcherOpenRoleEditorViewEvent.OpenRoleEditorView, AddressOf OpenRoleEditorView
        End If
    End Sub

    Private Sub OpenRoleEditorView(sender As Object, e As OpenEditorViewEvent(Of Business.DataHolders.Role))
        Select Case e.Name
            Case ROLE_EDITOR
                View.CreateRoleEditor(e.SelectedData)
                ' Assigning through the indexer replaces any editor stored earlier instead of
                ' adding a second entry.
                ChildViews(ROLE_EDITOR) = View.GetRoleEditor()
                ShowChildPanelAndToolStrip(Me.ChildViews(ROLE_EDITOR))
            Case Else
                ' Events with any other name are ignored.
                Exit Sub
        End Select
    End Sub

#End Region

End Class
