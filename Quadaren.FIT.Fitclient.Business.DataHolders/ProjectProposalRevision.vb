''' <summary>
''' Holds one revision of a project proposal: many free-text string fields, links to the project
''' name, creator, auditor, subcategory and revision status line, and two lists of work packages and
''' team members. The constructor fills every link except SubCategory and creates empty lists, so a
''' new instance can be cloned at once. DeepClone builds a fresh revision and copies each value. It
''' calls DeepClone on each child object and each list element instead of copying their references.
''' The lists are public only as read-only; the protected setters swap them, and DeepClone uses
''' those setters on the copy.
''' </summary>
<Serializable()> _
Public Class ProjectProposalRevision
    Implements IDeepClone(Of ProjectProposalRevision)

    ''' <summary>
    ''' Leaves SubCategory, PreviousRevisionId and all string fields as Nothing. Every other
    ''' reference member gets a new object, which DeepClone relies on because it dereferences those
    ''' members without a check.
    ''' </summary>
    Public Sub New()
        ' These assignments go through Overridable setters, so in a derived class the overrides
        ' run here, before the derived constructor body. Id stays at -1 until a caller assigns
        ' one.
        Id = -1
        ' A new revision counts as the current one until a caller sets this to False.
        IsCurrentRevision = True
        Project = New ProjectProposalName
        Creator = New Creator
        Auditor = New Auditor
        RevisionInformation = New RevisionStatusLine
        ' Empty lists rather than Nothing, so callers can add items through WorkPackages and
        ' TeamMembers, and DeepClone can enumerate them on a fresh instance.
        SetWorkPackages = New List(Of WorkPackage)
        SetTeamMembers = New List(Of TeamMember)
    End Sub

    Public Overridable Property Id() As Integer
        Get
            Return m_Id
        End Get
        Set(ByVal value As Integer)
            m_Id = value
        End Set
    End Property

    Public Overridable Property ProjectDescription() As String
        Get
            Return m_ProjectDescription
        End Get
        Set(ByVal value As String)
            m_ProjectDescription = value
        End Set
    End Property

    Public Overridable Property SponsorId() As String
        Get
            Return m_SponsorId
        End Get
        Set(ByVal value As String)
            m_SponsorId = value
        End Set
    End Property

    Public Overridable Property SponsorName() As String
        Get
            Return m_SponsorName
        End Get
        Set(ByVal value As String)
            m_SponsorName = value
        End Set
    End Property

    Public Overridable Property PusherId() As String
        Get
            Return m_PusherId
        End Get
        Set(ByVal value As String)
            m_PusherId = value
        End Set
    End Property

    Public Overridable Property PusherName() As String
        Get
            Return m_PusherName
        End Get
        Set(ByVal value As String)
            m_PusherName = value
        End Set
    End Property

    Public Overridable Property CoordinatorId() As String
        Get
            Return m_CoordinatorId
        End Get
        Set(ByVal value As String)
            m_CoordinatorId = value
        End Set
    End Property

    Public Overridable Property CoordinatorName() As String
        Get
            Return m_CoordinatorName
        End Get
        Set(ByVal value As String)
            m_CoordinatorName = value
        End Set
    End Property

    Public Overridable Property Budget() As String
        Get
            Return m_Budget
        End Get
        Set(ByVal value As String)
            m_Budget = value
        End Set
    End Property

    Public Overridable Property Why() As String
        Get
            Return m_Why
        End Get
        Set(ByVal value As String)
            m_Why = value
        End Set
    End Property

    Public Overridable Property Include() As String
        Get
            Return m_Include
        End Get
        Set(ByVal value As String)
            m_Include = value
        End Set
    End Property

    Public Overridable Property Exclude() As String
        Get
            Return m_Exclude
        End Get
        Set(ByVal value As String)
            m_Exclude = value
        End Set
    End Property

    Public Overridable Property AsIs() As String
        Get
            Return m_AsIs
        End Get
        Set(ByVal value As String)
            m_AsIs = value
        End Set
    End Property

    Public Overridable Property ToBe() As String
        Get
            Return m_ToBe
        End Get
        Set(ByVal value As String)
            m_ToBe = value
        End Set
    End Property

    Public Overridable Property Objectifs() As String
        Get
            Return m_Objectifs
        End Get
        Set(ByVal value As String)
            m_Objectifs = value
        End Set
    End Property

    Public Overridable Property Cost() As String
        Get
            Return m_Cost
        End Get
        Set(ByVal value As String)
            m_Cost = value
        End Set
    End Property

    Public Overridable Property Benefits() As String
        Get
            Return m_Benefits
        End Get
        Set(ByVal value As String)
            m_Benefits = value
        End Set
    End Property

    Public Overridable Property Alignation() As String
        Get
            Return m_Alignation
        End Get
        Set(ByVal value As String)
            m_Alignation = value
        End Set
    End Property

    Public Overridable Property Preconditions() As String
        Get
            Return m_Preconditions
        End Get
        Set(ByVal value As String)
            m_Preconditions = value
        End Set
    End Property

    Public Overridable Property Constraints() As String
        Get
            Return m_Constraints
        End Get
        Set(ByVal value As String)
            m_Constraints = value
        End Set
    End Property

    Public Overridable Property Dependencies() As String
        Get
            Return m_Dependencies
        End Get
        Set(ByVal value As String)
            m_Dependencies = value
        End Set
    End Property

    Public Overridable Property Risk() As String
        Get
            Return m_Risk
        End Get
        Set(ByVal value As String)
            m_Risk = value
        End Set
    End Property

    Public Overridable Property Support() As String
        Get
            Return m_Support
        End Get
        Set(ByVal value As String)
            m_Support = value
        End Set
    End Property

    Public Overridable Property IsCurrentRevision() As Boolean
        Get
            Return m_IsCurrentRevision
        End Get
        Set(ByVal value As Boolean)
            m_IsCurrentRevision = value
        End Set
    End Property

    ''' <summary>
    ''' Nullable, so Nothing is a valid value; DeepClone copies it only when it has a value.
    ''' </summary>
    Public Overridable Property PreviousRevisionId() As Integer?
        Get
            Return m_PreviousRevisionId
        End Get
        Set(ByVal value As Integer?)
            m_PreviousRevisionId = value
        End Set
    End Property

    Public Overridable Property Project() As ProjectProposalName
        Get
            Return m_ProjectProposalName
        End Get
        Set(ByVal value As ProjectProposalName)
            m_ProjectProposalName = value
        End Set
    End Property

    Public Overridable Property Creator() As Creator
        Get
            Return m_Creator
        End Get
        Set(ByVal value As Creator)
            m_Creator = value
        End Set
    End Property

    Public Overridable Property Auditor() As Auditor
        Get
            Return m_Auditor
        End Get
        Set(ByVal value As Auditor)
            m_Auditor = value
        End Set
    End Property

    ''' <summary>
    ''' The constructor does not create this, so it may be Nothing; DeepClone checks for that case.
    ''' </summary>
    Public Overridable Property SubCategory() As SubCategory
        Get
            Return m_SubCategory
        End Get
        Set(ByVal value As SubCategory)
            m_SubCategory = value
        End Set
    End Property

    Public Property RevisionInformation() As RevisionStatusLine
        Get
            Return m_RevisionInformation
        End Get
        Set(ByVal value As RevisionStatusLine)
            m_RevisionInformation = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the live list, so callers add or remove work packages on it in place. Replacing the
    ''' whole list is left to SetWorkPackages.
    ''' </summary>
    Public Overridable ReadOnly Property WorkPackages() As IList(Of WorkPackage)
        Get
            Return m_WorkPackages
        End Get
    End Property

    ''' <summary>
    ''' Protected and write-only, so only this class and derived classes can swap the list, as
    ''' DeepClone does on its copy.
    ''' </summary>
    Protected Overridable WriteOnly Property SetWorkPackages() As IList(Of WorkPackage)
        Set(ByVal value As IList(Of WorkPackage))
            m_WorkPackages = value
        End Set
    End Property

    ''' <summary>
    ''' Live list, as with WorkPackages; items are changed in place.
    ''' </summary>
    Public Overridable ReadOnly Property TeamMembers() As IList(Of TeamMember)
        Get
            Return m_TeamMembers
        End Get
    End Property

    Protected Overridable WriteOnly Property SetTeamMembers() As IList(Of TeamMember)
        Set(ByVal value As IList(Of TeamMember))
            m_TeamMembers = value
        End Set
    End Property

#Region "IDeepClone"
    ''' <summary>
    ''' Project, Creator, Auditor, RevisionInformation, WorkPackages, TeamMembers and every list
    ''' element must be non-null. Each is dereferenced without a check, and a Nothing throws
    ''' NullReferenceException. The copy is always a base ProjectProposalRevision, because it is
    ''' built with New and not from the runtime type.
    ''' </summary>
    Public Overridable Function DeepClone() As ProjectProposalRevision Implements IDeepClone(Of ProjectProposalRevision).DeepClone
        Dim clone As New ProjectProposalRevision

        clone.Id = Id
        ' Strings are immutable in .NET, so copying the reference gives the copy an independent
        ' value.
        clone.ProjectDescription = ProjectDescription
        clone.SponsorId = SponsorId
        clone.SponsorName = SponsorName
        clone.PusherId = PusherId
        clone.PusherName = PusherName
        clone.CoordinatorId = CoordinatorId
        clone.CoordinatorName = CoordinatorName
        clone.Budget = Budget
        clone.Why = Why
        clone.Include = Include
        clone.Exclude = Exclude
        clone.AsIs = AsIs
        clone.ToBe = ToBe
        clone.Objectifs = Objectifs
        clone.Cost = Cost
        clone.Benefits = Benefits
        clone.Alignation = Alignation
        clone.Preconditions = Preconditions
        clone.Constraints = Constraints
        clone.Dependencies = Dependencies
        clone.Risk = Risk
        clone.Support = Support
        ' Copied as is, so cloning a non-current revision yields a non-current copy even though
        ' the constructor defaulted the copy to True.
        clone.IsCurrentRevision = IsCurrentRevision
        ' Each child is copied through its own DeepClone, so the copy holds its own object and not
        ' this instance's reference.
        clone.Project = Project.DeepClone
        clone.Creator = Creator.DeepClone
        clone.Auditor = Auditor.DeepClone

        ' When there is no value, the clone keeps its constructor default of Nothing, so both
        ' branches end with the same value as the source.
        If (PreviousRevisionId.HasValue) Then
            clone.PreviousRevisionId = PreviousRevisionId.Value
        End If

        ' Replaces the RevisionStatusLine the constructor created on the copy with a clone of this
        ' one.
        clone.RevisionInformation = RevisionInformation.DeepClone
        ' SubCategory is optional, and a Nothing here stays Nothing in the copy.
        If (Not SubCategory Is Nothing) Then
            clone.SubCategory = SubCategory.DeepClone
        End If

        ' Builds a new list in source order with one DeepClone per element; for example, two work
        ' packages give a two-item list of new WorkPackage objects. The empty list that the copy's
        ' constructor made is then discarded.
        Dim wps As IList(Of WorkPackage) = New List(Of WorkPackage)
        Dim workPackagesEnumerator As IEnumerator(Of WorkPackage) = WorkPackages.GetEnumerator
        While workPackagesEnumerator.MoveNext
            wps.Add(workPackagesEnumerator.Current.DeepClone)
        End While
        ' Goes through the protected setter because WorkPackages is read-only.
        clone.SetWorkPackages = wps

        ' Team members are cloned the same way. Each TeamMember.DeepClone also clones its ReportTo
        ' chain, so a manager shared by two members becomes two separate copies.
        Dim tms As IList(Of TeamMember) = New List(Of TeamMember)
        Dim tmsEnumerator As IEnumerator(Of TeamMember) = TeamMembers.GetEnumerator
        While tmsEnumerator.MoveNext
            tms.Add(tmsEnumerator.Current.DeepClone)
        End While
        clone.SetTeamMembers = tms

        ' Assigning to the function name sets the return value.
        DeepClone = clone
    End Function
#End Region

    Private m_Id As Integer
    Private m_ProjectDescription As String
    Private m_Creator As Creator
    Private m_Auditor As Auditor
    Private m_SponsorId As String
    Private m_SponsorName As String
    Private m_PusherId As String
    Private m_PusherName As String
    Private m_CoordinatorId As String
    Private m_CoordinatorName As String
    Private m_Budget As String
    Private m_Why As String
    Private m_Include As String
    Private m_Exclude As String
    Private m_AsIs As String
    Private m_ToBe As String
    Private m_Objectifs As String
    Private m_Cost As String
    Private m_Benefits As String
    Private m_Alignation As String
    Private m_Preconditions As String
    Private m_Constraints As String
    Private m_Dependencies As String
    Private m_Risk As String
    Private m_Support As String
    Private m_IsCurrentRevision As Boolean
    Private m_PreviousRevisionId As Integer?
    Private m_ProjectProposalName As ProjectProposalName
    Private m_SubCategory As SubCategory
    Private m_WorkPackages As IList(Of WorkPackage)
    Private m_TeamMembers As IList(Of TeamMember)
    Private m_RevisionInformation As RevisionStatusLine

End Class
