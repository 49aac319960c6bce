' Main window acting as the passive view for PresenterFormMain: it builds a keyed set of child
' views and hands itself and that set to the presenter, then answers the presenter's calls.
' Through the interface methods the presenter reaches the main panel, the toolstrip, the window
' title and the version label. Each sub-form (project editor, categories, part description, role)
' uses the same Create, Get and Close pattern over one backing field, so Get returns Nothing until
' Create runs and again after Close.
Imports Quadaren.FIT.Fitclient.Presenters
Imports Quadaren.FIT.Fitclient.Business.DataHolders
Public Class FormMain
    Implements IViewFormMain

    Private m_Presenter As PresenterFormMain
    Private m_FormProjectEditor As FormProjectEditor
    Private m_FormOverview As FormOverview
    Private m_FormCategory As FormCategory
    Private m_FormPartDescription As FormPartDescription
    Private m_FormRole As FormRole
    ''' <summary>
    ''' Keyed by view names such as "Overview" and "Role", and passed to the presenter when it is
    ''' constructed.
    ''' </summary>
    Private m_ChildViews As IDictionary(Of String, IChildView)

    Public Sub New()

        InitializeComponent()
        ' Each entry takes the property's value at this moment. ProjectEditor, Categories,
        ' PartDescription and Role are still Nothing here because no Create method has run yet.
        ' Only "Overview" gets a live form, and later Create calls replace the backing fields, not
        ' these entries.
        ChildViews = New Dictionary(Of String, IChildView)
        ChildViews.Add("Overview", New FormOverview())
        ChildViews.Add("ProjectEditor", ProjectEditor)
        ChildViews.Add("Categories", Categories)
        ChildViews.Add("PartDescription", PartDescription)
        ChildViews.Add("Role", Role)
        ' Created last so the presenter receives the filled dictionary. CreateProjectEditor
        ' depends on Presenter being set because it reads Presenter.UserId.
        Presenter = New PresenterFormMain(Me, ChildViews)

        ' Must follow InitializeComponent, which creates StatusStripMain. Left and top padding
        ' come from application settings, right padding is zero and bottom keeps its designer
        ' value.
        StatusStripMain.Padding = New Padding(My.Settings.StatusLeftBorder, My.Settings.StatusTopBorder, 0, StatusStripMain.Padding.Bottom)

    End Sub

    Private Property Presenter() As PresenterFormMain
        Get
            Return m_Presenter
        End Get
        Set(ByVal value As PresenterFormMain)
            m_Presenter = value
        End Set
    End Property

    Private Property ChildViews() As IDictionary(Of String, IChildView)
        Get
            Return m_ChildViews
        End Get
        Set(ByVal value As IDictionary(Of String, IChildView))
            m_ChildViews = value
        End Set
    End Property

    Private Property ProjectEditor() As FormProjectEditor
        Get
            Return m_FormProjectEditor
        End Get
        Set(ByVal value As FormProjectEditor)
            m_FormProjectEditor = value
        End Set
    End Property

    Private Property Categories() As FormCategory
        Get
            Return m_FormCategory
        End Get
        Set(ByVal value As FormCategory)
            m_FormCategory = value
        End Set
    End Property

    Private Property PartDescription() As FormPartDescription
        Get
            Return m_FormPartDescription
        End Get
        Set(ByVal value As FormPartDescription)
            m_FormPartDescription = value
        End Set
    End Property

    Private Property Role() As FormRole
        Get
            Return m_FormRole
        End Get
        Set(ByVal value As FormRole)
            m_FormRole = value
        End Set
    End Property

   
    Public Function GetMainPanel() As System.Windows.Forms.Panel Implements IViewFormMain.GetMainPanel
        Return Me.PanelMain
    End Function

    Public Function GetToolstrip() As System.Windows.Forms.ToolStrip Implements IViewFormMain.GetToolstrip
        Return Me.ToolStripMain
    End Function

    Public Sub UpdateText(ByVal value As String) Implements IViewFormMain.UpdateText
        Me.Text = value
    End Sub

    ''' <summary>
    ''' Only drops the reference: the form object is not closed or disposed here, and
    ''' GetProjectEditor returns Nothing afterwards.
    ''' </summary>
    Public Sub CloseProjectEditor() Implements IViewFormMain.CloseProjectEditor
        ProjectEditor = Nothing
    End Sub

    Public Sub CreateProjectEditor(ByVal project As ProjectProposalRevision) Implements IViewFormMain.CreateProjectEditor
        ' With a revision, the editor opens on that revision. With Nothing, the editor is built
        ' from the current user's id instead, taken from the presenter.
        If Not IsNothing(project) Then
            ProjectEditor = New FormProjectEditor(project)
        Else
            ProjectEditor = New FormProjectEditor(Presenter.UserId)
        End If

    End Sub

    ''' <summary>
    ''' Returns Nothing before CreateProjectEditor or after CloseProjectEditor.
    ''' </summary>
    Public Function GetProjectEditor() As IViewFormProjectEditor Implements IViewFormMain.GetProjectEditor
        Return ProjectEditor()
    End Function


    ''' <summary>
    ''' Same as the other Close methods: the reference is cleared, and GetCategories returns Nothing
    ''' until CreateCategories runs again.
    ''' </summary>
    Public Sub CloseCategories() Implements IViewFormMain.CloseCategories
        Categories = Nothing
    End Sub

    Public Sub CreateCategories() Implements IViewFormMain.CreateCategories
        Categories = New FormCategory
    End Sub
    Public Function GetCategories() As IViewFormCategory Implements IViewFormMain.GetCategories
        Return Categories
    End Function

    ''' <summary>
    ''' Clears the reference only, so GetPartDescription returns Nothing afterwards.
    ''' </summary>
    Public Sub ClosePartDescription() Implements IViewFormMain.ClosePartDescription
        PartDescription = Nothing
    End Sub

    Public Sub CreatePartDescription() Implements IViewFormMain.CreatePartDescription
        PartDescription = New FormPartDescription
    End Sub

    Public Function GetPartDescription() As IViewFormPartDescription Implements IViewFormMain.GetPartDescription
        Return PartDescription
    End Function

    ''' <summary>
    ''' Control.Refresh invalidates the window and its child controls and repaints them immediately.
    ''' </summary>
    Public Sub RefreshForm() Implements IViewFormMain.RefreshForm
        Me.Refresh()
    End Sub

   
    Public Sub SetApplicationVersion(ByVal version As String) Implements IViewFormMain.SetApplicationVersion
        Me.ToolStripStatusLabelVersion.Text = version
    End Sub

   
    ''' <summary>
    ''' Clears the reference only, so GetRole returns Nothing until CreateRole runs again.
    ''' </summary>
    Public Sub CloseRole() Implements IViewFormMain.CloseRole
        Role = Nothing
    End Sub

    Public Sub CreateRole() Implements IViewFormMain.CreateRole
        Role = New FormRole
    End Sub

    Public Function GetRole() As IViewFormRole Implements IViewFormMain.GetRole
        Return Role
    End Function
End Class
