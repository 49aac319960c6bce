' Windows form for adding a new subcategory or editing an existing one, acting as a thin view that
' hands all data work to a PresenterFormSubCategoryEditor. Both constructors create the presenter
' and disable saving; the editing constructor then gives the subcategory to the presenter and
' copies it into the controls. Typing updates whether saving is allowed, and saving first pushes
' the typed text to the presenter, then asks it to save. The text box Tag holds 0 after a reset,
' or the subcategory Id once a subcategory is shown.
Option Strict On
Option Explicit On
Option Infer Off

Imports System.Windows.Forms
Imports Quadaren.FIT.Fitclient.Business.DataHolders
Imports Quadaren.FIT.Fitclient.Presenters

Public Class FormSubCategoryEditor
    Implements IViewFormSubCategoryEditor

#Region " Member variables "

    Private m_Presenter As PresenterFormSubCategoryEditor

    Const SCREEN_NAME As String = "Subcategory Editor"

#End Region

#Region " Constructors "

    ''' <summary>
    ''' Default constructor
    ''' </summary>
    ''' <remarks>Used when adding new subcategory</remarks>
    Public Sub New()

      ' In add mode the save button stays disabled until the user types non-blank text.
      Me.Initialize()

    End Sub

    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <param name="subCategory">Used when editing existing subcategory</param>
    Public Sub New(ByVal subCategory As SubCategory)

      Me.Initialize()

      ' This must follow Initialize, which creates the presenter. Setting the text in UpdateView
      ' raises TextChanged, so a non-blank description enables the save button straight away.
      Presenter.SetSelection(subCategory)
      UpdateView(subCategory)

    End Sub

    Private Sub Initialize()

      InitializeComponent()

      ' The presenter receives this form as its view, so it can call the view members below.
      Presenter = New PresenterFormSubCategoryEditor(Me)
      ToolStripButtonSaveEnabled(False)

    End Sub

#End Region

#Region " Control events "

    ''' <summary>
    ''' Handle toolstrip save button click
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub ToolStripButtonSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonSave.Click

      ' Any exception from the presenter is shown as a message box, and the form stays open.
      Try
        ' The current text is pushed before Save, so the saved value matches what was typed.
        Presenter.UpdateSelelection(Me.TextBoxSubCategory.Text)
        Presenter.Save()
      Catch ex As Exception
        MessageBox.Show(ex.Message)
      End Try

    End Sub

    ''' <summary>
    ''' Handle toolstrip cancel button click
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub ToolStripButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonCancel.Click
      Presenter.Cancel()
    End Sub

    ''' <summary>
    ''' Handle subcategory change
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub TextBoxSubCategory_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxSubCategory.TextChanged
      ' For example, "  " trims to length 0 and disables saving, while " Tools " enables it.
      ToolStripButtonSaveEnabled(Me.RequiredFieldsAreFilledIn)
    End Sub

    Private Sub ToolStripButtonSaveEnabled(ByVal enabled As Boolean)
      Me.ToolStripButtonSave.Enabled = enabled
    End Sub

    Private Function RequiredFieldsAreFilledIn() As Boolean

      If Me.TextBoxSubCategory.Text.Trim Is Nothing Then Return False
      If Me.TextBoxSubCategory.Text.Trim.Length <= 0 Then Return False
      Return True

    End Function

#End Region

#Region " Properties "

    Private Property Presenter() As PresenterFormSubCategoryEditor
      Get
        Return m_Presenter
      End Get
      Set(ByVal value As PresenterFormSubCategoryEditor)
        m_Presenter = value
      End Set
    End Property

#End Region

#Region " IViewFormSubCategoryEditor "

    Public Function GetChildPanel() As System.Windows.Forms.Panel Implements IViewFormSubCategoryEditor.GetChildPanel
      ' No child panel is offered, so callers receive Nothing.
      Return Nothing
    End Function

    Public Function GetMainPanel() As System.Windows.Forms.Panel Implements IViewFormSubCategoryEditor.GetMainPanel
      Return Me.PanelMain
    End Function

    Public Function GetText() As String Implements IViewFormSubCategoryEditor.GetText
      Return SCREEN_NAME
    End Function

    Public Function GetToolstrip() As System.Windows.Forms.ToolStrip Implements IViewFormSubCategoryEditor.GetToolstrip
      Return Nothing
    End Function

    Public Sub ShowChild() Implements IViewFormSubCategoryEditor.ShowChild
      Me.Show()
      ' The presenter is told only after the form has been shown.
      Presenter.SendChangedViewEvent()
    End Sub

    Public Sub UpdateTopLevel(ByVal value As Boolean) Implements IViewFormSubCategoryEditor.UpdateTopLevel
      Me.SetTopLevel(value)
    End Sub

#End Region

#Region " IViewFormSubCategoryEditor members "

    Public Sub ResetView() Implements IViewFormSubCategoryEditor.ResetView

      With Me

        .TextBoxSubCategory.Clear()
        ' The Tag is set to 0 here, while UpdateView stores the subcategory Id in it.
        .TextBoxSubCategory.Tag = 0

      End With

    End Sub

    Public Sub UpdateView(ByVal subCategory As SubCategory) Implements IViewFormSubCategoryEditor.UpdateView

      ' Both subCategory and its Category must be non-null, or this line throws.
      Me.LabelCategory.Text = subCategory.Category.Description
      Me.TextBoxSubCategory.Text = subCategory.Description
      Me.TextBoxSubCategory.Tag = subCategory.Id

    End Sub

#End Region

End Class
