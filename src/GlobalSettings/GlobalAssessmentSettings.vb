' Gathers the assessment-wide settings: the available languages and a fallback starting language,
' switches for the prepare and analyze tabs, and the marker values for not-applicable,
' not-appraisable and not-clear fields. It also holds the sliders and rating scales, two CL
' thresholds, the process-type list, and the revision, checksum and version fields required by
' IAssessmentPart. Every member is a plain property over a private field with no validation and no
' derived values, so each setting is read and written on its own.
Imports Torrelio.QuestTool.Assessment.Languages
Imports Torrelio.QuestTool.Assessment.QuestPopups
Imports System.xml
Imports System.Xml.Serialization

Namespace GlobalSettings


''' <summary>
''' Contains the global settings of the assessment structure.
''' </summary>
''' <remarks></remarks>
<System.CLSCompliant(True)> _
Public Class GlobalAssessmentSettings
  Implements IAssessmentPart

#Region "Properties"


    ''' <summary>
    ''' Identifies this settings block; nothing here enforces that it is set or unique.
    ''' </summary>
    Private settingsGlobalSettingsId As String
    ''' <summary>
    ''' Gets or sets the global settings id.
    ''' </summary>
    ''' <value>String</value>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Public Property GlobalSettingsId As String
        Get
            Return settingsGlobalSettingsId
        End Get
        Set(value As String)
            settingsGlobalSettingsId = value
        End Set
    End Property


  ''' <summary>
  ''' The three revision counters are separate Integers that start at 0; this class never increments
  ''' them or keeps RevNumber in step with the other two.
  ''' </summary>
  Private settingsRevNr As Integer
  Public Property RevNumber As Integer Implements IAssessmentPart.RevNumber
    Get
      Return settingsRevNr
    End Get
    Set(value As Integer)
      settingsRevNr = value
    End Set
  End Property

  Private settingsRevTxts As Integer
  Public Property RevNumberTextsChanged As Integer Implements IAssessmentPart.RevNumberTextsChanged
    Get
      Return settingsRevTxts
    End Get
    Set(value As Integer)
      settingsRevTxts = value
    End Set
  End Property

  Private settingsRevStructure As Integer
  Public Property RevNumberStructureChanged As Integer Implements IAssessmentPart.RevNumberStructureChanged
    Get
      Return settingsRevStructure
    End Get
    Set(value As Integer)
      settingsRevStructure = value
    End Set
  End Property

  ''' <summary>
  ''' Only stored; this class neither checks it against ContainedLanguages nor uses it to pick a
  ''' language.
  ''' </summary>
  Private pStartingLanguage As String
    ''' <summary>
    ''' Meant to be a backup measure when the loading does not find a suitable starting language
    ''' </summary>
    ''' <value>string</value>
    ''' <returns>string</returns>
    ''' <remarks></remarks>
    Public Property StartingLanguage As String
        Get
            Return pStartingLanguage
        End Get
        Set(value As String)
            pStartingLanguage = value
        End Set
    End Property

    Private settingsLanguages As ContainedLanguages
    ''' <summary>
    ''' Gets or sets the ContainedLanguges-object of this GlobalAssessmentSettings-object.
    ''' </summary>
    ''' <returns>ContainedLanguages</returns>
    ''' <remarks></remarks>
    Public Property ContainedLanguages As ContainedLanguages
        Get
            Return settingsLanguages
        End Get
        Set(value As ContainedLanguages)
            settingsLanguages = value
        End Set
    End Property


  ''' <summary>
  ''' The two tab switches are strings rather than Booleans, so whatever text the settings data
  ''' holds is kept as is; turning it into on or off is up to the code that reads the property.
  ''' </summary>
  Private settingsDisplayPrepare As String
  REM preferences
  Public Property DisplayPrepareTab As String
    Get
      Return settingsDisplayPrepare
    End Get
    Set(value As String)
      settingsDisplayPrepare = value
    End Set
  End Property

  ''' <summary>
  ''' The field name mentions charting, but the public property is DisplayAnalyzeTab, and
  ''' XmlSerializer uses the property name, not the field name, as the element name.
  ''' </summary>
  Private settingsDisplayCharting As String
  Public Property DisplayAnalyzeTab As String
    Get
      Return settingsDisplayCharting
    End Get
    Set(value As String)
      settingsDisplayCharting = value
    End Set
  End Property

  ''' <summary>
  ''' Kept exactly as given; no leading dot or format is added or checked here.
  ''' </summary>
  Private settingsFileExtension As String
  Public Property FileExtensionOfAssessmentFile As String
    Get
      Return settingsFileExtension
    End Get
    Set(value As String)
      settingsFileExtension = value
    End Set
  End Property

    ''' <summary>
    ''' The three marker values for not applicable, not appraisable and not clear are plain strings,
    ''' so any code that compares field contents against them depends on the exact text stored here.
    ''' </summary>
    Private settingsNotApplField As String
    ''' <summary>
    ''' Gets or sets the value that identifies the fields marked as NA.
    ''' </summary>
    ''' <value>String</value>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Public Property NotApplicableField As String
        Get
            Return settingsNotApplField
        End Get
        Set(value As String)
            settingsNotApplField = value
        End Set
    End Property

  Private settingsNotAppraisableField As String
  Public Property NotAppraisableField As String
    Get
      Return settingsNotAppraisableField
    End Get
    Set(value As String)
      settingsNotAppraisableField = value
    End Set
  End Property


  Private settingsNotClearField As String
  ''' <summary>
  ''' value of notclearfield
  ''' </summary>
  ''' <remarks></remarks>
  Public Property NotClearField As String

    Get
      Return settingsNotClearField
    End Get
    Set(value As String)
      settingsNotClearField = value
    End Set
  End Property


  ''' <summary>
  ''' Sliders and rating scales are stored whole, with no check that they agree with each other or
  ''' with the thresholds below.
  ''' </summary>
  Private settingsSliders As Sliders
    ''' <summary>
    ''' Gets or sets the sliders of this GlobalAssessmentSettings-object.
    ''' </summary>
    ''' <value>Sliders</value>
    ''' <returns>Sliders</returns>
    ''' <remarks></remarks>
  Public Property Sliders As Sliders
    Get
      Return settingsSliders
    End Get
    Set(value As Sliders)
      settingsSliders = value
    End Set
  End Property

  ''' <summary>
  ''' Replaced only as a whole through the setter; this class never compares or merges rating
  ''' scales.
  ''' </summary>
  Private settingsRatingScales As RatingScales
    ''' <summary>
    ''' Gets or sets the RatingScales of this GlobalAssessmentSettings-object.
    ''' </summary>
    ''' <value>RatingScales</value>
    ''' <returns>RatingScales</returns>
    ''' <remarks></remarks>
  Public Property RatingScales As RatingScales
    Get
      Return settingsRatingScales
    End Get
    Set(value As RatingScales)
      settingsRatingScales = value
    End Set
  End Property


  ''' <summary>
  ''' Both CL thresholds are stored as strings, so this class applies no numeric or range check and
  ''' does not compare the lower threshold with the minimum reached threshold.
  ''' </summary>
  Private settingsLowerCL As String
    ''' <summary>
    ''' Gets or sets the LowerCLsThreshold of this GlobalAssessmentSettings-object.
    ''' </summary>
    ''' <value>String</value>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
  Public Property LowerCLsThreshold As String
    Get
      Return settingsLowerCL
    End Get
    Set(value As String)
      settingsLowerCL = value
    End Set
  End Property

  Private settingsreachedCL As String
  Public Property ReachedCLMinimumThreshold As String
    Get
      Return settingsreachedCL
    End Get
    Set(value As String)
      settingsreachedCL = value
    End Set
  End Property

  ''' <summary>
  ''' Stored only; this class neither computes the checksum nor verifies it against its content.
  ''' </summary>
  Private settingsChecksum As String
  Public Property Checksum As String Implements IAssessmentPart.Checksum
    Get
      Return settingsChecksum
    End Get
    Set(value As String)
      settingsChecksum = value
    End Set
    End Property


    ''' <summary>
    ''' Not linked to OwnModelEnabled: it is neither cleared nor checked when that flag marks the
    ''' data as standard data.
    ''' </summary>
    Private pProcessTypeList As ProcessTypeList
    ''' <summary>
    ''' Gets or sets the processtypes used in the assessmentdata Only used in own model.
    ''' </summary>
    ''' <value>ProcessTypeList</value>
    ''' <returns>ProcessTypeList</returns>
    ''' <remarks></remarks>
    Public Property ProcessTypeList As ProcessTypeList
        Get
            Return pProcessTypeList
        End Get
        Set(value As ProcessTypeList)
            pProcessTypeList = value
        End Set
    End Property

    ''' <summary>
    ''' A string rather than a Boolean, so the text from the settings data is kept verbatim and no
    ''' true/false parsing happens here.
    ''' </summary>
    Private pOwnModelEnabled As String
    ''' <summary>
    ''' Gets or sets whether the assessmentdata is a own model assessmentdata or a TORRELIO standard assessmentdata.
    ''' </summary>
    ''' <value>String</value>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Public Property OwnModelEnabled As String
        Get
            Return pOwnModelEnabled
        End Get
        Set(value As String)
            pOwnModelEnabled = value
        End Set
    End Property

    ''' <summary>
    ''' A plain Integer that defaults to 0; no range is enforced.
    ''' </summary>
    Private pReservedProcessAttributes As Integer
    Public Property ReservedProcessAttributes() As Integer
        Get
            Return pReservedProcessAttributes
        End Get
        Set(value As Integer)
            pReservedProcessAttributes = value
        End Set
    End Property

    Private pOptionalTextField As String
    Public Property OptionalTextField() As String
        Get
            Return pOptionalTextField
        End Get
        Set(value As String)
            pOptionalTextField = value
        End Set
    End Property

    ''' <summary>
    ''' The version fields are strings, so nothing here parses them or checks that the current
    ''' version is at least the minimum.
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
    ''' The issue date is a string that is never parsed here, so any date format passes through
    ''' unchanged.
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
