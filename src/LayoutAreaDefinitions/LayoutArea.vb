Imports System.Xml.XPath
Imports System.Xml.Serialization

Namespace LayoutAreaDefinitions
''' <summary>
''' Definition of one layout area; all members are plain stored values with no validation.
''' </summary>
Public Class LayoutArea
    Private LAname As String
    Private LAdescr As String
    Private LAparentName As String
    ''' <summary>
    ''' CanContainLayoutAreas, MinChilds and MaxChilds are stored independently; no check ties them
    ''' together or keeps MinChilds at or below MaxChilds.
    ''' </summary>
    Private LACanContainLA As Boolean
    Private LAcontainsRatingElement As Boolean
    Private LAcanHaveInstance As Boolean

    ''' <summary>
    ''' die untere zulaessige Anzahl von Kindern;
    ''' ist vom Layout-Entwickler festzulegen
    ''' </summary>
    Private LAminChilds As Integer

    ''' <summary>
    ''' die obere zulaessige Anzahl von Kindern;
    ''' ist vom Layout-Entwickler festzulegen
    ''' </summary>
    Private LAmaxChilds As Integer

    ''' <summary>
    ''' Reihung im Outline in Assembla Defined by chek 
    ''' (UC Definition: LayoutArea; Guidelines, SAT etc)
    ''' </summary>
    Private LAGQSort As Integer
    ''' <summary>
    ''' Only a flag; the setup described on CustomPACounter is neither performed nor checked here.
    ''' </summary>
    Private pCustomPACounter As Boolean

    Public Property Name() As String
        Get
            Return LAname
        End Get
        Set(ByVal value As String)
            LAname = value
        End Set
    End Property

    Public Property DescriptionEnglish() As String
        Get
            Return LAdescr
        End Get
        Set(ByVal value As String)
            LAdescr = value
        End Set
    End Property

    Public Property CanContainLayoutAreas() As Boolean
        Get
            Return LACanContainLA
        End Get
        Set(ByVal value As Boolean)
            LACanContainLA = value
        End Set
    End Property

    ''' <summary>
    ''' Nicht mehr interessant bei Schema-Entwicklung, denn schon initialisiert!
    ''' </summary>
    Public Property ParentName() As String
        Get
            Return LAparentName
        End Get
        Set(ByVal value As String)
            LAparentName = value
        End Set
    End Property

    ''' <summary>
    ''' The bound is set by the layout author; a negative value is accepted as is.
    ''' </summary>
    Public Property MinChilds() As Integer
        Get
            Return LAminChilds
        End Get
        Set(ByVal value As Integer)
            LAminChilds = value
        End Set
    End Property

    Public Property MaxChilds() As Integer
        Get
            Return LAmaxChilds
        End Get
        Set(ByVal value As Integer)
            LAmaxChilds = value
        End Set
    End Property

    Public Property ContainsRatingElement() As Boolean
        Get
            Return LAcontainsRatingElement
        End Get
        Set(ByVal value As Boolean)
            LAcontainsRatingElement = value
        End Set
    End Property

    Public Property CanHaveInstance4advanced() As Boolean
        Get
            Return LAcanHaveInstance
        End Get
        Set(ByVal value As Boolean)
            LAcanHaveInstance = value
        End Set
    End Property

    ''' <summary>
    ''' Ordering value only; nothing enforces uniqueness, so several areas can share a GQSort value.
    ''' </summary>
    Public Property GQSort() As Integer
        Get
            Return LAGQSort
        End Get
        Set(ByVal value As Integer)
            LAGQSort = value
        End Set
    End Property

    ''' <summary>
    ''' Property to indicate, wheather LayoutArea has PracticeAttributes (Beobachtungen)
    ''' with counter, e.g. "number of violations". If true, Question- AnswerScheme for PA has to be defined
    ''' in customPartsAnswerSchemes and a req of type CustomPartsAnswerSchemesUsed has to be added into GQSrequirementList
    ''' </summary>
    Public Property CustomPACounter() As Boolean
        Get
            Return pCustomPACounter
        End Get
        Set(ByVal value As Boolean)
            pCustomPACounter = value
        End Set
    End Property
End Class
End Namespace
