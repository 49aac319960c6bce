Namespace My
    Partial Friend Class MyApplication

        ''' <summary>
        ''' Signs the user in before the main window is made. After a good sign-in the business
        ''' layer learns the user, the application and the debug flag, and gets the store and Word;
        ''' Cancel or a refused sign-in ends the program.
        ''' </summary>
        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Global.Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            Dim checkLogin As New Global.Quadaren.CustomControls.CheckLogin(Info.Title, Info.Version.ToString(), My.Settings.ApplicationId, My.Settings.DebugMode, Environment.UserName)
            checkLogin.ShowDialog()
            e.Cancel = Not checkLogin.IsAuthenticated
            If checkLogin.IsAuthenticated Then
                Business.TaskInformation.Instance.UserId = checkLogin.UserName
                Business.TaskInformation.Instance.ApplicationName = Info.Title
                Business.TaskInformation.Instance.ApplicationVersion = Info.Version.ToString()
                Business.TaskInformation.Instance.IsDevelopment = My.Settings.DebugMode
                Business.Repository.DaoFactory = New Data.SQL.SqlDaoFactory()
                Business.Repository.WordFactory = Word2007.WordFactory.Instance
            End If
        End Sub

    End Class
End Namespace
