Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports Torrelio.QuestTool.Assessment.Charting
Imports Torrelio.QuestTool.Assessment.GlobalSettings
Imports Torrelio.QuestTool.Assessment.Languages
Imports Xunit

Public Class ModelTests

    ''' <summary>Makes one kind of difference in the second step or the unanswered step of a scale.</summary>
    Private Shared Sub Change(ByVal scale As IRatingScale, ByVal difference As String)
        ' Both scales come from TestAssessment.Steps, which holds two steps, so index 1 is the
        ' second and last step.
        Dim steps As RatingScaleSteps = scale.RatingScaleSteps
        Dim second As RatingScaleStep = CType(steps.RatingStep(1), RatingScaleStep)
        ' The empty string matches no Case, so it leaves the scale unchanged and serves as the
        ' equal baseline.
        Select Case difference
            Case "step amount" : scale.StepAmount += 1
            Case "step count" : steps.RatingStep.RemoveAt(1)
            Case "id" : second.RatingStepId = "other"
            Case "value" : second.Value += 1
            Case "back red" : second.StepColors.StepBackColor.Red += 1
            Case "back green" : second.StepColors.StepBackColor.Green += 1
            Case "back blue" : second.StepColors.StepBackColor.Blue += 1
            Case "fore red" : second.StepColors.StepForeColor.Red += 1
            Case "fore green" : second.StepColors.StepForeColor.Green += 1
            Case "fore blue" : second.StepColors.StepForeColor.Blue += 1
            ' The keys "de" and "en" exist because Texts fills both languages.
            Case "acronym" : CType(second.Acronym("de"), Lang).ContentList.LangText = "other"
            Case "name" : CType(second.Name("de"), Lang).ContentList.LangText = "other"
            Case "description" : CType(second.Description("de"), Lang).ContentList.LangText = "other"
            ' Removing the German name leaves one text instead of two, so only the count of texts
            ' differs.
            Case "text count" : second.Name.Remove("de")
            Case "unanswered" : CType(steps.StepUnanswered.Description("en"), Lang).ContentList.LangText = "other"
        End Select
    End Sub

    <Theory>
    <InlineData("")>
    <InlineData("step amount")>
    <InlineData("step count")>
    <InlineData("id")>
    <InlineData("value")>
    <InlineData("back red")>
    <InlineData("back green")>
    <InlineData("back blue")>
    <InlineData("fore red")>
    <InlineData("fore green")>
    <InlineData("fore blue")>
    <InlineData("acronym")>
    <InlineData("name")>
    <InlineData("description")>
    <InlineData("text count")>
    <InlineData("unanswered")>
    Public Sub RatingScalesAreEqualOnlyWithoutDifference(ByVal difference As String)
        ' Each scale gets its own Steps() call, so each pair holds equal values in separate
        ' objects and compareTo has to match them by value.
        Dim practice As New RatingScalePractice With {.StepAmount = 2, .RatingScaleSteps = TestAssessment.Steps()}
        Dim otherPractice As New RatingScalePractice With {.StepAmount = 2, .RatingScaleSteps = TestAssessment.Steps()}
        Dim control As New RatingScaleProcessControl With {.StepAmount = 2, .RatingScaleSteps = TestAssessment.Steps()}
        Dim otherControl As New RatingScaleProcessControl With {.StepAmount = 2, .RatingScaleSteps = TestAssessment.Steps()}
        ' Only the second scale of each pair is changed.
        Change(otherPractice, difference)
        Change(otherControl, difference)

        ' compareTo is expected to return True for the unchanged pair and False for every single
        ' difference, for both scale types.
        Assert.Equal(difference = "", practice.compareTo(otherPractice))
        Assert.Equal(difference = "", control.compareTo(otherControl))
    End Sub

    <Fact>
    Public Sub CopiedChartHasEveryPropertyOfTheSource()
        ' The copy constructor is checked against a fully filled chart, comparing every read-write
        ' property down the graph.
        Dim chart As AssessmentChart = TestAssessment.Build().AssessmentCharts.AssessmentChartsList("C1")

        TestAssessment.AssertSameGraph(chart, New AssessmentChart(chart), "AssessmentChart")
    End Sub

    <Fact>
    Public Sub EveryDictionaryComesBackFromBinarySerialization()
        Dim formatter As New BinaryFormatter()
        ' Every type in the library that is or derives from SerializableHashtableDictionary is
        ' tested, so each needs a public parameterless constructor for Activator.
        For Each dictionaryType As Type In GetType(SerializableHashtableDictionary).Assembly.GetTypes()
            If Not GetType(SerializableHashtableDictionary).IsAssignableFrom(dictionaryType) Then Continue For
            Dim dictionary As Hashtable = CType(Activator.CreateInstance(dictionaryType), Hashtable)
            dictionary.Add("key", "value")
            Dim stream As New MemoryStream()
            formatter.Serialize(stream, dictionary)
            ' The stream is rewound so that Deserialize starts from the first byte written.
            stream.Position = 0

            Dim copy As Hashtable = CType(formatter.Deserialize(stream), Hashtable)
            ' The copy must keep its exact dictionary type rather than come back as a plain
            ' Hashtable.
            Assert.IsType(dictionaryType, copy)
            Assert.Equal("value", CStr(copy("key")))
        Next
    End Sub

End Class
