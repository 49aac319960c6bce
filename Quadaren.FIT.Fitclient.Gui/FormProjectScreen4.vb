' Hosts the fourth project screen as an embeddable child view and hands its logic to
' PresenterFormProjectScreen4. The constructor registers child views under string keys, then
' passes that dictionary and the form itself to the presenter. The presenter then drives the
' screen through the IViewProjectScreen4 methods. Work package, milestone and team member editors
' each follow the same cycle: Create builds a new editor form and stores it in a field, Get
' returns it as its view interface, and Close clears the field. ShowChild makes the screen visible
' and lets the presenter choose its default content.
Imports Quadaren.FIT.Fitclient.Presenters
Imports Quadaren.FIT.Fitclient.Business.DataHolders
Imports System.Windows.Forms
Imports System.Collections.Generic

Public Class FormProjectScreen4
    Implements IViewProjectScreen4, IViewDescription

#Region "Class-Level Declarations"

    Private m_Presenter As PresenterFormProjectScreen4

    Private m_FormTiming_Team As FormTiming_Team
    Private m_FormWorkPackageEditor As FormWorkPackageEditor
    Private m_FormMilestoneEditor As FormMilestoneEditor
    Private m_FormTeamMemberEditor As FormTeamMemberEditor

    ''' <summary>
    ''' Keyed by the names added in the constructor; the presenter receives this same dictionary
    ''' instance.
    ''' </summary>
    Private m_ChildViews As IDictionary(Of String, IChildView)

    Private Const SCREEN_NAME As String = "Screen 4"

#End Region

#Region "Constructor"

    Public Sub New()
        InitializeComponent()

        ' The dictionary must exist and be filled before the presenter is created, because the
        ' presenter takes it as a constructor argument.
        ChildViews = New Dictionary(Of String, IChildView)

        ChildViews.Add("Timing_Team", New FormTiming_Team())
        ' The editor properties have not been assigned yet, so these three entries hold Nothing
        ' here. The Create methods later set only the fields, not these entries.
        ChildViews.Add("WorkPackageEditor", WorkPackageEditor)
        ChildViews.Add("MilestoneEditor", MilestoneEditor)
        ChildViews.Add("TeamMemberEditor", TeamMemberEditor)

        ' Created last, so the presenter sees a fully populated dictionary and an initialized
        ' form.
        Presenter = New PresenterFormProjectScreen4(Me, ChildViews)
    End Sub

#End Region

#Region "Class Properties"

    Private Property Presenter() As PresenterFormProjectScreen4
        Get
            Return m_Presenter
        End Get
        Set(ByVal value As PresenterFormProjectScreen4)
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
    Private Property WorkPackageEditor() As FormWorkPackageEditor
        Get
            Return m_FormWorkPackageEditor
        End Get
        Set(ByVal value As FormWorkPackageEditor)
            m_FormWorkPackageEditor = value
        End Set
    End Property

    Private Property MilestoneEditor() As FormMilestoneEditor
        Get
            Return m_FormMilestoneEditor
        End Get
        Set(ByVal value As FormMilestoneEditor)
            m_FormMilestoneEditor = value
        End Set
    End Property

    Private Property TeamMemberEditor() As FormTeamMemberEditor
        Get
            Return m_FormTeamMemberEditor
        End Get
        Set(ByVal value As FormTeamMemberEditor)
            m_FormTeamMemberEditor = value
        End Set
    End Property
#End Region

#Region "Class Methods"
    Public Function GetChildPanel() As Panel Implements IChildView.GetChildPanel
        Return GetMainPanel()
    End Function

    ''' <summary>
    ''' Show runs before the presenter calls, so the form is already displayed when the changed-view
    ''' event goes out and the default screen is chosen.
    ''' </summary>
    Public Sub ShowChild() Implements IChildView.ShowChild
        Me.Show()
        Presenter.SendChangedViewEvent()
        Presenter.ShowDefaultScreen()
    End Sub

    ''' <summary>
    ''' Passing False makes the form non-top-level, which WinForms requires before a form can be
    ''' added to another container's controls.
    ''' </summary>
    Public Sub UpdateTopLevel(ByVal value As Boolean) Implements IChildView.UpdateTopLevel
        Me.SetTopLevel(value)
    End Sub

    ''' <summary>
    ''' GetChildPanel delegates here, so both methods return the same PanelMain.
    ''' </summary>
    Public Function GetMainPanel() As System.Windows.Forms.Panel Implements IChildView.GetMainPanel
        Return PanelMain
    End Function

    ''' <summary>
    ''' This screen supplies no toolstrip, so callers must accept Nothing.
    ''' </summary>
    Public Function GetToolstrip() As ToolStrip Implements IChildView.GetToolstrip
        Return Nothing
    End Function

    Function GetText() As String Implements IChildView.GetText
        Return SCREEN_NAME
    End Function

#End Region

#Region "IViewProjectScreen4 Members"

    ''' <summary>
    ''' Nothing yields a blank editor for a new work package; otherwise the editor is built around
    ''' the given one. Any earlier editor in the field is replaced.
    ''' </summary>
    Sub CreateWorkPackageEditor(ByVal workPackage As WorkPackage) Implements IViewProjectScreen4.CreateWorkPackageEditor
        If (Not workPackage Is Nothing) Then
            WorkPackageEditor = New FormWorkPackageEditor(workPackage)
        Else
            WorkPackageEditor = New FormWorkPackageEditor()
        End If

    End Sub

    Function GetWorkPackageEditor() As IViewFormWorkPackageEditor Implements IViewProjectScreen4.GetWorkPackageEditor
        Return WorkPackageEditor
    End Function

    ''' <summary>
    ''' Only drops the reference; the form is not closed or disposed here. GetWorkPackageEditor
    ''' returns Nothing until the next Create.
    ''' </summary>
    Sub CloseWorkPackageEditor() Implements IViewProjectScreen4.CloseWorkPackageEditor
        WorkPackageEditor = Nothing
    End Sub

    ''' <summary>
    ''' The workPackageId is passed in both branches, so a new or existing milestone editor is
    ''' always tied to a work package.
    ''' </summary>
    Sub CreateMilestoneEditor(ByVal workPackageId As Integer, ByVal milestone As Milestone) Implements IViewProjectScreen4.CreateMilestoneEditor

        If (Not milestone Is Nothing) Then
            MilestoneEditor = New FormMilestoneEditor(workPackageId, milestone)
        Else
            MilestoneEditor = New FormMilestoneEditor(workPackageId)
        End If

    End Sub

    Function GetMilestoneEditor() As IViewFormMilestoneEditor Implements IViewProjectScreen4.GetMilestoneEditor
        Return MilestoneEditor
    End Function

    Sub CloseMilestoneEditor() Implements IViewProjectScreen4.CloseMilestoneEditor
        MilestoneEditor = Nothing
    End Sub

    Sub CreateTeamMemberEditor(ByVal teamMember As TeamMember) Implements IViewProjectScreen4.CreateTeamMemberEditor
        If (Not teamMember Is Nothing) Then
            TeamMemberEditor = New FormTeamMemberEditor(teamMember)
        Else
            TeamMemberEditor = New FormTeamMemberEditor()
        End If
    End Sub

    Function GetTeamMemberEditor() As IViewFormTeamMemberEditor Implements IViewProjectScreen4.GetTeamMemberEditor
        Return TeamMemberEditor
    End Function

    Sub CloseTeamMemberEditor() Implements IViewProjectScreen4.CloseTeamMemberEditor
        TeamMemberEditor = Nothing
    End Sub
#End Region

#Region "IViewDescription"
    ''' <summary>
    ''' Returns the form's Name property, not the SCREEN_NAME text that GetText reports.
    ''' </summary>
    Function GetName() As String Implements IViewDescription.GetName
        Return Me.Name
    End Function
#End Region

End Class
