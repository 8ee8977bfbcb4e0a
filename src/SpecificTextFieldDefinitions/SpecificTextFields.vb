' Holds a set of specific text field definitions together with the identification and version data
' that IAssessmentPart requires. The definitions live in a SpecificTextFieldsDictionary, which
' writes its entries sorted by key and reads them back into a Hashtable. The remaining properties
' are plain stored values with no logic or validation. QuestAssessment keeps two instances of this
' class, one for each suffix.
Namespace SpecificTextFieldDefinitions
<CLSCompliant(True)> _
Public Class SpecificTextFields
    Implements IAssessmentPart

    '   Attributes
    Private STFieldsTextFields As SpecificTextFieldsDictionary
    ''' <summary>
    ''' The id, checksum and version strings stay Nothing, and the Int32 revision fields stay 0,
    ''' until they are set or read from XML.
    ''' </summary>
    Private STFieldsId As String
    Private STFieldsChecksum As String

    Private STFieldsRevNumber As Int32  ' 22.08.2007
    Private STFieldsRevTexts As Int32    ' 22.08.2007
    Private STFieldsRevStructure As Int32    ' 22.08.2007

#Region "Properties"

    '   Properties
    Public Property SpecificTextFieldsId() As String
        Get
            Return STFieldsId
        End Get
        Set(ByVal value As String)
            STFieldsId = value
        End Set
    End Property

    ''' <summary>
    ''' Revision counters are only stored here, and nothing in this class increments or compares
    ''' them.
    ''' </summary>
    Public Property RevNumber() As Int32 Implements IAssessmentPart.RevNumber    ' 22.08.2007
        Get
            Return STFieldsRevNumber
        End Get
        Set(ByVal value As Int32)
            STFieldsRevNumber = value
        End Set
    End Property

    Public Property RevNumberTextsChanged() As Int32 Implements IAssessmentPart.RevNumberTextsChanged    ' 22.08.2007
        Get
            Return STFieldsRevTexts
        End Get
        Set(ByVal value As Int32)
            STFieldsRevTexts = value
        End Set
    End Property

    Public Property RevNumberStructureChanged() As Int32 Implements IAssessmentPart.RevNumberStructureChanged    ' 22.08.2007
        Get
            Return STFieldsRevStructure
        End Get
        Set(ByVal value As Int32)
            STFieldsRevStructure = value
        End Set
    End Property

    ''' <summary>
    ''' On read the dictionary accepts only SpecificTextFieldListEntry elements. A duplicate key in
    ''' the XML makes Hashtable.Add throw ArgumentException, and an empty element leaves the
    ''' dictionary with no entries.
    ''' </summary>
    Public Property SpecificTextFieldsList() As SpecificTextFieldsDictionary ' im PD andere Liste
        Get
            Return STFieldsTextFields
        End Get
        Set(ByVal Value As SpecificTextFieldsDictionary)
            STFieldsTextFields = Value
        End Set
    End Property

    ''' <summary>
    ''' The checksum is stored as given, and no code here computes it or checks it against the
    ''' contents.
    ''' </summary>
    Public Property Checksum() As String Implements IAssessmentPart.Checksum    ' 14.08.2007
        Get
            Return STFieldsChecksum
        End Get
        Set(ByVal value As String)
            STFieldsChecksum = value
        End Set
    End Property
#End Region

#Region "TORRELIO Properties"
    ''' <summary>
    ''' Version values are kept as free-form strings, so this class applies no ordering or
    ''' comparison to them.
    ''' </summary>
    Private pSynEditCurrentVersion As String
    Public Property SynEditCurrentVersion() As String Implements IAssessmentPart.SynEditCurrentVersion   ' 10.01.2011
        Get
            Return pSynEditCurrentVersion
        End Get
        Set(ByVal value As String)
            pSynEditCurrentVersion = value
        End Set
    End Property

    Private pSynEditMinVersion As String
    Public Property SynEditMinVersion() As String Implements IAssessmentPart.SynEditMinVersion   ' 10.01.2011
        Get
            Return pSynEditMinVersion
        End Get
        Set(ByVal value As String)
            pSynEditMinVersion = value
        End Set
    End Property

    Private pMinToolVersion As String
    Public Property MinToolVersion() As String Implements IAssessmentPart.MinToolVersion   ' 10.01.2011
        Get
            Return pMinToolVersion
        End Get
        Set(ByVal value As String)
            pMinToolVersion = value
        End Set
    End Property

    Private pToolAssemblyName As String
    Public Property ToolAssemblyName() As String Implements IAssessmentPart.ToolAssemblyName   ' 10.01.2011
        Get
            Return pToolAssemblyName
        End Get
        Set(ByVal value As String)
            pToolAssemblyName = value
        End Set
    End Property

    Private pTORRELIOIssueVersion As String
    Public Property TORRELIOIssueVersion() As String Implements IAssessmentPart.TORRELIOIssueVersion   ' 26.06.2013
        Get
            Return pTORRELIOIssueVersion
        End Get
        Set(ByVal value As String)
            pTORRELIOIssueVersion = value
        End Set
    End Property

    ''' <summary>
    ''' The issue date is a string, not a DateTime, so it is written and read back exactly as
    ''' stored.
    ''' </summary>
    Private pTORRELIOIssueDate As String
    Public Property TORRELIOIssueDate() As String Implements IAssessmentPart.TORRELIOIssueDate   ' 26.06.2013
        Get
            Return pTORRELIOIssueDate
        End Get
        Set(ByVal value As String)
            pTORRELIOIssueDate = value
        End Set
    End Property

    ''' <summary>
    ''' Unlike the other issue values this one is Int32, so a non-numeric value in the XML makes
    ''' deserialization fail.
    ''' </summary>
    Private pTORRELIOIssueRevNumber As Int32
    Public Property TORRELIOIssueRevNumber() As Int32 Implements IAssessmentPart.TORRELIOIssueRevNumber   ' 26.06.2013
        Get
            Return pTORRELIOIssueRevNumber
        End Get
        Set(ByVal value As Int32)
            pTORRELIOIssueRevNumber = value
        End Set
    End Property
#End Region

End Class 'End of class SpecificTextFields
End Namespace
