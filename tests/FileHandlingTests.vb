Imports System.IO
Imports Torrelio.QuestTool.Assessment.FixTexts02
Imports Torrelio.QuestTool.Assessment.Languages
Imports Torrelio.QuestTool.Assessment.UserInput
Imports Xunit

''' <summary>
''' xUnit builds a new instance for each test and calls Dispose after it, so every test gets its own
''' empty temp folder.
''' </summary>
Public Class FileHandlingTests
    Implements IDisposable

    ''' <summary>
    ''' CreateTempSubdirectory makes a new, uniquely named folder under the system temp path, with a
    ''' name starting with "quest".
    ''' </summary>
    Private ReadOnly folder As String = Directory.CreateTempSubdirectory("quest").FullName

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The True argument deletes the folder together with every file the test wrote.
        Directory.Delete(folder, True)
    End Sub

    <Fact>
    Public Sub SavedEncryptedFileOpensWithEveryPartEqual()
        Dim path As String = IO.Path.Combine(folder, "full.qa")
        Dim saved As QuestAssessment = TestAssessment.Build()

        XMLFileHandling.serializeObject(saved, path, True)
        Dim bytes As Byte() = File.ReadAllBytes(path)
        ' The encrypted file is expected to be a whole multiple of 8 bytes long and not to contain
        ' the root element name as readable UTF-8.
        Assert.Equal(0, bytes.Length Mod 8)
        Assert.DoesNotContain("QuestAssessment", Text.Encoding.UTF8.GetString(bytes))

        ' AssertSameGraph walks every part, dictionary and list of the built assessment, so any
        ' property lost through zipping and encryption fails with its path.
        Dim opened = XMLFileHandling.deserializeObject(New QuestAssessment(), path, True)
        Assert.IsType(Of QuestAssessment)(opened)
        TestAssessment.AssertSameGraph(saved, opened, "QuestAssessment")
    End Sub

    <Fact>
    Public Sub SavedPlainFileIsUtf8XmlThatOpensAgain()
        Dim path As String = IO.Path.Combine(folder, "plain.xml")
        Dim saved As QuestAssessment = TestAssessment.Build()

        XMLFileHandling.serializeObject(saved, path, False)
        ' A plain save must be ordinary XML that XDocument can load, with the root QuestAssessment
        ' and a utf-8 declaration.
        Dim document As XDocument = XDocument.Load(path)
        Assert.Equal("QuestAssessment", document.Root.Name.LocalName)
        Assert.Equal("utf-8", document.Declaration.Encoding)

        Dim opened = XMLFileHandling.deserializeObject(New QuestAssessment(), path, False)
        TestAssessment.AssertSameGraph(saved, opened, "QuestAssessment")
        ' Reading a plain file with zippedAndEncrypted set to True is expected to give Nothing
        ' rather than throw.
        Assert.Null(XMLFileHandling.deserializeObject(New QuestAssessment(), path, True))

        ' The same path is overwritten with a different type, so the serializer is exercised on a
        ' single object as well as on a whole assessment.
        Dim values As New ProcessUserValues With {.UserValue = New UserValueDictionary()}
        values.UserValue.Add("PA1", New UserValue With {.UserFieldId = "PA1", .TextValue = "rated"})
        XMLFileHandling.serializeObject(values, path, False)
        Dim openedValues As ProcessUserValues = XMLFileHandling.deserializeObject(New ProcessUserValues(), path, False)
        ' Dictionary values are read as Object, so the entry is cast to UserValue before TextValue
        ' is read.
        Assert.Equal("rated", CType(openedValues.UserValue("PA1"), UserValue).TextValue)
    End Sub

    <Fact>
    Public Sub PartInfoGivesEachPartsIdRevisionsAndVersions()
        Dim path As String = IO.Path.Combine(folder, "info.qa")
        Dim saved As QuestAssessment = TestAssessment.Build()
        XMLFileHandling.serializeObject(saved, path, True)

        Dim info As AssessmentFilesInfo.QuestAssessment =
            XMLFileHandling.deserializeObject(New AssessmentFilesInfo.QuestAssessment(), path, True)

        ' Fill names each String value after its property and tag, so UserDataId with the tag "ud"
        ' reads "UserDataId-ud".
        Assert.Equal("UserDataId-ud", info.UserData.UserDataId)
        Assert.Equal("StdTextsPDId-pd", info.StandardTextsPD.StdTextsPDId)
        Assert.Equal("CompanyName-m", info.UserData.RegisteredMasterKeys.MasterKeyList(0).CompanyName)
        ' For each part in the info type, reflection finds the same-named property of the saved
        ' assessment. Only String and Integer properties are compared; nested objects and lists
        ' are skipped.
        For Each partProperty As Reflection.PropertyInfo In GetType(AssessmentFilesInfo.QuestAssessment).GetProperties()
            Dim infoPart As Object = partProperty.GetValue(info)
            Dim savedPart As Object = GetType(QuestAssessment).GetProperty(partProperty.Name).GetValue(saved)
            Assert.NotNull(infoPart)
            For Each p As Reflection.PropertyInfo In infoPart.GetType().GetProperties()
                If p.PropertyType Is GetType(String) OrElse p.PropertyType Is GetType(Integer) Then
                    Assert.Equal(savedPart.GetType().GetProperty(p.Name).GetValue(savedPart), p.GetValue(infoPart))
                End If
            Next
        Next
    End Sub

    <Fact>
    Public Sub StreamSavedToFileOpensAgain()
        Dim path As String = IO.Path.Combine(folder, "stream.qa")
        Dim saved As QuestAssessment = TestAssessment.Build()

        ' The one-argument overload returns the encoded bytes as a stream. Writing them to a file
        ' and opening it with True shows the stream holds the same zipped and encrypted form as a
        ' saved file.
        Using stream As MemoryStream = XMLFileHandling.serializeObject(saved)
            File.WriteAllBytes(path, stream.ToArray())
        End Using

        TestAssessment.AssertSameGraph(saved, XMLFileHandling.deserializeObject(New QuestAssessment(), path, True), "QuestAssessment")
    End Sub

    <Fact>
    Public Sub AssessmentIsReadFromXmlText()
        ' Dictionary entries appear as entry elements with a Key child and a Value child. Parts
        ' left out of the text, such as GlobalAssessmentSettings, are expected to come back as
        ' Nothing.
        Dim xml As String =
            "<?xml version=""1.0"" encoding=""utf-8""?>" &
            "<QuestAssessment><UserData><UserDataId>UD1</UserDataId><AssessmentName>Audit</AssessmentName></UserData>" &
            "<FixTexts><FixTextsId>FT1</FixTextsId><RevNumber>4</RevNumber><FixTextsList>" &
            "<FixTextListEntry><Key>Caption</Key><Value><Name>Caption</Name><FixTextValue>" &
            "<LanguageListEntry><Key>en</Key><Value><LangId>en</LangId><ContentList><LangText>Hello</LangText></ContentList></Value></LanguageListEntry>" &
            "<LanguageListEntry><Key>de</Key><Value><LangId>de</LangId><ContentList><LangText>Hallo</LangText></ContentList></Value></LanguageListEntry>" &
            "</FixTextValue></Value></FixTextListEntry></FixTextsList></FixTexts>" &
            "<LayoutAreasCD><LayoutAreasId>LA</LayoutAreasId><LayoutAreaDictionary /></LayoutAreasCD></QuestAssessment>"

        Dim read As QuestAssessment = XMLFileHandling.deserializeObject(New QuestAssessment(), New StringReader(xml))

        Assert.Equal("Audit", read.UserData.AssessmentName)
        Assert.Equal(4, read.FixTexts.RevNumber)
        Dim caption As FixText = CType(read.FixTexts.FixTextsList("Caption"), FixText)
        Assert.Equal("Hallo", CType(caption.FixTextValue("de"), Lang).ContentList.LangText)
        Assert.Equal(2, caption.FixTextValue.Count)
        ' The empty LayoutAreaDictionary element must produce an empty dictionary, not Nothing.
        Assert.Empty(read.LayoutAreasCD.LayoutAreaDictionary)
        Assert.Null(read.GlobalAssessmentSettings)
    End Sub

    <Theory>
    <InlineData("missing.qa", Nothing, True)>
    <InlineData("missing.xml", Nothing, False)>
    <InlineData("empty.qa", "", True)>
    <InlineData("foreign.qa", "not an assessment file", True)>
    <InlineData("foreign.xml", "<Other><Name>x</Name></Other>", False)>
    <InlineData("broken.xml", "<QuestAssessment><UserData>", False)>
    Public Sub BadFileOpensAsNothing(ByVal name As String, ByVal content As String, ByVal zippedAndEncrypted As Boolean)
        Dim path As String = IO.Path.Combine(folder, name)
        ' When content is Nothing the file is never written, so the two "missing" cases read a
        ' path that does not exist.
        If content IsNot Nothing Then File.WriteAllText(path, content)

        ' Missing, empty, foreign and truncated files are all expected to give Nothing instead of
        ' an exception.
        Assert.Null(XMLFileHandling.deserializeObject(New QuestAssessment(), path, zippedAndEncrypted))
    End Sub

    <Fact>
    Public Sub MalformedXmlTextReadsAsNothing()
        ' The closing UserData tag comes before UserDataId is closed, so the text is not
        ' well-formed.
        Dim xml As String = "<QuestAssessment><UserData><UserDataId>UD1</UserData></QuestAssessment>"
        Assert.Null(XMLFileHandling.deserializeObject(New QuestAssessment(), New StringReader(xml)))
    End Sub

    <Theory>
    <InlineData(True)>
    <InlineData(False)>
    Public Sub SaveIntoMissingFolderThrows(ByVal zippedAndEncrypted As Boolean)
        ' The subfolder is never created, so the save fails in both modes.
        Dim path As String = IO.Path.Combine(folder, "no such folder", "a.qa")

        Dim ex = Assert.Throws(Of AssessmentSerializationException)(
            Sub() XMLFileHandling.serializeObject(TestAssessment.Build(), path, zippedAndEncrypted))

        ' The exception message is checked only by its start.
        Assert.StartsWith("Could not save the file.", ex.Message)
    End Sub

    <Fact>
    Public Sub EmptyDictionariesComeBackEmpty()
        Dim path As String = IO.Path.Combine(folder, "empty-parts.qa")
        Dim saved As QuestAssessment = TestAssessment.Build()
        ' Every dictionary in the built assessment is emptied before saving.
        saved.FixTexts.FixTextsList.Clear()
        ' Popup(0) is the single popup that Fixed adds, and its Labelling dictionary is emptied
        ' too.
        CType(saved.FixTexts.PopupsList.Popups.Popup(0), QuestPopups.Popup).Labelling.Clear()
        saved.LayoutAreasCD.LayoutAreaDictionary.Clear()
        saved.LayoutDefinitionCD.AreaLayoutList.Clear()
        saved.SpecificTextFieldsCD.SpecificTextFieldsList.Clear()
        saved.UserFields.UserFieldsList.Clear()
        saved.StandardTextsCD.ProcessAttributes.Clear()
        saved.StandardTextsPD.Processes.Clear()
        saved.StandardTextsPD.GQuestions.Clear()
        saved.StandardTextsPD.DeletedProcesses.Clear()
        saved.UserData.UserDataListProcesses.Clear()
        saved.AssessmentCharts.AssessmentChartsList.Clear()
        saved.AssessmentCharts.LegendDefinitions.Clear()
        XMLFileHandling.serializeObject(saved, path, True)

        Dim opened As QuestAssessment = XMLFileHandling.deserializeObject(New QuestAssessment(), path, True)

        ' Empty dictionaries must come back as empty instances; AssertSameGraph fails on Nothing
        ' because the expected value is a dictionary.
        Assert.Empty(opened.FixTexts.FixTextsList)
        Assert.Empty(opened.AssessmentCharts.LegendDefinitions)
        TestAssessment.AssertSameGraph(saved, opened, "QuestAssessment")
    End Sub

End Class
