' Describes the fix-text part of the assessment data: an id, the languages it contains, the
' dictionary of FixText entries keyed by name, a popup list, and the revision, checksum and
' version fields required by IAssessmentPart. Every property is a plain wrapper over a private
' field with no checks, defaults or cross-updates, so setting one never changes another. Keeping
' the revision counters and the checksum consistent with the content is left to whatever code
' fills this object.
Imports System.collections.generic
Imports Torrelio.QuestTool.Assessment.QuestPopups
Imports System.Xml.Serialization
Imports Torrelio.QuestTool.Assessment.Languages
Imports System

Namespace FixTexts02

 <System.CLSCompliant(true)> _
Public Class FixTexts
    Implements IAssessmentPart

#Region "Properties"

    Private fixTxtId As String
    ''' <summary>
    ''' The id of the fix texts of this assessment data.
    ''' </summary>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Public Property FixTextsId As String
        Get
            Return fixTxtId
        End Get
        Set(value As String)
            fixTxtId = value
        End Set
    End Property


    ''' <summary>
    ''' The three revision counters are independent Integers that start at 0; nothing here
    ''' increments them or ties RevNumber to the two change-specific counters.
    ''' </summary>
    Private fixTxtRevNr As Integer
    Public Property RevNumber As Integer Implements IAssessmentPart.RevNumber
        Get
            Return fixTxtRevNr
        End Get
        Set(value As Integer)
            fixTxtRevNr = value
        End Set
    End Property

    Private fixTxtRevTxts As Integer
    Public Property RevNumberTextsChanged As Integer Implements IAssessmentPart.RevNumberTextsChanged
        Get
            Return fixTxtRevTxts
        End Get
        Set(value As Integer)
            fixTxtRevTxts = value
        End Set
    End Property

    Private fixTxtRevStructure As Integer
    Public Property RevNumberStructureChanged As Integer Implements IAssessmentPart.RevNumberStructureChanged
        Get
            Return fixTxtRevStructure
        End Get
        Set(value As Integer)
            fixTxtRevStructure = value
        End Set
    End Property

    ''' <summary>
    ''' Set independently of FixTextsList; nothing here checks that these languages match the
    ''' languages present in the FixText values.
    ''' </summary>
    Private fixTxtContainedLangs As ContainedLanguages
    Public Property ContainedLanguages As ContainedLanguages
        Get
            Return fixTxtContainedLangs
        End Get
        Set(value As ContainedLanguages)
            fixTxtContainedLangs = value
        End Set

    End Property

    ''' <summary>
    ''' Holds FixText values keyed by string. Its own WriteXml writes the entries sorted by key, so
    ''' the XML order does not follow insertion order. The field stays Nothing until it is assigned.
    ''' </summary>
    Private fixTxtFixtxts As FixTextsDictionary

    Public Property FixTextsList As FixTextsDictionary
        Get
            Return fixTxtFixtxts
        End Get
        Set(value As FixTextsDictionary)
            fixTxtFixtxts = value
        End Set
    End Property

    Private fixTxtPopups As PopupsList
    Public Property PopupsList As PopupsList
        Get
            Return fixTxtPopups
        End Get
        Set(value As PopupsList)
            fixTxtPopups = value
        End Set
    End Property

    ''' <summary>
    ''' Stored as given; nothing here computes it or verifies it against the content.
    ''' </summary>
    Private fixTxtChecksum As String
    Public Property Checksum As String Implements IAssessmentPart.Checksum
        Get
            Return fixTxtChecksum
        End Get
        Set(value As String)
            fixTxtChecksum = value
        End Set
    End Property

    ''' <summary>
    ''' The version fields are kept as strings, so this class does no numeric comparison or format
    ''' check on them.
    ''' </summary>
    Private pSynEditCurrentVersion As String
    Public Property SynEditCurrentVersion As String Implements IAssessmentPart.SynEditCurrentVersion
        Get
            Return pSynEditCurrentVersion
        End Get
        Set(value As String)
            pSynEditCurrentVersion = value
        End Set
    End Property

    Private pSynEditMinVersion As String
    Public Property SynEditMinVersion As String Implements IAssessmentPart.SynEditMinVersion
        Get
            Return pSynEditMinVersion
        End Get
        Set(value As String)
            pSynEditMinVersion = value
        End Set
    End Property

    Private pMinToolVersion As String
    Public Property MinToolVersion As String Implements IAssessmentPart.MinToolVersion
        Get
            Return pMinToolVersion
        End Get
        Set(value As String)
            pMinToolVersion = value
        End Set
    End Property

    Private pToolAssemblyName As String
    Public Property ToolAssemblyName As String Implements IAssessmentPart.ToolAssemblyName
        Get
            Return pToolAssemblyName
        End Get
        Set(value As String)
            pToolAssemblyName = value
        End Set
    End Property

    Private pTORRELIOIssueVersion As String
    Public Property TORRELIOIssueVersion As String Implements IAssessmentPart.TORRELIOIssueVersion
        Get
            Return pTORRELIOIssueVersion
        End Get
        Set(value As String)
            pTORRELIOIssueVersion = value
        End Set
    End Property

    ''' <summary>
    ''' The issue date is held as a string and is never parsed here; the issue revision number below
    ''' is an Integer that defaults to 0.
    ''' </summary>
    Private pTORRELIOIssueDate As String
    Public Property TORRELIOIssueDate As String Implements IAssessmentPart.TORRELIOIssueDate
        Get
            Return pTORRELIOIssueDate
        End Get
        Set(value As String)
            pTORRELIOIssueDate = value
        End Set
    End Property

    Private pTORRELIOIssueRevNumber As Integer
    Public Property TORRELIOIssueRevNumber As Integer Implements IAssessmentPart.TORRELIOIssueRevNumber
        Get
            Return pTORRELIOIssueRevNumber
        End Get
        Set(value As Integer)
            pTORRELIOIssueRevNumber = value
        End Set
    End Property

#End Region
End Class
End Namespace
