Option Strict On
Option Explicit On 

Imports Quadaren.FIT.Fitclient.Business.DataHolders
Imports Quadaren.FIT.Fitclient.Presenters


''' <summary>
''' Implements interaction of user/Gui with the Client
''' </summary>
''' <remarks>This screen is all risk related</remarks>
Public Class FormProjectScreen5
    Implements IViewProjectScreen5, IViewDescription


#Region "Members"


    'Unique identifier for the Screen Name
    Private Const SCREEN_NAME As String = "Screen 5"


    'Define components
    Private m_Presenter As PresenterFormProjectScreen5


#End Region 'Members


#Region "Constructor"
    Public Sub New()
        Me.InitializeComponent()
        ' The TextChanged handlers call the presenter, so any text change raised before this line
        ' would meet a Nothing presenter and end in an error message.
        Me.Presenter = New PresenterFormProjectScreen5(Me)
    End Sub 'New

#End Region 'Constructor


#Region "Public Implementation"


#Region "IViewChild"
    ''' <summary>
    ''' Show the screen and notify the presenter
    ''' </summary>
    Public Sub ShowChild() Implements IViewDescription.ShowChild

        Try
            'Show the Form
            Me.Show()
            ' The form is shown before the presenter is told, and any failure here is shown as a
            ' message rather than passed to the caller.
            Me.Presenter.SendChangedViewEvent()
            Me.Presenter.RequestSelection()

        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        End Try


    End Sub 'ShowChild



#End Region 'IViewChild

#End Region 'Public Implementation


#Region "Event Subscription"

    Private Sub ExtendedRichTextBoxPreconditions_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ExtendedRichTextBoxPreconditions.TextChanged

        Try
            ' This runs on every change, so the presenter gets the full text once per keystroke
            ' and a failure shows one message box each time.
            Me.Presenter.UpdatePreconditions(ExtendedRichTextBoxPreconditions.Text)
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        End Try

    End Sub 'ExtendedRichTextBoxPreconditions_TextChanged

    Private Sub ExtendedRichTextBoxConstraints_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ExtendedRichTextBoxConstraints.TextChanged

        Try
            Me.Presenter.UpdateConstraints(ExtendedRichTextBoxConstraints.Text)
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        End Try

    End Sub 'ExtendedRichTextBoxConstraints_TextChanged


    Private Sub ExtendedRichTextBoxDependencies_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ExtendedRichTextBoxDependencies.TextChanged

        Try
            Me.Presenter.UpdateDependencies(ExtendedRichTextBoxDependencies.Text)
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        End Try

    End Sub 'ExtendedRichTextBoxDependencies_TextChanged


    Private Sub ExtendedRichTextBoxRisk_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ExtendedRichTextBoxRisk.TextChanged

        Try
            Me.Presenter.UpdateRisk(ExtendedRichTextBoxRisk.Text)
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        End Try

    End Sub 'ExtendedRichTextBoxRisk_TextChanged


    Private Sub ExtendedRichTextBoxSupport_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ExtendedRichTextBoxSupport.TextChanged

        Try
            Me.Presenter.UpdateSupport(ExtendedRichTextBoxSupport.Text)
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        End Try

    End Sub 'ExtendedRichTextBoxSupport_TextChanged

#End Region 'EventSubscriptions


#Region "Private Implementation"

#Region "Update view"

    ''' <summary>
    ''' Enable/disable all write (editable) controls based on a boolean check
    ''' </summary>
    Private Sub Editable(ByVal value As Boolean)


        Me.ExtendedRichTextBoxPreconditions.ReadOnly = Not value
        Me.ExtendedRichTextBoxConstraints.ReadOnly = Not value
        Me.ExtendedRichTextBoxDependencies.ReadOnly = Not value
        Me.ExtendedRichTextBoxRisk.ReadOnly = Not value
        Me.ExtendedRichTextBoxSupport.ReadOnly = Not value


    End Sub 'Editable

#End Region 'Update view

    ''' <summary>
    ''' Show error message from exception (.Message)
    ''' </summary>
    Private Sub ShowErrorMessage(ByVal message As String)
        ' Only the message text is shown, with no title or exception details.
        MessageBox.Show(message)
    End Sub  'ShowErrorMessage


#End Region 'Private Implementation


#Region "IViewDescription"

    ''' <summary>
    ''' UpdateTopLevel
    ''' </summary>
    Public Sub UpdateTopLevel(ByVal value As Boolean) Implements IViewDescription.UpdateTopLevel

        ' Passing False lets the form be placed inside another control, which the host needs when
        ' embedding this screen.
        Me.SetTopLevel(value)

    End Sub 'UpdateTopLevel



    ''' <summary>
    ''' GetChildPanel
    ''' </summary>
    Public Function GetChildPanel() As System.Windows.Forms.Panel Implements IViewDescription.GetChildPanel

        ' Callers get Nothing, so a host must handle a missing child panel.
        Return Nothing

    End Function 'GetChildPanel


    ''' <summary>
    ''' GetMainPanel
    ''' </summary>
    Public Function GetMainPanel() As System.Windows.Forms.Panel Implements IViewDescription.GetMainPanel

        ' The host takes this panel, which fills the form and holds the tabs, rather than the form
        ' itself.
        Return Me.PanelFormProjectScreen5

    End Function 'GetMainPanel


    ''' <summary>
    ''' GetToolstrip
    ''' </summary>
    Public Function GetToolstrip() As System.Windows.Forms.ToolStrip Implements IViewDescription.GetToolstrip

        ' Callers get Nothing, so a host must handle a missing tool strip.
        Return Nothing

    End Function 'GetToolstrip


    ''' <summary>
    ''' GetText
    ''' </summary>
    Public Function GetText() As String Implements IViewDescription.GetText

        ' A fixed caption that does not follow the form's Name.
        Return SCREEN_NAME

    End Function 'GetText


    ''' <summary>
    ''' GetName
    ''' </summary>
    Public Function GetName() As String Implements IViewDescription.GetName

        Return Me.Name

    End Function 'GetName

#End Region 'IViewDescription


#Region "IViewProjectScreen5"


    ''' <summary>
    ''' Update our view based on what controls are bound to which properties
    ''' </summary>
    Public Sub UpdateView(ByVal project As ProjectProposalRevision) Implements IViewProjectScreen5.UpdateView

        ' Each assignment below raises TextChanged, so filling the view also pushes every value
        ' straight back to the presenter. A Nothing project or a failing read shows a message and
        ' leaves the later boxes and the edit state as they were.
        Try
            Me.ExtendedRichTextBoxPreconditions.Text = project.Preconditions
            Me.ExtendedRichTextBoxConstraints.Text = project.Constraints
            Me.ExtendedRichTextBoxDependencies.Text = project.Dependencies
            Me.ExtendedRichTextBoxRisk.Text = project.Risk
            Me.ExtendedRichTextBoxSupport.Text = project.Support

            ' ReadOnly only blocks user input, so the texts above are set whatever the previous
            ' edit state was.
            Me.Editable(Me.Presenter.IsEditable)

        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        End Try

    End Sub 'UpdateView


#End Region 'IViewProjectScreen5


#Region "Properties"


    ''' <summary>
    ''' The Presenter object
    ''' </summary>
    Private Property Presenter() As PresenterFormProjectScreen5
        Get
            Return Me.m_Presenter
        End Get
        Set(ByVal Value As PresenterFormProjectScreen5)
            Me.m_Presenter = Value
        End Set
    End Property 'Presenter

#End Region 'Properties

End Class
