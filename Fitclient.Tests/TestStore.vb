Imports Npgsql
Imports Quadaren.FIT.Fitclient.Business
Imports Quadaren.FIT.Fitclient.Data.SQL

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The tests' PostgreSQL database (fitclient_test, loaded with the schema by .ci/run), emptied
''' before each test, with three employees. The business layer gets the store as the program's
''' start hands it in, and Ann (01234) is signed in.
''' </summary>
Friend Module TestStore

    Public Const CONNECTION_STRING As String = "Server=127.0.0.1;Port=5432;Database=fitclient_test;User Id=fitclient;Password=fitclient"
    Public Const ANN As String = "01234"
    Public Const BOB As String = "05678"

    Private ReadOnly Factory As New SqlDaoFactory(CONNECTION_STRING)

    Public Sub Reset()
        Repository.DaoFactory = Factory
        SmtpListener.Start()
        Execute("TRUNCATE employee, privileges, category, sub_category, role, form_description, project_proposal_name, " &
                "revision_status_line, project_proposal_revision, work_package, milestone, team_member RESTART IDENTITY CASCADE;" &
                "INSERT INTO employee VALUES ('01234', 'Ann Creator', 'IT', 'Apps', 'ann@example.org', NULL), " &
                "('05678', 'Bob Auditor', 'QA', 'Audit', 'bob@example.org', NULL), ('09999', 'Len Leaver', 'IT', 'Apps', NULL, 'left')")
        TaskInformation.Instance.UserId = ANN
        TaskInformation.Instance.SetPrivileges = Nothing
    End Sub

    ''' <summary>
    ''' The sign-in's database is a setting of the program's configuration file, which a test run
    ''' does not read: the tests point it at the SQL Server stand-in.
    ''' </summary>
    Public Sub UseSignInStandIn()
        Quadaren.CustomControls.My.MySettings.Default("PWDConnectionString") = "Data Source=tcp:127.0.0.1,14330;Initial Catalog=PWD;User ID=usPWD;Password=stand-in"
    End Sub

    Public Sub Execute(ByVal sql As String)
        Using connection As New NpgsqlConnection(CONNECTION_STRING)
            connection.Open()
            Using command As New NpgsqlCommand(sql, connection)
                command.ExecuteNonQuery()
            End Using
        End Using
    End Sub

End Module
