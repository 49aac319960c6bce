''' <summary>
''' The milestone open in its editor, for the work package it belongs to: Add selects a copy, the
''' Update members change it.
''' </summary>
Public Class TaskMilestone

    Private m_Selection As Milestone

    Public Sub New(ByVal workPackageId As Integer)
        Me.WorkPackageId = workPackageId
    End Sub

    Public Property WorkPackageId() As Integer

    ''' <summary>
    ''' An editor opened without a milestone edits a new one.
    ''' </summary>
    Public Function GetSelection() As Milestone
        If m_Selection Is Nothing Then
            m_Selection = New Milestone
        End If
        Return m_Selection
    End Function

    Public Sub Add(ByVal milestone As Milestone)
        m_Selection = milestone.DeepClone()
    End Sub

    Public Sub ClearSelection()
        m_Selection = Nothing
    End Sub

    Public Sub UpdateName(ByVal name As String)
        GetSelection().Name = name
    End Sub

    Public Sub UpdateDescription(ByVal description As String)
        GetSelection().Description = description
    End Sub

    Public Sub UpdateBeginDate(ByVal beginDate As Date)
        GetSelection().BeginDate = beginDate
    End Sub

    Public Sub UpdateEndDate(ByVal endDate As Date)
        GetSelection().EndDate = endDate
    End Sub

End Class
