Imports System.Xml
Imports System.Xml.XPath
Imports System.Xml.Serialization
Imports Torrelio.QuestTool.Assessment.GlobalSettings
Imports Torrelio.QuestTool.Assessment.Languages


Namespace Layout
''' <summary>
'''definiert den Layout eines Assessments: Assessment besteht aus LayoutArea
''' - je nach Auswahl in Mode wird ein bestimmtes Set von LayoutArea ausgewaehlt
''' </summary>
<CLSCompliant(True)>
Public Class LayoutDefinition
    Implements IAssessmentPart

    ''' <summary>
    ''' All members except LayoutDefinitionId and AreaLayoutList implement IAssessmentPart in the
    ''' same shape as LayoutAreas, so a change to that interface touches both classes.
    ''' </summary>
    Private layoutDefId As String

    Private layoutDefList As AreaLayoutDictionary

    Private layoutDefChecksum As String

    ''' <summary>
    ''' The three revision numbers are independent and stored as set; nothing here increments them
    ''' or keeps them consistent.
    ''' </summary>
    Private layoutDefRevNumber As Integer

    Private layoutDefRevTexts As Integer

    Private layoutDefRevStructure As Integer

    ''' <summary>
    ''' Version fields are plain strings; nothing here parses or compares them, so no ordering is
    ''' implied.
    ''' </summary>
    Private pSynEditCurrentVersion As String

    Private pSynEditMinVersion As String

    Private pMinToolVersion As String

    Private pToolAssemblyName As String

    Private pTORRELIOIssueVersion As String

    ''' <summary>
    ''' Held as a string; no date parsing or validation happens here.
    ''' </summary>
    Private pTORRELIOIssueDate As String

    Private pTORRELIOIssueRevNumber As Integer


    ''' <summary>
    ''' Stays Nothing until assigned; no default id is generated.
    ''' </summary>
    Public Property LayoutDefinitionId() As String
        Get
            Return layoutDefId
        End Get
        Set(ByVal value As String)
            layoutDefId = value
        End Set
    End Property

    Public Property RevNumber() As Integer Implements IAssessmentPart.RevNumber
        Get
            Return layoutDefRevNumber
        End Get
        Set(ByVal value As Integer)
            layoutDefRevNumber = value
        End Set
    End Property

    Public Property RevNumberTextsChanged() As Integer Implements IAssessmentPart.RevNumberTextsChanged
        Get
            Return layoutDefRevTexts
        End Get
        Set(ByVal value As Integer)
            layoutDefRevTexts = value
        End Set
    End Property

    Public Property RevNumberStructureChanged() As Integer Implements IAssessmentPart.RevNumberStructureChanged
        Get
            Return layoutDefRevStructure
        End Get
        Set(ByVal value As Integer)
            layoutDefRevStructure = value
        End Set
    End Property

    ''' <summary>
    ''' The setter keeps the passed dictionary itself, so later changes made through the caller's
    ''' reference also show up here.
    ''' </summary>
    Public Property AreaLayoutList() As AreaLayoutDictionary
        Get
            Return layoutDefList
        End Get
        Set(ByVal value As AreaLayoutDictionary)
            'wird vom deserialize ausgefuellt!
            layoutDefList = value
        End Set
    End Property
    ''' <summary>
    ''' Property to store checksum associated with this file;
    ''' intendet to be used when XML file is changed to identify file as "original" or changed.
    ''' </summary>
    ''' <remarks>Problem: XML file might be corrupted, but not aware of this.
    ''' Therefore not creation of checksum via KeyedHashAlgorithm, but on a DigestAlgorithm,
    ''' MD5 should be used
    ''' </remarks>
    Public Property Checksum() As String Implements IAssessmentPart.Checksum
        Get
            Return layoutDefChecksum
        End Get
        Set(ByVal Value As String)
            ' Stored as given; nothing in this class computes or checks the checksum.
            layoutDefChecksum = Value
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
    ''' Integer issue revision, separate from the string TORRELIOIssueVersion; neither is derived
    ''' from the other.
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
