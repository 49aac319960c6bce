Public Interface IProjectProposalRevisionDao
    ''' <summary>
    ''' With properties, only those properties of each revision are read.
    ''' </summary>
    Function GetAllRevisionsByProjectPrososalNameId(ByVal session As ISessionDao, ByVal projectProposalNameId As Integer, ByVal properties As IList(Of String)) As IList(Of ProjectProposalRevision)
    Function GetProjectProposalRevisionById(ByVal session As ISessionDao, ByVal id As Integer) As IList(Of ProjectProposalRevision)
    Function Save(ByVal session As ISessionDao, ByVal projectProposalRevision As ProjectProposalRevision) As ProjectProposalRevision
End Interface
