''' <summary>
''' Records one revision's version numbers, description, reviser, modification time and status, and
''' formats the three version parts as a dotted string. The constructor gives Id -1, major version 1
''' and a fresh RevisionStatus, and the minor parts start at 0. DeepClone copies every value and
''' clones the status, so ProjectProposalRevision.DeepClone can give a copy its own status line.
''' </summary>
<Serializable()> _
Public Class RevisionStatusLine
    Implements IDeepClone(Of RevisionStatusLine)
    Implements IIdentifier

#Region "Contructors"
    ''' <summary>
    ''' A new line therefore reports a RevisionNumber of "1.0.0".
    ''' </summary>
    Public Sub New()
        Id = -1
        MajorRevision = 1
        RevisionStatus = New RevisionStatus
    End Sub
#End Region

#Region "IDeepClone(Of RevisionStatusLine)"
    ''' <summary>
    ''' RevisionStatus must be non-null; a Nothing there throws NullReferenceException.
    ''' </summary>
    Public Function DeepClone() As RevisionStatusLine Implements IDeepClone(Of RevisionStatusLine).DeepClone
        Dim clone As New RevisionStatusLine()
        clone.Id = Id
        clone.Description = Description
        clone.RevisedBy = RevisedBy
        clone.MajorRevision = MajorRevision
        clone.MinorRevision = MinorRevision
        clone.MinorSubRevision = MinorSubRevision
        ' Rebuilds the date from its tick count only, so the copy's DateTimeKind becomes
        ' Unspecified. For example, a Local timestamp comes back with the same ticks but an
        ' Unspecified kind.
        clone.DateModified = New DateTime(DateModified.Ticks())
        clone.RevisionStatus = RevisionStatus.DeepClone()
        DeepClone = clone
    End Function
#End Region

#Region "Property Declarations"
    Private m_Id As Integer
    Private m_MajorRevision As Integer
    Private m_MinorRevision As Integer
    Private m_MinorSubRevision As Integer
    Private m_Description As String
    Private m_RevisedBy As String
    ''' <summary>
    ''' The constructor does not set this, so it holds the default Date value until assigned.
    ''' </summary>
    Private m_DateModified As Date

    Private m_RevisionStatus As RevisionStatus

#End Region

#Region "Properties"
    Overridable Property Id() As Integer Implements IIdentifier.Id
        Get
            Return m_Id
        End Get
        Set(ByVal value As Integer)
            m_Id = value
        End Set
    End Property

    Overridable Property MajorRevision() As Integer
        Get
            Return m_MajorRevision
        End Get
        Set(ByVal value As Integer)
            m_MajorRevision = value
        End Set
    End Property

    Overridable Property MinorRevision() As Integer
        Get
            Return m_MinorRevision
        End Get
        Set(ByVal value As Integer)
            m_MinorRevision = value
        End Set
    End Property

    Overridable Property MinorSubRevision() As Integer
        Get
            Return m_MinorSubRevision
        End Get
        Set(ByVal value As Integer)
            m_MinorSubRevision = value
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

    Overridable Property RevisedBy() As String
        Get
            Return m_RevisedBy
        End Get
        Set(ByVal value As String)
            m_RevisedBy = value
        End Set
    End Property

    Overridable Property DateModified() As Date
        Get
            Return m_DateModified
        End Get
        Set(ByVal value As Date)
            m_DateModified = value
        End Set
    End Property

    Overridable Property RevisionStatus() As RevisionStatus
        Get
            Return m_RevisionStatus
        End Get
        Set(ByVal value As RevisionStatus)
            m_RevisionStatus = value
        End Set
    End Property

    ''' <summary>
    ''' Built on each read from the three parts; for example, Major 2, Minor 3 and MinorSubRevision
    ''' 0 give "2.3.0".
    ''' </summary>
    Overridable ReadOnly Property RevisionNumber() As String
        Get
            Return String.Format("{0}.{1}.{2}", _
                                 Me.MajorRevision.ToString, _
                                 Me.MinorRevision.ToString, _
                                 Me.MinorSubRevision.ToString)
        End Get
    End Property
#End Region

End Class
