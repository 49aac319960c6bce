Imports System.Data.SqlClient
Imports System.DirectoryServices.Protocols
Imports System.Net

''' <summary>
''' Checks a user's credentials in two stages: a SQL lookup confirms the name matches an active
''' user, by either login column, with an active link to the given application, and then an LDAP
''' bind over SSL is tried against a primary and then an alternate directory server. The constructor
''' reads the server, port and naming values from T_Param straight away, so the connection string
''' must work at construction time. Callers set the user name and password through the write-only
''' properties, call Authenticate, then read IsAuthenticated.
''' </summary>
Public Class VerifyCredentials

#Region "interface"

    ''' <summary>
    ''' If loading the parameters fails, the error is swallowed and the LDAP fields stay Nothing, so
    ''' every later bind fails and Authenticate reports False.
    ''' </summary>
    Public Sub New(ByVal applicationId As String, ByVal connectionString As String)
        Me.ApplicationId = applicationId
        Me.ConnectionString = connectionString
        PopulateLdapParameters()
    End Sub

    ''' <summary>
    ''' AndAlso short-circuits, so the directory server is contacted only after the SQL check has
    ''' passed. The result replaces any earlier one, so calling again after changing the credentials
    ''' re-evaluates them.
    ''' </summary>
    Public Sub Authenticate()
        SetIsAuthenticated = _
            (HasSqlAccess() AndAlso HasEdirectoryAuthentication())
    End Sub

#End Region

#Region "public properties"

    ''' <summary>
    ''' Stays False until Authenticate has run and both checks have succeeded.
    ''' </summary>
    Public ReadOnly Property IsAuthenticated() As Boolean
        Get
            Return m_IsAuthenticated
        End Get
    End Property

    Public WriteOnly Property SetUserName() As String
        Set(ByVal value As String)
            m_UserName = value
        End Set
    End Property

    Public WriteOnly Property SetPassword() As String
        Set(ByVal value As String)
            m_Password = value
        End Set
    End Property

#End Region

#Region "private implementation"

    ''' <summary>
    ''' Each row of T_Param overwrites the same fields, so only the last row read takes effect; with
    ''' no rows the fields keep their previous values.
    ''' </summary>
    Private Sub PopulateLdapParameters()
        Dim connection As SqlConnection = Nothing
        Dim reader As SqlDataReader = Nothing
        Try
            Dim query As String = "SELECT * from T_Param"
            connection = New SqlConnection(ConnectionString)
            connection.Open()
            Dim command As SqlCommand = connection.CreateCommand()
            command.Connection = connection
            command.CommandText = query
            reader = command.ExecuteReader()
            If (reader IsNot Nothing) Then
                While reader.Read()
                    LdapServer = reader("Server").ToString()
                    AlternativeLdapServer = reader("AlternateServer").ToString()
                    LdapPort = reader("Port").ToString()
                    Organisation = reader("o").ToString()
                    OrganisationalUnit = reader("ou").ToString()
                End While
            End If
        Catch ex As Exception
        Finally
            ' Closing is wrapped in its own Try so that a failure while cleaning up cannot escape
            ' the Finally block.
            Try
                If reader IsNot Nothing Then
                    reader.Close()
                End If
                If connection IsNot Nothing Then
                    connection.Close()
                End If
            Catch ex As Exception
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when at least one row matches; any exception, including a failed connection,
    ''' leaves the result False. The WHERE conditions on T_UserApplic reject the NULLs produced by
    ''' unmatched outer-join rows, so the LEFT OUTER JOIN behaves like an inner join.
    ''' </summary>
    Private Function HasSqlAccess() As Boolean
        ' Nothing converts to False for a Boolean, so denial is the default.
        Dim hasaccount As Boolean = Nothing
        Dim connection As SqlConnection = Nothing
        Dim reader As SqlDataReader = Nothing
        Try
            Dim query As String = _
                "SELECT T_Users.[User], T_Users.[NovellUser]"
            query += _
                " FROM T_Users "
            query += _
                " LEFT OUTER JOIN T_UserApplic ON T_Users.[User] = T_UserApplic.[User] "
            query += _
                " WHERE ((T_Users.[User]=@UserName) "
            query += _
                " OR (T_Users.[NovellUser]=@UserName)) "
            query += _
                " AND (T_UserApplic.ApplicID=@ApplicID) "
            query += _
                " AND (T_Users.Actief=1) "
            query += _
                " AND (T_UserApplic.Actief=1);"
            connection = New SqlConnection(ConnectionString)
            connection.Open()
            Dim command As SqlCommand = connection.CreateCommand()
            command.Connection = connection
            command.CommandText = query
            ' A Nothing user name is sent as an empty string, so it matches only rows whose login
            ' columns hold an empty string.
            command.Parameters.AddWithValue("@UserName", If(UserName, String.Empty))
            ' A Nothing application id is sent as DBNull; under SQL Server's default ANSI null
            ' handling, ApplicID=NULL is never true, so no rows match and access is denied.
            command.Parameters.AddWithValue("@ApplicID", If(ApplicationId IsNot Nothing, CObj(ApplicationId), DBNull.Value))
            reader = command.ExecuteReader()
            If (reader.HasRows) Then
                hasaccount = True
            End If
        Catch ex As Exception
        Finally
            Try
                If reader IsNot Nothing Then
                    reader.Close()
                End If
                If connection IsNot Nothing Then
                    connection.Close()
                End If
            Catch ex As Exception
            End Try
        End Try
        Return hasaccount
    End Function

    ''' <summary>
    ''' Builds the DN from the user name and the loaded values, for example cn=jdoe,ou=Sales,o=Acme.
    ''' It then binds first to LdapServer (n=0) and, only if that fails, to AlternativeLdapServer
    ''' (n=1), so there are at most two attempts.
    ''' </summary>
    Private Function HasEdirectoryAuthentication() As Boolean
        Dim loggedon As Boolean = Nothing
        Dim userDn As String = _
            String.Format("cn={0},ou={1},o={2}", _
                UserName, OrganisationalUnit, Organisation)
        Dim n As Integer = 0
        While (Not loggedon AndAlso n < 2)
            Dim server As String = ""
            If (n = 0) Then
                server = LdapServer
            Else
                server = AlternativeLdapServer
            End If
            loggedon = VerifyUserNameAndPassword(server, LdapPort, userDn, Password)
            n = n + 1
        End While
        Return loggedon
    End Function

    ''' <summary>
    ''' An empty or Nothing password returns False before any connection is made. Otherwise the
    ''' address is formed as server:port, for example "ldap1:636".
    ''' </summary>
    Private Function VerifyUserNameAndPassword(ByVal servername As String, _
            ByVal port As String, ByVal userDn As String, _
            ByVal password As String) As Boolean
        Dim success As Boolean
        Dim connection As LdapConnection = Nothing
        If String.IsNullOrEmpty(password) Then
            Return False
        End If
        Try
            connection = New LdapConnection( _
                New LdapDirectoryIdentifier(String.Format("{0}:{1}", _
                        servername, port)))
            connection.Credential = New NetworkCredential(userDn, password)
            connection.AuthType = AuthType.Basic
            ' A basic bind sends the password as it is, so the connection is encrypted (LDAPS).
            connection.SessionOptions.SecureSocketLayer = True
            ' Bind throws if the server is unreachable or rejects the credentials; the Catch
            ' leaves success False, and the Finally disposes of the connection in every case.
            connection.Bind()
            success = True
        Catch ex As Exception
        Finally
            If connection IsNot Nothing Then
                connection.Dispose()
            End If
        End Try
        Return success
    End Function

#End Region

#Region "private properties"

    Private Property ApplicationId() As String
        Get
            Return m_ApplicationId
        End Get
        Set(ByVal value As String)
            m_ApplicationId = value
        End Set
    End Property

    Private Property LdapServer() As String
        Get
            Return m_LdapServer
        End Get
        Set(ByVal value As String)
            m_LdapServer = value
        End Set
    End Property

    Private Property AlternativeLdapServer() As String
        Get
            Return m_AlternativeLdapServer
        End Get
        Set(ByVal value As String)
            m_AlternativeLdapServer = value
        End Set
    End Property

    Private Property LdapPort() As String
        Get
            Return m_LdapPort
        End Get
        Set(ByVal value As String)
            m_LdapPort = value
        End Set
    End Property

    Private Property Organisation() As String
        Get
            Return m_Organisation
        End Get
        Set(ByVal value As String)
            m_Organisation = value
        End Set
    End Property

    Private Property OrganisationalUnit() As String
        Get
            Return m_OrganisationalUnit
        End Get
        Set(ByVal value As String)
            m_OrganisationalUnit = value
        End Set
    End Property

    Private Property ConnectionString() As String
        Get
            Return m_ConnectionString
        End Get
        Set(ByVal value As String)
            m_ConnectionString = value
        End Set
    End Property

    ''' <summary>
    ''' Read-only inside the class; the value comes only from the public SetUserName setter.
    ''' </summary>
    Private ReadOnly Property UserName() As String
        Get
            Return m_UserName
        End Get
    End Property

    ''' <summary>
    ''' Read-only inside the class; the value comes only from the public SetPassword setter.
    ''' </summary>
    Private ReadOnly Property Password() As String
        Get
            Return m_Password
        End Get
    End Property

    ''' <summary>
    ''' Written only by Authenticate, so callers cannot mark a user as authenticated directly.
    ''' </summary>
    Private WriteOnly Property SetIsAuthenticated() As Boolean
        Set(ByVal value As Boolean)
            m_IsAuthenticated = value
        End Set
    End Property

#End Region

#Region "private variables"

    ''' <summary>
    ''' The LDAP fields are filled by PopulateLdapParameters, while the credentials come from the
    ''' public setters; m_IsAuthenticated starts False.
    ''' </summary>
    Dim m_ApplicationId As String
    Dim m_UserName As String
    Dim m_Password As String
    Dim m_LdapServer As String
    Dim m_AlternativeLdapServer As String
    Dim m_LdapPort As String
    Dim m_Organisation As String
    Dim m_OrganisationalUnit As String
    Dim m_ConnectionString As String
    Dim m_IsAuthenticated As Boolean

#End Region

End Class
