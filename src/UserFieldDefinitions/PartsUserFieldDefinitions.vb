Option Strict On

Imports System
Imports System.IO
Imports System.Xml
Imports System.Runtime.Serialization
Imports System.Xml.Serialization
Imports System.Collections.SortedList

Imports Torrelio.QuestTool.Assessment.Languages

Namespace UserFieldDefinitions

	''' <summary>
	''' represents a single predefined value as a collection of textdescriptions in different languages
	''' </summary>
	Public Class PredefinedValue
		''' <summary>
		''' Holds one text per language for a single predefined value.
		''' </summary>
		Private PDValue As LanguageDependentTextsDictionary

		''' <summary>
		''' Predefined Value Text as function of language
		''' </summary>
		''' <value>LanguageDependentDictionary</value>
		''' <returns>LanguageDependentDictionary</returns>
		Public Property PredefinedText() As LanguageDependentTextsDictionary
			Get
				Return PDValue
			End Get
			Set(ByVal Value As LanguageDependentTextsDictionary)
				PDValue = Value
			End Set
		End Property

	End Class

	''' <summary>
	''' represents a collection of predefined values, as shown in synedit
	''' </summary>
	<CLSCompliant(True)> Public Class PredefinedValuesList
		''' <summary>
		''' The ArrayList is untyped. The XmlElement attribute tells XmlSerializer the item type,
		''' and an item of any other type makes serialization fail with InvalidOperationException.
		''' </summary>
		Private PDListPredefValue As ArrayList

		''' <summary>
		''' Predefined Value
		''' </summary>
		''' <value>Array List</value>
		''' <returns>Array List</returns>
		<XmlElement(Type:=GetType(PredefinedValue))> _
		Public Property PredefinedValue() As ArrayList
			Get
				Return PDListPredefValue
			End Get
			Set(ByVal Value As ArrayList)
				PDListPredefValue = Value
			End Set
		End Property

	End Class
	''' <summary>
	''' represents an userfield and its specs
	''' </summary>
	<CLSCompliant(True)> Public Class UserField

		''' <summary>
		''' Type, BelongsToArea and FirstTimeClickBehavior are free strings. Nothing here restricts
		''' them to known values, so code that reads them must cope with unknown text.
		''' </summary>
		Private UFName As String
		Private UFTyp As String
		Private UFBelongsToArea As String
		Private UFClickBehavior As String
		''' <summary>
		''' False on a new object, so a field is single-line unless MoreLines is set.
		''' </summary>
		Private UFMultiline As Boolean
		''' <summary>
		''' PredefinedValuesList and Tooltip stay Nothing until assigned.
		''' </summary>
		Private UFPredefValues As PredefinedValuesList
		Private UFTooltip As LanguageDependentTextsDictionary

		''' <summary>
		''' the userfield Name
		''' </summary>
		''' <value>String</value>
		''' <returns>String</returns>
		Public Property Name() As String
			Get
				Return UFName
			End Get
			Set(ByVal Value As String)
				UFName = Value
			End Set
		End Property

		''' <summary>
		''' the userfield will be shown to user in GUI as Textfield or ComboBox
		''' </summary>
		''' <value>String</value>
		''' <returns>String</returns>
		Public Property Type() As String
			Get
				Return UFTyp
			End Get
			Set(ByVal Value As String)
				UFTyp = Value
			End Set
		End Property

		''' <summary>
		''' the screen area in which the userfield belongs
		''' </summary>
		''' <value>String</value>
		''' <returns>String</returns>
		Public Property BelongsToArea() As String
			Get
				Return UFBelongsToArea
			End Get
			Set(ByVal Value As String)
				UFBelongsToArea = Value
			End Set
		End Property

		''' <summary>
		''' list of possible values
		''' </summary>
		''' <value>PredefinedValuesList</value>
		''' <returns>PredefinedValuesList</returns>
		Public Property PredefinedValuesList() As PredefinedValuesList
			Get
				Return UFPredefValues
			End Get
			Set(ByVal Value As PredefinedValuesList)
				UFPredefValues = Value
			End Set
		End Property

		''' <summary>
		''' userfield value after first click
		''' </summary>
		''' <value>String</value>
		''' <returns>String</returns>
		Public Property FirstTimeClickBehavior() As String
			Get
				Return UFClickBehavior
			End Get
			Set(ByVal Value As String)
				UFClickBehavior = Value
			End Set
		End Property

		''' <summary>
		''' should the text field be shown with unlimited number of rows
		''' </summary>
		''' <value>Boolean</value>
		''' <returns>Boolean</returns>
		Public Property MoreLines() As Boolean
			Get
				Return UFMultiline
			End Get
			Set(ByVal Value As Boolean)
				UFMultiline = Value
			End Set
		End Property

		''' <summary>
		''' tooltiptext for textarea of the userfield
		''' </summary>
		''' <value>LanguageDependentDictionary</value>
		''' <returns>LanguageDependentDictionary</returns>
		Public Property Tooltip() As LanguageDependentTextsDictionary
			Get
				Return UFTooltip
			End Get
			Set(ByVal Value As LanguageDependentTextsDictionary)
				UFTooltip = Value
			End Set
		End Property

	End Class

	''' <summary>
	''' UserFields class for userFields.xml file
	''' </summary>
	<CLSCompliant(True)> Public Class UserFields
		Implements IAssessmentPart

		''' <summary>
		''' Carries the same IAssessmentPart revision and version fields as StandardTextsPD. Each
		''' part keeps its own counters and version strings.
		''' </summary>
		Private UFId As String
		Private UFContainedLangs As ContainedLanguages
		Private UFUserFieldsList As UserFieldsDictionary
		Private UFChecksum As String
		Private UFRevNumber As Integer
		Private UFRevTexts As Integer
		Private UFRevStructure As Integer
		Private pSynEditCurrentVersion As String
		Private pSynEditMinVersion As String
		Private pMinToolVersion As String
		Private pToolAssemblyName As String
		Private pTORRELIOIssueVersion As String
		Private pTORRELIOIssueDate As String
		Private pTORRELIOIssueRevNumber As Integer

		''' <summary>
		''' unique id of userfields document
		''' </summary>
		''' <value>string = UserFields </value>
		''' <returns>string</returns>
		Public Property UserFieldsId() As String
			Get
				Return UFId
			End Get
			Set(ByVal Value As String)
				UFId = Value
			End Set
		End Property

		''' <summary>
		''' Revision Number, used in synediting
		''' </summary>
		''' <value>integer</value>
		''' <returns>integer</returns>
		Public Property RevNumber() As Integer Implements IAssessmentPart.RevNumber
			Get
				RevNumber = UFRevNumber
			End Get
			Set(ByVal Value As Integer)
				UFRevNumber = Value
			End Set
		End Property

		''' <summary>
		''' Revision Number of changes of texts, used in synediting
		''' </summary>
		''' <value>integer</value>
		''' <returns>integer</returns>
		Public Property RevNumberTextsChanged() As Integer Implements IAssessmentPart.RevNumberTextsChanged
			Get
				RevNumberTextsChanged = UFRevTexts
			End Get
			Set(ByVal Value As Integer)
				UFRevTexts = Value
			End Set
		End Property

		''' <summary>
		''' Revision Number of changes of structure, used in synediting
		''' </summary>
		''' <value>integer</value>
		''' <returns>integer</returns>
		Public Property RevNumberStructureChanged() As Integer Implements IAssessmentPart.RevNumberStructureChanged
			Get
				RevNumberStructureChanged = UFRevStructure
			End Get
			Set(ByVal Value As Integer)
				UFRevStructure = Value
			End Set
		End Property

		''' <summary>
		''' languages used in the standard
		''' </summary>
		''' <value>ContainedLanguages</value>
		''' <returns>ContainedLanguages</returns>
		Public Property ContainedLanguages() As ContainedLanguages
			Get
				Return UFContainedLangs
			End Get
			Set(ByVal Value As ContainedLanguages)
				UFContainedLangs = Value
			End Set
		End Property

		''' <summary>
		''' Defined UserFields to be used for the Standard
		''' </summary>
		''' <value>UserFieldsDictionary</value>
		''' <returns>UserFieldsDictionary</returns>
		Public Property UserFieldsList() As UserFieldsDictionary
			Get
				Return UFUserFieldsList
			End Get
			Set(ByVal Value As UserFieldsDictionary)
				UFUserFieldsList = Value
			End Set
		End Property

		''' <summary>
		''' checksum to find out if userfields have no bugs and can be read from file
		''' </summary>
		''' <value>string</value>
		''' <returns>string</returns>
		Public Property Checksum() As String Implements IAssessmentPart.Checksum
			Get
				Return UFChecksum
			End Get
			Set(ByVal Value As String)
				UFChecksum = Value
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
	''' is the entry type for the userfieldsdictionary
	''' </summary>
	Public Class UserFieldsListEntry
		''' <summary>
		''' Same serialization rules as ProcessObjectListEntry. The class name is the element name
		''' that ReadXml below checks for.
		''' </summary>
		Private ListEntryKey As String
		Private ListEntryValue As UserField

		Public Property Key() As String
			Get
				Return ListEntryKey
			End Get
			Set(ByVal Value As String)
				ListEntryKey = Value
			End Set
		End Property

		Public Property Value() As UserField
			Get
				Return ListEntryValue
			End Get
			Set(ByVal Value As UserField)
				ListEntryValue = Value
			End Set
		End Property
	End Class

	''' <summary>
	''' dictionary of userfields, used in userfielddefinitions class
	''' </summary>
	<Serializable(), CLSCompliant(True)> Public Class UserFieldsDictionary
		Inherits SerializableHashtableDictionary

		' to implement specialized serialization of a dictionary

		Private HashtableSerializer As XmlSerializer

		Public Sub New()
			' Built once for the entry type and reused for every entry on write and read.
			HashtableSerializer = New XmlSerializer(GetType(UserFieldsListEntry))
		End Sub

		' Deserialization constructor.
		Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
			' MyBase.New must come first in a Visual Basic constructor, so the base restores its
			' data before info is checked.
			MyBase.New(info, context)
			If info Is Nothing Then
				Throw New System.ArgumentNullException("info")
			End If
			' The serializer is not serializable, so GetObjectData leaves it out and it is built anew.
			HashtableSerializer = New XmlSerializer(GetType(UserFieldsListEntry))
		End Sub

		' Serialization function.
		<Security.Permissions.SecurityPermission(Security.Permissions.SecurityAction.Demand, SerializationFormatter:=True)> _
		 Overrides Sub GetObjectData(ByVal info As SerializationInfo, ByVal context As StreamingContext)
			If info Is Nothing Then
				Throw New System.ArgumentNullException("info")
			End If
			MyBase.GetObjectData(info, context)
		End Sub

		' Define how to write the information to the stream
		Overrides Sub WriteXml(ByVal writer As XmlWriter)

			' The reason the values are first put into an array and then
			' sorted is to ensure that items are always saved to the file
			' in a uniform order regardless of the original order in the hashtable.

			Dim keys As ICollection
			keys = Me.Keys
			' An empty dictionary gives a zero-length array, and no entries are written.
			Dim keysarray(Me.Count - 1) As String
			keys.CopyTo(keysarray, 0)
			' The default string sort is culture-sensitive and textual. For example, "Field10"
			' comes before "Field2".
			Array.Sort(keysarray)

			For Each key As String In keysarray
				Dim entry As UserFieldsListEntry
				entry = New UserFieldsListEntry
				entry.Key = key
				entry.Value = CType(Me.Item(key), UserField)
				' Only entry elements are written here. The caller opens and closes the
				' surrounding element.
				HashtableSerializer.Serialize(writer, entry)
			Next
		End Sub

		' Define how to read the information into the dictionary
		Overrides Sub ReadXml(ByVal reader As XmlReader)
			' A Nothing reader leaves the dictionary unchanged.
			If reader Is Nothing Then Return
			' An empty element has no end tag, so the method returns before ReadEndElement would
			' fail on it.
			If reader.IsEmptyElement Then
				reader.Read()
				Return
			End If
			Dim listEntry As UserFieldsListEntry
			reader.Read()
			reader.MoveToContent()
			' A child with any other name ends the loop, and ReadEndElement below then throws.
			While (Not reader.EOF) AndAlso (reader.Name = "UserFieldsListEntry")
				listEntry = CType(HashtableSerializer.Deserialize(reader), UserFieldsListEntry)
				Me.Add(listEntry.Key, listEntry.Value)
				reader.MoveToContent()
			End While
			' Consumes the container's end tag so the caller continues after this dictionary.
			reader.ReadEndElement()

		End Sub
	End Class

End Namespace
