' Defines the object model of one assessment. QuestAssessment is a root that only holds references
' to its parts, and the five classes after it are among those parts. Each of the five implements
' IAssessmentPart, so each carries the same block next to its own id: three revision counters, a
' checksum, editor and tool version strings and issue data. No member here computes, validates or
' links anything; callers assign values and read them back unchanged. Every class is made of
' public get/set pairs over private fields and has the implicit parameterless constructor, which
' is the shape XmlSerializer needs to write and rebuild objects.
Imports System.Xml.Serialization
Imports Torrelio.QuestTool.Assessment.Languages
Imports Torrelio.QuestTool.Assessment.Charting
Imports Torrelio.QuestTool.Assessment.UserInput.RegisteredMasters

Namespace AssessmentFilesInfo
    ''' <summary>
    ''' Has no constructor, so each part whose class is shown in this file starts as Nothing and
    ''' stays so until assigned; code that reads, for example, UserData before anything sets it must
    ''' check for Nothing. The setters store the reference they are given. For the part classes
    ''' below, which are classes, the caller and this root afterwards share one instance, so an edit
    ''' through either reference is seen by both.
    ''' </summary>
    Public Class QuestAssessment

        ''' <summary>
        ''' Setting any property of the root replaces the previous part outright; the old part is
        ''' not merged with, compared to or copied into the new one.
        ''' </summary>
        Public Property GlobalAssessmentSettings() As GlobalAssessmentSettings
            Get
                Return assAssessmentSettings
            End Get
            Set(ByVal value As GlobalAssessmentSettings)
                assAssessmentSettings = value
            End Set
        End Property
        Private assAssessmentSettings As GlobalAssessmentSettings


        ''' <summary>
        ''' LayoutAreasCD, LayoutAreasPD and LayoutAreasGQ share one type but write separate fields,
        ''' so setting one leaves the other two untouched; only the property name tells the three
        ''' apart.
        ''' </summary>
        Public Property LayoutAreasCD() As LayoutAreas
            Get
                Return assLayoutAreasCD
            End Get
            Set(ByVal value As LayoutAreas)
                assLayoutAreasCD = value
            End Set
        End Property
        Private assLayoutAreasCD As LayoutAreas

        Public Property LayoutAreasPD() As LayoutAreas
            Get
                Return assLayoutAreasPD
            End Get
            Set(ByVal value As LayoutAreas)
                assLayoutAreasPD = value
            End Set
        End Property
        Private assLayoutAreasPD As LayoutAreas

        Public Property LayoutAreasGQ() As LayoutAreas
            Get
                Return assLayoutAreasGQs
            End Get
            Set(ByVal value As LayoutAreas)
                assLayoutAreasGQs = value
            End Set
        End Property
        ''' <summary>
        ''' This field's name ends in s while its property's does not. Only public names are visible
        ''' to callers and to reflection-based serializers such as XmlSerializer, which skip private
        ''' fields, so renaming the field changes nothing outside while renaming the property does.
        ''' </summary>
        Private assLayoutAreasGQs As LayoutAreas

        ''' <summary>
        ''' FixTexts is held as a single part, with no CD/PD pair as the specific and standard texts
        ''' have.
        ''' </summary>
        Public Property FixTexts() As FixTexts
            Get
                Return assFixTxts
            End Get
            Set(ByVal value As FixTexts)
                assFixTxts = value
            End Set
        End Property
        Private assFixTxts As FixTexts

        ''' <summary>
        ''' SpecificTextFieldsCD and SpecificTextFieldsPD are two independent SpecificTextFields
        ''' objects, each with its own id, counters and checksum; nothing here copies a value or a
        ''' counter from one to the other.
        ''' </summary>
        Public Property SpecificTextFieldsCD() As SpecificTextFields
            Get
                Return assSpecificTxtFieldsCD
            End Get
            Set(ByVal value As SpecificTextFields)
                assSpecificTxtFieldsCD = value
            End Set
        End Property
        Private assSpecificTxtFieldsCD As SpecificTextFields

        Public Property SpecificTextFieldsPD() As SpecificTextFields
            Get
                Return assSpecificTxtFieldsPD
            End Get
            Set(ByVal value As SpecificTextFields)
                assSpecificTxtFieldsPD = value
            End Set
        End Property
        Private assSpecificTxtFieldsPD As SpecificTextFields

        ''' <summary>
        ''' UserFields and UserData are distinct parts with distinct classes: UserFields carries
        ''' only an id and the interface members, while UserData also holds the pass phrase,
        ''' registered keys and save stamps.
        ''' </summary>
        Public Property UserFields() As UserFields
            Get
                Return assUserFields
            End Get
            Set(ByVal value As UserFields)
                assUserFields = value
            End Set
        End Property
        Private assUserFields As UserFields

        ''' <summary>
        ''' LayoutDefinitionCD, -PD and -GQ follow the same three-way split as the LayoutAreas
        ''' properties above; this class never checks that a definition and the areas with the same
        ''' suffix belong together.
        ''' </summary>
        Public Property LayoutDefinitionCD() As LayoutDefinition
            Get
                Return assLayoutDefinitionCD
            End Get
            Set(ByVal value As LayoutDefinition)
                assLayoutDefinitionCD = value
            End Set
        End Property
        Private assLayoutDefinitionCD As LayoutDefinition


        Public Property LayoutDefinitionPD() As LayoutDefinition
            Get
                Return assLayoutDefinitionPD
            End Get
            Set(ByVal value As LayoutDefinition)
                assLayoutDefinitionPD = value
            End Set
        End Property
        Private assLayoutDefinitionPD As LayoutDefinition

        Public Property LayoutDefinitionGQ() As LayoutDefinition
            Get
                Return assLayoutDefinitionGQs
            End Get
            Set(ByVal value As LayoutDefinition)
                assLayoutDefinitionGQs = value
            End Set
        End Property
        Private assLayoutDefinitionGQs As LayoutDefinition

        ''' <summary>
        ''' The standard texts use two separate classes, StandardTextsCD and StandardTextsPD, rather
        ''' than two properties of one type. Because the types differ, the compiler rejects
        ''' assigning one to the other's property, even though their members correspond one for one
        ''' apart from the id property's name.
        ''' </summary>
        Public Property StandardTextsCD() As StandardTextsCD
            Get
                Return assStandardTextsCD
            End Get
            Set(ByVal value As StandardTextsCD)
                assStandardTextsCD = value
            End Set
        End Property
        Private assStandardTextsCD As StandardTextsCD

        Public Property StandardTextsPD() As StandardTextsPD
            Get
                Return assStandardTextsPD
            End Get
            Set(ByVal value As StandardTextsPD)
                assStandardTextsPD = value
            End Set
        End Property
        Private assStandardTextsPD As StandardTextsPD

        ''' <summary>
        ''' Replacing this part swaps the pass phrase, both key collections and all the save and
        ''' edit stamps at once, since they all live in the one UserData object.
        ''' </summary>
        Public Property UserData() As UserData
            Get
                Return assUserData
            End Get
            Set(ByVal value As UserData)
                assUserData = value
            End Set
        End Property
        Private assUserData As UserData

        ''' <summary>
        ''' The charts part comes from the imported Charting namespace; it is the only part here
        ''' that also holds its own language list and keyed chart and legend dictionaries.
        ''' </summary>
        Public Property AssessmentCharts() As AssessmentCharts
            Get
                Return assCharts
            End Get
            Set(ByVal value As AssessmentCharts)
                assCharts = value
            End Set
        End Property
        Private assCharts As AssessmentCharts

        Public Property AdvancedPractices() As AdvancedPractices
            Get
                Return assAdvancedPractices
            End Get
            Set(ByVal value As AdvancedPractices)
                assAdvancedPractices = value
            End Set
        End Property
        Private assAdvancedPractices As AdvancedPractices
    End Class


    ''' <summary>
    ''' CLSCompliant(True) makes the compiler warn if a public member uses a non-CLS-compliant type;
    ''' every public member here is a String or an Integer. Apart from the IAssessmentPart members,
    ''' the class stores only its own id and no text content.
    ''' </summary>
    <CLSCompliantAttribute(True)>
    Public Class SpecificTextFields
        Implements IAssessmentPart

        ''' <summary>
        ''' The id is not an IAssessmentPart member, so code that handles parts only through the
        ''' interface cannot read it. It is Nothing until set and is never checked for uniqueness.
        ''' </summary>
        Public Property SpecificTextFieldsId() As String
            Get
                Return STFieldsId
            End Get
            Set(value As String)
                STFieldsId = value
            End Set
        End Property
        Private STFieldsId As String

        ''' <summary>
        ''' RevNumber, RevNumberTextsChanged and RevNumberStructureChanged are three separate
        ''' counters that start at 0. Nothing in this class increments them or keeps them in step,
        ''' so any increase has to come from calling code, including any link such as raising
        ''' RevNumber whenever one of the others rises.
        ''' </summary>
        Public Property RevNumber() As Integer Implements IAssessmentPart.RevNumber
            Get
                Return STFieldsRevNumber
            End Get
            Set(ByVal value As Integer)
                STFieldsRevNumber = value
            End Set
        End Property
        Private STFieldsRevNumber As Integer

        Public Property RevNumberTextsChanged() As Integer Implements IAssessmentPart.RevNumberTextsChanged
            Get
                Return STFieldsRevTexts
            End Get
            Set(ByVal value As Integer)
                STFieldsRevTexts = value
            End Set
        End Property
        Private STFieldsRevTexts As Integer

        Public Property RevNumberStructureChanged() As Integer Implements IAssessmentPart.RevNumberStructureChanged
            Get
                Return STFieldsRevStructure
            End Get
            Set(ByVal value As Integer)
                STFieldsRevStructure = value
            End Set
        End Property
        Private STFieldsRevStructure As Integer


        ''' <summary>
        ''' The checksum is stored exactly as assigned. This class neither computes it from the
        ''' other members nor compares anything against it, so changing another member leaves it as
        ''' it was.
        ''' </summary>
        Public Property Checksum() As String Implements IAssessmentPart.Checksum
            Get
                Return STFieldsChecksum
            End Get
            Set(value As String)
                STFieldsChecksum = value
            End Set
        End Property
        Private STFieldsChecksum As String

#Region "Implementation of IAssessmentPart"
        ''' <summary>
        ''' SynEditCurrentVersion, SynEditMinVersion and MinToolVersion are plain strings, Nothing
        ''' until set and never parsed here. Any comparison, for example of a running tool against
        ''' MinToolVersion, is left to calling code, and an ordinal string comparison would put
        ''' "10.0" before "9.0".
        ''' </summary>
        Public Property SynEditCurrentVersion() As String Implements IAssessmentPart.SynEditCurrentVersion
            Get
                Return pSynEditCurrentVersion
            End Get
            Set(ByVal value As String)
                pSynEditCurrentVersion = value
            End Set
        End Property
        Private pSynEditCurrentVersion As String

        Public Property SynEditMinVersion() As String Implements IAssessmentPart.SynEditMinVersion
            Get
                Return pSynEditMinVersion
            End Get
            Set(ByVal value As String)
                pSynEditMinVersion = value
            End Set
        End Property
        Private pSynEditMinVersion As String

        Public Property MinToolVersion() As String Implements IAssessmentPart.MinToolVersion
            Get
                Return pMinToolVersion
            End Get
            Set(ByVal value As String)
                pMinToolVersion = value
            End Set
        End Property
        Private pMinToolVersion As String

        ''' <summary>
        ''' Kept as given; nothing checks that it names an existing or loaded assembly.
        ''' </summary>
        Public Property ToolAssemblyName() As String Implements IAssessmentPart.ToolAssemblyName
            Get
                Return pToolAssemblyName
            End Get
            Set(ByVal value As String)
                pToolAssemblyName = value
            End Set
        End Property
        Private pToolAssemblyName As String


        Public Property TORRELIOIssueVersion() As String Implements IAssessmentPart.TORRELIOIssueVersion
            Get
                Return pTORRELIOIssueVersion
            End Get
            Set(ByVal value As String)
                pTORRELIOIssueVersion = value
            End Set
        End Property
        ''' <summary>
        ''' TORRELIOIssueVersion, TORRELIOIssueDate and TORRELIOIssueRevNumber form separate issue
        ''' data and are not derived from the three revision counters above.
        ''' </summary>
        Private pTORRELIOIssueVersion As String

        ''' <summary>
        ''' The issue date is free text with no enforced format. TORRELIOIssueRevNumber below it is
        ''' an Integer that starts at 0.
        ''' </summary>
        Public Property TORRELIOIssueDate() As String Implements IAssessmentPart.TORRELIOIssueDate
            Get
                Return pTORRELIOIssueDate
            End Get
            Set(ByVal value As String)
                pTORRELIOIssueDate = value
            End Set
        End Property
        Private pTORRELIOIssueDate As String
        Public Property TORRELIOIssueRevNumber() As Integer Implements IAssessmentPart.TORRELIOIssueRevNumber
            Get
                Return pTORRELIOIssueRevNumber
            End Get
            Set(ByVal value As Integer)
                pTORRELIOIssueRevNumber = value
            End Set
        End Property
        Private pTORRELIOIssueRevNumber As Integer
#End Region

    End Class

    ''' <summary>
    ''' Same shape as SpecificTextFields: an id plus the IAssessmentPart members, all starting at
    ''' Nothing or 0, with no text content stored in the class itself.
    ''' </summary>
    <CLSCompliantAttribute(True)>
    Public Class StandardTextsCD
        Implements IAssessmentPart

        ''' <summary>
        ''' The backing field is named STCDTexts, but it holds only the id string passed to this
        ''' property.
        ''' </summary>
        Public Property StdTextsCDId() As String
            Get
                Return STCDTexts
            End Get
            Set(value As String)
                STCDTexts = value
            End Set
        End Property
        Private STCDTexts As String

        Public Property RevNumber() As Integer Implements IAssessmentPart.RevNumber
            Get
                Return SCDRevNumber
            End Get
            Set(ByVal value As Integer)
                SCDRevNumber = value
            End Set
        End Property
        Private SCDRevNumber As Integer

        Public Property RevNumberTextsChanged() As Integer Implements IAssessmentPart.RevNumberTextsChanged
            Get
                Return SCDRevTexts
            End Get
            Set(ByVal value As Integer)
                SCDRevTexts = value
            End Set
        End Property
        Private SCDRevTexts As Integer

        Public Property RevNumberStructureChanged() As Integer Implements IAssessmentPart.RevNumberStructureChanged
            Get
                Return SCDRevStructure
            End Get
            Set(ByVal value As Integer)
                SCDRevStructure = value
            End Set
        End Property
        Private SCDRevStructure As Integer

        Public Property Checksum() As String Implements IAssessmentPart.Checksum
            Get
                Return SCDChecksum
            End Get
            Set(value As String)
                SCDChecksum = value
            End Set
        End Property
        Private SCDChecksum As String

#Region "Implementation of IAssessmentPart"
        Public Property SynEditCurrentVersion() As String Implements IAssessmentPart.SynEditCurrentVersion
            Get
                Return pSynEditCurrentVersion
            End Get
            Set(ByVal value As String)
                pSynEditCurrentVersion = value
            End Set
        End Property
        Private pSynEditCurrentVersion As String

        Public Property SynEditMinVersion() As String Implements IAssessmentPart.SynEditMinVersion
            Get
                Return pSynEditMinVersion
            End Get
            Set(ByVal value As String)
                pSynEditMinVersion = value
            End Set
        End Property
        Private pSynEditMinVersion As String

        Public Property MinToolVersion() As String Implements IAssessmentPart.MinToolVersion
            Get
                Return pMinToolVersion
            End Get
            Set(ByVal value As String)
                pMinToolVersion = value
            End Set
        End Property
        Private pMinToolVersion As String

        Public Property ToolAssemblyName() As String Implements IAssessmentPart.ToolAssemblyName
            Get
                Return pToolAssemblyName
            End Get
            Set(ByVal value As String)
                pToolAssemblyName = value
            End Set
        End Property
        Private pToolAssemblyName As String


        Public Property TORRELIOIssueVersion() As String Implements IAssessmentPart.TORRELIOIssueVersion
            Get
                Return pTORRELIOIssueVersion
            End Get
            Set(ByVal value As String)
                pTORRELIOIssueVersion = value
            End Set
        End Property
        Private pTORRELIOIssueVersion As String

        Public Property TORRELIOIssueDate() As String Implements IAssessmentPart.TORRELIOIssueDate
            Get
                Return pTORRELIOIssueDate
            End Get
            Set(ByVal value As String)
                pTORRELIOIssueDate = value
            End Set
        End Property
        Private pTORRELIOIssueDate As String
        Public Property TORRELIOIssueRevNumber() As Integer Implements IAssessmentPart.TORRELIOIssueRevNumber
            Get
                Return pTORRELIOIssueRevNumber
            End Get
            Set(ByVal value As Integer)
                pTORRELIOIssueRevNumber = value
            End Set
        End Property
        Private pTORRELIOIssueRevNumber As Integer
#End Region

    End Class

    ''' <summary>
    ''' Counterpart to StandardTextsCD with the same members except the id property, StdTextsPDId;
    ''' being a separate type, it is bound only to QuestAssessment.StandardTextsPD.
    ''' </summary>
    <CLSCompliantAttribute(True)>
    Public Class StandardTextsPD
        Implements IAssessmentPart

        Public Property StdTextsPDId() As String
            Get
                Return STPDId
            End Get
            Set(value As String)
                STPDId = value
            End Set
        End Property
        Private STPDId As String

        Public Property RevNumber() As Integer Implements IAssessmentPart.RevNumber
            Get
                Return STPDRevNumber
            End Get
            Set(ByVal value As Integer)
                STPDRevNumber = value
            End Set
        End Property
        Private STPDRevNumber As Integer

        Public Property RevNumberTextsChanged() As Integer Implements IAssessmentPart.RevNumberTextsChanged
            Get
                Return STPDRevTexts
            End Get
            Set(ByVal value As Integer)
                STPDRevTexts = value
            End Set
        End Property
        Private STPDRevTexts As Integer

        Public Property RevNumberStructureChanged() As Integer Implements IAssessmentPart.RevNumberStructureChanged
            Get
                Return STPDRevStructure
            End Get
            Set(ByVal value As Integer)
                STPDRevStructure = value
            End Set
        End Property
        Private STPDRevStructure As Integer

        Public Property Checksum() As String Implements IAssessmentPart.Checksum
            Get
                Return STPDChecksum
            End Get
            Set(value As String)
                STPDChecksum = value
            End Set
        End Property
        Private STPDChecksum As String

#Region "Implementation of IAssessmentPart"
        Public Property SynEditCurrentVersion() As String Implements IAssessmentPart.SynEditCurrentVersion
            Get
                Return pSynEditCurrentVersion
            End Get
            Set(ByVal value As String)
                pSynEditCurrentVersion = value
            End Set
        End Property
        Private pSynEditCurrentVersion As String

        Public Property SynEditMinVersion() As String Implements IAssessmentPart.SynEditMinVersion
            Get
                Return pSynEditMinVersion
            End Get
            Set(ByVal value As String)
                pSynEditMinVersion = value
            End Set
        End Property
        Private pSynEditMinVersion As String

        Public Property MinToolVersion() As String Implements IAssessmentPart.MinToolVersion
            Get
                Return pMinToolVersion
            End Get
            Set(ByVal value As String)
                pMinToolVersion = value
            End Set
        End Property
        Private pMinToolVersion As String

        Public Property ToolAssemblyName() As String Implements IAssessmentPart.ToolAssemblyName
            Get
                Return pToolAssemblyName
            End Get
            Set(ByVal value As String)
                pToolAssemblyName = value
            End Set
        End Property
        Private pToolAssemblyName As String


        Public Property TORRELIOIssueVersion() As String Implements IAssessmentPart.TORRELIOIssueVersion
            Get
                Return pTORRELIOIssueVersion
            End Get
            Set(ByVal value As String)
                pTORRELIOIssueVersion = value
            End Set
        End Property
        Private pTORRELIOIssueVersion As String

        Public Property TORRELIOIssueDate() As String Implements IAssessmentPart.TORRELIOIssueDate
            Get
                Return pTORRELIOIssueDate
            End Get
            Set(ByVal value As String)
                pTORRELIOIssueDate = value
            End Set
        End Property
        Private pTORRELIOIssueDate As String
        Public Property TORRELIOIssueRevNumber() As Integer Implements IAssessmentPart.TORRELIOIssueRevNumber
            Get
                Return pTORRELIOIssueRevNumber
            End Get
            Set(ByVal value As Integer)
                pTORRELIOIssueRevNumber = value
            End Set
        End Property
        Private pTORRELIOIssueRevNumber As Integer
#End Region

    End Class

    ''' <summary>
    ''' The only one of the five part classes in this file without the CLSCompliant attribute.
    ''' Everything from PassPhrase down to SynEditLastEdited lies outside IAssessmentPart, so code
    ''' that works through the interface reaches only the shared revision and version members, not
    ''' the keys or stamps.
    ''' </summary>
    Public Class UserData
        Implements IAssessmentPart

        ''' <summary>
        ''' Separate from the ids of the other parts; nothing in this file relates them to one
        ''' another.
        ''' </summary>
        Public Property UserDataId() As String
            Get
                Return userDataUserDataId
            End Get
            Set(value As String)
                userDataUserDataId = value
            End Set
        End Property
        Private userDataUserDataId As String

        Public Property RevNumber() As Integer Implements IAssessmentPart.RevNumber
            Get
                Return userDataRevNumber
            End Get
            Set(ByVal value As Integer)
                userDataRevNumber = value
            End Set
        End Property
        Private userDataRevNumber As Integer

        Public Property RevNumberTextsChanged() As Integer Implements IAssessmentPart.RevNumberTextsChanged
            Get
                Return userDataRevTexts
            End Get
            Set(ByVal value As Integer)
                userDataRevTexts = value
            End Set
        End Property
        Private userDataRevTexts As Integer

        Public Property RevNumberStructureChanged() As Integer Implements IAssessmentPart.RevNumberStructureChanged
            Get
                Return userDataRevStructure
            End Get
            Set(ByVal value As Integer)
                userDataRevStructure = value
            End Set
        End Property
        Private userDataRevStructure As Integer

        Public Property Checksum() As String Implements IAssessmentPart.Checksum
            Get
                Return userDataChecksum
            End Get
            Set(value As String)
                userDataChecksum = value
            End Set
        End Property
        Private userDataChecksum As String

        ''' <summary>
        ''' Kept and returned as a plain String exactly as set; whatever form it has is decided by
        ''' the code that assigns it, since this class does not transform it.
        ''' </summary>
        Public Property PassPhrase() As String
            Get
                Return userDataPassPhrase
            End Get
            Set(value As String)
                userDataPassPhrase = value
            End Set
        End Property
        Private userDataPassPhrase As String

        ''' <summary>
        ''' RegisteredMasterKeys and RegisteredConcatenatorKeys come from the imported
        ''' RegisteredMasters namespace. Each setter replaces the whole reference rather than adding
        ''' to the existing collection.
        ''' </summary>
        Public Property RegisteredMasterKeys() As RegisteredMasterKeys
            Get
                Return _RegisteredMasterKeys
            End Get
            Set(value As RegisteredMasterKeys)
                _RegisteredMasterKeys = value
            End Set
        End Property
        Private _RegisteredMasterKeys As RegisteredMasterKeys

        Public Property RegisteredConcatenatorKeys() As RegisteredConcatenatorKeys
            Get
                Return _RegisteredConcatenatorKeys
            End Get
            Set(value As RegisteredConcatenatorKeys)
                _RegisteredConcatenatorKeys = value
            End Set
        End Property
        Private _RegisteredConcatenatorKeys As RegisteredConcatenatorKeys

        ''' <summary>
        ''' ConcatenatorDate, ConcatenatorLastEdited, ConcatenatorVersion and
        ''' ConcatenatorLastEditedVersion are free strings with no date or version format enforced,
        ''' and nothing keeps the last-edited values at or after the original ones.
        ''' </summary>
        Public Property ConcatenatorDate() As String
            Get
                Return _ConcatenatorDate
            End Get
            Set(value As String)
                _ConcatenatorDate = value
            End Set
        End Property
        Private _ConcatenatorDate As String

        Public Property ConcatenatorLastEdited() As String
            Get
                Return _ConcatenatorLastEdited
            End Get
            Set(value As String)
                _ConcatenatorLastEdited = value
            End Set
        End Property
        Private _ConcatenatorLastEdited As String

        Public Property ConcatenatorVersion() As String
            Get
                Return _ConcatenatorVersion
            End Get
            Set(value As String)
                _ConcatenatorVersion = value
            End Set
        End Property
        Private _ConcatenatorVersion As String

        Public Property ConcatenatorLastEditedVersion() As String
            Get
                Return _ConcatenatorLastEditedVersion
            End Get
            Set(value As String)
                _ConcatenatorLastEditedVersion = value
            End Set
        End Property
        Private _ConcatenatorLastEditedVersion As String

        ''' <summary>
        ''' LastSavedToolVersion and LastSavedToolDate are separate from MinToolVersion and the
        ''' SynEdit versions in the interface region. This class neither updates them by itself nor
        ''' compares them with those values.
        ''' </summary>
        Public Property LastSavedToolVersion() As String
            Get
                Return userDataLastSavedToolVersion
            End Get
            Set(value As String)
                userDataLastSavedToolVersion = value
            End Set
        End Property
        Private userDataLastSavedToolVersion As String

        Public Property LastSavedToolDate() As String
            Get
                Return _LastSavedToolDate
            End Get
            Set(value As String)
                _LastSavedToolDate = value
            End Set
        End Property
        Private _LastSavedToolDate As String

        ''' <summary>
        ''' Sits beside SynEditCurrentVersion and SynEditMinVersion below but is not an interface
        ''' member, so it can be reached only through a UserData reference.
        ''' </summary>
        Public Property SynEditLastEdited() As String
            Get
                Return _SynEditLastEdited
            End Get
            Set(value As String)
                _SynEditLastEdited = value
            End Set
        End Property
        Private _SynEditLastEdited As String

#Region "Implementation of IAssessmentPart"
        Public Property SynEditCurrentVersion() As String Implements IAssessmentPart.SynEditCurrentVersion
            Get
                Return pSynEditCurrentVersion
            End Get
            Set(ByVal value As String)
                pSynEditCurrentVersion = value
            End Set
        End Property
        Private pSynEditCurrentVersion As String

        Public Property SynEditMinVersion() As String Implements IAssessmentPart.SynEditMinVersion
            Get
                Return pSynEditMinVersion
            End Get
            Set(ByVal value As String)
                pSynEditMinVersion = value
            End Set
        End Property
        Private pSynEditMinVersion As String

        Public Property MinToolVersion() As String Implements IAssessmentPart.MinToolVersion
            Get
                Return pMinToolVersion
            End Get
            Set(ByVal value As String)
                pMinToolVersion = value
            End Set
        End Property
        Private pMinToolVersion As String

        Public Property ToolAssemblyName() As String Implements IAssessmentPart.ToolAssemblyName
            Get
                Return pToolAssemblyName
            End Get
            Set(ByVal value As String)
                pToolAssemblyName = value
            End Set
        End Property
        Private pToolAssemblyName As String


        Public Property TORRELIOIssueVersion() As String Implements IAssessmentPart.TORRELIOIssueVersion
            Get
                Return pTORRELIOIssueVersion
            End Get
            Set(ByVal value As String)
                pTORRELIOIssueVersion = value
            End Set
        End Property
        Private pTORRELIOIssueVersion As String

        Public Property TORRELIOIssueDate() As String Implements IAssessmentPart.TORRELIOIssueDate
            Get
                Return pTORRELIOIssueDate
            End Get
            Set(ByVal value As String)
                pTORRELIOIssueDate = value
            End Set
        End Property
        Private pTORRELIOIssueDate As String
        Public Property TORRELIOIssueRevNumber() As Integer Implements IAssessmentPart.TORRELIOIssueRevNumber
            Get
                Return pTORRELIOIssueRevNumber
            End Get
            Set(ByVal value As Integer)
                pTORRELIOIssueRevNumber = value
            End Set
        End Property
        Private pTORRELIOIssueRevNumber As Integer
#End Region
    End Class

    ''' <summary>
    ''' Like SpecificTextFields, it holds only an id and the IAssessmentPart members; the field
    ''' values themselves are not members of this class.
    ''' </summary>
    <CLSCompliantAttribute(True)>
    Public Class UserFields
        Implements IAssessmentPart
        Public Property UserFieldsId() As String
            Get
                Return UFId
            End Get
            Set(value As String)
                UFId = value
            End Set
        End Property
        Private UFId As String

        Public Property RevNumber() As Integer Implements IAssessmentPart.RevNumber
            Get
                Return UFRevNumber
            End Get
            Set(ByVal value As Integer)
                UFRevNumber = value
            End Set
        End Property
        Private UFRevNumber As Integer

        Public Property RevNumberTextsChanged() As Integer Implements IAssessmentPart.RevNumberTextsChanged
            Get
                Return UFRevTexts
            End Get
            Set(ByVal value As Integer)
                UFRevTexts = value
            End Set
        End Property
        Private UFRevTexts As Integer

        Public Property RevNumberStructureChanged() As Integer Implements IAssessmentPart.RevNumberStructureChanged
            Get
                Return UFRevStructure
            End Get
            Set(ByVal value As Integer)
                UFRevStructure = value
            End Set
        End Property
        Private UFRevStructure As Integer

        Public Property Checksum() As String Implements IAssessmentPart.Checksum
            Get
                Return UFChecksum
            End Get
            Set(value As String)
                UFChecksum = value
            End Set
        End Property
        Private UFChecksum As String

#Region "Implementation of IAssessmentPart"
        Public Property SynEditCurrentVersion() As String Implements IAssessmentPart.SynEditCurrentVersion
            Get
                Return pSynEditCurrentVersion
            End Get
            Set(ByVal value As String)
                pSynEditCurrentVersion = value
            End Set
        End Property
        Private pSynEditCurrentVersion As String

        Public Property SynEditMinVersion() As String Implements IAssessmentPart.SynEditMinVersion
            Get
                Return pSynEditMinVersion
            End Get
            Set(ByVal value As String)
                pSynEditMinVersion = value
            End Set
        End Property
        Private pSynEditMinVersion As String

        Public Property MinToolVersion() As String Implements IAssessmentPart.MinToolVersion
            Get
                Return pMinToolVersion
            End Get
            Set(ByVal value As String)
                pMinToolVersion = value
            End Set
        End Property
        Private pMinToolVersion As String

        Public Property ToolAssemblyName() As String Implements IAssessmentPart.ToolAssemblyName
            Get
                Return pToolAssemblyName
            End Get
            Set(ByVal value As String)
                pToolAssemblyName = value
            End Set
        End Property
        Private pToolAssemblyName As String


        Public Property TORRELIOIssueVersion() As String Implements IAssessmentPart.TORRELIOIssueVersion
            Get
                Return pTORRELIOIssueVersion
            End Get
            Set(ByVal value As String)
                pTORRELIOIssueVersion = value
            End Set
        End Property
        Private pTORRELIOIssueVersion As String

        Public Property TORRELIOIssueDate() As String Implements IAssessmentPart.TORRELIOIssueDate
            Get
                Return pTORRELIOIssueDate
            End Get
            Set(ByVal value As String)
                pTORRELIOIssueDate = value
            End Set
        End Property
        Private pTORRELIOIssueDate As String
        ''' <summary>
        ''' Last member of the repeated interface block. Every part class in this file implements
        ''' this same block over its own private fields, so a member added to IAssessmentPart must
        ''' be implemented in each of them or the build fails.
        ''' </summary>
        Public Property TORRELIOIssueRevNumber() As Integer Implements IAssessmentPart.TORRELIOIssueRevNumber
            Get
                Return pTORRELIOIssueRevNumber
            End Get
            Set(ByVal value As Integer)
                pTORRELIOIssueRevNumber = value
            End Set
        End Property
        Private pTORRELIOIssueRevNumber As Integer
#End Region
    End Class

End Namespace
