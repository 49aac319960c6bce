' A form that serves as the view for a presenter created in its constructor. Its toolbar buttons
' ask the presenter for preview HTML, ask it for changes HTML, or hand it a .docx path to save.
' Any exception these calls throw becomes a message box. A host can embed the form through the
' description interface, which exposes PanelMain and returns Nothing for the toolstrip and the
' child panel. ShowChild shows the form and then notifies the presenter. UpdateView reads the
' presenter's editable flag to enable or disable the changes button.
Imports Quadaren.FIT.Fitclient.Presenters
Public Class FormProjectScreen6
    Implements IViewProjectScreen6
    Implements IViewDescription


#Region " Class Attributes "
    Const SCREEN_NAME As String = "Screen 6"
#End Region

#Region " Constructors "

    Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' The presenter gets this form as its view after InitializeComponent. Every handler and
        ' interface method dereferences it, so it must exist before the form is used.
        Presenter = New PresenterFormProjectScreen6(Me)
    End Sub

#End Region

#Region " Private Methods "
    Private Sub ToolStripButtonShowPreview_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonShowPreview.Click
        Try
            ' The wait cursor is set inside Try and reset in Finally, so the cursor is restored
            ' even when the presenter throws.
            Cursor.Current = Cursors.WaitCursor
            ' The presenter's returned string is rendered as HTML in the browser control.
            WebBrowserPreview.DocumentText = Presenter.GetPreview()
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub ToolStripButtonSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonSave.Click
        Try
            Cursor.Current = Cursors.WaitCursor
            Using saveDialog As New SaveFileDialog()
                saveDialog.Filter = "*.docx|*.docx"
                ' Cancelling the dialog skips both the save and the confirmation.
                If saveDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    Presenter.Save(saveDialog.FileName)
                    MessageBox.Show("Document succesfully saved.")
                End If
            End Using
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub ToolStripButtonShowChanges_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonShowChanges.Click
        Try
            Cursor.Current = Cursors.WaitCursor
            WebBrowserPreview.DocumentText = Presenter.ShowChanges()
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Only the changes button is toggled; the preview and save buttons stay enabled.
    ''' </summary>
    Private Sub Editable(ByVal value As Boolean)
        ToolStripButtonShowChanges.Enabled = value
    End Sub

    Private Sub ShowErrorMessage(ByVal message As String)
        MessageBox.Show(message)
    End Sub

#End Region

#Region " Property Accessors "
    Private Property Presenter() As PresenterFormProjectScreen6
        Get
            Return m_Presenter
        End Get
        Set(ByVal value As PresenterFormProjectScreen6)
            m_Presenter = value
        End Set
    End Property
    Private m_Presenter As PresenterFormProjectScreen6
#End Region
 
#Region " IViewProjectScreen6 Implementation "
    Public Function GetChildPanel() As System.Windows.Forms.Panel Implements IViewProjectScreen6.GetChildPanel
        Return Nothing
    End Function

    Public Sub ShowChild() Implements IViewProjectScreen6.ShowChild
        Try
            ' The form is shown before the presenter is notified and asked for a selection. A
            ' failure in any of these steps is reported rather than propagated.
            Me.Show()
            Presenter.SendChangedViewEvent()
            Presenter.RequestSelection()
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        End Try

    End Sub
#End Region

#Region " IViewDescription Implementation "
    Public Sub UpdateTopLevel(ByVal value As Boolean) Implements IViewDescription.UpdateTopLevel
        ' Passing False lets a host parent this form inside another container.
        Me.SetTopLevel(value)
    End Sub


    Function GetMainPanel() As System.Windows.Forms.Panel Implements IViewDescription.GetMainPanel
        Return PanelMain
    End Function

    Function GetToolstrip() As System.Windows.Forms.ToolStrip Implements IViewDescription.GetToolstrip
        Return Nothing
    End Function

    Function GetText() As String Implements IViewDescription.GetText
        Return SCREEN_NAME
    End Function

    Function GetName() As String Implements IViewDescription.GetName
        Return Name
    End Function

    Public Sub UpdateView() Implements IViewProjectScreen6.UpdateView
        ' The flag is read from the presenter again on each call, so the button follows its
        ' current state.
        Editable(Presenter.IsEditable)
    End Sub

#End Region

 
End Class
