Option Strict On

Imports System
Imports System.IO
Imports System.Xml
Imports System.Reflection
Imports System.Runtime.Serialization
Imports System.Xml.Serialization
Imports System.Collections

Imports Torrelio.QuestTool.Assessment.Languages
Imports Torrelio.QuestTool.Assessment.StandardTextsCapabilityDimension
Imports Torrelio.QuestTool.Assessment.QuestPopups

Namespace StandardTextsProcessDimension

	''' <summary>
	''' StandardTextsPD class
	''' </summary>
	<CLSCompliant(True)> Public Class StandardTextsPD
		Implements IAssessmentPart
		''' <summary>
		''' Storage for the standard's texts part. The accessors neither check nor copy, so callers
		''' share the same collection instances that are later written to XML.
		''' </summary>
		Private STPDId As String
		Private STPDContainedLangs As ContainedLanguages
		Private STPDStandardName As LanguageDependentTextsDictionary
		Private STPDStandardDescription As LanguageDependentTextsDictionary
		Private STPDGuidependentStrings As GuiDependentStrings
		Private STPDProcesses As ProcessesDictionary
		Private STPDGQuestions As GQuestionsDictionary
		Private STPDHierarchies As HierarchiesList
		Private STPDEquvalentStagingList As EquivalentStagingList
		Private STPDChecksum As String
		''' <summary>
		''' There are three separate counters: overall, text changes and structure changes. Nothing
		''' in this class increments them, so the code that edits the part must keep them in step.
		''' </summary>
		Private STPDRevNumber As Integer
		Private STPDRevTexts As Integer
		Private STPDRevStructure As Integer
		Private STPDHierarchyLevels As HierarchyLevelList
		''' <summary>
		''' This is the only collection created with the object. All other collection fields stay
		''' Nothing until assigned, so readers must check them before use.
		''' </summary>
		Private STPDDeletedProcesses As New DeletedProcessesDictionary
		Private STPDNextProcessIdForSynEdit As String
		Private STPDPopupTypesList As PopupTypesList
        Private pSynEditCurrentVersion As String
        Private pSynEditMinVersion As String
		Private pMinToolVersion As String
		Private pToolAssemblyName As String
		Private pTORRELIOIssueVersion As String
		Private pTORRELIOIssueDate As String
		Private pTORRELIOIssueRevNumber As Integer

		''' <summary>
		''' the unique id of the processdimension part
		''' </summary>
		''' <value>string</value>
		''' <returns>string</returns>
		Public Property StdTextsPDId() As String
			Get
				StdTextsPDId = STPDId
			End Get
			Set(ByVal Value As String)
				STPDId = Value
			End Set
		End Property

		''' <summary>
		''' Revision Number, used in synediting
		''' </summary>
		''' <value>integer</value>
		''' <returns>integer</returns>
		Public Property RevNumber() As Integer Implements IAssessmentPart.RevNumber
			Get
				RevNumber = STPDRevNumber
			End Get
			Set(ByVal Value As Integer)
				STPDRevNumber = Value
			End Set
		End Property

		''' <summary>
		''' Revision Number of changes of texts, used in synediting
		''' </summary>
		''' <value>integer</value>
		''' <returns>integer</returns>
		Public Property RevNumberTextsChanged() As Integer Implements IAssessmentPart.RevNumberTextsChanged
			Get
				RevNumberTextsChanged = STPDRevTexts
			End Get
			Set(ByVal Value As Integer)
				STPDRevTexts = Value
			End Set
		End Property

		''' <summary>
		''' Revision Number of changes of structure, used in synediting
		''' </summary>
		''' <value>integer</value>
		''' <returns>integer</returns>
		Public Property RevNumberStructureChanged() As Integer Implements IAssessmentPart.RevNumberStructureChanged
			Get
				RevNumberStructureChanged = STPDRevStructure
			End Get
			Set(ByVal Value As Integer)
				STPDRevStructure = Value
			End Set
		End Property

		''' <summary>
		''' the languages that this standard uses
		''' </summary>
		''' <value>ContainedLanguages</value>
		''' <returns>ContainedLanguages</returns>
		Public Property ContainedLanguages() As ContainedLanguages
			Get
				ContainedLanguages = STPDContainedLangs
			End Get
			Set(ByVal Value As ContainedLanguages)
				STPDContainedLangs = Value
			End Set
		End Property

		''' <summary>
		''' standard name
		''' </summary>
		''' <value>LanguageDependentTextsDictionary</value>
		''' <returns>LanguageDependentTextsDictionary</returns>
		Public Property StandardName() As LanguageDependentTextsDictionary
			Get
				StandardName = STPDStandardName
			End Get
			Set(ByVal Value As LanguageDependentTextsDictionary)
				STPDStandardName = Value
			End Set
		End Property

		''' <summary>
		''' standard's description
		''' </summary>
		''' <value>LanguageDependentTextsDictionary</value>
		''' <returns>LanguageDependentTextsDictionary</returns>
		Public Property StandardDescription() As LanguageDependentTextsDictionary
			Get
				StandardDescription = STPDStandardDescription
			End Get
			Set(ByVal Value As LanguageDependentTextsDictionary)
				STPDStandardDescription = Value
			End Set
		End Property

		''' <summary>
		''' set of standard gui strings
		''' </summary>
		''' <value>GuiDependentStrings</value>
		''' <returns>GuiDependentStrings</returns>
		Public Property GuiDependentStrings() As GuiDependentStrings
			Get
				GuiDependentStrings = STPDGuidependentStrings
			End Get
			Set(ByVal Value As GuiDependentStrings)
				STPDGuidependentStrings = Value
			End Set
		End Property

		''' <summary>
		''' the hierarchy levels
		''' </summary>
		''' <value>HierarchyLevelList</value>
		''' <returns>HierarchyLevelList</returns>
		Public Property HierarchyLevelList() As HierarchyLevelList
			Get
				HierarchyLevelList = STPDHierarchyLevels
			End Get
			Set(ByVal Value As HierarchyLevelList)
				STPDHierarchyLevels = Value
			End Set
		End Property

		''' <summary>
		''' the group of process
		''' </summary>
		''' <value>HierarchiesList</value>
		''' <returns>HierarchiesList</returns>
		Public Property HierarchiesList() As HierarchiesList
			Get
				HierarchiesList = STPDHierarchies
			End Get
			Set(ByVal Value As HierarchiesList)
				STPDHierarchies = Value
			End Set
		End Property

		''' <summary>
		''' set of deleted processes
		''' </summary>
		''' <value>DeletedProcessesDictionary</value>
		''' <returns>DeletedProcessesDictionary</returns>
		Public Property DeletedProcesses() As DeletedProcessesDictionary
			Get
				' Not Nothing on a new instance because the field is initialised. It becomes
				' Nothing only if a caller assigns Nothing.
				DeletedProcesses = STPDDeletedProcesses
			End Get
			Set(ByVal Value As DeletedProcessesDictionary)
				STPDDeletedProcesses = Value
			End Set
		End Property

		''' <summary>
		''' to maintain the next process id, needed for editing the standard with synedit
		''' </summary>
		''' <value>string</value>
		''' <returns>string</returns>
		Public Property NextProcessIdForSynEdit() As String
			Get
				NextProcessIdForSynEdit = STPDNextProcessIdForSynEdit
			End Get
			Set(ByVal Value As String)
				STPDNextProcessIdForSynEdit = Value
			End Set
		End Property

		''' <summary>
		''' set of equivalent stagings
		''' </summary>
		''' <value>EquivalentStagingList</value>
		''' <returns>EquivalentStagingList</returns>
		Public Property EquivalentStagingList() As EquivalentStagingList
			Get
				EquivalentStagingList = STPDEquvalentStagingList
			End Get
			Set(ByVal Value As EquivalentStagingList)
				STPDEquvalentStagingList = Value
			End Set
		End Property

		''' <summary>
		''' set of processes
		''' </summary>
		''' <value>ProcessesDictionary</value>
		''' <returns>ProcessesDictionary</returns>
		Public Property Processes() As ProcessesDictionary
			Get
				Processes = STPDProcesses
			End Get
			Set(ByVal Value As ProcessesDictionary)
				STPDProcesses = Value
			End Set
		End Property

		''' <summary>
		''' set of popuptypes
		''' </summary>
		''' <value>PopupTypesList</value>
		''' <returns>PopupTypesList</returns>
		Public Property PopupTypesList() As PopupTypesList
			Get
				PopupTypesList = STPDPopupTypesList
			End Get
			Set(ByVal Value As PopupTypesList)
				STPDPopupTypesList = Value
			End Set
		End Property

		''' <summary>
		''' the standard's quality assured checksum
		''' </summary>
		''' <value>string</value>
		''' <returns>string</returns>
		Public Property Checksum() As String Implements IAssessmentPart.Checksum
			Get
				Checksum = STPDChecksum
			End Get
			Set(ByVal Value As String)
				STPDChecksum = Value
			End Set
		End Property

		''' <summary>
		''' set of guidance questions
		''' </summary>
		''' <value>GQuestionsDictionary</value>
		''' <returns>GQuestionsDictionary</returns>
		Public Property GQuestions() As GQuestionsDictionary
			Get
				GQuestions = STPDGQuestions
			End Get
			Set(ByVal Value As GQuestionsDictionary)
				STPDGQuestions = Value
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
	''' represents a process entry
	''' </summary>
	Public Class ProcessObject

#Region "Declarations for this class"
		Private PROAreaLayoutId As String
		Private PROId As String
		Private PROProcessAttId As String
		Private PRONumber As String
		''' <summary>
		''' This is the per-process revision and is independent of the part's RevNumber.
		''' </summary>
		Private PRORevNumber As Integer
		Private PROSpecificTexts As SpecificTextsDictionary
#End Region

		''' <summary>
		''' the process's progressive id
		''' </summary>
		''' <value>string</value>
		''' <returns>string</returns>
		Public Property ProcessObjectId() As String
		Get
				ProcessObjectId = PROId
			End Get
			Set(ByVal Value As String)
				PROId = Value
			End Set
		End Property

		''' <summary>
		''' the process's objectnumber
		''' </summary>
		''' <value>string</value>
		''' <returns>string</returns>
		Public Property ProcessObjectNumber() As String
		Get
				ProcessObjectNumber = PRONumber
			End Get
			Set(ByVal Value As String)
				PRONumber = Value
			End Set
		End Property

		''' <summary>
		''' process's areaLayoutId
		''' </summary>
		''' <value>string</value>
		''' <returns>string</returns>
		Public Property AreaLayoutId() As String
		Get
				AreaLayoutId = PROAreaLayoutId
			End Get
			Set(ByVal Value As String)
				PROAreaLayoutId = Value
			End Set
		End Property

		''' <summary>
		''' Revision Number, used in synediting
		''' </summary>
		''' <value>integer</value>
		''' <returns>integer</returns>
		Public Property RevNumber() As Integer
			Get
				RevNumber = PRORevNumber
			End Get
			Set(ByVal Value As Integer)
				PRORevNumber = Value
			End Set
		End Property

		''' <summary>
		''' specific texts of the process
		''' </summary>
		''' <value>SpecificTextsDictionary</value>
		''' <returns>SpecificTextsDictionary</returns>
		Public Property SpecificTexts() As SpecificTextsDictionary
			Get
				SpecificTexts = PROSpecificTexts
			End Get
			Set(ByVal Value As SpecificTextsDictionary)
				PROSpecificTexts = Value
			End Set
		End Property

		''' <summary>
		''' the process's attribute id
		''' </summary>
		''' <value>string</value>
		''' <returns>string</returns>
		Public Property ProcessAttribId() As String
			Get
				ProcessAttribId = PROProcessAttId
			End Get
			Set(ByVal Value As String)
				PROProcessAttId = Value
			End Set
		End Property

    End Class

	''' <summary>
	''' is the listentry for serialization to xml StandardTexts processObjectsList
	''' </summary>
	Public Class ProcessObjectListEntry
		''' <summary>
		''' This is the XML shape of one dictionary entry. XmlSerializer needs the public
		''' parameterless constructor and the public read/write Key and Value. The class name
		''' becomes the element name that ReadXml looks for, so renaming the class stops existing
		''' files from being read.
		''' </summary>
		Private ListEntryKey As String
		Private ListEntryValue As ProcessObject

		Public Property Key() As String
		Get
				Key = ListEntryKey
			End Get
			Set(ByVal Value As String)
				ListEntryKey = Value
			End Set
		End Property

		Public Property Value() As ProcessObject
		Get
				Value = ListEntryValue
			End Get
			Set(ByVal Value As ProcessObject)
				ListEntryValue = Value
			End Set
		End Property
	End Class

	''' <summary>
	''' is the Dictionary used for StandardTexts processObjectsList
	''' </summary>
	<Serializable()> _
	<CLSCompliant(True)> Public Class ProcessObjectsDictionary

		Inherits SerializableHashtableDictionary
		''' <summary>
		''' Built once for the entry type and reused for every entry on write and read.
		''' </summary>
		Private HashtableSerializer As XmlSerializer

		Public Sub New()
			HashtableSerializer = New XmlSerializer(GetType(ProcessObjectListEntry))
		End Sub

		' Deserialization constructor.
		Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
			' MyBase.New must be the first statement of a Visual Basic constructor, so the base
			' restores its data before the null check on info can run.
			MyBase.New(info, context)
			If info Is Nothing Then
				Throw New System.ArgumentNullException("info")
			End If
			' The serializer is not serializable, so GetObjectData leaves it out and it is built anew.
			HashtableSerializer = New XmlSerializer(GetType(ProcessObjectListEntry))
		End Sub

		''' <summary>
		''' Demands the SerializationFormatter permission from callers before object state is handed
		''' out.
		''' </summary>
		<Security.Permissions.SecurityPermission(Security.Permissions.SecurityAction.Demand, SerializationFormatter:=True)> _
		 Overrides Sub GetObjectData(ByVal info As SerializationInfo, ByVal context As StreamingContext)
			If info Is Nothing Then
				Throw New System.ArgumentNullException("info")
			End If
			MyBase.GetObjectData(info, context)
		End Sub

		Overrides Sub WriteXml(ByVal writer As XmlWriter)
			' The existing sort rule also applies here: keys are copied out and sorted so that
			' entries are always written in the same order, whatever the hashtable's internal
			' order.
			Dim keys As ICollection
			keys = Me.Keys
			' For an empty dictionary Count - 1 is -1, which declares a zero-length array, so the
			' loop writes nothing.
			Dim keysarray(Me.Count - 1) As String
			keys.CopyTo(keysarray, 0)
			' Array.Sort on strings uses the default culture-sensitive comparison and sorts by
			' text, not by number. For example, keys "2", "10", "1" are written as "1", "10", "2".
			Array.Sort(keysarray)
			For Each key As String In keysarray
				Dim entry As ProcessObjectListEntry
				entry = New ProcessObjectListEntry
				entry.Key = key
				entry.Value = CType(Me.Item(key), ProcessObject)
				' Each entry becomes its own ProcessObjectListEntry element directly inside the
				' element the caller has opened. This method writes no wrapper element of its own.
				HashtableSerializer.Serialize(writer, entry)
			Next
		End Sub

		' Define how to read the information into the dictionary
		Overrides Sub ReadXml(ByVal reader As XmlReader)
			' A Nothing reader leaves the dictionary unchanged instead of throwing.
			If reader Is Nothing Then Return
			' An empty element has no end tag. It is consumed here and the method returns before
			' ReadEndElement, which would otherwise fail on it.
			If reader.IsEmptyElement Then
				reader.Read()
				Return
			End If
			Dim listEntry As ProcessObjectListEntry
			' Steps past the container's start tag. MoveToContent then skips whitespace and
			' comments up to the first child.
			reader.Read()
			reader.MoveToContent()
			' Reading stops at the first child with another name. That child stays unread, and
			' ReadEndElement below then throws because it expects the container's end tag.
			While (Not reader.EOF) AndAlso (reader.Name = "ProcessObjectListEntry")
				' Deserialize consumes the whole entry element and leaves the reader on the node
				' after it.
				listEntry = CType(HashtableSerializer.Deserialize(reader), ProcessObjectListEntry)
				Me.Add(listEntry.Key, listEntry.Value)
				reader.MoveToContent()
			End While
			' Consumes the container's end tag so the caller continues after this dictionary.
			reader.ReadEndElement()

		End Sub

	End Class

End Namespace
