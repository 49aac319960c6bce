' A login dialog: the constructor fills the name and version labels, prefills the user name and
' builds a VerifyCredentials against a connection string chosen by the debug flag. The Accept
' button or Enter in either text box runs Check, which hands the typed name and password to that
' verifier, hides the form on success and otherwise shows a red message. Cancel only hides the
' form, so callers read IsAuthenticated and UserName afterwards.
Imports System.Windows.Forms

Partial Public Class CheckLogin

#Region " CONSTRUCTOR "
Public Sub New(ByVal applicationName As String, ByVal applicationVersion As String, _
ByVal applicationId As String, ByVal isDebugMode As Boolean, ByVal username As String)

    ' This call is required by the Windows Form Designer.
    InitializeComponent()

    ' Add any initialization after the InitializeComponent() call.
    Me.IsDebugMode = isDebugMode
    Me.InternalUserName = username
    Me.TextBoxUserName.Text = username

    Me.LabelApplicationName.Text = applicationName
    Me.LabelApplicationVersion.Text = applicationVersion

    If Not isDebugMode Then
        Me.LabelDebug.Text = String.Empty
    End If

    ' The error message stays hidden until a failed Check shows it.
    Me.LabelWrongIdentification.Visible = False

    ' IsDebugMode must already be set here, since GetConnectionString reads it to pick the debug
    ' or the normal setting.
    Me.VerifyUser = New VerifyCredentials(applicationId, GetConnectionString)

End Sub
#End Region

#Region " PUBLIC PROPERTIES "
Public ReadOnly Property IsAuthenticated() As Boolean
    Get
        Return Me.VerifyUser.IsAuthenticated
    End Get
End Property

Public ReadOnly Property UserName() As String
    Get
        Return Me.GetUsername
    End Get
End Property
Private Function GetUsername() As String
    Dim username As String = Me.InternalUserName
    ' A four-character name gains one leading zero, so "1234" is returned as "01234"; a name of
    ' any other length is returned unchanged.
    If Me.InternalUserName.Length = 4 Then
        username = String.Format("0{0}", Me.InternalUserName)
    End If
    Return username
End Function
#End Region

#Region " BUTTON EVENTS "
Private Sub ButtonAccept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAccept.Click
    Check()
End Sub

Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
    HideForm()
End Sub
#End Region

#Region " TEXTBOX EVENTS "

Private Sub TextBoxUserName_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) _
Handles TextBoxUserName.KeyDown
    CheckKeyDown(e)
End Sub

Private Sub TextBoxPassword_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) _
Handles TextBoxPassword.KeyDown
    CheckKeyDown(e)
End Sub

#End Region

#Region " HELPER METHODS "
Private Sub Check()
    ' The typed name is the one UserName gives from now on.
    Me.InternalUserName = Me.TextBoxUserName.Text
    Me.VerifyUser.SetUserName = Me.InternalUserName
    Me.VerifyUser.SetPassword = Me.TextBoxPassword.Text
    Me.VerifyUser.Authenticate()
    If Me.VerifyUser.IsAuthenticated Then
        HideForm()
    Else
        ' A failed attempt keeps the form open, and the typed name stays stored in
        ' InternalUserName.
        UpdateLabelWrongIdentification(System.Drawing.Color.Red, "Wrong identification", True)
    End If
End Sub

Private Sub HideForm()
    ' Hiding rather than closing keeps the instance usable, so IsAuthenticated and UserName can
    ' still be read after the dialog goes away.
    Me.Hide()
End Sub

Private Sub CheckKeyDown(ByVal e As KeyEventArgs)
    ' Only Enter submits; other keys reach the text box unchanged because Handled is never set.
    If e.KeyCode = Keys.Enter Then
        Check()
    End If
End Sub

Private Sub UpdateLabelWrongIdentification(ByVal foreColor As System.Drawing.Color, ByVal message As String, ByVal selectedPasswordField As Boolean)
    Me.LabelWrongIdentification.ForeColor = foreColor
    Me.LabelWrongIdentification.Text = message
    Me.LabelWrongIdentification.Visible = True
    ' Selecting and focusing the password lets the user type over the rejected password at once.
    If selectedPasswordField Then
        Me.TextBoxPassword.SelectAll()
        Me.TextBoxPassword.Focus()
    End If
    Me.LabelWrongIdentification.Invalidate()
End Sub

Private Function GetConnectionString() As String
    Dim connectionString As String = My.Settings.PWDConnectionString
    ' Debug mode replaces the normal connection string with the debug one.
    If Me.IsDebugMode Then
        connectionString = My.Settings.PWDDebugConnectionString
    End If
    Return connectionString
End Function
#End Region

#Region " PROPERTIES "
Private Property IsDebugMode() As Boolean
    Get
        Return Me.m_IsDebugMode
    End Get
    Set(ByVal Value As Boolean)
        Me.m_IsDebugMode = Value
    End Set
End Property
Private m_IsDebugMode As Boolean

Private Property InternalUserName() As String
    Get
        Return Me.m_InternalUserName
    End Get
    Set(ByVal Value As String)
        Me.m_InternalUserName = Value
    End Set
End Property
Private m_InternalUserName As String

Private Property VerifyUser() As VerifyCredentials
    Get
        Return Me.m_VerifyCredentials
    End Get
    Set(ByVal Value As VerifyCredentials)
        Me.m_VerifyCredentials = Value
    End Set
End Property
Private m_VerifyCredentials As VerifyCredentials

#End Region

End Class
