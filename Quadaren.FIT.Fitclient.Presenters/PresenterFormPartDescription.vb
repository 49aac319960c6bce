Imports Quadaren.FIT.Fitclient.Business

''' <summary>
''' Hosts the overview and editor child views inside one view and shows only one child panel at
''' a time.
''' </summary>
Public Class PresenterFormPartDescription

#Region " Properties "
    ''' <summary>
    ''' Start child editor PartDescriptionOverview
    ''' </summary>
    Public Const PART_DESCRIPTION_OVERVIEW As String = "PartDescriptionOverview"

    ''' <summary>
    ''' Start child editor PartDescriptionEditor
    ''' </summary>
    Public Const PART_DESCRIPTION_EDITOR As String = "PartDescriptionEditor"

    ''' <summary>
    ''' View that belongs to this Presenter
    ''' </summary>
    Private m_View As IViewFormPartDescription

    ''' <summary>
    ''' The current active panel.
    ''' </summary>
    Private m_CurrentPanel As Panel

    ''' <summary>
    ''' Dictionary containing the child views.
    ''' </summary>
    Private m_ChildViews As IDictionary(Of String, IChildView)
#End Region

#Region " Constructor "
    ''' <summary>
    ''' Presenter of ViewFormPartDescription
    ''' </summary>
    ''' <param name="view">ViewFormPartDescription</param>
    Public Sub New(ByVal view As IViewFormPartDescription, ByVal childViews As IDictionary(Of String, IChildView))
        Me.View = view
        Me.ChildViews = childViews
        ' These dispatchers are shared, so events arrive from any sender. The handlers below
        ' filter by sender type or event name.
        AddHandler DispatcherClosedViewEvent.ClosedView, AddressOf Me.ClosedView
        AddHandler DispatcherOpenPartDescriptionEditorViewEvent.OpenPartDescriptionEditorView, AddressOf Me.OpenPartDescriptionEditorView
        ' childViews must already hold an entry under PART_DESCRIPTION_OVERVIEW, or this
        ' lookup throws before the view shows anything.
        Me.ShowChildPanelAndToolStrip(Me.ChildViews(PART_DESCRIPTION_OVERVIEW))
    End Sub
#End Region

#Region " Methods "


    Private Sub ShowChildPanelAndToolStrip(ByVal child As IChildView)
        MergeAndShowChildForm(Me.View, child)
    End Sub

    ''' <summary>
    ''' This Method Merges a panel from the child into the panel from the parent and add the tollstrip of the child to the parent.
    ''' </summary>
    ''' <param name="parent">Panel will be merged into</param>
    ''' <param name="child">Panel that will be merged</param>
    Private Sub MergeAndShowChildForm(ByVal parent As IChildView, ByVal child As IChildView)
        ' A child without a toolstrip still gets its panel merged; only the toolstrip merge is
        ' skipped.
        If child.GetToolstrip IsNot Nothing Then
            PanelAndToollStripManager.MergeToolStrips(Me.View, child)
        End If

        ' The overview is shown again each time the editor closes, so this check keeps its
        ' panel from being merged a second time.
        If parent.GetMainPanel.Contains(child.GetMainPanel) = False Then
            ' If it isn't there already..

            PanelAndToollStripManager.MergePanels(parent, child)
        End If
        child.ShowChild()

        ' CurrentPanel is Nothing only on the first show. After that, the panel shown before
        ' is hidden so just one stays visible.
        If Me.CurrentPanel IsNot Nothing Then
            Me.CurrentPanel.Hide()
        End If
        Me.CurrentPanel = child.GetMainPanel
        Me.CurrentPanel.Show()
    End Sub

    ''' <summary>
    ''' Catches the closed view event from a child
    ''' </summary>
    ''' <param name="sender">Sender</param>
    ''' <param name="e">Custom event arguments</param>
    Private Sub ClosedView(ByVal sender As Object, ByVal e As ClosedViewEvent)
        ' The type comparison is exact, so closes sent by other presenters, including
        ' subclasses of the editor presenter, are ignored.
        If sender.GetType Is GetType(PresenterFormPartDescriptionEditor) Then
            Me.View.ClosePartDescriptionEditor()
            Me.ShowChildPanelAndToolStrip(Me.ChildViews(PART_DESCRIPTION_OVERVIEW))
        ElseIf sender.GetType Is GetType(PresenterFormPartDescriptionOverview) Then
            ' Closing the overview ends the part description view, so this presenter leaves the
            ' shared dispatchers.
            RemoveHandler DispatcherClosedViewEvent.ClosedView, AddressOf Me.ClosedView
            RemoveHandler DispatcherOpenPartDescriptionEditorViewEvent.OpenPartDescriptionEditorView, AddressOf Me.OpenPartDescriptionEditorView
        End If
    End Sub

    ''' <summary>
    ''' Opens child view
    ''' </summary>
    ''' <param name="sender">Sender of the event</param>
    ''' <param name="e">Name of the child name</param>
    Private Sub OpenPartDescriptionEditorView(ByVal sender As Object, ByVal e As OpenEditorViewEvent(Of DataHolders.FormDescription))
        ' Names other than PART_DESCRIPTION_EDITOR are ignored.
        Select Case e.Name
            Case PART_DESCRIPTION_EDITOR
                Me.View.CreatePartDescriptionEditor(e.SelectedData)
                ' Each open replaces the dictionary entry with the newly created editor, so
                ' the latest instance is the one merged and shown.
                Me.ChildViews(PART_DESCRIPTION_EDITOR) = Me.View.GetPartDescriptionEditor
                Me.ShowChildPanelAndToolStrip(Me.ChildViews(PART_DESCRIPTION_EDITOR))
        End Select
    End Sub
#End Region

#Region " Accessor "
    Private Property View() As IViewFormPartDescription
        Get
            Return Me.m_View
        End Get
        Set(ByVal value As IViewFormPartDescription)
            Me.m_View = value
        End Set
    End Property

    Private Property CurrentPanel() As Panel
        Get
            Return Me.m_CurrentPanel
        End Get
        Set(ByVal value As Panel)
            Me.m_CurrentPanel = value
        End Set
    End Property

    Private Property ChildViews() As IDictionary(Of String, IChildView)
        Get
            Return Me.m_ChildViews
        End Get
        Set(ByVal value As IDictionary(Of String, IChildView))
            Me.m_ChildViews = value
        End Set
    End Property
#End Region

End Class
