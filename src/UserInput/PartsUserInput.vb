Option Strict On

Imports System
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Collections

Imports Torrelio.QuestTool.Assessment.DocumentList
Imports Torrelio.QuestTool.Assessment.UserInput.RegisteredMasters

Namespace UserInput

	''' <summary>
	''' UserData class for userData.xml file
	''' </summary>
	<CLSCompliant(True)> Public Class UserData
		Implements IAssessmentPart

		''' <summary>
		''' Holds the assessor's input together with bookkeeping about which tools last wrote the
		''' file. Dates, flags and the maximum capability level are all plain strings, and this
		''' class checks none of their formats.
		''' </summary>
		Private userDataUserDataId As String
		Private userDataProcessesList As UserDataProcessesDictionary
		Private userDataGQList As UserDataListGQ
		Private userDataChecksum As String
		Private userDataPassPhrase As String
		''' <summary>
		''' These counters are kept separately from those of the standard's texts and the user
		''' fields parts. Nothing here increments them.
		''' </summary>
		Private userDataRevNumber As Integer
		Private userDataRevTexts As Integer
		Private userDataRevStructure As Integer
		Private UserDataAssessmentNote As String
		Private UserDataMaxCapabilityLevel As String
		Private UserDataAssessmentName As String
		Private UserDataRatingScaleType As String
		Private UserDataCreator As String
		Private UserDataLastChangedUser As String
		Private UserDataLastChangedDate As String
		''' <summary>
		''' Stored as a string, not a Boolean. This class does not interpret it, so the accepted
		''' values are set by the code that reads it.
		''' </summary>
		Private UserDataAssessmentReadOnly As String
		Private UserDataSpellingLanguage As String
		Private pSynEditCurrentVersion As String
		Private pSynEditMinVersion As String
		Private pMinToolVersion As String
		Private pToolAssemblyName As String
		Private pTORRELIOIssueVersion As String
		Private pTORRELIOIssueDate As String
		Private pTORRELIOIssueRevNumber As Integer
		''' <summary>
		''' These record which tool last wrote the file. MinToolVersion, by contrast, states which
		''' tool may read it.
		''' </summary>
		Private userDataLastSavedToolVersion As String
		Private _LastSavedToolDate As String
		''' <summary>
		''' There are two pairs: when and with which version the concatenation was done, and when
		''' and with which version it was last edited.
		''' </summary>
		Private _ConcatenatorDate As String
		Private _ConcatenatorLastEdited As String
		Private _ConcatenatorVersion As String
		Private _ConcatenatorLastEditedVersion As String
		Private _SynEditLastEdited As String
		Private pDocumentList As DocumentList.DocumentList
		''' <summary>
		''' Master keys and concatenator keys are kept in separate lists that share the same entry
		''' type.
		''' </summary>
		Private _RegisteredMasterKeys As RegisteredMasterKeys
		Private _RegisteredConcatenatorKeys As RegisteredConcatenatorKeys
		Private pOptionalTextField As String

		''' <summary>
		''' unique id of userdata document
		''' </summary>
		''' <value>string = UserData</value>
		''' <returns>string</returns>
		Public Property UserDataId() As String
			Get
				UserDataId = userDataUserDataId
			End Get
			Set(ByVal Value As String)
				userDataUserDataId = Value
			End Set
		End Property

		''' <summary>
		''' Revision Number, used in synediting
		''' </summary>
		''' <value>integer</value>
		''' <returns>integer</returns>
		Public Property RevNumber() As Integer Implements IAssessmentPart.RevNumber
			Get
				RevNumber = userDataRevNumber
			End Get
			Set(ByVal Value As Integer)
				userDataRevNumber = Value
			End Set
		End Property
		''' <summary>
		''' Revision Number of changes of texts, used in synediting
		''' </summary>
		''' <value>integer</value>
		''' <returns>integer</returns>
		Public Property RevNumberTextsChanged() As Integer Implements IAssessmentPart.RevNumberTextsChanged
			Get
				RevNumberTextsChanged = userDataRevTexts
			End Get
			Set(ByVal Value As Integer)
				userDataRevTexts = Value
			End Set
		End Property
		''' <summary>
		''' Revision Number of changes of structure, used in synediting
		''' </summary>
		''' <value>integer</value>
		''' <returns>integer</returns>
		Public Property RevNumberStructureChanged() As Integer Implements IAssessmentPart.RevNumberStructureChanged
			Get
				RevNumberStructureChanged = userDataRevStructure
			End Get
			Set(ByVal Value As Integer)
				userDataRevStructure = Value
			End Set
		End Property

		''' <summary>
		''' the customer's notes about the specific assessment
		''' </summary>
		Public Property AssessmentNote() As String
			Get
				AssessmentNote = UserDataAssessmentNote
			End Get
			Set(ByVal Value As String)
				UserDataAssessmentNote = Value
			End Set
		End Property

		''' <summary>
		''' Inputs User had done on processdimension
		''' </summary>
		''' <value>UserDataProcessesDictionary</value>
		''' <returns>UserDataProcessesDictionary</returns>
		Public Property UserDataListProcesses() As UserDataProcessesDictionary
			Get
				UserDataListProcesses = userDataProcessesList
			End Get
			Set(ByVal Value As UserDataProcessesDictionary)
				userDataProcessesList = Value
			End Set
		End Property

		''' <summary>
		''' Inputs User had done on GQ
		''' </summary>
		''' <value>UserdataListGQ</value>
		''' <returns>UserdataListGQ</returns>
		Public Property UserDataListGQ() As UserDataListGQ
			Get
				UserDataListGQ = userDataGQList
			End Get
			Set(ByVal Value As UserDataListGQ)
				userDataGQList = Value
			End Set
		End Property

		''' <summary>
		''' the list of attached documents and their checksums
		''' </summary>
		Public Property DocumentList() As DocumentList.DocumentList
			Get
				DocumentList = pDocumentList
			End Get
			Set(ByVal Value As DocumentList.DocumentList)
				pDocumentList = Value
			End Set
		End Property

		''' <summary>
		''' checksum to find out if userdata have no bugs and can be read from file
		''' </summary>
		''' <value>string</value>
		''' <returns>string</returns>
		Public Property Checksum() As String Implements IAssessmentPart.Checksum
			Get
				Return userDataChecksum
			End Get
			Set(ByVal Value As String)
				userDataChecksum = Value
			End Set
		End Property

		''' <summary>
		''' passphrase to find out if user is allowed to change or read
		''' </summary>
		''' <value>string</value>
		''' <returns>string</returns>
		Public Property PassPhrase() As String
			Get
				Return userDataPassPhrase
			End Get
			Set(ByVal Value As String)
				userDataPassPhrase = Value
			End Set
		End Property

		''' <summary>
		''' the encoded keys of the registered Masters
		''' </summary>
		Public Property RegisteredMasterKeys() As RegisteredMasterKeys
			Get
				RegisteredMasterKeys = _RegisteredMasterKeys
			End Get
			Set(ByVal Value As RegisteredMasterKeys)
				_RegisteredMasterKeys = Value
			End Set
		End Property

		''' <summary>
		''' registered keys of registered Concatenators
		''' </summary>
		Public Property RegisteredConcatenatorKeys() As RegisteredConcatenatorKeys
			Get
				RegisteredConcatenatorKeys = _RegisteredConcatenatorKeys
			End Get
			Set(ByVal Value As RegisteredConcatenatorKeys)
				_RegisteredConcatenatorKeys = Value
			End Set
		End Property

		''' <summary>
		''' the date the concatenation was done
		''' </summary>
		Public Property ConcatenatorDate() As String
			Get
				ConcatenatorDate = _ConcatenatorDate
			End Get
			Set(ByVal Value As String)
				_ConcatenatorDate = Value
			End Set
		End Property

		''' <summary>
		''' the date the assessment was last edited by the Concatenator
		''' </summary>
		Public Property ConcatenatorLastEdited() As String
			Get
				ConcatenatorLastEdited = _ConcatenatorLastEdited
			End Get
			Set(ByVal Value As String)
				_ConcatenatorLastEdited = Value
			End Set
		End Property

		''' <summary>
		''' keep the information, because ConcatenatorVersion and ConcatenatorLastEditedVersion
		''' may become incompatible with the delivery state of the assessment
		''' </summary>
		Public Property ConcatenatorVersion() As String
			Get
				ConcatenatorVersion = _ConcatenatorVersion
			End Get
			Set(ByVal Value As String)
				_ConcatenatorVersion = Value
			End Set
		End Property

		''' <summary>
		''' keep the information, because ConcatenatorVersion and ConcatenatorLastEditedVersion
		''' may become incompatible with the delivery state of the assessment
		''' </summary>
		Public Property ConcatenatorLastEditedVersion() As String
			Get
				ConcatenatorLastEditedVersion = _ConcatenatorLastEditedVersion
			End Get
			Set(ByVal Value As String)
				_ConcatenatorLastEditedVersion = Value
			End Set
		End Property


		''' <summary>
		''' Maximum capability Level which applies to the assessment, this is set by concatenator
		''' </summary>
		''' <returns>string</returns>
		''' <remarks>To be set by concatenator</remarks>
		Public Property MaxCapabilityLevel() As String
			Get
				MaxCapabilityLevel = UserDataMaxCapabilityLevel
			End Get
			Set(ByVal Value As String)
				UserDataMaxCapabilityLevel = Value
			End Set
		End Property

		''' <summary>
		''' AssessmentName
		''' </summary>
		''' <returns>string</returns>
		''' <remarks>To be set by concatenator</remarks>
		Public Property AssessmentName() As String
			Get
				AssessmentName = UserDataAssessmentName
			End Get
			Set(ByVal Value As String)
				UserDataAssessmentName = Value
			End Set
		End Property

		''' <summary>
		''' RatingScaleType
		''' </summary>
		''' <returns>string</returns>
		''' <remarks>To be set by concatenator</remarks>
		Public Property RatingScaleType() As String
			Get
				RatingScaleType = UserDataRatingScaleType
			End Get
			Set(ByVal Value As String)
				UserDataRatingScaleType = Value
			End Set
		End Property

		''' <summary>
		''' Creator is the person who created assessment for the Customer. His name is stored here.
		''' </summary>
		''' <returns>string</returns>
		Public Property Creator() As String
			Get
				Creator = UserDataCreator
			End Get
			Set(ByVal Value As String)
				UserDataCreator = Value
			End Set
		End Property

		''' <summary>
		''' LastChangedUser is the person who edited assessment last time. His name is stored here.
		''' </summary>
		''' <returns>string</returns>
		Public Property LastChangedUser() As String
			Get
				LastChangedUser = UserDataLastChangedUser
			End Get
			Set(ByVal Value As String)
				UserDataLastChangedUser = Value
			End Set
		End Property

		''' <summary>
		''' LastChangedDate holds in what date the last changes has been saved.
		''' </summary>
		Public Property LastChangedDate() As String
			Get
				LastChangedDate = UserDataLastChangedDate
			End Get
			Set(ByVal Value As String)
				UserDataLastChangedDate = Value
			End Set
		End Property

		''' <summary>
		''' marks the assessment as read only
		''' </summary>
		''' <returns>string</returns>
		Public Property AssessmentReadOnly() As String
			Get
				AssessmentReadOnly = UserDataAssessmentReadOnly
			End Get
			Set(ByVal Value As String)
				UserDataAssessmentReadOnly = Value
			End Set
		End Property

		''' <summary>
		''' Defines the language used for the spell checking.
		''' </summary>
		''' <returns>string</returns>
		Public Property SpellingLanguage() As String
			Get
				SpellingLanguage = UserDataSpellingLanguage
			End Get
			Set(ByVal Value As String)
				UserDataSpellingLanguage = Value
			End Set
		End Property

		''' <summary>
		''' An optional field which can be used freely by the concatenator and thereby
		''' transferred from the concatenator to the QT without being changed
		''' </summary>
		Public Property OptionalTextField() As String
			Get
				OptionalTextField = pOptionalTextField
			End Get
			Set(ByVal Value As String)
				pOptionalTextField = Value
			End Set
		End Property

		''' <summary>
		''' records the last toolversion used to save this assessment
		''' </summary>
		Public Property LastSavedToolVersion() As String
			Get
				LastSavedToolVersion = userDataLastSavedToolVersion
			End Get
			Set(ByVal Value As String)
				userDataLastSavedToolVersion = Value
			End Set
		End Property

		''' <summary>
		''' records the last date the tool was used to save anything
		''' </summary>
		Public Property LastSavedToolDate() As String
			Get
				LastSavedToolDate = _LastSavedToolDate
			End Get
			Set(ByVal Value As String)
				_LastSavedToolDate = Value
			End Set
		End Property

		''' <summary>
		''' records the last synedit used to edit
		''' </summary>
		Public Property SynEditLastEdited() As String
			Get
				SynEditLastEdited = _SynEditLastEdited
			End Get
			Set(ByVal Value As String)
				_SynEditLastEdited = Value
			End Set
		End Property

		''' <summary>
		''' the version of the synedit which created the file
		''' not to be confused with the toolVersion, which identifies the version of the quest tool which
		''' has the ability to include this file
		''' </summary>
		Public Property SynEditCurrentVersion() As String Implements IAssessmentPart.SynEditCurrentVersion
			Get
				SynEditCurrentVersion = pSynEditCurrentVersion
			End Get
			Set(ByVal Value As String)
				pSynEditCurrentVersion = Value
			End Set
		End Property

		''' <summary>
		''' the lowest synedit version that is allowed to create files which this
		''' quest tool is able to read / interpret in the right way
		''' </summary>
		Public Property SynEditMinVersion() As String Implements IAssessmentPart.SynEditMinVersion
			Get
				SynEditMinVersion = pSynEditMinVersion
			End Get
			Set(ByVal Value As String)
				pSynEditMinVersion = Value
			End Set
		End Property

		''' <summary>
		''' the lowest version of the tool that is able to read this file
		''' </summary>
		Public Property MinToolVersion() As String Implements IAssessmentPart.MinToolVersion
			Get
				MinToolVersion = pMinToolVersion
			End Get
			Set(ByVal Value As String)
				pMinToolVersion = Value
			End Set
		End Property

		''' <summary>
		''' The name of the Assembly (tool) the standard was intended to be used by
		''' </summary>
		Public Property ToolAssemblyName() As String Implements IAssessmentPart.ToolAssemblyName
			Get
				ToolAssemblyName = pToolAssemblyName
			End Get
			Set(ByVal Value As String)
				pToolAssemblyName = Value
			End Set
		End Property

		''' <summary>
		''' the version of the collection delivered to the customer
		''' </summary>
		Public Property TORRELIOIssueVersion() As String Implements IAssessmentPart.TORRELIOIssueVersion
			Get
				TORRELIOIssueVersion = pTORRELIOIssueVersion
			End Get
			Set(ByVal Value As String)
				pTORRELIOIssueVersion = Value
			End Set
		End Property

		''' <summary>
		''' the date the collection was delivered to the customer
		''' used as a reference to identify when something was changed,
		''' which will vanish after the next delivery is done
		''' </summary>
		Public Property TORRELIOIssueDate() As String Implements IAssessmentPart.TORRELIOIssueDate
			Get
				TORRELIOIssueDate = pTORRELIOIssueDate
			End Get
			Set(ByVal Value As String)
				pTORRELIOIssueDate = Value
			End Set
		End Property

		''' <summary>
		''' the revision number of the assessment when delivered to the customer
		''' </summary>
		''' <remarks>used to easily identify current version in bug reports</remarks>
		Public Property TORRELIOIssueRevNumber() As Integer Implements IAssessmentPart.TORRELIOIssueRevNumber
			Get
				TORRELIOIssueRevNumber = pTORRELIOIssueRevNumber
			End Get
			Set(ByVal Value As Integer)
				pTORRELIOIssueRevNumber = Value
			End Set
		End Property

    End Class

	''' <summary>
	''' class UserDataListGQ
	''' </summary>
	<CLSCompliant(True)> Public Class UserDataListGQ
		''' <summary>
		''' The ArrayList is untyped. Every item must be a GQuserValues for the XmlElement type
		''' mapping to serialize it.
		''' </summary>
		Private UDGQValues As ArrayList

		<XmlElement(Type:=GetType(GQuserValues))> _
		Public Property GQuserValues() As ArrayList
			Get
				GQuserValues = UDGQValues
			End Get
			Set(ByVal Value As ArrayList)
				UDGQValues = Value
			End Set
		End Property
	End Class


End Namespace
