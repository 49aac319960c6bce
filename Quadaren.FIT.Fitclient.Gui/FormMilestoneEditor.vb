' Lets the user edit a milestone's name, description and begin and end dates, forwarding each edit
' to a PresenterFormMilestoneEditor that also drives the form through IViewFormMilestoneEditor.
' Every change handler pushes its field's value to the presenter and re-evaluates whether Apply is
' allowed. The presenter must be created before any control event fires, because every handler
' calls it.
Option Strict On
Imports Quadaren.FIT.Fitclient.Business.DataHolders
Imports Quadaren.FIT.Fitclient.Presenters

Public Class FormMilestoneEditor
    Implements IViewFormMilestoneEditor
#Region "Constants"
    Private Const SCREEN_NAME As String = "Milestone Editor"
#End Region
#Region "Constructors"
    Public Sub New(ByVal workPackageId As Integer)
        Initialize(workPackageId)
    End Sub
    ''' <summary>
    ''' UpdateView assigns the controls, which raises their change handlers, so Initialize must run
    ''' first to create the Presenter those handlers use.
    ''' </summary>
    Public Sub New(ByVal workPackageId As Integer, ByVal milestone As Milestone)
        Initialize(workPackageId)
        Presenter.SetSelection(milestone)
        UpdateView(milestone)
    End Sub
    Private Sub Initialize(ByVal workPackageId As Integer)
        InitializeComponent()
        Presenter = New PresenterFormMilestoneEditor(Me, workPackageId)
        ' Apply stays disabled until a name and a description are both present.
        ToolStripButtonApplyEnabled(False)
    End Sub
#End Region
#Region "Event Handlers"
    Private Sub TextBoxName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxName.TextChanged
        Presenter.UpdateName(TextBoxName.Text)
        ToolStripButtonApplyEnabled(RequiredFieldsAreFilledIn)
    End Sub
    Private Sub TextBoxDescription_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxDescription.TextChanged
        Presenter.UpdateDescription(TextBoxDescription.Text)
        ToolStripButtonApplyEnabled(RequiredFieldsAreFilledIn)
    End Sub
    Private Sub DateTimePickerBeginDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePickerBeginDate.ValueChanged
        Presenter.UpdateBeginDate(DateTimePickerBeginDate.Value)
        ToolStripButtonApplyEnabled(RequiredFieldsAreFilledIn)
    End Sub
    Private Sub DateTimePickerEndDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePickerEndDate.ValueChanged
        Presenter.UpdateEndDate(DateTimePickerEndDate.Value)
        ToolStripButtonApplyEnabled(RequiredFieldsAreFilledIn)
    End Sub
    Private Sub ToolStripButtonApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonApply.Click
        ' The form's values go into the milestone before Apply runs, so Apply sees the latest
        ' edits.
        Presenter.UpdateMilestone()
        Presenter.Apply()
    End Sub
    Private Sub ToolStripButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonCancel.Click
        Presenter.Cancel()
    End Sub
#End Region
#Region "UI Helper functions"
    Private Sub ToolStripButtonApplyEnabled(ByVal enabled As Boolean)
        ToolStripButtonApply.Enabled = enabled
    End Sub
    ''' <summary>
    ''' Only the name and description are required, and the dates are not checked; a name of "   "
    ''' trims to length 0, so this returns False.
    ''' </summary>
    Private Function RequiredFieldsAreFilledIn() As Boolean
        If TextBoxName.Text.Trim().Length = 0 Then Return False
        If TextBoxDescription.Text.Trim().Length = 0 Then Return False
        Return True
    End Function
#End Region
#Region "Properties"
    Private Property Presenter As PresenterFormMilestoneEditor
#End Region
#Region "IViewFormMilestoneEditor interface"
    Public Function GetChildPanel() As Panel Implements Presenters.IViewFormMilestoneEditor.GetChildPanel
        ' Returns Nothing, so this form gives the presenter no child panel.
        Return Nothing
    End Function

    Public Function GetText() As String Implements Presenters.IViewFormMilestoneEditor.GetText
        Return SCREEN_NAME
    End Function

    Public Sub ShowChild() Implements Presenters.IViewFormMilestoneEditor.ShowChild
        Me.Show()
        ' The presenter sends its changed-view event only after the form is visible.
        Presenter.SendChangedViewEvent()
    End Sub

    Public Sub UpdateTopLevel(ByVal value As Boolean) Implements Presenters.IViewFormMilestoneEditor.UpdateTopLevel
        ' Passing False lets the form be placed inside another control instead of standing as its
        ' own window.
        Me.SetTopLevel(value)
    End Sub

    Public Function GetMainPanel() As Panel Implements Presenters.IViewFormMilestoneEditor.GetMainPanel
        Return PanelMain
    End Function

    Public Function GetToolstrip() As ToolStrip Implements Presenters.IViewFormMilestoneEditor.GetToolstrip
        Return Nothing
    End Function

    ''' <summary>
    ''' The milestone must not be Nothing, and its dates must lie within each picker's allowed range
    ''' or the assignment throws.
    ''' </summary>
    Public Sub UpdateView(ByVal milestone As Milestone) Implements Presenters.IViewFormMilestoneEditor.UpdateView
        TextBoxName.Text = milestone.Name
        TextBoxDescription.Text = milestone.Description
        DateTimePickerBeginDate.Value = milestone.BeginDate
        DateTimePickerEndDate.Value = milestone.EndDate
    End Sub
#End Region
End Class
