' Hosts the category screen: the form gives a presenter its main and child panels, toolstrip and
' title, and builds, hands out and drops the category and subcategory editor forms when asked. The
' constructor registers three child views under fixed keys and only then creates the presenter,
' passing itself and that dictionary. Each editor is held in one field. Create replaces the
' editor, Close sets it to Nothing, and Get returns whatever is current.
Imports Quadaren.FIT.Fitclient.Business.DataHolders
Imports Quadaren.FIT.Fitclient.Presenters

Public Class FormCategory
    Implements IViewFormCategory

#Region "Variables"
    Private m_Presenter As PresenterFormCategory
    Private m_FormCategoryOverview As FormCategoryOverview
    Private m_FormCategoryEditor As FormCategoryEditor
    Private m_FormSubCategoryEditor As FormSubCategoryEditor
    ''' <summary>
    ''' Child views keyed by "CategoryOverview", "CategoryEditor" and "SubCategoryEditor"; the
    ''' presenter receives this same dictionary object.
    ''' </summary>
    Private m_ChildViews As IDictionary(Of String, IChildView)
    Private Const SCREEN_NAME As String = "Category"
#End Region

#Region "Constructor"

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        ChildViews = New Dictionary(Of String, IChildView)
        ChildViews.Add("CategoryOverview", New FormCategoryOverview())
        ' The editor entries take whatever the editor properties hold at this moment, before any
        ' Create call has run; later Create calls assign the properties and leave these dictionary
        ' entries as they were.
        ChildViews.Add("CategoryEditor", CategoryEditor)
        ChildViews.Add("SubCategoryEditor", SubCategoryEditor)

        ' Created last, so the presenter receives a dictionary that already holds all three keys.
        Presenter = New PresenterFormCategory(Me, ChildViews)

    End Sub
#End Region

#Region "Properties"

    Private Property Presenter() As PresenterFormCategory
        Get
            Return m_Presenter
        End Get
        Set(ByVal value As PresenterFormCategory)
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

    Private Property CategoryEditor() As FormCategoryEditor
        Get
            Return m_FormCategoryEditor
        End Get
        Set(ByVal value As FormCategoryEditor)
            m_FormCategoryEditor = value
        End Set
    End Property

    Private Property SubCategoryEditor() As FormSubCategoryEditor
        Get
            Return m_FormSubCategoryEditor
        End Get
        Set(ByVal value As FormSubCategoryEditor)
            m_FormSubCategoryEditor = value
        End Set
    End Property
#End Region

#Region "Methods"

#Region "Interface IViewFormCategory"
    Public Function GetChildPanel() As System.Windows.Forms.Panel Implements IViewFormCategory.GetChildPanel
        Return PanelChild
    End Function

    Public Function GetMainPanel() As System.Windows.Forms.Panel Implements IViewFormCategory.GetMainPanel
        Return PanelMain
    End Function

    Public Function GetText() As String Implements IViewFormCategory.GetText
        Return SCREEN_NAME
    End Function

    Public Function GetToolstrip() As System.Windows.Forms.ToolStrip Implements IViewFormCategory.GetToolstrip
        Return ToolStripMain
    End Function

    Public Sub ShowChild() Implements IViewFormCategory.ShowChild
        Me.Show()
    End Sub

    Public Sub UpdateTopLevel(ByVal value As Boolean) Implements IViewFormCategory.UpdateTopLevel
        ' Passing False lets the form be placed inside another control's panel, and True makes it
        ' a standalone window again.
        Me.SetTopLevel(value)
    End Sub

    Public Sub CloseCategoryEditor() Implements IViewFormCategory.CloseCategoryEditor
        ' Only the reference is dropped; the form is neither closed nor disposed here, and
        ' GetCategoryEditor returns Nothing until the next Create.
        CategoryEditor = Nothing
    End Sub

    Public Sub CreateCategoryEditor(ByVal category As Category) Implements IViewFormCategory.CreateCategoryEditor
        ' A Nothing category gives an editor built by the parameterless constructor with no
        ' selection set; otherwise the editor is built from the given category.
        If category IsNot Nothing Then
            CategoryEditor = New FormCategoryEditor(category)
        Else
            CategoryEditor = New FormCategoryEditor()
        End If
    End Sub

    Public Function GetCategoryEditor() As IViewFormCategoryEditor Implements IViewFormCategory.GetCategoryEditor
        ' Returns Nothing before the first CreateCategoryEditor and after CloseCategoryEditor.
        Return CategoryEditor
    End Function

    Public Sub CloseSubCategoryEditor() Implements IViewFormCategory.CloseSubCategoryEditor
        ' Only the reference is dropped, and GetSubCategoryEditor returns Nothing until the next
        ' Create.
        SubCategoryEditor = Nothing
    End Sub

    Public Sub CreateSubCategoryEditor(ByVal subCategory As SubCategory) Implements IViewFormCategory.CreateSubCategoryEditor
        ' A Nothing subcategory gives an editor from the parameterless constructor; otherwise the
        ' editor is built from the given subcategory.
        If subCategory IsNot Nothing Then
            SubCategoryEditor = New FormSubCategoryEditor(subCategory)
        Else
            SubCategoryEditor = New FormSubCategoryEditor()
        End If
    End Sub

    Public Function GetSubCategoryEditor() As IViewFormSubCategoryEditor Implements IViewFormCategory.GetSubCategoryEditor
        Return SubCategoryEditor
    End Function
#End Region

#End Region

End Class
