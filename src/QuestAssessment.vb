' Serves as the root object of an assessment document for XmlSerializer. The XmlRoot attribute
' names the outer element, and each public read/write property becomes a child element that the
' serializer for its own type writes and reads. The class holds no logic. It groups settings,
' fixed texts, layout areas and definitions, field definitions, standard texts, user data, charts
' and advanced practices, each in one private field behind a plain property. No constructor sets
' anything, so every part stays Nothing until a caller assigns it or deserialization fills it, and
' callers must check for Nothing before use.
Imports System.Xml.Serialization
Imports Torrelio.QuestTool.Assessment.Charting
Imports Torrelio.QuestTool.Assessment.StandardTextsProcessDimension
Imports Torrelio.QuestTool.Assessment.StandardTextsCapabilityDimension
Imports Torrelio.QuestTool.Assessment.UserInput
Imports Torrelio.QuestTool.Assessment.Layout
Imports Torrelio.QuestTool.Assessment.UserFieldDefinitions
Imports Torrelio.QuestTool.Assessment.LayoutAreaDefinitions
Imports Torrelio.QuestTool.Assessment.GlobalSettings
Imports Torrelio.QuestTool.Assessment.AdvancedPractices02
Imports Torrelio.QuestTool.Assessment.FixTexts02

''' <summary>
''' The attribute fixes the name of the document's root element, so it stays the same even if the
''' class is renamed.
''' </summary>
<XmlRoot("QuestAssessment")> _
<CLSCompliant(True)> _
Public Class QuestAssessment

#Region "Assessment Attributes"

    ''' <summary>
    ''' The backing fields below are read and written only through their matching properties. The
    ''' serializer ignores private fields, so a field without a public property would not be saved.
    ''' </summary>
    Private assAssessmentSettings As GlobalAssessmentSettings  ' globale Einstellungen

    ''' <summary>
    ''' The three layout-area fields share one type and differ only by suffix. Property names, not
    ''' field names, become element names, so LayoutAreasGQ is written for the field ending in GQs.
    ''' </summary>
    Private assLayoutAreasCD As LayoutAreas
    Private assLayoutAreasPD As LayoutAreas
    Private assLayoutAreasGQs As LayoutAreas

    Private assFixTxts As FixTexts

    ''' <summary>
    ''' Both of these fields use SpecificTextFields, whose dictionary writes its entries sorted by
    ''' key, so these two parts produce the same XML order on every save.
    ''' </summary>
    Private assSpecificTxtFieldsCD As SpecificTextFieldDefinitions.SpecificTextFields
    Private assSpecificTxtFieldsPD As SpecificTextFieldDefinitions.SpecificTextFields
    Private assUserFields As UserFields

    Private assLayoutDefinitionCD As LayoutDefinition
    Private assLayoutDefinitionPD As LayoutDefinition
    Private assLayoutDefinitionGQs As LayoutDefinition

    Private assStandardTextsCD As StandardTextsCD
    Private assStandardTextsPD As StandardTextsPD

    Private assUserData As UserData

    Private assCharts As AssessmentCharts

    Private assAdvancedPractices As AdvancedPractices

#End Region

#Region "Assessment Properties"

    ''' <summary>
    ''' The getter and setter do no checks or conversion. Assigning Nothing removes the part, and
    ''' XmlSerializer then omits its element on write.
    ''' </summary>
    Public Property GlobalAssessmentSettings() As GlobalAssessmentSettings
        Get
            Return assAssessmentSettings
        End Get
        Set(ByVal Value As GlobalAssessmentSettings)
            assAssessmentSettings = Value
        End Set
    End Property

    Public Property LayoutAreasCD() As LayoutAreas
        Get
            Return assLayoutAreasCD
        End Get
        Set(ByVal Value As LayoutAreas)
            assLayoutAreasCD = Value
        End Set
    End Property

    Public Property LayoutAreasPD() As LayoutAreas
        Get
            Return assLayoutAreasPD
        End Get
        Set(ByVal Value As LayoutAreas)
            assLayoutAreasPD = Value
        End Set
    End Property

    Public Property LayoutAreasGQ() As LayoutAreas
        Get
            Return assLayoutAreasGQs
        End Get
        Set(ByVal Value As LayoutAreas)
            assLayoutAreasGQs = Value
        End Set
    End Property

    Public Property FixTexts() As FixTexts
        Get
            Return assFixTxts
        End Get
        Set(ByVal Value As FixTexts)
            assFixTxts = Value
        End Set
    End Property

    Public Property SpecificTextFieldsCD() As SpecificTextFieldDefinitions.SpecificTextFields
        Get
            Return assSpecificTxtFieldsCD
        End Get
        Set(ByVal Value As SpecificTextFieldDefinitions.SpecificTextFields)
            assSpecificTxtFieldsCD = Value
        End Set
    End Property

    Public Property SpecificTextFieldsPD() As SpecificTextFieldDefinitions.SpecificTextFields
        Get
            Return assSpecificTxtFieldsPD
        End Get
        Set(ByVal Value As SpecificTextFieldDefinitions.SpecificTextFields)
            assSpecificTxtFieldsPD = Value
        End Set
    End Property

    Public Property UserFields() As UserFields
        Get
            Return assUserFields
        End Get
        Set(ByVal Value As UserFields)
            assUserFields = Value
        End Set
    End Property

    Public Property LayoutDefinitionCD() As LayoutDefinition
        Get
            Return assLayoutDefinitionCD
        End Get
        Set(ByVal Value As LayoutDefinition)
            assLayoutDefinitionCD = Value
        End Set
    End Property

    Public Property LayoutDefinitionPD() As LayoutDefinition
        Get
            Return assLayoutDefinitionPD
        End Get
        Set(ByVal Value As LayoutDefinition)
            assLayoutDefinitionPD = Value
        End Set
    End Property

    Public Property LayoutDefinitionGQ() As LayoutDefinition
        Get
            Return assLayoutDefinitionGQs
        End Get
        Set(ByVal Value As LayoutDefinition)
            assLayoutDefinitionGQs = Value
        End Set
    End Property


    Public Property StandardTextsCD() As StandardTextsCD
        Get
            Return assStandardTextsCD
        End Get
        Set(ByVal Value As StandardTextsCD)
            assStandardTextsCD = Value
        End Set
    End Property

    Public Property StandardTextsPD() As StandardTextsPD
        Get
            Return assStandardTextsPD
        End Get
        Set(ByVal Value As StandardTextsPD)
            assStandardTextsPD = Value
        End Set
    End Property

    Public Property UserData() As UserData
        Get
            Return assUserData
        End Get
        Set(ByVal Value As UserData)
            assUserData = Value
        End Set
    End Property

    Public Property AssessmentCharts() As AssessmentCharts
        Get
            Return assCharts
        End Get
        Set(ByVal Value As AssessmentCharts)
            assCharts = Value
        End Set
    End Property

    ''' <summary>
    ''' Every property here follows this same pattern. A new part needs both a private field and a
    ''' public read/write property, or it will not reach the XML.
    ''' </summary>
    Public Property AdvancedPractices() As AdvancedPractices
        Get
            Return assAdvancedPractices
        End Get
        Set(ByVal Value As AdvancedPractices)
            assAdvancedPractices = Value
        End Set
    End Property

#End Region

End Class
