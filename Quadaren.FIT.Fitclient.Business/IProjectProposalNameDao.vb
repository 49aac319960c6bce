''' <summary>
''' Lists every stored project proposal name within a caller's session.
''' </summary>
Public Interface IProjectProposalNameDao
    Function GetAllProjectProposalNames(ByVal session As ISessionDao) As IList(Of ProjectProposalName)
End Interface
