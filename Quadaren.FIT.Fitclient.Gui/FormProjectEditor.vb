Imports Quadaren.FIT.Fitclient.Presenters
Imports Quadaren.FIT.Fitclient.Business.DataHolders

''' <summary>
''' Project editor: pages through the screens of one revision and saves it as a new revision. The
''' auditor of the revision also gets the auditor screen.
''' </summary>
Public Class FormProjectEditor
    Implements IViewFormProjectEditor

#Region "Variables"
    ''' <summary>
    ''' The presenter holds the revision and the screen list; every button and interface call below
    ''' is forwarded to it.
    ''' </summary>
    Private m_Presenter As PresenterFormProjectEditor
    Private Const SCREEN_NAME As String = "Project Editor"
#End Region

#Region "Constructor"
    ''' <summary>
    ''' Opens a stored revision.
    ''' </summary>
    Public Sub New(ByVal project As ProjectProposalRevision)
        ' Initialize must come first so the presenter exists, and the selection must be set before
        ' AddScreens reads the role flags and builds the screens.
        Initialize()
        Presenter.SetSelection(project)
        AddScreens()
    End Sub

    ''' <summary>
    ''' Starts a new project proposal created by the given user.
    ''' </summary>
    Public Sub New(ByVal userId As String)
        Initialize()
        ' An empty revision becomes the selection before CreateNewProject fills in the creator
        ' from userId.
        Presenter.SetSelection(New ProjectProposalRevision)
        Presenter.CreateNewProject(userId)
        AddScreens()
    End Sub

    Private Sub Initialize()
        InitializeComponent()
        Presenter = New PresenterFormProjectEditor(Me)
    End Sub

    ''' <summary>
    ''' Save and Cancel follow the user's role first; the auditor screen may change them as it is
    ''' made. The first screen is shown.
    ''' </summary>
    Private Sub AddScreens()
        ' For example, a creator who is reviewing and not an auditor gives (False OrElse False),
        ' so both buttons are off. An auditor gets them even while reviewing, and read-only always
        ' turns them off.
        EnableToolStripButtonsSaveAndCancel(((Presenter.IsCreator AndAlso Not Presenter.IsReviewing) OrElse Presenter.IsAuditor) AndAlso Not Presenter.IsReadOnly)
        Dim screens As IList(Of IChildView) = New List(Of IChildView)
        ' Only the first screen receives the auditor flag. The auditor screen is appended last, so
        ' auditors page through seven screens and others through six.
        screens.Add(New FormProjectScreen1(Presenter.IsAuditor))
        screens.Add(New FormProjectScreen2())
        screens.Add(New FormProjectScreen3())
        screens.Add(New FormProjectScreen4())
        screens.Add(New FormProjectScreen5())
        screens.Add(New FormProjectScreen6())
        If Presenter.IsAuditor Then
            screens.Add(New FormProjectScreenAuditor())
        End If
        ' Next must run after the list is handed over, since it pages through the screens just
        ' added.
        Presenter.AddChilViews(screens)
        Presenter.Next()
    End Sub
#End Region

#Region "Events"
    Private Sub ToolStripButtonPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonPrevious.Click
        Presenter.Previous()
    End Sub

    Private Sub ToolStripButtonNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonNext.Click
        Presenter.Next()
    End Sub

    ''' <summary>
    ''' Saves a new revision, or names the required fields that are still empty.
    ''' </summary>
    Private Sub ToolStripButtonSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonSave.Click
        Try
            ' A failure in the check or in Save is shown in a message box and the editor stays
            ' open. Otherwise the empty fields are listed, for example "Please fill in: A, B".
            If Presenter.AreRequiredFieldsFilledIn() Then
                Presenter.Save()
            Else
                MessageBox.Show("Please fill in: " & String.Join(", ", Presenter.GetRequiredFieldNames()))
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub ToolStripButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonCancel.Click
        ' Cancel runs before Close, whereas the Close button closes without calling Cancel.
        Presenter.Cancel()
        Presenter.Close()
    End Sub

    Private Sub ToolStripButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonClose.Click
        Presenter.Close()
    End Sub
#End Region

#Region "Properties"
    Private Property Presenter() As PresenterFormProjectEditor
        Get
            Return m_Presenter
        End Get
        Set(ByVal value As PresenterFormProjectEditor)
            m_Presenter = value
        End Set
    End Property
#End Region

#Region "Interface IChildView"
    ''' <summary>
    ''' The project screens are placed in this panel, while GetMainPanel gives the outer panel that
    ''' hosts the editor.
    ''' </summary>
    Public Function GetChildPanel() As System.Windows.Forms.Panel Implements IChildView.GetChildPanel
        Return PanelChild
    End Function

    Public Function GetMainPanel() As System.Windows.Forms.Panel Implements IChildView.GetMainPanel
        Return PanelMain
    End Function

    Public Function GetText() As String Implements IChildView.GetText
        Return SCREEN_NAME
    End Function

    Public Function GetToolstrip() As System.Windows.Forms.ToolStrip Implements IChildView.GetToolstrip
        Return ToolStripMain
    End Function

    Public Sub ShowChild() Implements IChildView.ShowChild
        Me.Show()
        ' The presenter is told of the view change only after the form is shown.
        Presenter.SendChangedViewEvent()
    End Sub

    Public Sub UpdateTopLevel(ByVal value As Boolean) Implements IChildView.UpdateTopLevel
        Me.SetTopLevel(value)
    End Sub
#End Region

#Region "Interface IViewFormProjectEditor"
    Public Sub UpdateLabelCurrentPage(ByVal value As String) Implements IViewFormProjectEditor.UpdateLabelCurrentPage
        LabelCurrentPage.Text = value
    End Sub

    Public Sub UpdateTextboxDescription(ByVal description As String) Implements IViewFormProjectEditor.UpdateTextboxDescription
        TextBoxDescription.Text = description
    End Sub

    ''' <summary>
    ''' One flag drives both buttons, so Save and Cancel are always enabled or disabled together.
    ''' </summary>
    Public Sub EnableToolStripButtonsSaveAndCancel(ByVal value As Boolean) Implements IViewFormProjectEditor.EnableToolStripButtonsSaveAndCancel
        ToolStripButtonSave.Enabled = value
        ToolStripButtonCancel.Enabled = value
    End Sub
#End Region

End Class
