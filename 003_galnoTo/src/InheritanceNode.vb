''' <summary>
''' How a node of an InheritanceTreeView came to be included or excluded. AuthExcluded and Excluded
''' are the names the tree's drawing uses for the two manual states.
''' </summary>
Public Enum EInheritanceNodeState
    INC_MANUAL
    EXC_MANUAL
    INC_FROM_AREA
    EXC_FROM_AREA
    INC_FROM_DEPT
    EXC_FROM_DEPT
    AuthExcluded = INC_MANUAL
    Excluded = EXC_MANUAL
End Enum

''' <summary>
''' The Tag of every user/department node of an InheritanceTreeView: the subject, its own
''' authorisation or exclusion in the area (or project) shown, and what it inherits from the
''' department above (CanInherit) or from an upper area that names it (GetUpperAssociations).
''' </summary>
Public Class InheritanceNode

    Public type As UserDeptType
    Public subject As IUserDept
    Public IsAuth As Boolean = False
    Public IsExcluded As Boolean = False
    ''' <summary>Name of the upper area whose association decides this node, "" when none does.</summary>
    Public UpperAreaName As String = ""

    Private _CanInherit As Boolean = False
    ''' <summary>Set by GetUpperAssociations when an upper area includes (True) or excludes (False) the subject.</summary>
    Private AreaVerdict As Boolean? = Nothing

    Public Sub New(subject As IUserDept)
        Me.subject = subject
        Me.type = subject.type
    End Sub

    Public Sub New(type As UserDeptType, CanInherit As Boolean)
        Me.type = type
        Me.CanInherit = CanInherit
    End Sub

    Public ReadOnly Property id As Integer
        Get
            Return If(subject Is Nothing, 0, subject.id)
        End Get
    End Property

    ''' <summary>
    ''' True when the node takes an inclusion from above: an upper area that names the subject
    ''' decides; otherwise the department above (the value last set).
    ''' </summary>
    Public Property CanInherit As Boolean
        Get
            Return If(AreaVerdict, _CanInherit)
        End Get
        Set(value As Boolean)
            _CanInherit = value
        End Set
    End Property

    ''' <summary>Included: authorised here, or inheriting and not excluded here.</summary>
    Public ReadOnly Property IsValid As Boolean
        Get
            Return IsAuth OrElse (CanInherit AndAlso Not IsExcluded)
        End Get
    End Property

    Public ReadOnly Property State As EInheritanceNodeState
        Get
            If IsAuth Then Return EInheritanceNodeState.INC_MANUAL
            If IsExcluded Then Return EInheritanceNodeState.EXC_MANUAL
            If AreaVerdict.HasValue Then
                Return If(AreaVerdict.Value, EInheritanceNodeState.INC_FROM_AREA, EInheritanceNodeState.EXC_FROM_AREA)
            End If
            Return If(_CanInherit, EInheritanceNodeState.INC_FROM_DEPT, EInheritanceNodeState.EXC_FROM_DEPT)
        End Get
    End Property

    ''' <summary>
    ''' Reads what the upper areas say of the subject. Associations runs from the topmost area down
    ''' to the one shown (its last list, already read into IsAuth/IsExcluded), so the nearest upper
    ''' area that names the subject is searched first. CheckAllChildren is what the department above
    ''' passes down.
    ''' </summary>
    Public Sub GetUpperAssociations(Associations() As List(Of Tree_UD_Association), CheckAllChildren As Boolean)
        CanInherit = CheckAllChildren
        AreaVerdict = Nothing
        UpperAreaName = ""
        If Associations Is Nothing OrElse subject Is Nothing Then Return
        For i As Integer = Associations.Length - 2 To 0 Step -1
            If Associations(i) Is Nothing Then Continue For
            For Each a In Associations(i)
                If a.ud_id = id AndAlso a.ud_type = type Then
                    AreaVerdict = (a.assoc = AssociationType.User OrElse a.assoc = AssociationType.Department)
                    UpperAreaName = a.ad_name
                    Return
                End If
            Next
        Next
    End Sub

End Class
