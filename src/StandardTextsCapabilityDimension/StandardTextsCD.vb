' Plain data holder for one assessment part. Each property stores and returns one private field as
' given, with no validation, conversion or derived values, so the data is only as consistent as
' the code that sets it. The revision counters, checksum, tool and version strings implement
' IAssessmentPart, so code holding only that interface can read and change them. The id, contained
' languages, process attributes and popup type list are reachable only through this class.
Option Explicit On

Namespace StandardTextsCapabilityDimension
    <CLSCompliant(True)> _
    Public Class StandardTextsCD : Implements IAssessmentPart
        ''' <summary>
        ''' No member here creates these collections. They stay Nothing until a caller assigns them,
        ''' so readers must allow for Nothing.
        ''' </summary>
        Dim SCDContainedLangs As Languages.ContainedLanguages
        ''' <summary>
        ''' Backs the StdTextsCDId property despite its name; no other member reads or writes it.
        ''' </summary>
        Dim STCDTexts As String
        Dim SCDProcessAttribs As ProcessAttributesDictionary
        ''' <summary>
        ''' Stored exactly as set. Nothing in this class computes the checksum or checks it against
        ''' the other fields.
        ''' </summary>
        Dim SCDChecksum As String
        ''' <summary>
        ''' SCDRevNumber, SCDRevTexts and SCDRevStructure are independent counters. Nothing here
        ''' increments them or keeps them in step; each changes only through its own setter and
        ''' starts at 0.
        ''' </summary>
        Dim SCDRevNumber As Integer
        Dim SCDRevTexts As Integer
        Dim SCDRevStructure As Integer
        Dim SCDPopupTypesList As QuestPopups.PopupTypesList
        ''' <summary>
        ''' Version and assembly-name values are raw strings. No parsing or version comparison is
        ''' done here, and each is Nothing until set.
        ''' </summary>
        Private pSynEditCurrentVersion As String
        Private pSynEditMinVersion As String
        Private pMinToolVersion As String
        Private pToolAssemblyName As String
        Private pTORRELIOIssueVersion As String
        Private pTORRELIOIssueDate As String
        ''' <summary>
        ''' The only Integer among the issue fields, so it reads 0 when unset, while the string
        ''' issue fields read Nothing.
        ''' </summary>
        Private pTORRELIOIssueRevNumber As Integer

        Property StdTextsCDId() As String
            Get
                Return STCDTexts
            End Get
            Set(ByVal Value As String)
                STCDTexts = Value
            End Set
        End Property

        Property RevNumber() As Integer Implements IAssessmentPart.RevNumber
            Get
                Return SCDRevNumber
            End Get
            Set(ByVal Value As Integer)
                SCDRevNumber = Value
            End Set
        End Property

        Property RevNumberTextsChanged() As Integer Implements IAssessmentPart.RevNumberTextsChanged
            Get
                Return SCDRevTexts
            End Get
            Set(ByVal Value As Integer)
                SCDRevTexts = Value
            End Set
        End Property

        Property RevNumberStructureChanged() As Integer Implements IAssessmentPart.RevNumberStructureChanged
            Get
                Return SCDRevStructure
            End Get
            Set(ByVal Value As Integer)
                SCDRevStructure = Value
            End Set
        End Property

        Property ContainedLanguages() As Languages.ContainedLanguages
            Get
                Return SCDContainedLangs
            End Get

            Set(ByVal Value As Languages.ContainedLanguages)
                SCDContainedLangs = Value
            End Set
        End Property

        Property ProcessAttributes() As ProcessAttributesDictionary
            Get
                Return SCDProcessAttribs
            End Get

            Set(ByVal Value As ProcessAttributesDictionary)
                SCDProcessAttribs = Value
            End Set
        End Property

        Property PopupTypesList() As QuestPopups.PopupTypesList
            Get
                Return SCDPopupTypesList
            End Get

            Set(ByVal Value As QuestPopups.PopupTypesList)
                SCDPopupTypesList = Value
            End Set
        End Property

        Property Checksum() As String Implements IAssessmentPart.Checksum
            Get
                Return SCDChecksum
            End Get

            Set(ByVal Value As String)
                SCDChecksum = Value
            End Set
        End Property

        Public Property SynEditCurrentVersion() As String Implements IAssessmentPart.SynEditCurrentVersion
            Get
                Return pSynEditCurrentVersion
            End Get
            Set(ByVal Value As String)
                pSynEditCurrentVersion = Value
            End Set
        End Property

        Public Property SynEditMinVersion() As String Implements IAssessmentPart.SynEditMinVersion
            Get
                Return pSynEditMinVersion
            End Get
            Set(ByVal Value As String)
                pSynEditMinVersion = Value
            End Set
        End Property

        Public Property MinToolVersion() As String Implements IAssessmentPart.MinToolVersion
            Get
                Return pMinToolVersion
            End Get
            Set(ByVal Value As String)
                pMinToolVersion = Value
            End Set
        End Property

        Public Property ToolAssemblyName() As String Implements IAssessmentPart.ToolAssemblyName
            Get
                Return pToolAssemblyName
            End Get
            Set(ByVal Value As String)
                pToolAssemblyName = Value
            End Set
        End Property

        Public Property TORRELIOIssueVersion() As String Implements IAssessmentPart.TORRELIOIssueVersion
            Get
                Return pTORRELIOIssueVersion
            End Get
            Set(ByVal Value As String)
                pTORRELIOIssueVersion = Value
            End Set
        End Property

        Public Property TORRELIOIssueDate() As String Implements IAssessmentPart.TORRELIOIssueDate
            Get
                Return pTORRELIOIssueDate
            End Get
            Set(ByVal Value As String)
                pTORRELIOIssueDate = Value
            End Set
        End Property

        Public Property TORRELIOIssueRevNumber() As Integer Implements IAssessmentPart.TORRELIOIssueRevNumber
            Get
                Return pTORRELIOIssueRevNumber
            End Get
            Set(ByVal Value As Integer)
                pTORRELIOIssueRevNumber = Value
            End Set
        End Property

    End Class
End Namespace
