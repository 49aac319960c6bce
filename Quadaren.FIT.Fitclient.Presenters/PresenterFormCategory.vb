' Coordinates the category area. It starts with the overview child shown, then swaps in editor
' children when the overview asks for them through the shared open-editor dispatchers. Child views
' are kept by key in the injected dictionary, and an editor's entry is replaced each time that
' editor opens. Only one child panel is visible at a time, tracked in CurrentPanel. When an editor
' closes the overview comes back, and when the overview closes this presenter detaches from all
' three dispatchers.
Imports Quadaren.FIT.Fitclient.Business.DataHolders
Imports System.Windows.Forms

Public Class PresenterFormCategory

    Public Const CATEGORY_OVERVIEW As String = "CategoryOverview"
    Public Const CATEGORY_EDITOR As String = "CategoryEditor"
    Public Const SUB_CATEGORY_EDITOR As String = "SubCategoryEditor"

    Public Sub New(ByVal view As IViewFormCategory, ByVal childViews As IDictionary(Of String, IChildView))

        Me.View = view
        Me.ChildViews = childViews
        ' These are shared events, so the handlers stay attached until ClosedView removes them
        ' when the overview closes.
        AddHandler DispatcherClosedViewEvent.ClosedView, AddressOf ClosedView
        AddHandler DispatcherOpenCategoryEditorViewEvent.OpenCategoryEditorView, AddressOf OpenCategoryEditorView
        AddHandler DispatcherOpenSubCategoryEditorViewEvent.OpenSubCategoryEditorView, AddressOf OpenSubCategoryEditorView

        ' The dictionary must already hold a CATEGORY_OVERVIEW entry, or the indexer throws
        ' KeyNotFoundException.
        ShowChildPanelAndToolStrip(Me.ChildViews.Item(CATEGORY_OVERVIEW))

    End Sub

    Private Sub ShowChildPanelAndToolStrip(ByVal child As IChildView)

        MergeAndShowChildForm(View, child)

    End Sub

    Private Sub MergeAndShowChildForm(ByVal parent As IChildView, ByVal child As IChildView)

        If Not child.GetToolstrip Is Nothing Then
            PanelAndToollStripManager.MergeToolStrips(View, child)
        End If

        ' Contains also matches nested controls, so a panel that is already embedded, such as the
        ' overview on return, is not added twice.
        If Not parent.GetMainPanel.Contains(child.GetMainPanel) Then
            PanelAndToollStripManager.MergePanels(parent, child)
        End If

        child.ShowChild()

        ' Hide the previous child before showing the new one, so only one child panel is ever
        ' visible.
        If Not CurrentPanel Is Nothing Then CurrentPanel.Hide()
        CurrentPanel = child.GetMainPanel
        CurrentPanel.Show()

    End Sub

    Private Sub ClosedView(ByVal sender As Object, ByVal e As ClosedViewEvent)

        ' The checks compare exact runtime types, so a sender of any other type, including a
        ' subclass, is ignored.
        If sender.GetType Is GetType(PresenterFormCategoryEditor) OrElse sender.GetType Is GetType(PresenterFormSubCategoryEditor) Then
            ShowChildPanelAndToolStrip(ChildViews.Item(CATEGORY_OVERVIEW))
        ElseIf sender.GetType Is GetType(PresenterFormCategoryOverview) Then
            ' Closing the overview ends the category view, so this presenter leaves the shared
            ' dispatchers.
            RemoveHandler DispatcherClosedViewEvent.ClosedView, AddressOf ClosedView
            RemoveHandler DispatcherOpenCategoryEditorViewEvent.OpenCategoryEditorView, AddressOf OpenCategoryEditorView
            RemoveHandler DispatcherOpenSubCategoryEditorViewEvent.OpenSubCategoryEditorView, AddressOf OpenSubCategoryEditorView
        End If

    End Sub

    Private Sub OpenCategoryEditorView(ByVal sender As Object, ByVal e As OpenEditorViewEvent(Of Category))

        Select Case e.Name
            Case PresenterFormCategory.CATEGORY_EDITOR
                View.CreateCategoryEditor(e.SelectedData)
                ' Assigning by key adds the entry on first open and overwrites the previous editor
                ' view after that.
                ChildViews(CATEGORY_EDITOR) = View.GetCategoryEditor

                ShowChildPanelAndToolStrip(ChildViews(CATEGORY_EDITOR))
        End Select

    End Sub

    Private Sub OpenSubCategoryEditorView(ByVal sender As Object, ByVal e As OpenEditorViewEvent(Of Business.DataHolders.SubCategory))

        Select Case e.Name
            Case PresenterFormCategory.SUB_CATEGORY_EDITOR
                View.CreateSubCategoryEditor(e.SelectedData)
                ' Same pattern as the category editor: the newly created subcategory editor
                ' replaces any earlier one under its key.
                ChildViews(SUB_CATEGORY_EDITOR) = View.GetSubCategoryEditor

                ShowChildPanelAndToolStrip(ChildViews(SUB_CATEGORY_EDITOR))
        End Select

    End Sub

    Private Property View() As IViewFormCategory

    Private Property CurrentPanel() As Panel

    Private Property ChildViews() As IDictionary(Of String, IChildView)

End Class
