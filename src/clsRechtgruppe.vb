''' <summary>
''' Groups a user's permission flags into one object, with a separate flag holder for each program
''' area, and clsBenutzer uses it as its Rechtgruppe. Five small holder classes cover the flag
''' shapes the areas need: edit, create and kill; access alone; access plus edit-or-create; create
''' plus edit-or-kill; and create plus kill. Every holder starts with all flags False, and every
''' area field starts as its own new holder, so a freshly built group grants nothing. The group's
''' properties hand out the holder objects themselves, so callers set rights by changing flags on
''' the returned holder.
''' </summary>
Public Class clsRechtgruppe
    'attributes
    Private rTauschpartner As New clsBerechtigungen1
    ''' <summary>
    ''' Like the field above, each area field gets its own instance at construction. No getter
    ''' returns Nothing unless a setter stored Nothing, and no two areas share flags.
    ''' </summary>
    Private rPalett As New clsBerechtigungen1
    ''' <summary>
    ''' Transactions use create plus a combined edit-or-kill flag, unlike the three separate flags
    ''' of rTauschpartner and rPalett.
    ''' </summary>
    Private rTransaction As New clsBerechtigungen4
    ''' <summary>
    ''' Analysis combines an access flag with a single edit-or-create flag.
    ''' </summary>
    Private rAnalysis As New clsBerechtigungen3
    Private rSetup As New clsBerechtigungen2
    Private rDBlocking As New clsBerechtigungen2
    Private rGroups As New clsBerechtigungen1
    Private rGroupmembers As New clsBerechtigungen2
    Private rDocuments As New clsBerechtigungen2
    Private rDBTools As New clsBerechtigungen2
    ''' <summary>
    ''' Validation has create and kill but no edit flag.
    ''' </summary>
    Private rValidate As New clsBerechtigungen5
    Private rMobileApp As New clsBerechtigungen2
    Private rMobileImport As New clsBerechtigungen2
    'methods
    Public Property rightGroupDocuments() As clsBerechtigungen2
        Get
            ' Although the local is named as a copy, the holder is a class, so the same object is
            ' returned, and setting a flag on it changes this group directly.
            Dim rDocumentscopy As clsBerechtigungen2
            rDocumentscopy = rDocuments
            Return rDocumentscopy
        End Get
        Set(ByVal value As clsBerechtigungen2)
            ' The setter stores the given reference, so handing the same holder to two groups or
            ' two areas makes them change together.
            rDocuments = value
        End Set
    End Property
    Public Property rightGroupDBlocking() As clsBerechtigungen2
        Get
            Dim rDBlockingcopy As clsBerechtigungen2
            rDBlockingcopy = rDBlocking
            Return rDBlockingcopy
        End Get
        Set(ByVal value As clsBerechtigungen2)
            rDBlocking = value
        End Set
    End Property
    Public Property rightGroupTauschpartner() As clsBerechtigungen1
        Get
            Dim rtauschpartnercopy As clsBerechtigungen1
            rtauschpartnercopy = rTauschpartner
            Return rtauschpartnercopy
        End Get
        Set(ByVal value As clsBerechtigungen1)
            rTauschpartner = value
        End Set
    End Property
    Public Property rightGroupPalett() As clsBerechtigungen1
        Get
            Dim rPalettcopy As clsBerechtigungen1
            rPalettcopy = rPalett
            Return rPalettcopy
        End Get
        Set(ByVal value As clsBerechtigungen1)
            rPalett = value
        End Set
    End Property
    Public Property rightGroupTransaction() As clsBerechtigungen4
        Get
            Dim rTransactioncopy As clsBerechtigungen4
            rTransactioncopy = rTransaction
            Return rTransactioncopy
        End Get
        Set(ByVal value As clsBerechtigungen4)
            rTransaction = value
        End Set
    End Property
    Public Property rightGroupAnalysis() As clsBerechtigungen3
        Get
            Dim rAnalysiscopy As clsBerechtigungen3
            rAnalysiscopy = rAnalysis
            Return rAnalysiscopy
        End Get
        Set(ByVal value As clsBerechtigungen3)
            rAnalysis = value
        End Set
    End Property
    Public Property rightGroupSetup() As clsBerechtigungen2
        Get
            Dim rSetupcopy As clsBerechtigungen2
            rSetupcopy = rSetup
            Return rSetupcopy
        End Get
        Set(ByVal value As clsBerechtigungen2)
            rSetup = value
        End Set
    End Property
    ''' <summary>
    ''' Gruppen and Gruppenelemente expose rGroups and rGroupmembers; the first has edit, create and
    ''' kill, and the second has access only.
    ''' </summary>
    Public Property rightGroupGruppen() As clsBerechtigungen1
        Get
            Dim rGroupscopy As clsBerechtigungen1
            rGroupscopy = rGroups
            Return rGroupscopy
        End Get
        Set(ByVal value As clsBerechtigungen1)
            rGroups = value
        End Set
    End Property
    Public Property rightGroupGruppenelemente() As clsBerechtigungen2
        Get
            Dim rGroupmemberscopy As clsBerechtigungen2
            rGroupmemberscopy = rGroupmembers
            Return rGroupmemberscopy
        End Get
        Set(ByVal value As clsBerechtigungen2)
            rGroupmembers = value
        End Set
    End Property
    Public Property rightGroupDBTools() As clsBerechtigungen2
        Get
            Dim rDBToolscopy As clsBerechtigungen2
            rDBToolscopy = rDBTools
            Return rDBToolscopy
        End Get
        Set(ByVal value As clsBerechtigungen2)
            rDBTools = value
        End Set
    End Property
    Public Property rightGroupValidate() As clsBerechtigungen5
        Get
            Dim rValidatecopy As clsBerechtigungen5
            rValidatecopy = rValidate
            Return rValidatecopy
        End Get
        Set(ByVal value As clsBerechtigungen5)
            rValidate = value
        End Set
    End Property
    Public Property rightGroupMobileApp As clsBerechtigungen2
        Get
            ' Returns the field directly, which behaves the same as the getters above that go
            ' through a local variable.
            Return rMobileApp
        End Get
        Set(value As clsBerechtigungen2)
            rMobileApp = value
        End Set
    End Property
    Public Property rightGroupMobileImport As clsBerechtigungen2
        Get
            Return rMobileImport
        End Get
        Set(value As clsBerechtigungen2)
            rMobileImport = value
        End Set
    End Property
    ''' <summary>
    ''' Nothing is set here because all defaults come from the field initializers.
    ''' </summary>
    Public Sub New()

    End Sub

End Class
''' <summary>
''' Edit, create and kill are independent flags with no rule tying them, so kill may be True while
''' edit is False.
''' </summary>
Public Class clsBerechtigungen1
    Private bEdit As Boolean = False
    Private bCreate As Boolean = False
    Private bKill As Boolean = False
    'methods
    Public Property rightEdit() As Boolean
        Get
            ' Boolean is a value type, so here the local really is a copy, and changing it would
            ' not touch bEdit.
            Dim bEditcopy As Boolean
            bEditcopy = bEdit
            Return bEditcopy
        End Get
        Set(ByVal value As Boolean)
            bEdit = value
        End Set
    End Property
    Public Property rightCreate() As Boolean
        Get
            Dim bCreatecopy As Boolean
            bCreatecopy = bCreate
            Return bCreatecopy
        End Get
        Set(ByVal value As Boolean)
            bCreate = value
        End Set
    End Property
    Public Property rightKill() As Boolean
        Get
            Dim bKillcopy As Boolean
            bKillcopy = bKill
            Return bKillcopy
        End Get
        Set(ByVal value As Boolean)
            bKill = value
        End Set
    End Property
End Class
''' <summary>
''' Holds a single access flag, for areas that are either reachable or not.
''' </summary>
Public Class clsBerechtigungen2
    'attributes
    Private bAccess As Boolean = False

    'methods
    Public Property rightAccess() As Boolean
        Get
            Dim bAccesscopy As Boolean
            bAccesscopy = bAccess
            Return bAccesscopy
        End Get
        Set(ByVal value As Boolean)
            bAccess = value
        End Set
    End Property

End Class
''' <summary>
''' Access and edit-or-create are set independently; nothing here makes edit-or-create depend on
''' access.
''' </summary>
Public Class clsBerechtigungen3
    'attributes
    Private bAccess As Boolean = False
    Private bEditCreate As Boolean = False

    'methods
    Public Property rightAccess() As Boolean
        Get
            Dim bAccessc As Boolean
            bAccessc = bAccess
            Return bAccessc
        End Get
        Set(ByVal value As Boolean)
            bAccess = value
        End Set
    End Property
    Public Property rightEditCreate() As Boolean
        Get
            Dim bEditCreatec As Boolean
            bEditCreatec = bEditCreate
            Return bEditCreatec
        End Get
        Set(ByVal value As Boolean)
            bEditCreate = value
        End Set
    End Property


End Class
''' <summary>
''' Create stands alone while edit and kill share one flag, so neither can be granted without the
''' other.
''' </summary>
Public Class clsBerechtigungen4
    'attributes
    Private bCreate As Boolean = False
    Private bEditKill As Boolean = False

    'methods
    Public Property rightEditKill() As Boolean
        Get
            Dim bEditKillcopy As Boolean
            bEditKillcopy = bEditKill
            Return bEditKillcopy
        End Get
        Set(ByVal value As Boolean)
            bEditKill = value
        End Set
    End Property
    Public Property rightCreate() As Boolean
        Get
            Dim bCreatecopy As Boolean
            bCreatecopy = bCreate
            Return bCreatecopy
        End Get
        Set(ByVal value As Boolean)
            bCreate = value
        End Set
    End Property

End Class
''' <summary>
''' Holds create and kill only, with no edit flag.
''' </summary>
Public Class clsBerechtigungen5
    'auributes
    Private bCreate As Boolean = False
    Private bKill As Boolean = False

    'methods
    Public Property rightCreate() As Boolean
        Get
            Dim bCreatecopy As Boolean
            bCreatecopy = bCreate
            Return bCreatecopy
        End Get
        Set(ByVal value As Boolean)
            bCreate = value
        End Set
    End Property
    Public Property rightKill() As Boolean
        Get
            Dim bKillcopy As Boolean
            bKillcopy = bKill
            Return bKillcopy
        End Get
        Set(ByVal value As Boolean)
            bKill = value
        End Set
    End Property

End Class
