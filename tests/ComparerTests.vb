Imports Torrelio.QuestTool.Assessment.Charting
Imports Torrelio.QuestTool.Assessment.DocumentList
Imports Torrelio.QuestTool.Assessment.GlobalSettings
Imports Torrelio.QuestTool.Assessment.Languages
Imports Torrelio.QuestTool.Assessment.QuestPopups
Imports Torrelio.QuestTool.Assessment.StandardTextsProcessDimension
Imports Torrelio.QuestTool.Assessment.UserInput
Imports Xunit

''' <summary>
''' Each comparer sorts three items A, B and C. Ids are text, so "10" sorts before "2" and "9".
''' </summary>
Public Class ComparerTests

    ''' <summary>Sorts with ArrayList.Sort and names the result by the items' places: A, B, C.</summary>
    Private Shared Function Sorted(ByVal comparer As IComparer, ByVal ParamArray items As Object()) As String
        ' The items are copied into a non-generic ArrayList, so the comparer is called through the
        ' non-generic IComparer interface.
        Dim list As New ArrayList(items)
        list.Sort(comparer)
        ' Each sorted item is mapped back to its place in the original array, and ChrW(65 + place)
        ' turns places 0, 1 and 2 into A, B and C, so "BCA" means the second item came first.
        ' Array.IndexOf matches by Equals, so two items that are equal by Equals would both get
        ' the earlier letter.
        Return String.Concat(list.Cast(Of Object)().Select(Function(x) ChrW(65 + Array.IndexOf(items, x))))
    End Function

    ''' <summary>Sorts with List.Sort and names the result by the items' places: A, B, C.</summary>
    Private Shared Function Sorted(Of T)(ByVal comparer As IComparer(Of T), ByVal ParamArray items As T()) As String
        ' This overload is picked when the comparer implements IComparer(Of T), so List(Of T).Sort
        ' calls the typed Compare.
        Dim list As New List(Of T)(items)
        list.Sort(comparer)
        ' Letters are derived as in the non-generic overload.
        Return String.Concat(list.Select(Function(x) ChrW(65 + Array.IndexOf(items, x))))
    End Function

    <Fact>
    Public Sub RatingStepComparerSortsById()
        ' The ids "9", "10" and "2" compare as text, character by character, and "1" < "2" < "9".
        ' Ascending therefore gives B, C, A, and descending gives the exact reverse, A, C, B.
        Dim a As New RatingStep With {.RatingStepId = "9"}, b As New RatingStep With {.RatingStepId = "10"}, c As New RatingStep With {.RatingStepId = "2"}
        Assert.Equal("BCA", Sorted(New RatingStepComparer(RatingStepComparer.PropToSort.RatingStepId), a, b, c))
        Assert.Equal("ACB", Sorted(New RatingStepComparer(RatingStepComparer.PropToSort.RatingStepId, RatingStepComparer.SortOrder.Descending), a, b, c))
    End Sub

    <Fact>
    Public Sub SliderComparerSortsByEachProperty()
        ' Each item ranks differently on each of the three properties, so every sort key gives its
        ' own order.
        Dim a As New Slider With {.PositionFromLeft = 1, .SliderId = "9", .CapLevel = 2}
        Dim b As New Slider With {.PositionFromLeft = 2, .SliderId = "10", .CapLevel = 3}
        Dim c As New Slider With {.PositionFromLeft = 3, .SliderId = "2", .CapLevel = 1}
        ' PositionFromLeft 1, 2, 3 already matches the item order, so ascending keeps A, B, C.
        Assert.Equal("ABC", Sorted(New SliderComparer(SliderComparer.PropToSort.PositionFromLeft), a, b, c))
        Assert.Equal("CBA", Sorted(New SliderComparer(SliderComparer.PropToSort.PositionFromLeft, SliderComparer.SortOrder.Descending), a, b, c))
        ' The ids "9", "10" and "2" sort as text, giving "BCA", although their numeric order would
        ' be C, A, B.
        Assert.Equal("BCA", Sorted(New SliderComparer(SliderComparer.PropToSort.SliderId), a, b, c))
        Assert.Equal("ACB", Sorted(New SliderComparer(SliderComparer.PropToSort.SliderId, SliderComparer.SortOrder.Descending), a, b, c))
        ' CapLevel 1, 2, 3 is held by C, A, B, so ascending gives "CAB".
        Assert.Equal("CAB", Sorted(New SliderComparer(SliderComparer.PropToSort.CapLevel), a, b, c))
        Assert.Equal("BAC", Sorted(New SliderComparer(SliderComparer.PropToSort.CapLevel, SliderComparer.SortOrder.Descending), a, b, c))
    End Sub

    <Fact>
    Public Sub PopupComparerSortsByIdAndType()
        ' The type ids "langText", "std" and "hyperlinks" sort alphabetically as C, A, B, which is
        ' independent of the PopupId order.
        Dim a As New Popup With {.PopupId = "9", .PopupTypId = "langText"}
        Dim b As New Popup With {.PopupId = "10", .PopupTypId = "std"}
        Dim c As New Popup With {.PopupId = "2", .PopupTypId = "hyperlinks"}
        Assert.Equal("BCA", Sorted(New PopupComparer(PopupComparer.PropToSort.PopupId), a, b, c))
        Assert.Equal("ACB", Sorted(New PopupComparer(PopupComparer.PropToSort.PopupId, PopupComparer.SortOrder.Descending), a, b, c))
        Assert.Equal("CAB", Sorted(New PopupComparer(PopupComparer.PropToSort.PopupTypId), a, b, c))
        Assert.Equal("BAC", Sorted(New PopupComparer(PopupComparer.PropToSort.PopupTypId, PopupComparer.SortOrder.Descending), a, b, c))
    End Sub

    <Fact>
    Public Sub StagingElementComparerSortsByProcessAndLevel()
        ' The CapabilityLevel values 2, 3 and 1 are single digits, so text order and number order
        ' agree and ascending gives C, A, B.
        Dim a As New StagingElement With {.ProcessId = "9", .CapabilityLevel = "2"}
        Dim b As New StagingElement With {.ProcessId = "10", .CapabilityLevel = "3"}
        Dim c As New StagingElement With {.ProcessId = "2", .CapabilityLevel = "1"}
        Assert.Equal("BCA", Sorted(New StagingElementComparer(StagingElementComparer.PropToSort.ProcessId), a, b, c))
        Assert.Equal("ACB", Sorted(New StagingElementComparer(StagingElementComparer.PropToSort.ProcessId, StagingElementComparer.SortOrder.Descending), a, b, c))
        Assert.Equal("CAB", Sorted(New StagingElementComparer(StagingElementComparer.PropToSort.CapabilityLevel), a, b, c))
        Assert.Equal("BAC", Sorted(New StagingElementComparer(StagingElementComparer.PropToSort.CapabilityLevel, StagingElementComparer.SortOrder.Descending), a, b, c))
    End Sub

    <Fact>
    Public Sub EquivalentStagingDefinitionComparerSortsById()
        ' Only the id is sortable here, and the same text-order ids give "BCA" ascending.
        Dim a As New EquivalentStagingDefinition With {.EquivalentStagingId = "9"}
        Dim b As New EquivalentStagingDefinition With {.EquivalentStagingId = "10"}
        Dim c As New EquivalentStagingDefinition With {.EquivalentStagingId = "2"}
        Dim byId As EquivalentStagingDefinitionComparer.PropToSort = EquivalentStagingDefinitionComparer.PropToSort.EquivalentStagingId
        Assert.Equal("BCA", Sorted(New EquivalentStagingDefinitionComparer(byId), a, b, c))
        Assert.Equal("ACB", Sorted(New EquivalentStagingDefinitionComparer(byId, EquivalentStagingDefinitionComparer.SortOrder.Descending), a, b, c))
    End Sub

    <Fact>
    Public Sub HierarchyComparerSortsByEachProperty()
        ' The EquivalentStaging values "ES1" to "ES3" share a prefix and differ only in the last
        ' digit, so they sort in the given order A, B, C.
        Dim a As New Hierarchy With {.HierarchieId = "9", .EquivalentStaging = "ES1", .HierarchyLevel = "2"}
        Dim b As New Hierarchy With {.HierarchieId = "10", .EquivalentStaging = "ES2", .HierarchyLevel = "3"}
        Dim c As New Hierarchy With {.HierarchieId = "2", .EquivalentStaging = "ES3", .HierarchyLevel = "1"}
        Assert.Equal("BCA", Sorted(New HierarchyComparer(HierarchyComparer.PropToSort.HierarchieId), a, b, c))
        Assert.Equal("ACB", Sorted(New HierarchyComparer(HierarchyComparer.PropToSort.HierarchieId, HierarchyComparer.SortOrder.Descending), a, b, c))
        Assert.Equal("ABC", Sorted(New HierarchyComparer(HierarchyComparer.PropToSort.EquivalentStaging), a, b, c))
        Assert.Equal("CBA", Sorted(New HierarchyComparer(HierarchyComparer.PropToSort.EquivalentStaging, HierarchyComparer.SortOrder.Descending), a, b, c))
        ' The HierarchyLevel values 2, 3 and 1 give C, A, B ascending and B, A, C descending.
        Assert.Equal("CAB", Sorted(New HierarchyComparer(HierarchyComparer.PropToSort.HierarchyLevel), a, b, c))
        Assert.Equal("BAC", Sorted(New HierarchyComparer(HierarchyComparer.PropToSort.HierarchyLevel, HierarchyComparer.SortOrder.Descending), a, b, c))
    End Sub

    <Fact>
    Public Sub HierarchyElementComparerSortsById()
        ' The ElementId values follow the same text-order pattern as the other id tests.
        Dim a As New HierarchyElement With {.ElementId = "9"}, b As New HierarchyElement With {.ElementId = "10"}, c As New HierarchyElement With {.ElementId = "2"}
        Assert.Equal("BCA", Sorted(New HierarchyElementComparer(HierarchyElementComparer.PropToSort.ElementId), a, b, c))
        Assert.Equal("ACB", Sorted(New HierarchyElementComparer(HierarchyElementComparer.PropToSort.ElementId, HierarchyElementComparer.SortOrder.Descending), a, b, c))
    End Sub

    <Fact>
    Public Sub HierarchyLevelComparerSortsById()
        ' The HierarchyLevelId values follow the same text-order pattern as the other id tests.
        Dim a As New HierarchyLevel With {.HierarchyLevelId = "9"}, b As New HierarchyLevel With {.HierarchyLevelId = "10"}, c As New HierarchyLevel With {.HierarchyLevelId = "2"}
        Assert.Equal("BCA", Sorted(New HierarchyLevelComparer(HierarchyLevelComparer.PropToSort.HierarchyLevelId), a, b, c))
        Assert.Equal("ACB", Sorted(New HierarchyLevelComparer(HierarchyLevelComparer.PropToSort.HierarchyLevelId, HierarchyLevelComparer.SortOrder.Descending), a, b, c))
    End Sub

    ''' <summary>
    ''' The item gets acronyms in English and German but an explanation only in English, so every
    ''' item built here lacks a German explanation.
    ''' </summary>
    Private Shared Function LegendItem(ByVal id As Integer, ByVal acronymEn As String, ByVal acronymDe As String, ByVal explanationEn As String) As ChartLegendItem
        Dim item As New ChartLegendItem With {.Id = id, .Acronym = New LanguageDependentTextsDictionary(), .Explanation = New LanguageDependentTextsDictionary()}
        item.Acronym.Add("en", TestAssessment.MakeLang("en", acronymEn))
        item.Acronym.Add("de", TestAssessment.MakeLang("de", acronymDe))
        item.Explanation.Add("en", TestAssessment.MakeLang("en", explanationEn))
        Return item
    End Function

    <Fact>
    Public Sub ChartLegendItemComparerSortsByIdAndTextsOfOneLanguage()
        ' The items hold Id 9, 10, 2; English acronyms a, b, c; German acronyms z, x, y; and
        ' English explanations a, c, b. Each key therefore orders the items differently.
        Dim a As ChartLegendItem = LegendItem(9, "a", "z", "a")
        Dim b As ChartLegendItem = LegendItem(10, "b", "x", "c")
        Dim c As ChartLegendItem = LegendItem(2, "c", "y", "b")
        Dim descending As ChartLegendItemComparer.SortOrder = ChartLegendItemComparer.SortOrder.Descending
        ' Id is compared as a number here, so 2, 9, 10 gives C, A, B, unlike the text ids in the
        ' other tests.
        Assert.Equal("CAB", Sorted(New ChartLegendItemComparer(ChartLegendItemComparer.PropToSort.Id, "en"), a, b, c))
        Assert.Equal("BAC", Sorted(New ChartLegendItemComparer(ChartLegendItemComparer.PropToSort.Id, descending, "en"), a, b, c))
        Assert.Equal("ABC", Sorted(New ChartLegendItemComparer(ChartLegendItemComparer.PropToSort.Acronym, "en"), a, b, c))
        ' The language argument picks which text is compared. The German acronyms x (B), y (C), z
        ' (A) give "BCA", while the English acronyms of the same items give "ABC".
        Assert.Equal("BCA", Sorted(New ChartLegendItemComparer(ChartLegendItemComparer.PropToSort.Acronym, "de"), a, b, c))
        Assert.Equal("ACB", Sorted(New ChartLegendItemComparer(ChartLegendItemComparer.PropToSort.Acronym, descending, "de"), a, b, c))
        ' The English explanations a (A), b (C) and c (B) give "ACB".
        Assert.Equal("ACB", Sorted(New ChartLegendItemComparer(ChartLegendItemComparer.PropToSort.Explanation, "en"), a, b, c))
        Assert.Equal("BCA", Sorted(New ChartLegendItemComparer(ChartLegendItemComparer.PropToSort.Explanation, descending, "en"), a, b, c))
        ' A language that one of the two items lacks leaves the pair equal.
        Assert.Equal(0, New ChartLegendItemComparer(ChartLegendItemComparer.PropToSort.Explanation, "de").Compare(a, b))
    End Sub

    <Fact>
    Public Sub DocumentListEntryComparerSortsByEachProperty()
        ' Id and DocId hold the same digits, one as a number and one as text, so the two keys sort
        ' differently: "CAB" against "BCA".
        Dim a As New DocumentListEntry With {.Id = 9, .DocId = "9", .Link = "a.pdf"}
        Dim b As New DocumentListEntry With {.Id = 10, .DocId = "10", .Link = "b.pdf"}
        Dim c As New DocumentListEntry With {.Id = 2, .DocId = "2", .Link = "c.pdf"}
        Dim descending As DocumentListEntryComparer.SortOrder = DocumentListEntryComparer.SortOrder.Descending
        Assert.Equal("CAB", Sorted(New DocumentListEntryComparer(DocumentListEntryComparer.PropToSort.Id), a, b, c))
        Assert.Equal("BAC", Sorted(New DocumentListEntryComparer(DocumentListEntryComparer.PropToSort.Id, descending), a, b, c))
        Assert.Equal("BCA", Sorted(New DocumentListEntryComparer(DocumentListEntryComparer.PropToSort.DocId), a, b, c))
        Assert.Equal("ACB", Sorted(New DocumentListEntryComparer(DocumentListEntryComparer.PropToSort.DocId, descending), a, b, c))
        ' The links "a.pdf", "b.pdf" and "c.pdf" sort in the given order.
        Assert.Equal("ABC", Sorted(New DocumentListEntryComparer(DocumentListEntryComparer.PropToSort.Link), a, b, c))
        Assert.Equal("CBA", Sorted(New DocumentListEntryComparer(DocumentListEntryComparer.PropToSort.Link, descending), a, b, c))
    End Sub

    <Fact>
    Public Sub GQUserValuesComparerSortsByKey()
        ' Key is text, so "10" < "2" < "9".
        Dim a As New UserValueListEntry With {.Key = "9"}, b As New UserValueListEntry With {.Key = "10"}, c As New UserValueListEntry With {.Key = "2"}
        Assert.Equal("BCA", Sorted(New GQUserValuesComparer(GQUserValuesComparer.PropToSort.Key), a, b, c))
        Assert.Equal("ACB", Sorted(New GQUserValuesComparer(GQUserValuesComparer.PropToSort.Key, GQUserValuesComparer.SortOrder.Descending), a, b, c))
    End Sub

    <Fact>
    Public Sub NoneComparesEveryPairEqual()
        ' The two legend items differ in id and in every text, so only SortOrder.None can make
        ' them compare as equal.
        Dim legendA As ChartLegendItem = LegendItem(1, "a", "a", "a"), legendB As ChartLegendItem = LegendItem(2, "b", "b", "b")
        ' Each comparer gets two items that differ in the chosen property, together with
        ' SortOrder.None. Every entry is a lambda, so each comparer is built and run inside
        ' Assert.All.
        Dim comparers As New List(Of Func(Of Integer)) From {
            Function() New RatingStepComparer(RatingStepComparer.PropToSort.RatingStepId, RatingStepComparer.SortOrder.None).Compare(
                New RatingStep With {.RatingStepId = "1"}, New RatingStep With {.RatingStepId = "2"}),
            Function() New SliderComparer(SliderComparer.PropToSort.CapLevel, SliderComparer.SortOrder.None).Compare(
                New Slider With {.CapLevel = 1}, New Slider With {.CapLevel = 2}),
            Function() New PopupComparer(PopupComparer.PropToSort.PopupId, PopupComparer.SortOrder.None).Compare(
                New Popup With {.PopupId = "1"}, New Popup With {.PopupId = "2"}),
            Function() New StagingElementComparer(StagingElementComparer.PropToSort.ProcessId, StagingElementComparer.SortOrder.None).Compare(
                New StagingElement With {.ProcessId = "1"}, New StagingElement With {.ProcessId = "2"}),
            Function() New EquivalentStagingDefinitionComparer(EquivalentStagingDefinitionComparer.PropToSort.EquivalentStagingId,
                EquivalentStagingDefinitionComparer.SortOrder.None).Compare(
                New EquivalentStagingDefinition With {.EquivalentStagingId = "1"}, New EquivalentStagingDefinition With {.EquivalentStagingId = "2"}),
            Function() New HierarchyComparer(HierarchyComparer.PropToSort.HierarchieId, HierarchyComparer.SortOrder.None).Compare(
                New Hierarchy With {.HierarchieId = "1"}, New Hierarchy With {.HierarchieId = "2"}),
            Function() New HierarchyElementComparer(HierarchyElementComparer.PropToSort.ElementId, HierarchyElementComparer.SortOrder.None).Compare(
                New HierarchyElement With {.ElementId = "1"}, New HierarchyElement With {.ElementId = "2"}),
            Function() New HierarchyLevelComparer(HierarchyLevelComparer.PropToSort.HierarchyLevelId, HierarchyLevelComparer.SortOrder.None).Compare(
                New HierarchyLevel With {.HierarchyLevelId = "1"}, New HierarchyLevel With {.HierarchyLevelId = "2"}),
            Function() New ChartLegendItemComparer(ChartLegendItemComparer.PropToSort.Acronym, ChartLegendItemComparer.SortOrder.None, "en").Compare(
                legendA, legendB),
            Function() New DocumentListEntryComparer(DocumentListEntryComparer.PropToSort.Id, DocumentListEntryComparer.SortOrder.None).Compare(
                New DocumentListEntry With {.Id = 1}, New DocumentListEntry With {.Id = 2}),
            Function() New GQUserValuesComparer(GQUserValuesComparer.PropToSort.Key, GQUserValuesComparer.SortOrder.None).Compare(
                New UserValueListEntry With {.Key = "1"}, New UserValueListEntry With {.Key = "2"})}

        ' Assert.All runs every lambda and reports each one whose result isn't 0, instead of
        ' stopping at the first failure.
        Assert.All(comparers, Sub(compare) Assert.Equal(0, compare()))
    End Sub

End Class
