' Hosts role management: it builds a dictionary of child views keyed "RoleOverview" and
' "RoleEditor" and passes it, together with itself, to a PresenterFormRole. It exposes its panels
' and toolstrip to its host. Role editor forms are created or dropped on request through
' CreateRoleEditor and CloseRoleEditor, and the current one is returned by GetRoleEditor.
Imports Quadaren.FIT.Fitclient.Business.DataHolders
Imports Quadaren.FIT.Fitclient.Presenters

Public Class FormRole
    Implements IViewFormRole

    Private Const SCREEN_NAME As String = "Role"

    Public Sub New()
        InitializeComponent()
        ChildViews = New Dictionary(Of String, IChildView)
        ChildViews.Add("RoleOverview", New FormRoleOverview)
        ' RoleEditor has not been created yet at this point, so this entry holds Nothing. Later
        ' calls to CreateRoleEditor change the property but not this dictionary value.
        ChildViews.Add("RoleEditor", RoleEditor)
        ' The presenter is built last, after both child entries exist.
        Presenter = New PresenterFormRole(Me, ChildViews)
    End Sub


#Region " Private Methods "

#End Region

#Region " Private Properties "

    Private Property Presenter() As PresenterFormRole
        Get
            Return m_Presenter
        End Get
        Set(ByVal value As PresenterFormRole)
            m_Presenter = value
        End Set
    End Property
    Private m_Presenter As PresenterFormRole

    Private m_FormRoleOverview As FormRoleOverview

    Private Property ChildViews() As IDictionary(Of String, IChildView)
        Get
            Return m_ChildViews
        End Get
        Set(ByVal value As IDictionary(Of String, IChildView))
            m_ChildViews = value
        End Set
    End Property
    Private m_ChildViews As IDictionary(Of String, IChildView)

    Private Property RoleEditor() As FormRoleEditor
        Get
            Return m_FormRoleEditor
        End Get
        Set(ByVal value As FormRoleEditor)
            m_FormRoleEditor = value
        End Set
    End Property
    Private m_FormRoleEditor As FormRoleEditor

#End Region

#Region " IViewWinChildBasic Members "

    Public Function GetChildPanel() As System.Windows.Forms.Panel Implements Presenters.IChildView.GetChildPanel
        Return PanelChild
    End Function

    Public Function GetText() As String Implements Presenters.IChildView.GetText
        Return SCREEN_NAME
    End Function

    Public Sub ShowChild() Implements Presenters.IChildView.ShowChild
        Show()
    End Sub

    Public Sub UpdateTopLevel(ByVal value As Boolean) Implements Presenters.IChildView.UpdateTopLevel
        SetTopLevel(value)
    End Sub

#End Region

#Region " IViewChildForm Members "

    Public Function GetMainPanel() As System.Windows.Forms.Panel Implements IChildView.GetMainPanel
        Return PanelMain
    End Function

    Public Function GetToolstrip() As System.Windows.Forms.ToolStrip Implements IChildView.GetToolstrip
        Return ToolStripMain
    End Function

    Public Sub CloseRoleEditor() Implements IViewFormRole.CloseRoleEditor
        ' Only the reference is cleared; the form is not closed or disposed here.
        RoleEditor = Nothing
    End Sub

    Public Sub CreateRoleEditor(ByVal role As Role) Implements IViewFormRole.CreateRoleEditor
        ' A given role opens the editor on that role, and Nothing selects the parameterless
        ' constructor.
        If role IsNot Nothing Then
            RoleEditor = New FormRoleEditor(role)
        Else
            RoleEditor = New FormRoleEditor
        End If
    End Sub

    ''' <summary>
    ''' Returns Nothing before any CreateRoleEditor call or after CloseRoleEditor.
    ''' </summary>
    Public Function GetRoleEditor() As Presenters.IViewFormRoleEditor Implements IViewFormRole.GetRoleEditor
        Return RoleEditor
    End Function

#End Region

End Class
