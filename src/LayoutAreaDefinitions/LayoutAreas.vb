Imports System.Xml
Imports System.Xml.XPath
Imports System.Xml.Serialization

Namespace LayoutAreaDefinitions
''' <summary>
''' Enthaelt die Definitionen der LayoutAreas und ihre Tiefe im LayoutArea-Baum; dabei kann die Root-Area
''' mit RootLayoutAreas gewaehlt werden. LayoutAreas sind unabhaengig von der Sprache. API Verarbeitung
''' in QuestTool realisiert in HtmlHelperLayoutAreas.vb --> Normalerweise dort in Anzahl reduziert,
''' d.h. man haelt sich z.B. zur Navigation in der Hoohe in RatingSegmentList nur die Anzahl der
''' Children, die
''' a) entweder kein Rating-element enthaelt, die also als NavChilds eine Rating-element enthaltende
''' LayoutArea haben, oder
''' b) die Rating-element enthalten.
''' In den nicht terminalen NavChilds die Rating-element enthalten ist ein Link der bewirkt, dass die
''' erste in der Liste gefundene LayoutArea selektiert wird.
''' </summary>
''' <remarks>freigestellt, ob Bezeichnungen aus Check, oder, falls Check so nicht beshreibt, selbst
''' Wichtig ist nur: Userinterface sollte Bezeichnungen ACE TYP: Managed Engineering Process;
''' Develop System Requirements) verwenden, dazu sollte es eine separate Liste geben, da CAMM
''' Practicess in Check nicht nur als LA in Assessment sind, sondern auch CAMM PracticeSchematic Names sind,
''' die mit anderen Begriffen definiert sind!
'''Wichtig ist aber trotzdem, dass die Definition der LayoutArea leicht erkennbar ist!</remarks>
<CLSCompliant(True)>
Public Class LayoutAreas
    Implements IAssessmentPart

    ''' <summary>
    ''' Id of the LayoutAreas dictionary, ist sonst allenfalls id der Topdown Modeldatei
    ''' </summary>
    ''' <remarks>Wird nur beim Deserialisieren gesetzt, sonst leer!</remarks>
    Private lasId As String
    ''' <summary>
    ''' OK; Inhalte ohne Reihenfolge für Abarbeitung.
    ''' LayoutAreas; ohne Sprachtexte, weil LayoutAreas zwischen Sprachwechsel konstant sind!
    ''' --> KEINE SORTIERTE LISTE notwendig, deswegen einfaches Dictionary
    ''' </summary>
    Private lasAreaDictionary As LayoutAreaDictionary

    ''' <summary>
    ''' Checksum and the revision and version fields below implement IAssessmentPart in the same
    ''' shape as LayoutDefinition; an interface change touches both.
    ''' </summary>
    Private lasChecksum As String

    ''' <summary>
    ''' RevNumber, RevNumberTextsChanged and RevNumberStructureChanged are separate counters stored
    ''' as given; nothing here increments them or derives one from another.
    ''' </summary>
    Private lasRevNr As Integer

    Private lasRevTxts As Integer

    Private lasRevStructure As Integer

    ''' <summary>
    ''' Version strings are not parsed or compared in this class; MinToolVersion and
    ''' SynEditMinVersion impose nothing by themselves here.
    ''' </summary>
    Private pSynEditCurrentVersion As String

    Private pSynEditMinVersion As String

    Private pMinToolVersion As String

    Private pToolAssemblyName As String

    Private pTORRELIOIssueVersion As String

    ''' <summary>
    ''' A plain string, not a date; any format is accepted.
    ''' </summary>
    Private pTORRELIOIssueDate As String

    Private pTORRELIOIssueRevNumber As Integer


    ''' <summary>
    ''' No default: LayoutAreasId stays Nothing until assigned.
    ''' </summary>
    Public Property LayoutAreasId() As String
        Get
            Return lasId
        End Get
        Set(ByVal Value As String)
            lasId = Value
        End Set
    End Property

    Public Property RevNumber() As Integer Implements IAssessmentPart.RevNumber
        Get
            Return lasRevNr
        End Get
        Set(ByVal Value As Integer)
            lasRevNr = Value
        End Set
    End Property

    Public Property RevNumberTextsChanged() As Integer Implements IAssessmentPart.RevNumberTextsChanged
        Get
            Return lasRevTxts
        End Get
        Set(ByVal Value As Integer)
            lasRevTxts = Value
        End Set
    End Property

    Public Property RevNumberStructureChanged() As Integer Implements IAssessmentPart.RevNumberStructureChanged
        Get
            Return lasRevStructure
        End Get
        Set(ByVal Value As Integer)
            lasRevStructure = Value
        End Set
    End Property

    ''' <summary>
    ''' The setter stores the caller's LayoutAreaDictionary reference, so entries added through
    ''' either reference are seen by both.
    ''' </summary>
    Public Property LayoutAreaDictionary() As LayoutAreaDictionary
        Get
            ' Returns Nothing until assigned or deserialized; callers must check before reading
            ' entries.
            Return lasAreaDictionary
        End Get
        Set(ByVal value As LayoutAreaDictionary)
            'wird vom deserialize ausgefuellt!
            lasAreaDictionary = value
        End Set
    End Property
    ''' <summary>
    ''' Property to store checksum associated with this file; wird aber nicht serialisiert!
    ''' intendet to be used when XML file is changed to identify file as "original" or changed.
    ''' </summary>
    ''' <remarks>Problem: XML file might be corrupted, but not aware of this.
    ''' Therefore not creation of checksum via KeyedHashAlgorithm, but on a DigestAlgorithm,
    ''' MD5 should be used
    ''' </remarks>
    Public Property Checksum() As String Implements IAssessmentPart.Checksum
        Get
            Return lasChecksum
        End Get
        Set(ByVal Value As String)
            ' Stored as given; this class neither computes nor verifies the checksum.
            lasChecksum = Value
        End Set
    End Property

    Public Property SynEditCurrentVersion() As String Implements IAssessmentPart.SynEditCurrentVersion
        Get
            Return pSynEditCurrentVersion
        End Get
        Set(ByVal value As String)
            pSynEditCurrentVersion = value
        End Set
    End Property

    Public Property SynEditMinVersion() As String Implements IAssessmentPart.SynEditMinVersion
        Get
            Return pSynEditMinVersion
        End Get
        Set(ByVal value As String)
            pSynEditMinVersion = value
        End Set
    End Property

    Public Property MinToolVersion() As String Implements IAssessmentPart.MinToolVersion
        Get
            Return pMinToolVersion
        End Get
        Set(ByVal value As String)
            pMinToolVersion = value
        End Set
    End Property

    Public Property ToolAssemblyName() As String Implements IAssessmentPart.ToolAssemblyName
        Get
            Return pToolAssemblyName
        End Get
        Set(ByVal value As String)
            pToolAssemblyName = value
        End Set
    End Property

    Public Property TORRELIOIssueVersion() As String Implements IAssessmentPart.TORRELIOIssueVersion
        Get
            Return pTORRELIOIssueVersion
        End Get
        Set(ByVal value As String)
            pTORRELIOIssueVersion = value
        End Set
    End Property

    Public Property TORRELIOIssueDate() As String Implements IAssessmentPart.TORRELIOIssueDate
        Get
            Return pTORRELIOIssueDate
        End Get
        Set(ByVal value As String)
            pTORRELIOIssueDate = value
        End Set
    End Property

    ''' <summary>
    ''' Integer revision of the issue, kept apart from the string TORRELIOIssueVersion.
    ''' </summary>
    Public Property TORRELIOIssueRevNumber() As Integer Implements IAssessmentPart.TORRELIOIssueRevNumber
        Get
            Return pTORRELIOIssueRevNumber
        End Get
        Set(ByVal value As Integer)
            pTORRELIOIssueRevNumber = value
        End Set
    End Property

End Class
End Namespace
