Imports System.Reflection
Imports Torrelio.QuestTool.Assessment.AdvancedPractices02
Imports Torrelio.QuestTool.Assessment.Charting
Imports Torrelio.QuestTool.Assessment.DocumentList
Imports Torrelio.QuestTool.Assessment.FixTexts02
Imports Torrelio.QuestTool.Assessment.GlobalSettings
Imports Torrelio.QuestTool.Assessment.Languages
Imports Torrelio.QuestTool.Assessment.Layout
Imports Torrelio.QuestTool.Assessment.LayoutAreaDefinitions
Imports Torrelio.QuestTool.Assessment.QuestPopups
Imports Torrelio.QuestTool.Assessment.SpecificTextFieldDefinitions
Imports Torrelio.QuestTool.Assessment.StandardTextsCapabilityDimension
Imports Torrelio.QuestTool.Assessment.StandardTextsProcessDimension
Imports Torrelio.QuestTool.Assessment.UserFieldDefinitions
Imports Torrelio.QuestTool.Assessment.UserInput
Imports Torrelio.QuestTool.Assessment.UserInput.RegisteredMasters
Imports Xunit

''' <summary>
''' Builds a QuestAssessment with every part, list and dictionary set, and compares two object
''' graphs property by property.
''' </summary>
Public Module TestAssessment

    ''' <summary>
    ''' Sets every writable String, number and Boolean property to a value made from its name and the
    ''' tag, so that the same tag gives the same values.
    ''' </summary>
    Public Function Fill(Of T)(ByVal target As T, ByVal tag As String) As T
        ' Properties are taken from the runtime type of target, so the properties of derived types
        ' are filled too.
        For Each p As PropertyInfo In target.GetType().GetProperties()
            ' Read-only properties and indexers such as Item are skipped, because SetValue without
            ' index arguments cannot set them.
            If Not p.CanWrite OrElse p.GetIndexParameters().Length > 0 Then Continue For
            ' The number is the sum of the character codes of name plus tag, modulo 1000, so it
            ' stays between 0 and 999 and fits a Short. For a property Id with tag "a": 73 + 100 +
            ' 97 = 270.
            Dim number As Integer = (p.Name & tag).Sum(Function(ch) AscW(ch)) Mod 1000
            ' Properties of any other type, such as objects, lists and colors, are left alone and
            ' must be set by the caller.
            Select Case Type.GetTypeCode(p.PropertyType)
                ' A String gets name, dash and tag, for example "UserDataId-ud" for the tag "ud",
                ' and the part-info test relies on this form.
                Case TypeCode.String : p.SetValue(target, p.Name & "-" & tag)
                Case TypeCode.Int16 : p.SetValue(target, CShort(number))
                Case TypeCode.Int32 : p.SetValue(target, number)
                ' The added 0.25 makes the value fractional, so a Double that comes back rounded
                ' would not match.
                Case TypeCode.Double : p.SetValue(target, number + 0.25)
                ' True differs from the Boolean default, so a lost Boolean shows up as False.
                Case TypeCode.Boolean : p.SetValue(target, True)
            End Select
        Next
        Return target
    End Function

    Public Function MakeLang(ByVal langId As String, ByVal text As String) As Lang
        ' Each Lang carries a language id that callers keep equal to the key they store it under.
        Return New Lang With {.LangId = langId, .ContentList = New ContentList With {.LangText = text}}
    End Function

    ''' <summary>An English and a German text.</summary>
    Public Function Texts(ByVal text As String) As LanguageDependentTextsDictionary
        Dim d As New LanguageDependentTextsDictionary()
        d.Add("en", MakeLang("en", text))
        ' The German text gets a suffix, so the two language entries differ and a swap between
        ' them would be caught.
        d.Add("de", MakeLang("de", text & " (de)"))
        Return d
    End Function

    Public Function TwoLanguages() As ContainedLanguages
        ' Only the English language gets OptionalNames, while the German one keeps what Language
        ' sets by default, so both shapes are written and read.
        Dim en As Language = Fill(New Language(), "en")
        en.OptionalNames = Texts("English")
        Return New ContainedLanguages With {.Language = New ArrayList From {en, Fill(New Language(), "de")}}
    End Function

    Public Function Colors() As StepColors
        ' The back and fore colors use different tags, so their channel values differ.
        Return New StepColors With {.StepBackColor = Fill(New StepColor(), "b"), .StepForeColor = Fill(New StepColor(), "f")}
    End Function

    ''' <summary>
    ''' The constraint lets one setup serve RatingScaleStep, StepUnanswered and RatingScaleStepAtt,
    ''' which must therefore derive from RatingStep. Fill sets only the simple values, and the texts
    ''' and colors are set after it.
    ''' </summary>
    Public Function TextsOf(Of T As RatingStep)(ByVal ratingStep As T, ByVal tag As String) As T
        Fill(ratingStep, tag)
        ratingStep.Acronym = Texts("acr " & tag)
        ratingStep.Name = Texts("name " & tag)
        ratingStep.Description = Texts("desc " & tag)
        ratingStep.StepColors = Colors()
        Return ratingStep
    End Function

    Public Function Steps() As RatingScaleSteps
        ' The scale has two steps tagged "1" and "2" plus an unanswered step, and ModelTests
        ' changes the step at index 1.
        Return New RatingScaleSteps With {
            .RatingStep = New ArrayList From {TextsOf(New RatingScaleStep(), "1"), TextsOf(New RatingScaleStep(), "2")},
            .StepUnanswered = TextsOf(New StepUnanswered(), "u")}
    End Function

    Private Function SpecificTexts(ByVal tag As String) As SpecificTextsDictionary
        Dim d As New SpecificTextsDictionary()
        Dim entry As SpecificText = Fill(New SpecificText(), tag)
        entry.SpecificTextValue = Texts("specific " & tag)
        ' Keys are the prefix plus the tag, for example "ST-pop" when ProcessObjects("p") passes
        ' the tag "pop".
        d.Add("ST-" & tag, entry)
        Return d
    End Function

    Private Function PopupTypes() As PopupTypesList
        ' Each call makes a new list holding one filled popup type, used by FixTexts,
        ' StandardTextsCD and StandardTextsPD.
        Return New PopupTypesList With {.PopupTyp = New ArrayList From {Fill(New PopupTyp(), "pt")}}
    End Function

    Private Function ProcessObjects(ByVal tag As String) As ProcessObjectsDictionary
        Dim d As New ProcessObjectsDictionary()
        Dim po As ProcessObject = Fill(New ProcessObject(), tag)
        po.SpecificTexts = SpecificTexts("po" & tag)
        d.Add("PO-" & tag, po)
        Return d
    End Function

    Private Function Settings() As GlobalAssessmentSettings
        ' Fill sets the simple settings values first; the languages, sliders, scales and process
        ' types are added below.
        Dim gs As GlobalAssessmentSettings = Fill(New GlobalAssessmentSettings(), "gs")
        gs.ContainedLanguages = TwoLanguages()
        Dim sl As Slider = Fill(New Slider(), "s")
        sl.Acronym = Texts("sl acr")
        sl.Name = Texts("sl name")
        gs.Sliders = New Sliders With {.Slider = New ArrayList From {sl}}
        Dim attributeStep As RatingScaleStepAtt = TextsOf(New RatingScaleStepAtt(), "att")
        ' The practice scale and the process-control scale each have two steps, while the
        ' attribute scale has StepAmount 1 and a single step.
        gs.RatingScales = New RatingScales With {
            .RatingScalePractice = New RatingScalePractice With {.StepAmount = 2, .RatingScaleSteps = Steps()},
            .RatingScaleProcessControl = New RatingScaleProcessControl With {.StepAmount = 2, .RatingScaleSteps = Steps()},
            .RatingScaleAttribute = New ProcessAttributeRatingScale With {.StepAmount = 1,
                .RatingScaleSteps = New ProcessAttributeRatingScaleSteps With {
                    .RatingStep = New ArrayList From {attributeStep}, .StepUnanswered = TextsOf(New StepUnanswered(), "au")}}}
        Dim pt As ProcessType = Fill(New ProcessType(), "pt")
        pt.ProcessTypeName = Texts("type")
        gs.ProcessTypeList = New ProcessTypeList With {.ProcessTypes = New List(Of ProcessType) From {pt}}
        Return gs
    End Function

    Private Function Areas(ByVal tag As String) As LayoutAreas
        Dim las As LayoutAreas = Fill(New LayoutAreas(), tag)
        las.LayoutAreaDictionary = New LayoutAreaDictionary()
        ' The LayoutArea keys "LA-cd", "LA-pd" and "LA-gq" follow the tag that Build passes in.
        las.LayoutAreaDictionary.Add("LA-" & tag, Fill(New LayoutArea(), tag))
        Return las
    End Function

    Private Function Definition(ByVal tag As String) As LayoutDefinition
        Dim ld As LayoutDefinition = Fill(New LayoutDefinition(), tag)
        ld.AreaLayoutList = New AreaLayoutDictionary()
        ld.AreaLayoutList.Add("AL-" & tag, Fill(New AreaLayout(), tag))
        Return ld
    End Function

    Private Function Fixed() As FixTexts
        Dim ft As FixTexts = Fill(New FixTexts(), "ft")
        ft.ContainedLanguages = TwoLanguages()
        ft.FixTextsList = New FixTextsDictionary()
        Dim entry As FixText = Fill(New FixText(), "ft")
        entry.FixTextValue = Texts("fix")
        ft.FixTextsList.Add("Caption", entry)
        Dim pp As Popup = Fill(New Popup(), "pp")
        ' Labelling is the dictionary that EmptyDictionariesComeBackEmpty later clears through
        ' Popup(0).
        pp.Labelling = Texts("label")
        pp.ContentLink = Texts("link")
        ft.PopupsList = New PopupsList With {.PopupTypesList = PopupTypes(), .Popups = New PopUps With {.Popup = New ArrayList From {pp}}}
        Return ft
    End Function

    Private Function TextFields(ByVal tag As String) As SpecificTextFields
        Dim stf As SpecificTextFields = Fill(New SpecificTextFields(), tag)
        stf.SpecificTextFieldsList = New SpecificTextFieldsDictionary()
        stf.SpecificTextFieldsList.Add("STF-" & tag, Fill(New SpecificTextField(), tag))
        Return stf
    End Function

    Private Function Fields() As UserFields
        Dim uf As UserFields = Fill(New UserFields(), "uf")
        uf.ContainedLanguages = TwoLanguages()
        Dim field As UserField = Fill(New UserField(), "uf")
        field.Tooltip = Texts("tip")
        field.PredefinedValuesList = New PredefinedValuesList With {
            .PredefinedValue = New ArrayList From {New PredefinedValue With {.PredefinedText = Texts("yes")}}}
        uf.UserFieldsList = New UserFieldsDictionary()
        ' The key "assessed" is also used for the user value in UserValues.
        uf.UserFieldsList.Add("assessed", field)
        Return uf
    End Function

    Private Function CapabilityTexts() As StandardTextsCD
        Dim cd As StandardTextsCD = Fill(New StandardTextsCD(), "cd")
        cd.ContainedLanguages = TwoLanguages()
        cd.PopupTypesList = PopupTypes()
        Dim attribObject As ProcessAttribObject = Fill(New ProcessAttribObject(), "pao")
        attribObject.SpecificTexts = SpecificTexts("pao")
        Dim attrib As ProcessAttrib = Fill(New ProcessAttrib(), "pa")
        attrib.SpecificTextsAnyCD = SpecificTexts("pa")
        attrib.ProcessAttribObjects = New ProcessAttribObjectsDictionary()
        attrib.ProcessAttribObjects.Add("PAO1", attribObject)
        cd.ProcessAttributes = New ProcessAttributesDictionary()
        cd.ProcessAttributes.Add("PA1", attrib)
        Return cd
    End Function

    Private Function ProcessTexts() As StandardTextsPD
        Dim pd As StandardTextsPD = Fill(New StandardTextsPD(), "pd")
        pd.ContainedLanguages = TwoLanguages()
        pd.StandardName = Texts("standard")
        pd.StandardDescription = Texts("description")
        pd.PopupTypesList = PopupTypes()
        Dim gui As GuiString = Fill(New GuiString(), "gui")
        gui.GuiTranslation = Texts("gui")
        pd.GuiDependentStrings = New GuiDependentStrings With {.GuiString = New ArrayList From {gui}}
        Dim lvl As HierarchyLevel = Fill(New HierarchyLevel(), "hl")
        lvl.Name = Texts("lvl")
        pd.HierarchyLevelList = New HierarchyLevelList With {.HierarchyLevel = New ArrayList From {lvl}}
        Dim hier As Hierarchy = Fill(New Hierarchy(), "h")
        hier.Acronym = Texts("h acr")
        hier.Name = Texts("h name")
        hier.Description = Texts("h desc")
        hier.ContainedElements = New ContainedElements With {.HierarchyElements = New ArrayList From {Fill(New HierarchyElement(), "he")}}
        pd.HierarchiesList = New HierarchiesList With {.TranslatedString = Texts("translated"), .Hierarchy = New ArrayList From {hier}}
        ' DeletedProcesses is not created here; the Add uses the dictionary that the new
        ' StandardTextsPD already holds.
        pd.DeletedProcesses.Add("P9", Fill(New DeletedProcess(), "dp"))
        Dim esd As EquivalentStagingDefinition = Fill(New EquivalentStagingDefinition(), "es")
        esd.ESBackgroundColor = Fill(New ESColor(), "bg")
        esd.ESForeColor = Fill(New ESColor(), "fg")
        esd.Stagings = New Stagings With {.StagingElements = New List(Of StagingElement) From {Fill(New StagingElement(), "se")}}
        pd.EquivalentStagingList = New EquivalentStagingList With {
            .EquivalentStagingDefinitions = New List(Of EquivalentStagingDefinition) From {esd}}
        Dim proc As Process = Fill(New Process(), "p")
        proc.SpecificTextsAnyPD = SpecificTexts("p")
        proc.ProcessObjects = ProcessObjects("p")
        pd.Processes = New ProcessesDictionary()
        pd.Processes.Add("P1", proc)
        Dim gq As GQuestion = Fill(New GQuestion(), "gq")
        gq.SpecificTextsAnyPD = SpecificTexts("gq")
        gq.ProcessObjects = ProcessObjects("gq")
        pd.GQuestions = New GQuestionsDictionary()
        pd.GQuestions.Add("GQ1", gq)
        Return pd
    End Function

    Private Function UserValues() As UserData
        Dim ud As UserData = Fill(New UserData(), "ud")
        Dim values As New UserValueDictionary()
        values.Add("assessed", Fill(New UserValue(), "uv"))
        ud.UserDataListProcesses = New UserDataProcessesDictionary()
        ' The process entry key "P1" matches the process key used in ProcessTexts.
        ud.UserDataListProcesses.Add("P1", New AssessedProcessEntry With {.ProcessId = "P1", .ProcessUserValues = values})
        Dim gqValue As New UserValueListEntry With {.Key = "GQ1", .Value = Fill(New UserValue(), "gq")}
        ud.UserDataListGQ = New UserDataListGQ With {
            .GQuserValues = New ArrayList From {New GQuserValues With {.UserValueListEntry = New ArrayList From {gqValue}}}}
        ud.DocumentList = New DocumentList.DocumentList With {
            .DocumentListEntries = New List(Of DocumentListEntry) From {Fill(New DocumentListEntry(), "doc")}}
        ' The master key tag "m" gives CompanyName "CompanyName-m", which the part-info test reads
        ' back.
        ud.RegisteredMasterKeys = New RegisteredMasterKeys With {.MasterKeyList = New List(Of MasterKeyEntry) From {Fill(New MasterKeyEntry(), "m")}}
        ud.RegisteredConcatenatorKeys = New RegisteredConcatenatorKeys With {
            .MasterKeyList = New List(Of MasterKeyEntry) From {Fill(New MasterKeyEntry(), "c")}}
        Return ud
    End Function

    Private Function Charts() As AssessmentCharts
        Dim ac As AssessmentCharts = Fill(New AssessmentCharts(), "ac")
        ac.ContainedLanguages = TwoLanguages()
        Dim ch As AssessmentChart = Fill(New AssessmentChart(), "c1")
        ch.ChartName = Texts("ch")
        ch.AxisXText = Texts("x")
        ch.AxisYText = Texts("y")
        ch.ReachedColor = Fill(New ChartColor(), "r")
        ch.PercentColor = Fill(New ChartColor(), "p")
        ac.AssessmentChartsList = New AssessmentChartsDictionary()
        ac.AssessmentChartsList.Add("C1", ch)
        Dim legendItem As ChartLegendItem = Fill(New ChartLegendItem(), "li")
        legendItem.Acronym = Texts("F")
        legendItem.Explanation = Texts("fully")
        legendItem.ForeColor = Fill(New ChartColor(), "lf")
        legendItem.BackgroundColor = Fill(New ChartColor(), "lb")
        ac.LegendDefinitions = New ChartLegendDictionary()
        ' The dictionary key and ChartLegendId are the same string.
        ac.LegendDefinitions.Add("StandardSliderLegend", New ChartLegend With {
            .ChartLegendId = "StandardSliderLegend", .ChartLegendItems = New List(Of ChartLegendItem) From {legendItem}})
        Return ac
    End Function

    ''' <summary>An assessment with every part set.</summary>
    Public Function Build() As QuestAssessment
        ' Every part is set, so a round trip exercises each one. AdvancedPractices has no members
        ' and is checked only for being present with the same type.
        Return New QuestAssessment With {
            .GlobalAssessmentSettings = Settings(),
            .LayoutAreasCD = Areas("cd"), .LayoutAreasPD = Areas("pd"), .LayoutAreasGQ = Areas("gq"),
            .FixTexts = Fixed(),
            .SpecificTextFieldsCD = TextFields("cd"), .SpecificTextFieldsPD = TextFields("pd"),
            .UserFields = Fields(),
            .LayoutDefinitionCD = Definition("cd"), .LayoutDefinitionPD = Definition("pd"), .LayoutDefinitionGQ = Definition("gq"),
            .StandardTextsCD = CapabilityTexts(), .StandardTextsPD = ProcessTexts(),
            .UserData = UserValues(), .AssessmentCharts = Charts(), .AdvancedPractices = New AdvancedPractices()}
    End Function

    ''' <summary>Asserts that two object graphs hold the same values, entry by entry.</summary>
    Public Sub AssertSameGraph(ByVal expected As Object, ByVal actual As Object, ByVal path As String)
        ' Nothing is checked first: both sides Nothing count as equal, and only one side Nothing
        ' fails with its path.
        If expected Is Nothing Then
            Assert.True(actual Is Nothing, path & " should be Nothing")
            Return
        End If
        Assert.True(actual IsNot Nothing, path & " is missing")
        Dim t As Type = expected.GetType()
        ' The runtime types must match exactly, so a plain Hashtable coming back in place of a
        ' derived dictionary type fails.
        Assert.Equal(t, actual.GetType())
        If t.IsPrimitive OrElse TypeOf expected Is String Then
            ' Primitive values and strings are compared with Equals, and the message shows both
            ' values.
            Assert.True(expected.Equals(actual), path & ": expected " & expected.ToString() & ", got " & actual.ToString())
        ElseIf TypeOf expected Is IDictionary Then
            Dim e As IDictionary = CType(expected, IDictionary), a As IDictionary = CType(actual, IDictionary)
            Assert.True(e.Count = a.Count, path & " count")
            For Each key As Object In e.Keys
                Assert.True(a.Contains(key), path & " lacks key " & key.ToString())
                ' The path grows at each step, for example
                ' "QuestAssessment.UserData.UserDataListProcesses[P1]", so a failure names the
                ' exact entry.
                AssertSameGraph(e(key), a(key), path & "[" & key.ToString() & "]")
            Next
        ElseIf TypeOf expected Is IList Then
            Dim e As IList = CType(expected, IList), a As IList = CType(actual, IList)
            Assert.True(e.Count = a.Count, path & " count")
            ' Lists are compared by position, so the order of entries must survive the round trip.
            For i As Integer = 0 To e.Count - 1
                AssertSameGraph(e(i), a(i), path & "(" & i & ")")
            Next
        Else
            ' Any other object is walked through its readable, writable, non-indexed properties,
            ' so read-only properties are not compared.
            For Each p As PropertyInfo In t.GetProperties()
                If p.CanRead AndAlso p.CanWrite AndAlso p.GetIndexParameters().Length = 0 Then
                    AssertSameGraph(p.GetValue(expected), p.GetValue(actual), path & "." & p.Name)
                End If
            Next
        End If
    End Sub

End Module
