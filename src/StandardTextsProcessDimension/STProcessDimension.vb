' Data classes that an XmlSerializer maps to and from the process-dimension XML, plus three keyed
' dictionaries and four sort comparers. ProcessesDictionary, GQuestionsDictionary and
' DeletedProcessesDictionary hold Process, GQuestion and DeletedProcess values by string key. In
' WriteXml each dictionary wraps every key and value in its own list-entry class and serializes
' it, and ReadXml deserializes those entry elements back and adds them. The entry class names are
' also the element names that ReadXml matches, so an entry class and its dictionary must change
' together. The comparers order definitions, hierarchies, elements and levels by one string
' property, ascending, descending or not at all.
Option Explicit On
Imports System.Xml.Serialization


Namespace StandardTextsProcessDimension
    <CLSCompliant(True)> _
    Public Class Process
        Dim processProcessId As String
        Dim processRevNr As Integer
        Dim processProcessObjects As ProcessObjectsDictionary
        Dim processSpecificTxts As StandardTextsCapabilityDimension.SpecificTextsDictionary
        Dim processInAssessment As String
        Dim processOriginalOrderNr As String
        Dim processProcessType As String
        Private pBelongsToOwnModel As String
        Private pDisplayType As String

        Property ProcessId() As String
            Get
                Return processProcessId
            End Get
            Set(ByVal Value As String)
                processProcessId = Value
            End Set
        End Property

        Property RevNumber() As Integer
            Get
                Return processRevNr
            End Get
            Set(ByVal Value As Integer)
                processRevNr = Value
            End Set
        End Property

        Property InAssessment() As String
            Get
                Return processInAssessment
            End Get
            Set(ByVal Value As String)
                processInAssessment = Value
            End Set
        End Property

        Property OriginalOrderNr() As String
            Get
                Return processOriginalOrderNr
            End Get
            Set(ByVal Value As String)
                processOriginalOrderNr = Value
            End Set
        End Property

        Public Property DisplayType As String
            Get
                Return pDisplayType
            End Get
            Set(value As String)
                pDisplayType = value
            End Set
        End Property

        Public Property BelongsToOwnModel As String
            Get
                Return pBelongsToOwnModel
            End Get
            Set(value As String)
                pBelongsToOwnModel = value
            End Set
        End Property

        ''' <summary>
        ''' Uses the SpecificTextsDictionary type from the capability-dimension namespace, so both
        ''' namespaces share one text dictionary type.
        ''' </summary>
        Property SpecificTextsAnyPD() As StandardTextsCapabilityDimension.SpecificTextsDictionary
            Get
                Return processSpecificTxts
            End Get
            Set(ByVal Value As StandardTextsCapabilityDimension.SpecificTextsDictionary)
                processSpecificTxts = Value
            End Set
        End Property

        Property ProcessObjects() As ProcessObjectsDictionary
            Get
                Return processProcessObjects
            End Get

            Set(ByVal Value As ProcessObjectsDictionary)
                processProcessObjects = Value
            End Set
        End Property

        Property ProcessType() As String
            Get
                Return processProcessType
            End Get
            Set(ByVal Value As String)
                processProcessType = Value
            End Set
        End Property
    End Class

    <CLSCompliant(True)> _
    Public Class DeletedProcess
        Dim DPProcessId As String

        Property ProcessId() As String
            Get
                Return DPProcessId
            End Get
            Set(ByVal Value As String)
                DPProcessId = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Key/value pair that DeletedProcessesDictionary serializes once per entry. XmlSerializer
    ''' writes it as a DeletedProcessListEntry element, and ReadXml loops on exactly that name, so
    ''' renaming the class stops entries from being read back.
    ''' </summary>
    Public Class DeletedProcessListEntry
        Private ListEntryKey As String

        Dim ListEntryValue As DeletedProcess

        Property Key() As String
            Get
                Return ListEntryKey
            End Get
            Set(ByVal Value As String)
                ListEntryKey = Value
            End Set
        End Property

        Property Value() As DeletedProcess
            Get
                Return ListEntryValue
            End Get
            Set(ByVal Value As DeletedProcess)
                ListEntryValue = Value
            End Set
        End Property
    End Class

    <CLSCompliant(True), Serializable()> _
    Public Class DeletedProcessesDictionary : Inherits SerializableHashtableDictionary

        ''' <summary>
        ''' Built in both constructors for the entry type and reused for every entry that WriteXml
        ''' and ReadXml handle.
        ''' </summary>
        Dim HashtableSerializer As XmlSerializer

        Public Sub New()
            MyBase.New()
            Me.HashtableSerializer = New XmlSerializer(GetType(DeletedProcessListEntry))
        End Sub

        ''' <summary>
        ''' Deserialization constructor. VB requires the base constructor call to come first, so the
        ''' null check runs only after the base has read from info. The serializer is not
        ''' serializable, so GetObjectData leaves it out and it is built anew here.
        ''' </summary>
        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            If info Is Nothing Then
                Throw New ArgumentNullException("info")
            End If
            Me.HashtableSerializer = New XmlSerializer(GetType(DeletedProcessListEntry))
        End Sub

        ''' <summary>
        ''' Demands serialization-formatter permission from callers. The serializer is not added;
        ''' the constructor above builds a new one.
        ''' </summary>
        <Security.Permissions.SecurityPermissionAttribute(Security.Permissions.SecurityAction.Demand, SerializationFormatter:=True)>
        Public Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            If info Is Nothing Then
                Throw New ArgumentNullException("info")
            End If
            MyBase.GetObjectData(info, context)
        End Sub
        ''' <summary>
        ''' Writes only the entry elements and no enclosing element. The caller supplies that
        ''' wrapper, which ReadXml later expects to step into and out of.
        ''' </summary>
        Public Overrides Sub WriteXml(ByVal writer As System.Xml.XmlWriter)
            Dim DelKeys As ICollection = MyBase.Keys
            ' Count - 1 sizes the array exactly. With an empty dictionary this declares keys(-1),
            ' an empty array, so the loop writes nothing. CopyTo requires every key to be a
            ' String.
            Dim keys(MyBase.Count - 1) As String
            DelKeys.CopyTo(keys, 0)
            ' Sorting makes the output order independent of hash order, so equal content writes
            ' equal XML. For example, keys P2, P10 and P1 are written as P1, P10, P2: string
            ' order, not numeric.
            Array.Sort(keys)
            Dim currentKey As String
            For Each currentKey In keys
                Dim toWrite As DeletedProcessListEntry
                toWrite = New DeletedProcessListEntry
                toWrite.Key = currentKey
                ' Fails with a cast exception if a stored value is not a DeletedProcess.
                toWrite.Value = CType(MyBase.Item(currentKey), DeletedProcess)
                Me.HashtableSerializer.Serialize(writer, toWrite)
            Next
        End Sub

        ''' <summary>
        ''' The reader must be on the wrapper's start element. A Nothing reader leaves the
        ''' dictionary unchanged. Entries read here are added to whatever the dictionary already
        ''' holds; nothing is cleared first.
        ''' </summary>
        Public Overrides Sub ReadXml(ByVal reader As System.Xml.XmlReader)
            If Not (reader Is Nothing) Then
                ' A self-closing wrapper has no entries and no end tag. One Read steps past it,
                ' and the early exit skips ReadEndElement, which would fail here.
                If reader.IsEmptyElement Then
                    reader.Read()
                    Exit Sub
                End If
                ' Read leaves the wrapper start tag, and MoveToContent skips whitespace and
                ' comments, so the loop first sees either an entry element or the wrapper's end
                ' tag.
                reader.Read()
                reader.MoveToContent()
                Dim ListEntryElements As DeletedProcessListEntry
                ' The loop stops at the wrapper's end tag or at the first element with any other
                ' name. In the second case ReadEndElement below throws, because the reader is not
                ' on an end tag.
                While Not reader.EOF AndAlso reader.Name = "DeletedProcessListEntry"
                    ' Deserialize consumes the whole entry element and leaves the reader after it.
                    ' MoveToContent then skips whitespace before the next name check.
                    ListEntryElements = CType(Me.HashtableSerializer.Deserialize(reader), DeletedProcessListEntry)
                    MyBase.Add(ListEntryElements.Key, ListEntryElements.Value)
                    reader.MoveToContent()
                End While
                ' Consumes the wrapper's end tag so the caller's reader ends up after this
                ' dictionary's element.
                reader.ReadEndElement()
            End If
        End Sub
    End Class

    <CLSCompliant(True)> _
    Public Class EquivalentStagingDefinition
        Dim ESDEquivalentStagingId As String
        Dim ESDStagings As Stagings
        Dim ESDBackgroundColor As ESColor
        Dim ESDForeColor As ESColor

        Property EquivalentStagingId() As String
            Get
                Return ESDEquivalentStagingId
            End Get
            Set(ByVal Value As String)
                ESDEquivalentStagingId = Value
            End Set
        End Property

        Property ESBackgroundColor() As ESColor
            Get
                Return ESDBackgroundColor
            End Get
            Set(ByVal Value As ESColor)
                ESDBackgroundColor = Value
            End Set
        End Property
        Property ESForeColor() As ESColor
            Get
                Return ESDForeColor
            End Get
            Set(ByVal Value As ESColor)
                ESDForeColor = Value
            End Set
        End Property

        Property Stagings() As Stagings
            Get
                Return ESDStagings
            End Get
            Set(ByVal Value As Stagings)
                ESDStagings = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Generic comparer, usable with List(Of EquivalentStagingDefinition).Sort; it orders by the
    ''' staging id only.
    ''' </summary>
    Public Class EquivalentStagingDefinitionComparer
        Implements IComparer(Of EquivalentStagingDefinition)

        Enum PropToSort
            EquivalentStagingId
        End Enum
        ''' <summary>
        ''' Compare treats every value other than Ascending and None as Descending.
        ''' </summary>
        Enum SortOrder
            Ascending = 1
            Descending = 2
            None = 0
        End Enum

        Dim pSortOrder As SortOrder
        Dim pPropertyToSort As PropToSort

        ''' <summary>
        ''' A single-argument construction sorts ascending.
        ''' </summary>
        Public Sub New(ByVal propertyToSort As PropToSort)
            Call Me.New(propertyToSort, SortOrder.Ascending)
        End Sub
        Public Sub New(ByVal propertyToSort As PropToSort, ByVal sortOrder As SortOrder)
            Me.pPropertyToSort = propertyToSort
            Me.pSortOrder = sortOrder
        End Sub

        ''' <summary>
        ''' Uses VB string operators, so the order follows the project's Option Compare setting,
        ''' which is binary unless changed. Ascending, ids ES1 and ES2 give -1; descending gives 1;
        ''' equal ids give 0. A Nothing id compares like an empty string, but x and y themselves
        ''' must not be Nothing.
        ''' </summary>
        Public Function Compare(x As EquivalentStagingDefinition, y As EquivalentStagingDefinition) As Integer Implements IComparer(Of EquivalentStagingDefinition).Compare
            Dim result As Integer = 0
            ' None makes every pair compare equal, so List.Sort, which is not stable, leaves the
            ' order undefined.
            If pSortOrder = SortOrder.None Then Return (0)

            ' A PropToSort value outside the enum leaves result at 0.
            If pPropertyToSort = PropToSort.EquivalentStagingId Then
                If x.EquivalentStagingId > y.EquivalentStagingId Then
                    If pSortOrder = SortOrder.Ascending Then
                        result = 1
                    Else
                        result = -1
                    End If
                ElseIf x.EquivalentStagingId < y.EquivalentStagingId Then
                    If pSortOrder = SortOrder.Ascending Then
                        result = -1
                    Else
                        result = 1
                    End If
                End If
            End If
            Return (result)
        End Function

    End Class


    <CLSCompliant(True)> _
        Public Class EquivalentStagingList

        Dim ESLEquivalentStagingDefinitions As List(Of EquivalentStagingDefinition)

        ''' <summary>
        ''' Each list item is written as its own EquivalentStagingDefinition element directly inside
        ''' the list's element, with no extra wrapper, and read back the same way.
        ''' </summary>
        <XmlElement(ElementName:="EquivalentStagingDefinition")> _
        Property EquivalentStagingDefinitions() As List(Of EquivalentStagingDefinition)
            Get
                Return ESLEquivalentStagingDefinitions
            End Get
            Set(ByVal Value As List(Of EquivalentStagingDefinition))
                ESLEquivalentStagingDefinitions = Value
            End Set
        End Property
    End Class

    <CLSCompliant(True)> _
        Public Class ESColor : Implements IColor

        Dim iAlpha, iRed, iGreen, iBlue As Short

        Property Alpha() As Short Implements IColor.Alpha
            Get
                Return iAlpha
            End Get
            Set(ByVal Value As Short)
                iAlpha = Value
            End Set
        End Property
        Property Blue() As Short Implements IColor.Blue
            Get
                Return iBlue
            End Get
            Set(ByVal Value As Short)
                iBlue = Value
            End Set
        End Property

        Property Green() As Short Implements IColor.Green
            Get
                Return iGreen
            End Get
            Set(ByVal Value As Short)
                iGreen = Value
            End Set
        End Property

        Property Red() As Short Implements IColor.Red
            Get
                Return iRed
            End Get
            Set(ByVal Value As Short)
                iRed = Value
            End Set
        End Property
    End Class


    ''' <summary>
    ''' Question record with the same id, revision, objects and specific-texts layout as Process,
    ''' without the process-only fields; it is the value type of GQuestionsDictionary.
    ''' </summary>
    Public Class GQuestion
        Dim gquestionGQuestionId As String
        Dim gquestionRevNr As Integer
        Dim gquestionProcessObjects As ProcessObjectsDictionary
        Dim gquestionSpecificTxts As StandardTextsCapabilityDimension.SpecificTextsDictionary

        Property GQuestionId() As String
            Get
                Return gquestionGQuestionId
            End Get

            Set(ByVal Value As String)
                gquestionGQuestionId = Value
            End Set
        End Property

        Property RevNumber() As Integer
            Get
                Return gquestionRevNr
            End Get

            Set(ByVal Value As Integer)
                gquestionRevNr = Value
            End Set
        End Property
        Property ProcessObjects() As ProcessObjectsDictionary
            Get
                Return gquestionProcessObjects
            End Get

            Set(ByVal Value As ProcessObjectsDictionary)
                gquestionProcessObjects = Value
            End Set
        End Property

        Property SpecificTextsAnyPD() As StandardTextsCapabilityDimension.SpecificTextsDictionary
            Get
                Return gquestionSpecificTxts
            End Get

            Set(ByVal Value As StandardTextsCapabilityDimension.SpecificTextsDictionary)
                gquestionSpecificTxts = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' ProcessObjectNumber is a string, so numbers such as 2 and 10 order as text if sorted.
    ''' </summary>
    Public Class GQuestionObject
        Dim PROAreaLayoutId As String
        Dim PROId As String
        Dim PROProcessAttId As String
        Dim PRONumber As String
        Dim PRORevNumber As Integer
        Dim PROSpecificTexts As StandardTextsCapabilityDimension.SpecificTextsDictionary

        Property AreaLayoutId() As String
            Get
                Return PROAreaLayoutId
            End Get
            Set(ByVal Value As String)
                PROAreaLayoutId = Value
            End Set
        End Property

        Property ProcessObjectId() As String
            Get
                Return PROId
            End Get
            Set(ByVal Value As String)
                PROId = Value
            End Set
        End Property

        Property RevNumber() As Integer
            Get
                Return PRORevNumber
            End Get
            Set(ByVal Value As Integer)
                PRORevNumber = Value
            End Set
        End Property

        Property ProcessAttribId() As String
            Get
                Return PROProcessAttId
            End Get
            Set(ByVal Value As String)
                PROProcessAttId = Value
            End Set
        End Property

        Property SpecificTexts() As StandardTextsCapabilityDimension.SpecificTextsDictionary
            Get
                Return PROSpecificTexts
            End Get

            Set(ByVal Value As StandardTextsCapabilityDimension.SpecificTextsDictionary)
                PROSpecificTexts = Value
            End Set
        End Property

        Property ProcessObjectNumber() As String
            Get
                Return PRONumber
            End Get
            Set(ByVal value As String)
                PRONumber = value
            End Set
        End Property
    End Class

    Public Class GQuestionObjectListEntry
        Private ListEntryKey As String

        Dim ListEntryValue As GQuestionObject

        Property Value() As GQuestionObject
            Get
                Return ListEntryValue
            End Get
            Set(ByVal Value As GQuestionObject)
                ListEntryValue = Value
            End Set
        End Property

        Property Key() As String
            Get
                Return ListEntryKey
            End Get
            Set(ByVal Value As String)
                ListEntryKey = Value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Key/value pair that GQuestionsDictionary serializes. Its class name is the element name that
    ''' GQuestionsDictionary.ReadXml matches, so it must not be renamed on its own.
    ''' </summary>
    Public Class GQuestionListEntry
        Private ListEntryKey As String

        Dim ListEntryValue As GQuestion

        Property Value() As GQuestion
            Get
                Return ListEntryValue
            End Get
            Set(ByVal Value As GQuestion)
                ListEntryValue = Value
            End Set
        End Property

        Property Key() As String
            Get
                Return ListEntryKey
            End Get
            Set(ByVal Value As String)
                ListEntryKey = Value
            End Set
        End Property

    End Class

    <CLSCompliant(True), Serializable()> _
    Public Class GQuestionsDictionary : Inherits SerializableHashtableDictionary

        ''' <summary>
        ''' Created in both constructors and used for every GQuestionListEntry that is written or
        ''' read.
        ''' </summary>
        Dim HashtableSerializer As XmlSerializer

        Public Sub New()
            MyBase.New()
            Me.HashtableSerializer = New XmlSerializer(GetType(GQuestionListEntry))
        End Sub

        ''' <summary>
        ''' Builds a new serializer, since GetObjectData does not store the serializer.
        ''' </summary>
        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            If info Is Nothing Then
                Throw New ArgumentNullException("info")
            End If
            Me.HashtableSerializer = New XmlSerializer(GetType(GQuestionListEntry))
        End Sub

        ''' <summary>
        ''' Adds nothing beyond the base data, so the serializer field is not stored and is rebuilt
        ''' on deserialization.
        ''' </summary>
        <Security.Permissions.SecurityPermissionAttribute(Security.Permissions.SecurityAction.Demand, SerializationFormatter:=True)>
        Public Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            If info Is Nothing Then
                Throw New ArgumentNullException("info")
            End If
            MyBase.GetObjectData(info, context)
        End Sub
        ''' <summary>
        ''' Unlike the other two dictionaries, keys are not sorted here. Entries come out in the
        ''' enumeration order of MyBase.Keys rather than key order. An empty dictionary writes
        ''' nothing.
        ''' </summary>
        Public Overrides Sub WriteXml(ByVal writer As System.Xml.XmlWriter)
            Dim currentKey As String
            Dim toWrite As GQuestionListEntry
            ' The For Each converts each key to String, so a non-string key fails here.
            For Each currentKey In MyBase.Keys
                toWrite = New GQuestionListEntry
                toWrite.Key = currentKey
                toWrite.Value = CType(MyBase.Item(currentKey), GQuestion)
                Me.HashtableSerializer.Serialize(writer, toWrite)
            Next
        End Sub

        ''' <summary>
        ''' Same reading protocol as DeletedProcessesDictionary.ReadXml, but it accepts
        ''' GQuestionListEntry elements. Any other element before the wrapper's end tag makes
        ''' ReadEndElement throw.
        ''' </summary>
        Public Overrides Sub ReadXml(ByVal reader As System.Xml.XmlReader)
            If Not (reader Is Nothing) Then
                If reader.IsEmptyElement Then
                    reader.Read()
                    Exit Sub
                End If
                reader.Read()
                reader.MoveToContent()
                Dim ListEntryElements As GQuestionListEntry
                While Not reader.EOF AndAlso reader.Name = "GQuestionListEntry"
                    ListEntryElements = CType(Me.HashtableSerializer.Deserialize(reader), GQuestionListEntry)
                    MyBase.Add(ListEntryElements.Key, ListEntryElements.Value)
                    reader.MoveToContent()
                End While
                reader.ReadEndElement()
            End If
        End Sub
    End Class


    <CLSCompliant(True)> _
    Public Class GuiDependentStrings
        Dim GDSGuiString As System.Collections.ArrayList

        ''' <summary>
        ''' Items of the ArrayList are written as repeated elements with no wrapper, and GuiString
        ''' is the only item type declared to the serializer.
        ''' </summary>
        <XmlElement(Type:=GetType(GuiString))> _
        Property GuiString() As System.Collections.ArrayList
            Get
                Return GDSGuiString
            End Get

            Set(ByVal Value As System.Collections.ArrayList)
                GDSGuiString = Value
            End Set

        End Property

    End Class

    ''' <summary>
    ''' One interface string with its per-language translations. GuiTranslation stays Nothing until
    ''' assigned.
    ''' </summary>
    Public Class GuiString
        Dim GUSText As String
        Dim GUSTranslation As Languages.LanguageDependentTextsDictionary

        Property GuiText() As String
            Get
                Return GUSText
            End Get

            Set(ByVal Value As String)
                GUSText = Value
            End Set
        End Property

        Property GuiTranslation() As Languages.LanguageDependentTextsDictionary
            Get
                Return GUSTranslation
            End Get

            Set(ByVal Value As Languages.LanguageDependentTextsDictionary)
                GUSTranslation = Value
            End Set
        End Property
    End Class

    <CLSCompliant(True)> _
    Public Class Hierarchy

        Dim HirId As String
        Dim HirEquivalentStaging As String
        Dim HirName As Languages.LanguageDependentTextsDictionary
        Dim HirAcronym As Languages.LanguageDependentTextsDictionary
        Dim HirDesc As Languages.LanguageDependentTextsDictionary
        Dim HirElements As ContainedElements
        Dim HirLevel As String
        Dim HirInstances As String

        Property HierarchieId() As String
            Get
                Return HirId
            End Get
            Set(ByVal Value As String)
                HirId = Value
            End Set
        End Property

        Property EquivalentStaging() As String
            Get
                Return HirEquivalentStaging
            End Get
            Set(ByVal Value As String)
                HirEquivalentStaging = Value
            End Set
        End Property
        Property Acronym() As Languages.LanguageDependentTextsDictionary
            Get
                Return HirAcronym
            End Get

            Set(ByVal Value As Languages.LanguageDependentTextsDictionary)
                HirAcronym = Value
            End Set
        End Property

        Property Name() As Languages.LanguageDependentTextsDictionary
            Get
                Return HirName
            End Get

            Set(ByVal Value As Languages.LanguageDependentTextsDictionary)
                HirName = Value
            End Set
        End Property

        Property Description() As Languages.LanguageDependentTextsDictionary
            Get
                Return HirDesc
            End Get

            Set(ByVal Value As Languages.LanguageDependentTextsDictionary)
                HirDesc = Value
            End Set
        End Property

        Property ContainedElements() As ContainedElements
            Get
                Return HirElements
            End Get

            Set(ByVal Value As ContainedElements)
                HirElements = Value
            End Set
        End Property

        Property HierarchyLevel() As String
            Get
                Return HirLevel
            End Get

            Set(ByVal Value As String)
                HirLevel = Value
            End Set
        End Property

        Property InstancesOfElements() As String
            Get
                Return HirInstances
            End Get
            Set(ByVal Value As String)
                HirInstances = Value
            End Set
        End Property
    End Class

    <CLSCompliant(True)> _
Public Class ContainedElements
        Dim containedElementsId As System.Collections.ArrayList

        ''' <summary>
        ''' Elements are written inline as HierarchyElement items; other item types are not declared
        ''' to the serializer.
        ''' </summary>
        <XmlElement(Type:=GetType(HierarchyElement))> _
    Property HierarchyElements() As System.Collections.ArrayList
            Get
                Return containedElementsId
            End Get

            Set(ByVal Value As System.Collections.ArrayList)
                containedElementsId = Value
            End Set
        End Property
    End Class

    Public Class HierarchyElement
        Dim HirElemId As String

        Property ElementId() As String
            Get
                Return HirElemId
            End Get
            Set(ByVal Value As String)
                HirElemId = Value
            End Set
        End Property

    End Class

    <CLSCompliant(True)> _
    Public Class HierarchiesList
        Dim HirListHierarchie As System.Collections.ArrayList
        Dim HirListTranlatedStr As Languages.LanguageDependentTextsDictionary

        Property TranslatedString() As Languages.LanguageDependentTextsDictionary
            Get
                Return HirListTranlatedStr
            End Get
            Set(ByVal Value As Languages.LanguageDependentTextsDictionary)
                HirListTranlatedStr = Value
            End Set
        End Property

        ''' <summary>
        ''' The Hierarchy list is written inline, one element per Hierarchy, next to the
        ''' TranslatedString element.
        ''' </summary>
        <XmlElement(Type:=GetType(Hierarchy))> _
    Property Hierarchy() As System.Collections.ArrayList
            Get
                Return HirListHierarchie
            End Get

            Set(ByVal Value As System.Collections.ArrayList)
                HirListHierarchie = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Non-generic comparer for ArrayList.Sort over Hierarchy objects, for example the
    ''' HierarchiesList.Hierarchy list.
    ''' </summary>
    Public Class HierarchyComparer
        Implements IComparer

        Enum PropToSort
            HierarchieId
            EquivalentStaging
            HierarchyLevel
        End Enum
        Enum SortOrder
            Ascending = 1
            Descending = 2
            None = 0
        End Enum


        Dim pSortOrder As SortOrder
        Dim pPropertyToSort As PropToSort

        Public Sub New(ByVal propertyToSort As PropToSort)
            Call Me.New(propertyToSort, SortOrder.Ascending)
        End Sub
        Public Sub New(ByVal propertyToSort As PropToSort, ByVal sortOrder As SortOrder)
            Me.pPropertyToSort = propertyToSort
            Me.pSortOrder = sortOrder
        End Sub

        ''' <summary>
        ''' Both arguments must be Hierarchy instances. Another type fails the CType cast, and
        ''' Nothing fails at the first property access.
        ''' </summary>
        Public Function Compare(ByVal x1 As Object, ByVal y1 As Object) As Integer Implements IComparer.Compare
            Dim x, y As Hierarchy
            x = CType(x1, Hierarchy)
            y = CType(y1, Hierarchy)
            Dim result As Integer = 0
            If pSortOrder = SortOrder.None Then Return (0)

            ' The three If blocks are independent, but pPropertyToSort can match only one, so only
            ' one block ever sets result.
            If pPropertyToSort = PropToSort.HierarchieId Then
                If x.HierarchieId > y.HierarchieId Then
                    If pSortOrder = SortOrder.Ascending Then
                        result = 1
                    Else
                        result = -1
                    End If
                ElseIf x.HierarchieId < y.HierarchieId Then
                    If pSortOrder = SortOrder.Ascending Then
                        result = -1
                    Else
                        result = 1
                    End If
                End If
            End If
            If pPropertyToSort = PropToSort.EquivalentStaging Then
                If x.EquivalentStaging > y.EquivalentStaging Then
                    If pSortOrder = SortOrder.Ascending Then
                        result = 1
                    Else
                        result = -1
                    End If
                ElseIf x.EquivalentStaging < y.EquivalentStaging Then
                    If pSortOrder = SortOrder.Ascending Then
                        result = -1
                    Else
                        result = 1
                    End If
                End If
            End If
            ' HierarchyLevel is a string, so levels compare as text. Ascending with binary
            ' comparison, level 10 sorts before level 9 because the character 1 precedes 9.
            If pPropertyToSort = PropToSort.HierarchyLevel Then
                If x.HierarchyLevel > y.HierarchyLevel Then
                    If pSortOrder = SortOrder.Ascending Then
                        result = 1
                    Else
                        result = -1
                    End If
                ElseIf x.HierarchyLevel < y.HierarchyLevel Then
                    If pSortOrder = SortOrder.Ascending Then
                        result = -1
                    Else
                        result = 1
                    End If
                End If
            End If
            Return (result)
        End Function

    End Class

    Public Class HierarchyElementComparer
        Implements IComparer

        Enum PropToSort
            ElementId
        End Enum
        Enum SortOrder
            Ascending = 1
            Descending = 2
            None = 0
        End Enum


        Dim pSortOrder As SortOrder
        Dim pPropertyToSort As PropToSort

        Public Sub New(ByVal propertyToSort As PropToSort)
            Call Me.New(propertyToSort, SortOrder.Ascending)
        End Sub
        Public Sub New(ByVal propertyToSort As PropToSort, ByVal sortOrder As SortOrder)
            Me.pPropertyToSort = propertyToSort
            Me.pSortOrder = sortOrder
        End Sub

        ''' <summary>
        ''' Same scheme as HierarchyComparer, but for HierarchyElement and its ElementId. For
        ''' example, ascending, E1 versus E2 gives -1, and any argument that is not a
        ''' HierarchyElement fails the cast.
        ''' </summary>
        Public Function Compare(ByVal x1 As Object, ByVal y1 As Object) As Integer Implements IComparer.Compare
            Dim x, y As HierarchyElement
            x = CType(x1, HierarchyElement)
            y = CType(y1, HierarchyElement)
            Dim result As Integer = 0
            If pSortOrder = SortOrder.None Then Return (0)

            ' With None already handled, only ElementId can match; an out-of-range PropToSort
            ' returns 0.
            If pPropertyToSort = PropToSort.ElementId Then
                If x.ElementId > y.ElementId Then
                    If pSortOrder = SortOrder.Ascending Then
                        result = 1
                    Else
                        result = -1
                    End If
                ElseIf x.ElementId < y.ElementId Then
                    If pSortOrder = SortOrder.Ascending Then
                        result = -1
                    Else
                        result = 1
                    End If
                End If
            End If
            Return (result)
        End Function

    End Class


    <CLSCompliant(True)> _
Public Class HierarchyLevel
        Dim HirLevelName As Languages.LanguageDependentTextsDictionary
        Dim HirLevelId As String

        Property HierarchyLevelId() As String
            Get
                Return HirLevelId
            End Get

            Set(ByVal Value As String)
                HirLevelId = Value
            End Set
        End Property

        Property Name() As Languages.LanguageDependentTextsDictionary
            Get
                Return HirLevelName
            End Get
            Set(ByVal Value As Languages.LanguageDependentTextsDictionary)
                HirLevelName = Value
            End Set
        End Property

    End Class

    Public Class HierarchyLevelComparer
        Implements IComparer

        Enum PropToSort
            HierarchyLevelId
        End Enum
        Enum SortOrder
            Ascending = 1
            Descending = 2
            None = 0
        End Enum

        Dim pSortOrder As SortOrder
        Dim pPropertyToSort As PropToSort

        Public Sub New(ByVal propertyToSort As PropToSort)
            Call Me.New(propertyToSort, SortOrder.Ascending)
        End Sub
        Public Sub New(ByVal propertyToSort As PropToSort, ByVal sortOrder As SortOrder)
            Me.pPropertyToSort = propertyToSort
            Me.pSortOrder = sortOrder
        End Sub

        ''' <summary>
        ''' Orders HierarchyLevel objects by their id string. Ascending, ids L1 and L2 give -1,
        ''' descending 1, equal 0; None gives 0 for every pair.
        ''' </summary>
        Public Function Compare(ByVal x1 As Object, ByVal y1 As Object) As Integer Implements IComparer.Compare
            Dim x, y As HierarchyLevel
            x = CType(x1, HierarchyLevel)
            y = CType(y1, HierarchyLevel)
            Dim result As Integer = 0
            If pSortOrder = SortOrder.None Then Return (0)

            If pPropertyToSort = PropToSort.HierarchyLevelId Then
                If x.HierarchyLevelId > y.HierarchyLevelId Then
                    If pSortOrder = SortOrder.Ascending Then
                        result = 1
                    Else
                        result = -1
                    End If
                ElseIf x.HierarchyLevelId < y.HierarchyLevelId Then
                    If pSortOrder = SortOrder.Ascending Then
                        result = -1
                    Else
                        result = 1
                    End If
                End If
            End If
            Return (result)
        End Function

    End Class

    <CLSCompliant(True)> _
Public Class HierarchyLevelList
        Dim hirLevel As System.Collections.ArrayList

        ''' <summary>
        ''' The level items are written inline as HierarchyLevel elements.
        ''' </summary>
        <XmlElement(Type:=GetType(HierarchyLevel))> _
    Property HierarchyLevel() As System.Collections.ArrayList
            Get
                Return hirLevel
            End Get

            Set(ByVal value As System.Collections.ArrayList)
                hirLevel = value
            End Set
        End Property

    End Class


    <CLSCompliant(True), Serializable()> _
Public Class ProcessesDictionary : Inherits SerializableHashtableDictionary

        Dim HashtableSerializer As XmlSerializer

        Public Sub New()
            MyBase.New()
            Me.HashtableSerializer = New XmlSerializer(GetType(ProcessListEntry))
        End Sub

        ''' <summary>
        ''' Deserialization constructor. The base must be called first, so the null check follows
        ''' it. The serializer is not part of the serialized data, so it is recreated here.
        ''' </summary>
        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            If info Is Nothing Then
                Throw New ArgumentNullException("info")
            End If
            Me.HashtableSerializer = New XmlSerializer(GetType(ProcessListEntry))
        End Sub

        <Security.Permissions.SecurityPermissionAttribute(Security.Permissions.SecurityAction.Demand, SerializationFormatter:=True)>
        Public Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            If info Is Nothing Then
                Throw New ArgumentNullException("info")
            End If
            MyBase.GetObjectData(info, context)
        End Sub
        ''' <summary>
        ''' Like DeletedProcessesDictionary.WriteXml, entries are sorted by key so that equal
        ''' content always writes equal XML. An empty dictionary writes nothing.
        ''' </summary>
        Public Overrides Sub WriteXml(ByVal writer As System.Xml.XmlWriter)
            Dim PrcKeys As ICollection = MyBase.Keys
            Dim keys(MyBase.Count - 1) As String
            PrcKeys.CopyTo(keys, 0)
            ' For example, keys B, A and C are written as A, B, C. Each key must be a String for
            ' the CopyTo above to succeed.
            Array.Sort(keys)
            Dim currentKey As String
            For Each currentKey In keys
                Dim toWrite As ProcessListEntry
                toWrite = New ProcessListEntry
                toWrite.Key = currentKey
                ' Fails with a cast exception if a stored value is not a Process.
                toWrite.Value = CType(MyBase.Item(currentKey), Process)
                Me.HashtableSerializer.Serialize(writer, toWrite)
            Next
        End Sub
        Public Overrides Sub ReadXml(ByVal reader As System.Xml.XmlReader)
            If Not (reader Is Nothing) Then
                If reader.IsEmptyElement Then
                    reader.Read()
                    Exit Sub
                End If
                reader.Read()
                reader.MoveToContent()
                Dim ListEntryElements As ProcessListEntry
                ' Only ProcessListEntry elements are read. Reading stops at the wrapper's end tag,
                ' and any other element in between leaves ReadEndElement to throw.
                While Not reader.EOF AndAlso reader.Name = "ProcessListEntry"
                    ListEntryElements = CType(Me.HashtableSerializer.Deserialize(reader), ProcessListEntry)
                    ' Read entries are added to the current contents; the dictionary is not
                    ' cleared first.
                    MyBase.Add(ListEntryElements.Key, ListEntryElements.Value)
                    reader.MoveToContent()
                End While
                reader.ReadEndElement()
            End If
        End Sub
    End Class

    ''' <summary>
    ''' Key/value pair that ProcessesDictionary serializes. The class name is the element name that
    ''' ReadXml matches, so renaming the class stops entries from being read back.
    ''' </summary>
    Public Class ProcessListEntry
        Private ListEntryKey As String

        Dim ListEntryValue As Process

        Property Key() As String
            Get
                Return ListEntryKey
            End Get
            Set(ByVal Value As String)
                ListEntryKey = Value
            End Set
        End Property

        Property Value() As Process
            Get
                Return ListEntryValue
            End Get
            Set(ByVal Value As Process)
                ListEntryValue = Value
            End Set
        End Property
    End Class


End Namespace
