' Presenter for the part description editor: it passes the view's actions to the shared
' TaskFormDescription singleton and reports results through static dispatchers. Edits go into that
' singleton's current selection through SetSelection, RequestDescriptionForForm and
' UpdateSelelection. Save stores and clears the selection. Both Save and Cancel then send a
' closed-view event with this presenter as sender, and listeners recognise it by its type.
' GetAllProjectFormNames supplies candidate form names by reflection over the loaded assemblies.
Imports Quadaren.FIT.Fitclient.Business

Public Class PresenterFormPartDescriptionEditor

#Region "Properties"
    Private m_View As IViewFormPartDescriptionEditor

#End Region

#Region " Constructor "
    ''' <summary>
    ''' Presenter of PresenterFormPartDescriptionEditor
    ''' </summary>
    ''' <param name="view"></param>
    Public Sub New(ByVal view As IViewFormPartDescriptionEditor)
        Me.View = view
    End Sub
#End Region

#Region " Methods "
    ''' <summary>
    ''' TaskFormDescription.Instance.Save()
    ''' Clear Selection
    ''' Close SubEditor
    ''' </summary>
    Public Sub Save()
        Try
            TaskFormDescription.Instance.Save()
            TaskFormDescription.Instance.ClearSelection()
            ' CloseView is reached only after both Save and ClearSelection succeed, so an
            ' exception leaves the editor open with its selection intact.
            Me.CloseView()
        Catch ex As Exception
            ' Callers receive a plain Exception carrying only the original message.
            Throw New Exception(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Close SubEditor
    ''' </summary>
    Public Sub Cancel()
        Me.CloseView()
    End Sub

    Public Sub SetSelection(ByVal formDescription As DataHolders.FormDescription)
        TaskFormDescription.Instance.Add(formDescription)
    End Sub

    Public Sub UpdateSelelection(ByVal description As String, ByVal formName As String)
        Quadaren.FIT.Fitclient.Business.TaskFormDescription.Instance.UpdateFormDescription(description, formName)
    End Sub

    Public Sub SendChangedViewEvent()
        DispatcherChangedViewEvent.SendChangedViewEvent(Me, New ChangedViewEvent(Me.View.GetText, Nothing))
    End Sub

    Public Function GetAllProjectFormNames() As IList(Of String)
        Dim formNames As IList(Of String) = New List(Of String)
        Dim assemblies As IList(Of Reflection.Assembly) = AppDomain.CurrentDomain.GetAssemblies
        For Each assembly As Reflection.Assembly In assemblies
            Dim types As IList(Of Type) = assembly.GetTypes
            For Each type As Type In types
                If type.IsPublic = True Then
                    ' The interface is looked up by its full name string. Each public implementer
                    ' is added by its short name, so same-named types from different namespaces
                    ' both appear.
                    If (type.GetInterface(GetType(IViewDescription).ToString)) IsNot Nothing Then
                        formNames.Add(type.Name)
                    End If
                End If
            Next
        Next
        Return formNames
    End Function

    Public Sub RequestDescriptionForForm(ByVal formName As String)
        Try
            Dim formDescription As DataHolders.FormDescription = TaskFormDescription.Instance.GetDescriptionByFormName(formName)
            ' A description without a form name means nothing is stored yet, so the requested name
            ' is set before it becomes the selection and is shown.
            If formDescription.FormName Is Nothing Then
                ' No description for form name.
                formDescription.FormName = formName
            End If
            TaskFormDescription.Instance.Add(formDescription)
            View.UpdateView(formDescription)
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try

    End Sub
#End Region


#Region " Private "
    ''' <summary>
    ''' Closes this form by sending the close event.
    ''' </summary>
    Private Sub CloseView()
        ' The sender's type is what PresenterFormPartDescription uses to close the editor and show
        ' the overview again. Those handlers never read the Nothing arguments.
        DispatcherClosedViewEvent.SendClosedViewEvent(Me, Nothing)
    End Sub

#End Region

#Region " Accessors "

    Private Property View() As IViewFormPartDescriptionEditor
        Get
            Return Me.m_View
        End Get
        Set(ByVal value As IViewFormPartDescriptionEditor)
            Me.m_View = value
        End Set
    End Property

#End Region

End Class
