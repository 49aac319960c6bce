''' <summary>
''' Edits the description text of one project form and saves it through
''' PresenterFormPartDescriptionEditor. Both constructors build the presenter and list every project
''' form name in the combo box. The one that takes a description also passes it to the presenter as
''' the selection and copies it onto the controls. Picking a form asks the presenter for that form's
''' description, and editing either control re-evaluates whether Save is enabled. Save pushes the
''' text and form name into the presenter's selection before asking it to save.
''' </summary>
Public Class FormPartDescriptionEditor
    Inherits System.Windows.Forms.Form
    Implements Fitclient.Presenters.IViewFormPartDescriptionEditor

    Private m_Presenter As Fitclient.Presenters.PresenterFormPartDescriptionEditor
    Private Const SCREEN_NAME As String = "Form Description Editor"

    Public Sub New()
        MyBase.New()

        Initialize()
    End Sub

    Public Sub New(ByVal formDescription As Business.DataHolders.FormDescription)
        MyBase.New()

        Initialize()
        ' The presenter gets the selection before the controls are filled, and the argument must
        ' not be Nothing because UpdateView reads its properties.
        Presenter.SetSelection(formDescription)

        UpdateView(formDescription)
    End Sub

    Private Sub Initialize()
        InitializeComponent()

        Presenter = New Fitclient.Presenters.PresenterFormPartDescriptionEditor(Me)

        ' Items come from the presenter, so it must exist before this line runs.
        ComboBoxFormNames.Items.AddRange(Presenter.GetAllProjectFormNames.ToArray)

        ' Save starts disabled and only becomes enabled through the change handlers, once
        ' RequiredFieldsAreFilledIn passes.
        ToolStripButtonSaveEnabled(False)
    End Sub

    Private Sub ToolStripButtonSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonSave.Click
        ' The selection is updated before Save runs, so the saved values are the ones on screen.
        ' Any exception raised here is shown in a message box and does not propagate.
        Try
            Presenter.UpdateSelelection(TextBoxDescription.Text, ComboBoxFormNames.SelectedItem.ToString)
            Presenter.Save()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub ToolStripButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonCancel.Click
        Presenter.Cancel()
    End Sub

    Private Sub ComboBoxFormNames_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxFormNames.SelectedIndexChanged
        Presenter.RequestDescriptionForForm(ComboBoxFormNames.SelectedItem.ToString)
        ToolStripButtonSaveEnabled(RequiredFieldsAreFilledIn())
    End Sub

    Private Sub TextBoxDescription_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxDescription.TextChanged
        ToolStripButtonSaveEnabled(RequiredFieldsAreFilledIn())
    End Sub

    Private Sub ToolStripButtonSaveEnabled(ByVal enabled As Boolean)
        ToolStripButtonSave.Enabled = enabled
    End Sub

    ''' <summary>
    ''' Needs a chosen form and non-blank text. For example, SelectedIndex 0 with text "  " trims to
    ''' length 0, so this returns False.
    ''' </summary>
    Private Function RequiredFieldsAreFilledIn() As Boolean
        If ComboBoxFormNames.SelectedIndex > -1 AndAlso TextBoxDescription.Text.Trim IsNot Nothing AndAlso TextBoxDescription.Text.Trim.Length > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    Private Property Presenter() As Fitclient.Presenters.PresenterFormPartDescriptionEditor
        Get
            Return m_Presenter
        End Get
        Set(ByVal Value As Fitclient.Presenters.PresenterFormPartDescriptionEditor)
            m_Presenter = Value
        End Set
    End Property

    ''' <summary>
    ''' This view has no child panel or toolstrip of its own, so callers receive Nothing from these
    ''' two members.
    ''' </summary>
    Public Function GetChildPanel() As System.Windows.Forms.Panel Implements Fitclient.Presenters.IChildView.GetChildPanel
        Return Nothing
    End Function

    Public Function GetMainPanel() As System.Windows.Forms.Panel Implements Fitclient.Presenters.IChildView.GetMainPanel
        Return PanelMain
    End Function

    Public Function GetText() As String Implements Fitclient.Presenters.IChildView.GetText
        Return SCREEN_NAME
    End Function

    Public Function GetToolstrip() As System.Windows.Forms.ToolStrip Implements Fitclient.Presenters.IChildView.GetToolstrip
        Return Nothing
    End Function

    Public Sub ShowChild() Implements Fitclient.Presenters.IChildView.ShowChild
        Show()
        ' The presenter is notified only after the form is visible.
        Presenter.SendChangedViewEvent()
    End Sub

    Public Sub UpdateTopLevel(ByVal value As Boolean) Implements Fitclient.Presenters.IChildView.UpdateTopLevel
        SetTopLevel(value)
    End Sub

    ''' <summary>
    ''' Clears the description and resets the Tag holding the description's Id to 0. The combo box
    ''' text and selection are left unchanged.
    ''' </summary>
    Public Sub ResetView() Implements Fitclient.Presenters.IViewFormPartDescriptionEditor.ResetView
        TextBoxDescription.Clear()
        ComboBoxFormNames.Tag = 0
    End Sub

    Public Sub UpdateView(ByVal formDescription As Business.DataHolders.FormDescription) _
        Implements Fitclient.Presenters.IViewFormPartDescriptionEditor.UpdateView

        ' Setting the text raises TextChanged, which re-evaluates the Save button. The Tag keeps
        ' the Id (for example 5) for the presenter side.
        TextBoxDescription.Text = formDescription.Description
        ComboBoxFormNames.Text = formDescription.FormName
        ComboBoxFormNames.Tag = formDescription.Id
    End Sub
End Class
