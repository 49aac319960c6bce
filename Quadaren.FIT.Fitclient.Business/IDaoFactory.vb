''' <summary>
''' Opens sessions and hands out the DAOs of one store. The program's start creates the store's
''' factory and hands it to Repository.
''' </summary>
Public Interface IDaoFactory
    Function OpenSession() As ISessionDao

    ReadOnly Property CategoryDao() As ICategoryDao
    ReadOnly Property SubCategoryDao() As ISubCategoryDao
    ReadOnly Property RoleDao() As IRoleDao
    ReadOnly Property FormDescriptionDao() As IFormDescriptionDao
    ReadOnly Property EmployeeDao() As IEmployeeDao
    ReadOnly Property PrivilegesDao() As IPrivileges
    ReadOnly Property ProjectProposalNameDao() As IProjectProposalNameDao
    ReadOnly Property ProjectProposalRevisionDao() As IProjectProposalRevisionDao
    ReadOnly Property RevisionStatusDao() As IRevisionStatusDao
End Interface
