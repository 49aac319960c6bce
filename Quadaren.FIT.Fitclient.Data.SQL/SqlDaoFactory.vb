Imports Quadaren.FIT.Fitclient.Business
Imports NHibernate
Imports NHibernate.Cfg

''' <summary>
''' The PostgreSQL store: the NHibernate session factory, built from the mappings in this assembly,
''' and the Sql* DAOs.
''' </summary>
Public Class SqlDaoFactory
    Implements IDaoFactory

    ''' <summary>
    ''' The session factory is built once, in the constructor, and every OpenSession call draws a
    ''' new session from it.
    ''' </summary>
    Private ReadOnly m_SessionFactory As ISessionFactory

    ''' <summary>
    ''' Uses the ConnectionString setting.
    ''' </summary>
    Public Sub New()
        ' The parameterless constructor takes the connection string from the application settings
        ' and passes it to the other constructor.
        Me.New(My.Settings.ConnectionString)
    End Sub

    Public Sub New(ByVal connectionString As String)
        Dim configuration As New Configuration()
        ' The configuration fixes the PostgreSQL 8.3 dialect and the Npgsql driver, and
        ' AddAssembly loads the NHibernate mappings embedded in this assembly. BuildSessionFactory
        ' fails here if the mappings are invalid.
        configuration.SetProperty(Environment.Dialect, "NHibernate.Dialect.PostgreSQL83Dialect")
        configuration.SetProperty(Environment.ConnectionDriver, "NHibernate.Driver.NpgsqlDriver")
        configuration.SetProperty(Environment.ConnectionString, connectionString)
        configuration.AddAssembly(GetType(SqlDaoFactory).Assembly)
        m_SessionFactory = configuration.BuildSessionFactory()
    End Sub

    ''' <summary>
    ''' Each call wraps a fresh ISession in SqlSession, and the caller is responsible for closing
    ''' it.
    ''' </summary>
    Public Function OpenSession() As ISessionDao Implements IDaoFactory.OpenSession
        Return New SqlSession(m_SessionFactory.OpenSession())
    End Function

    ''' <summary>
    ''' These initializers run once per factory, so each property returns the same DAO instance on
    ''' every read.
    ''' </summary>
    Public ReadOnly Property CategoryDao() As ICategoryDao = New SqlCategory() Implements IDaoFactory.CategoryDao
    Public ReadOnly Property SubCategoryDao() As ISubCategoryDao = New SqlSubCategory() Implements IDaoFactory.SubCategoryDao
    Public ReadOnly Property RoleDao() As IRoleDao = New SqlRole() Implements IDaoFactory.RoleDao
    Public ReadOnly Property FormDescriptionDao() As IFormDescriptionDao = New SqlFormDescription() Implements IDaoFactory.FormDescriptionDao
    Public ReadOnly Property EmployeeDao() As IEmployeeDao = New SqlEmployee() Implements IDaoFactory.EmployeeDao
    Public ReadOnly Property PrivilegesDao() As IPrivileges = New SqlPrivileges() Implements IDaoFactory.PrivilegesDao
    Public ReadOnly Property ProjectProposalNameDao() As IProjectProposalNameDao = New SqlProjectProposalName() Implements IDaoFactory.ProjectProposalNameDao
    Public ReadOnly Property ProjectProposalRevisionDao() As IProjectProposalRevisionDao = New SqlProjectProposalRevision() Implements IDaoFactory.ProjectProposalRevisionDao
    Public ReadOnly Property RevisionStatusDao() As IRevisionStatusDao = New SqlRevisionStatus() Implements IDaoFactory.RevisionStatusDao

End Class
