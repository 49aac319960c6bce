''' <summary>
''' The work package open in its editor: Add selects a copy, the Update members change it. The
''' editor hands the selection to TaskProjectProposalRevision.
''' </summary>
Public Class TaskWorkPackage

    Private m_Selection As WorkPackage

    ''' <summary>
    ''' An editor opened without a work package edits a new one.
    ''' </summary>
    Public Function GetSelection() As WorkPackage
        If m_Selection Is Nothing Then
            m_Selection = New WorkPackage
        End If
        Return m_Selection
    End Function

    Public Sub Add(ByVal workPackage As WorkPackage)
        m_Selection = workPackage.DeepClone()
    End Sub

    Public Sub ClearSelection()
        m_Selection = Nothing
    End Sub

    Public Sub UpdateName(ByVal name As String)
        GetSelection().Name = name
    End Sub

    Public Sub UpdateEstimatedTime(ByVal estimatedTime As String)
        GetSelection().EstimatedTime = estimatedTime
    End Sub

    Public Sub UpdateResponsible(ByVal responsibleId As String, ByVal responsibleName As String)
        GetSelection().ResponsibleId = responsibleId
        GetSelection().ResponsibleName = responsibleName
    End Sub

    Public Sub UpdateDueDate(ByVal dueDate As Date)
        GetSelection().DueDate = dueDate
    End Sub

End Class
