''' <summary>
''' Describes a unit of work in a proposal: name, estimated time, responsible person, due date and a
''' list of milestones. The constructor sets Id to -1 and DueDate to the current local time, and
''' creates an empty milestone list. DeepClone builds a new package, copies the values and clones
''' each milestone in order. The list is public only as read-only and is replaced through the
''' protected SetMilestones.
''' </summary>
<Serializable()> _
Public Class WorkPackage
    Implements IDeepClone(Of WorkPackage)
    Implements IIdentifier


    Public Sub New()
        Id = -1
        DueDate = Now
        SetMilestones = New List(Of Milestone)
    End Sub

#Region "Property Delarations"
    Private m_Id As Integer
    Private m_Name As String
    Private m_EstimatedTime As String
    Private m_ResposibleId As String
    Private m_ResposibleName As String
    Private m_DueDate As Date
    Private m_Milestones As IList(Of Milestone)

#End Region

#Region "Properties"
    Public Overridable Property Id() As Integer Implements IIdentifier.Id
        Get
            Return m_Id
        End Get
        Set(ByVal value As Integer)
            m_Id = value
        End Set
    End Property

    Public Overridable Property Name() As String
        Get
            Return m_Name
        End Get
        Set(ByVal value As String)
            m_Name = value
        End Set
    End Property

    Public Overridable Property EstimatedTime() As String
        Get
            Return m_EstimatedTime
        End Get
        Set(ByVal value As String)
            m_EstimatedTime = value
        End Set
    End Property

    Public Overridable Property ResponsibleId() As String
        Get
            Return m_ResposibleId
        End Get
        Set(ByVal value As String)
            m_ResposibleId = value
        End Set
    End Property

    Public Overridable Property ResponsibleName() As String
        Get
            Return m_ResposibleName
        End Get
        Set(ByVal value As String)
            m_ResposibleName = value
        End Set
    End Property

    Public Overridable Property DueDate() As Date
        Get
            Return m_DueDate
        End Get
        Set(ByVal value As Date)
            m_DueDate = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the live list, so callers add milestones to it in place.
    ''' </summary>
    Public Overridable ReadOnly Property Milestones() As IList(Of Milestone)
        Get
            Return m_Milestones
        End Get
    End Property

    Protected Overridable WriteOnly Property SetMilestones() As IList(Of Milestone)
        Set(ByVal value As IList(Of Milestone))
            m_Milestones = value
        End Set
    End Property
#End Region

#Region "IDeepClone(Of WorkPackage)"
    ''' <summary>
    ''' Milestones and each of its items must be non-null. The result is held in the function-name
    ''' variable, which is returned at End Function.
    ''' </summary>
    Public Overridable Function DeepClone() As WorkPackage Implements IDeepClone(Of WorkPackage).DeepClone
        DeepClone = New WorkPackage
        DeepClone.Id = Me.Id
        DeepClone.Name = Me.Name
        DeepClone.EstimatedTime = Me.EstimatedTime
        DeepClone.ResponsibleId = Me.ResponsibleId
        DeepClone.ResponsibleName = Me.ResponsibleName
        ' Rebuilding from ticks drops DateTimeKind, so the Local kind that Now gives in the
        ' constructor becomes Unspecified in the copy, while the clock value stays the same.
        DeepClone.DueDate = New Date(Me.DueDate.Ticks)

        ' A fresh list replaces the copy's constructor list, so milestones added to the copy stay
        ' out of this instance's list.
        Dim msClones As IList(Of Milestone) = New List(Of Milestone)
        Dim msEnumerator As IEnumerator(Of Milestone) = Me.Milestones.GetEnumerator
        While msEnumerator.MoveNext
            msClones.Add(msEnumerator.Current.DeepClone)
        End While
        DeepClone.SetMilestones = msClones
    End Function
#End Region

End Class
