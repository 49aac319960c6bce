' Edits five free-text parts of a project proposal revision (why, include, exclude, as-is, to-be)
' in a form that acts as the view for PresenterFormProjectScreen2. Data flows both ways.
' UpdateView fills the rich text boxes from a ProjectProposalRevision and sets their read-only
' state from the presenter. Each box's TextChanged handler sends the new text to the matching
' presenter Update method. Every entry point catches exceptions and shows their message in a
' message box, so they do not escape into the event loop.
Imports Quadaren.FIT.Fitclient.Presenters
Imports Quadaren.FIT.Fitclient.Business.DataHolders

Public Class FormProjectScreen2
    Implements IViewProjectScreen2, IViewDescription

    Private m_Presenter As PresenterFormProjectScreen2

    ''' <summary>
    ''' Returned by GetText as the screen's display text.
    ''' </summary>
    Private Const SCREEN_NAME As String = "Screen 2"

#Region " constructor "
    Public Sub New()
        InitializeComponent()
        ' InitializeComponent runs first so the text boxes exist before the presenter, which
        ' receives this form as its view, is created. The handlers below use Presenter without a
        ' null check.
        Presenter = New PresenterFormProjectScreen2(Me)
    End Sub
#End Region

#Region " events "

    ''' <summary>
    ''' Runs on every change to the box, so the presenter receives each intermediate value, not just
    ''' a final one. The other four handlers follow the same pattern.
    ''' </summary>
    Private Sub ExtendedRichTextBoxWhy_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExtendedRichTextBoxWhy.TextChanged
        Try
            Presenter.UpdateWhy(ExtendedRichTextBoxWhy.Text)
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        End Try
    End Sub

    Private Sub ExtendedRichTextBoxInclude_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExtendedRichTextBoxInclude.TextChanged
        Try
            Presenter.UpdateInclude(ExtendedRichTextBoxInclude.Text)
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        End Try
    End Sub

    Private Sub ExtendedRichTextBoxExclude_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExtendedRichTextBoxExclude.TextChanged
        Try
            Presenter.UpdateExclude(ExtendedRichTextBoxExclude.Text)
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        End Try
    End Sub

    Private Sub ExtendedRichTextBoxAsIs_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExtendedRichTextBoxAsIs.TextChanged
        Try
            Presenter.UpdateAsIs(ExtendedRichTextBoxAsIs.Text)
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        End Try
    End Sub

    Private Sub ExtendedRichTextBoxToBe_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExtendedRichTextBoxToBe.TextChanged
        Try
            Presenter.UpdateToBe(ExtendedRichTextBoxToBe.Text)
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        End Try
    End Sub

#End Region

#Region " Shared functions "

    ''' <summary>
    ''' True makes all five boxes writable and False makes them all read-only. No other control is
    ''' touched.
    ''' </summary>
    Private Sub Editable(ByVal value As Boolean)
        ExtendedRichTextBoxWhy.ReadOnly = Not value
        ExtendedRichTextBoxInclude.ReadOnly = Not value
        ExtendedRichTextBoxExclude.ReadOnly = Not value
        ExtendedRichTextBoxAsIs.ReadOnly = Not value
        ExtendedRichTextBoxToBe.ReadOnly = Not value
    End Sub

    Private Sub ShowErrorMessage(ByVal message As String)
        MessageBox.Show(message)
    End Sub

#End Region

#Region " PresenterFormProjectScreen2 "

    Private Property Presenter() As PresenterFormProjectScreen2
        Get
            Return m_Presenter
        End Get
        Set(ByVal value As PresenterFormProjectScreen2)
            m_Presenter = value
        End Set
    End Property

#End Region

#Region " IViewProjectScreen2 implementation "

    Public Function GetChildPanel() As System.Windows.Forms.Panel Implements Presenters.IViewProjectScreen2.GetChildPanel
        Return Nothing
    End Function

    ''' <summary>
    ''' Shows the form first, then tells the presenter the view changed, and only then asks it for
    ''' the current selection.
    ''' </summary>
    Public Sub ShowChild() Implements Presenters.IViewProjectScreen2.ShowChild
        Try
            Me.Show()
            Presenter.SendChangedViewEvent()
            Presenter.RequestSelection()
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        End Try
    End Sub

    Public Sub UpdateTopLevel(ByVal value As Boolean) Implements Presenters.IViewProjectScreen2.UpdateTopLevel
        MyBase.SetTopLevel(value)
    End Sub

    Public Function GetMainPanel() As System.Windows.Forms.Panel Implements Presenters.IViewProjectScreen2.GetMainPanel
        Return PanelFormProjectScreen2
    End Function

    Public Function GetToolstrip() As System.Windows.Forms.ToolStrip Implements Presenters.IViewProjectScreen2.GetToolstrip
        Return Nothing
    End Function

    Public Function GetText() As String Implements Presenters.IViewProjectScreen2.GetText
        Return SCREEN_NAME
    End Function

    ''' <summary>
    ''' If the control raises TextChanged when Text is assigned, each of these assignments also runs
    ''' the matching handler and sends the value back to the presenter. A Nothing project fails on
    ''' the first assignment and only produces a message box.
    ''' </summary>
    Public Sub UpdateView(ByVal project As Business.DataHolders.ProjectProposalRevision) Implements Presenters.IViewProjectScreen2.UpdateView
        Try
            ExtendedRichTextBoxWhy.Text = project.Why
            ExtendedRichTextBoxInclude.Text = project.Include
            ExtendedRichTextBoxExclude.Text = project.Exclude
            ExtendedRichTextBoxAsIs.Text = project.AsIs
            ExtendedRichTextBoxToBe.Text = project.ToBe
            ' Applied after the text is loaded, so the read-only state follows the presenter's
            ' IsEditable answer for this revision.
            Editable(Presenter.IsEditable)
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        End Try
    End Sub

#End Region

    Public Function GetName() As String Implements Presenters.IViewDescription.GetName
        ' The form's control Name, not SCREEN_NAME, identifies this view for IViewDescription.
        Return Me.Name
    End Function

End Class
