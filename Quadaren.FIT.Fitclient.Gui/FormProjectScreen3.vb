' A Windows Forms view that displays and edits four text fields of a project proposal revision
' (objectives, cost, benefits, alignment) and forwards each edit to its presenter. The presenter
' pushes a revision in through UpdateView, which fills the boxes and applies the presenter's
' editability. Each box's TextChanged handler sends the new text back through the matching Update
' method. Exceptions from presenter calls are caught and shown in a message box instead of
' propagating to the caller.
Imports Quadaren.FIT.Fitclient.Presenters
Imports Quadaren.FIT.Fitclient.Business.DataHolders

Public Class FormProjectScreen3 : Implements IViewProjectScreen3, IViewDescription

#Region "declaration variable"
    Const SCREEN_NAME As String = "Screen 3"
    Private m_Presenter As PresenterFormProjectScreen3
#End Region

#Region "Form Event"

    ''' <summary>
    ''' Runs on every text change, including changes made by UpdateView, so the presenter receives
    ''' each value it just supplied.
    ''' </summary>
    Private Sub ExtendedRichTextBoxObjectifs_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExtendedRichTextBoxObjectifs.TextChanged
        Try
            Me.Presenter.UpdateObjectifs(Me.ExtendedRichTextBoxObjectifs.Text)
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        End Try
    End Sub

    Private Sub ExtendedRichTextBoxCost_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExtendedRichTextBoxCost.TextChanged
        Try
            Me.Presenter.UpdateCost(Me.ExtendedRichTextBoxCost.Text)
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        End Try
    End Sub

    Private Sub ExtendedRichTextBoxBenefits_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExtendedRichTextBoxBenefits.TextChanged
        Try
            Me.Presenter.UpdateBenefits(Me.ExtendedRichTextBoxBenefits.Text)
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        End Try
    End Sub

    Private Sub ExtendedRichTextBoxAlignations_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExtendedRichTextBoxAlignations.TextChanged
        Try
            Me.Presenter.UpdateAlignation(Me.ExtendedRichTextBoxAlignations.Text)
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        End Try
    End Sub

#End Region

#Region "private methods"
    ''' <summary>
    ''' Callers pass whether editing is allowed, and each box gets the inverse as ReadOnly.
    ''' </summary>
    Private Sub Editable(ByVal value As Boolean)
        Me.ExtendedRichTextBoxObjectifs.ReadOnly = Not value
        Me.ExtendedRichTextBoxCost.ReadOnly = Not value
        Me.ExtendedRichTextBoxBenefits.ReadOnly = Not value
        Me.ExtendedRichTextBoxAlignations.ReadOnly = Not value
    End Sub

    Private Sub ShowErrorMessage(ByVal message As String)
        MessageBox.Show(message)
    End Sub

#End Region

#Region "Properties"
    Private Property Presenter() As PresenterFormProjectScreen3
        Get
            Return m_Presenter
        End Get
        Set(ByVal value As PresenterFormProjectScreen3)
            m_Presenter = value
        End Set
    End Property
#End Region

#Region "Implements"
    ''' <summary>
    ''' This screen has no nested child view, so hosts receive Nothing here.
    ''' </summary>
    Public Function GetChildPanel() As System.Windows.Forms.Panel Implements Presenters.IViewProjectScreen3.GetChildPanel
        'no child for this kind of screen
        Return Nothing
    End Function

    ''' <summary>
    ''' Order matters here: the form is shown first, then the presenter announces the view change,
    ''' then it asks for the current selection.
    ''' </summary>
    Public Sub ShowChild() Implements Presenters.IViewProjectScreen3.ShowChild
        Try
            Me.Show()
            Me.Presenter.SendChangedViewEvent()
            Me.Presenter.RequestSelection()
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Passing False lets the form be placed inside another container instead of standing as its
    ''' own window.
    ''' </summary>
    Public Sub UpdateTopLevel(ByVal value As Boolean) Implements Presenters.IViewProjectScreen3.UpdateTopLevel
        Me.SetTopLevel(value)
    End Sub

    Public Function GetMainPanel() As System.Windows.Forms.Panel Implements Presenters.IViewProjectScreen3.GetMainPanel
        Return Me.PanelFormProjectScreen3
    End Function

    Public Function GetToolstrip() As System.Windows.Forms.ToolStrip Implements Presenters.IViewProjectScreen3.GetToolstrip
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns the fixed screen title, unlike GetName, which returns the control's Name.
    ''' </summary>
    Public Function GetText() As String Implements Presenters.IViewProjectScreen3.GetText
        Return SCREEN_NAME
    End Function

    Public Sub UpdateView(ByVal project As ProjectProposalRevision) Implements Presenters.IViewProjectScreen3.UpdateView
        Try
            ' Assigning Text raises TextChanged when the value differs, which calls back into the
            ' presenter's Update methods.
            Me.ExtendedRichTextBoxObjectifs.Text = project.Objectifs
            Me.ExtendedRichTextBoxCost.Text = project.Cost
            Me.ExtendedRichTextBoxBenefits.Text = project.Benefits
            Me.ExtendedRichTextBoxAlignations.Text = project.Alignation
            ' Applied after all four boxes are filled, using the presenter's current editability.
            Me.Editable(Me.Presenter.IsEditable)
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        End Try
    End Sub

    Public Function GetName() As String Implements Presenters.IViewDescription.GetName
        Return Me.Name
    End Function

#End Region

#Region "constructor"

    ''' <summary>
    ''' Controls are built before the presenter is created with this form as its view.
    ''' </summary>
    Public Sub New()
        Me.InitializeComponent()
        Me.Presenter = New PresenterFormProjectScreen3(Me)
    End Sub

#End Region
End Class
