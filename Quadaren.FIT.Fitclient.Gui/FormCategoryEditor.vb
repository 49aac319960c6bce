' Edits one category name in a single text box, while a presenter does the selection, save and
' cancel work. Both constructors run Initialize, which builds the controls, creates the presenter
' and disables Save. The constructor that takes a category then hands it to the presenter and
' fills the box. Typing keeps Save enabled only while the trimmed text is non-empty, and Save
' passes the text to the presenter before asking it to save.
Imports Quadaren.FIT.Fitclient.Business.DataHolders
Imports Quadaren.FIT.Fitclient.Presenters

Public Class FormCategoryEditor
    Implements IViewFormCategoryEditor

#Region "Variables"

    Private m_Presenter As PresenterFormCategoryEditor
    Private Const SCREEN_NAME As String = "Category Editor"

#End Region


#Region "Constructor"

    Public Sub New()
        Initialize()
    End Sub

    Public Sub New(ByVal category As Category)
        Initialize()
        ' Initialize must run first, because it creates the presenter used here. Filling the text
        ' box raises TextChanged, which enables Save when the description is non-blank.
        Presenter.SetSelection(category)
        UpdateView(category)
    End Sub
#End Region


#Region "Initialize"
    ''' <summary>
    ''' Initializes the object
    ''' </summary>
    Private Sub Initialize()
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Presenter = New PresenterFormCategoryEditor(Me)
        ' Save starts disabled, and only the TextChanged handler turns it back on.
        ToolStripButtonSaveEnabled(False)
    End Sub
#End Region

#Region "Methods"

#Region "Events"
    ''' <summary>
    ''' Applies the changes to the selected category
    ''' </summary>
    Private Sub ToolStripButtonSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonSave.Click

        ' Any exception from updating or saving is shown as its message text and is not rethrown.
        Try

            ' The presenter receives the current text first, so Save works on what was typed.
            Presenter.UpdateSelelection(TextBoxCategory.Text)
            Presenter.Save()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Cancels the operation
    ''' </summary>
    Private Sub ToolStripButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonCancel.Click
        Presenter.Cancel()
    End Sub

    Private Sub TextBoxCategory_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxCategory.TextChanged

        ToolStripButtonSaveEnabled(RequiredFieldsAreFilledIn())

    End Sub

#End Region


#Region "Button Functions"
    Private Sub ToolStripButtonSaveEnabled(ByVal enabled As Boolean)
        ToolStripButtonSave.Enabled = enabled
    End Sub
#End Region

#Region "Required Fields"
    Private Function RequiredFieldsAreFilledIn() As Boolean

        ' Whitespace-only text counts as empty: "   " trims to length 0, so the function returns
        ' False and Save stays disabled.
        If TextBoxCategory.Text.Trim() IsNot Nothing AndAlso TextBoxCategory.Text.Trim().Length > 0 Then
            Return True
        End If

        Return False
    End Function
#End Region

#Region "Properties"
    Private Property Presenter() As PresenterFormCategoryEditor
        Get
            Return m_Presenter
        End Get
        Set(ByVal value As PresenterFormCategoryEditor)
            m_Presenter = value
        End Set
    End Property
#End Region

#Region "Interface IChildView"
    Public Function GetChildPanel() As System.Windows.Forms.Panel Implements IChildView.GetChildPanel
        ' The editor has no child panel or toolstrip of its own, so this method and GetToolstrip
        ' return Nothing.
        Return Nothing
    End Function

    Public Function GetMainPanel() As System.Windows.Forms.Panel Implements IChildView.GetMainPanel
        Return PanelMain
    End Function

    Public Function GetText() As String Implements IChildView.GetText
        Return SCREEN_NAME
    End Function

    Public Function GetToolstrip() As System.Windows.Forms.ToolStrip Implements IChildView.GetToolstrip
        Return Nothing
    End Function

    Public Sub ShowChild() Implements IChildView.ShowChild
        Me.Show()
        ' The presenter is notified only after the form is shown.
        Presenter.SendChangedViewEvent()
    End Sub

    ''' <summary>
    ''' Sets whether the form is a top-level window
    ''' </summary>
    Public Sub UpdateTopLevel(ByVal value As Boolean) Implements IChildView.UpdateTopLevel
        Me.SetTopLevel(value)
    End Sub

#End Region


#Region "Interface IViewFormCategoryEditor"

    Public Sub ResetView() Implements IViewFormCategoryEditor.ResetView
        TextBoxCategory.Clear()
        ' The Tag holds the loaded category Id, and ResetView puts 0 there.
        TextBoxCategory.Tag = 0
    End Sub

    Public Sub UpdateView(ByVal category As Category) Implements IViewFormCategoryEditor.UpdateView
        ' The category must not be Nothing, because its Description and Id are read directly.
        TextBoxCategory.Text = category.Description
        TextBoxCategory.Tag = category.Id

    End Sub
#End Region

#End Region

End Class
