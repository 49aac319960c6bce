''' <summary>
''' Milestone of a work package.
''' </summary>
<Serializable()> _
Public Class Milestone
    Implements IDeepClone(Of Milestone)
    Implements IIdentifier

    ''' <summary>
    ''' -1 is the Id of a new instance. Begin and end default to the local time at creation, as
    ''' the editor's date pickers do.
    ''' </summary>
    Public Sub New()
        ' Id -1 marks an unsaved milestone; TaskProjectProposalRevision.AddOrReplace gives it the
        ' next free id of its work package's list, unless an item there already carries -1 and is
        ' replaced instead.
        Id = -1
        BeginDate = Now
        EndDate = Now
    End Sub

#Region "IDeepClone"
    ''' <summary>
    ''' TaskMilestone.Add keeps such a copy, so editing its name or dates leaves the milestone in
    ''' the revision's list untouched until a caller hands the copy to
    ''' TaskProjectProposalRevision.AddOrUpdateMilestone.
    ''' </summary>
    Public Overridable Function DeepClone() As Milestone Implements IDeepClone(Of Milestone).DeepClone
        Dim clone As New Milestone
        clone.Id = Id
        clone.Name = Name
        clone.Description = Description
        clone.BeginDate = BeginDate
        clone.EndDate = EndDate
        DeepClone = clone
    End Function
#End Region

    Private m_Id As Integer
    Private m_Name As String
    Private m_Description As String
    Private m_BeginDate As Date
    Private m_EndDate As Date

    ''' <summary>
    ''' FindById and AddOrReplace in TaskProjectProposalRevision use this id to find, replace and
    ''' number milestones within one work package.
    ''' </summary>
    Overridable Property Id() As Integer Implements IIdentifier.Id
        Get
            Return m_Id
        End Get
        Set(ByVal value As Integer)
            m_Id = value
        End Set
    End Property

    Overridable Property Name() As String
        Get
            Return m_Name
        End Get
        Set(ByVal value As String)
            m_Name = value
        End Set
    End Property

    Overridable Property Description() As String
        Get
            Return m_Description
        End Get
        Set(ByVal value As String)
            m_Description = value
        End Set
    End Property

    ''' <summary>
    ''' BeginDate and EndDate are set independently, through TaskMilestone.UpdateBeginDate and
    ''' UpdateEndDate, with no check between them.
    ''' </summary>
    Overridable Property BeginDate() As Date
        Get
            Return m_BeginDate
        End Get
        Set(ByVal value As Date)
            m_BeginDate = value
        End Set
    End Property

    Overridable Property EndDate() As Date
        Get
            Return m_EndDate
        End Get
        Set(ByVal value As Date)
            m_EndDate = value
        End Set
    End Property

End Class
