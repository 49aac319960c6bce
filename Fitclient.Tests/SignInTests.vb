''' <summary>
''' Sign-in through CheckLogin, as the program shows it, against the running stand-ins
''' (stubs/start-signin.sh): user 1234 is active for FIT, 5678 only for another application.
''' </summary>
Public Class SignInTests

    ''' <summary>
    ''' xUnit builds a new instance for each test, so the sign-in connection setting is set before
    ''' every test runs.
    ''' </summary>
    Public Sub New()
        TestStore.UseSignInStandIn()
    End Sub

    ''' <summary>
    ''' Shows the dialog so its controls exist, types both boxes, then clicks Accept. The dialog is
    ''' returned undisposed, and each caller disposes it with Using.
    ''' </summary>
    Private Function SignIn(ByVal userName As String, ByVal password As String) As Quadaren.CustomControls.CheckLogin
        Dim login As New Quadaren.CustomControls.CheckLogin("Fitclient", "1.0", "FIT", False, "someone")
        login.Show()
        TextBox(login, "TextBoxUserName").Text = userName
        TextBox(login, "TextBoxPassword").Text = password
        login.ButtonAccept.PerformClick()
        Return login
    End Function

    ''' <summary>
    ''' Searches nested containers too, because the boxes need not sit directly on the form. An
    ''' unknown name makes the (0) index throw.
    ''' </summary>
    Private Function TextBox(ByVal login As Form, ByVal name As String) As TextBox
        Return CType(login.Controls.Find(name, True)(0), TextBox)
    End Function

    ''' <summary>
    ''' Checks that a refused sign-in keeps the dialog open with the red message and the typed
    ''' password selected. With an empty password, the expected selected text is "".
    ''' </summary>
    Private Sub AssertRefused(ByVal login As Quadaren.CustomControls.CheckLogin, ByVal password As String)
        Assert.False(login.IsAuthenticated)
        Assert.True(login.Visible)
        Assert.True(login.LabelWrongIdentification.Visible)
        Assert.Equal(System.Drawing.Color.Red, login.LabelWrongIdentification.ForeColor)
        Assert.Equal(password, TextBox(login, "TextBoxPassword").SelectedText)
    End Sub

    <Fact>
    Public Sub RightPasswordSignsInAndHidesTheDialog()
        ' User 1234 with the matching password is the only sign-in these tests expect to succeed.
        Using login = SignIn("1234", "fit-demo")
            Assert.True(login.IsAuthenticated)
            Assert.False(login.Visible)
            ' A four-character id gets its leading zero.
            Assert.Equal("01234", login.UserName)
        End Using
    End Sub

    <Fact>
    Public Sub WrongPasswordIsRefusedWithTheMessage()
        Using login = SignIn("1234", "wrong")
            AssertRefused(login, "wrong")
        End Using
    End Sub

    <Fact>
    Public Sub UserNotActiveForTheApplicationIsRefused()
        ' The password is right for this user, so the refusal comes from the application check
        ' alone.
        Using login = SignIn("5678", "fit-other")
            AssertRefused(login, "fit-other")
        End Using
    End Sub

    <Fact>
    Public Sub EmptyPasswordIsRefused()
        Using login = SignIn("1234", "")
            AssertRefused(login, "")
        End Using
    End Sub

    <Fact>
    Public Sub EnterInThePasswordBoxSignsIn()
        Using login As New Quadaren.CustomControls.CheckLogin("Fitclient", "1.0", "FIT", False, "1234")
            login.Show()
            Dim password As TextBox = TextBox(login, "TextBoxPassword")
            password.Text = "fit-demo"
            ' What a key press raises: the text box's KeyDown.
            GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) _
                .Invoke(password, New Object() {New KeyEventArgs(Keys.Enter)})
            ' Pressing Enter must give the same result as clicking Accept.
            Assert.True(login.IsAuthenticated)
            Assert.False(login.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub CancelHidesTheDialogNotAuthenticated()
        Using login As New Quadaren.CustomControls.CheckLogin("Fitclient", "1.0", "FIT", False, "1234")
            login.Show()
            ' Cancel with nothing typed hides the dialog without signing in.
            login.ButtonCancel.PerformClick()
            Assert.False(login.IsAuthenticated)
            Assert.False(login.Visible)
        End Using
    End Sub

End Class
