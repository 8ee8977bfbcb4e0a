' Holds one step of a rating scale: an identifier, a language-dependent acronym, name and
' description, and a back and a fore color. Its compareTo checks equality field by field and
' returns False at the first difference. The order is the id, then the RGB parts of both colors,
' then each of the three text dictionaries. Each dictionary is copied into a SortedList so that
' entries from both sides can be paired by key order, whatever order enumeration gives.
Imports Torrelio.QuestTool.Assessment.Languages

Namespace GlobalSettings
<CLSCompliant(True)> _
Public Class RatingStep

    Private rsId As String

    Private rsAcronym As LanguageDependentTextsDictionary

    Private rsName As LanguageDependentTextsDictionary

    Private rsDescription As LanguageDependentTextsDictionary

    ''' <summary>
    ''' compareTo reads both StepBackColor and StepForeColor of this object, so a step without
    ''' colors cannot be compared.
    ''' </summary>
    Private rsCols As StepColors

    Public Property RatingStepId() As String
        Get
            Return rsId
        End Get
        Set(ByVal Value As String)
            rsId = Value
        End Set
    End Property

    Public Property Acronym() As LanguageDependentTextsDictionary
        Get
            Return rsAcronym
        End Get
        Set(ByVal Value As LanguageDependentTextsDictionary)
            rsAcronym = Value
        End Set
    End Property

    Public Property Name() As LanguageDependentTextsDictionary
        Get
            Return rsName
        End Get
        Set(ByVal Value As LanguageDependentTextsDictionary)
            rsName = Value
        End Set
    End Property


    Public Property Description() As LanguageDependentTextsDictionary
        Get
            Return rsDescription
        End Get
        Set(ByVal Value As LanguageDependentTextsDictionary)
            rsDescription = Value
        End Set
    End Property


    Public Property StepColors() As StepColors
        Get
            Return rsCols
        End Get
        Set(ByVal Value As StepColors)
            rsCols = Value
        End Set
    End Property

    ''' <summary>
    ''' The argument must not be Nothing, and on both sides StepColors, both of its colors and all
    ''' three dictionaries must be set. Otherwise the method throws NullReferenceException instead
    ''' of returning False. The id test uses VB string equality, so a Nothing id and an empty id
    ''' count as equal.
    ''' </summary>
    Public Function compareTo(ByVal ratingStepToCompare As RatingStep) As Boolean
        If Not (RatingStepId = ratingStepToCompare.RatingStepId) Then Return False
        ' Red, Green and Blue must each give CompareTo = 0. For example, back colors 255,0,0 and
        ' 255,0,1 differ in Blue, so the method returns False here.
        If _
            Not _
            ((StepColors.StepBackColor.Red.CompareTo(ratingStepToCompare.StepColors.StepBackColor.Red) = 0) And _
             (StepColors.StepBackColor.Green.CompareTo(ratingStepToCompare.StepColors.StepBackColor.Green) = 0) And _
             (StepColors.StepBackColor.Blue.CompareTo(ratingStepToCompare.StepColors.StepBackColor.Blue) = 0)) _
            Then Return False
        ' The fore color gets the same three-channel test, reached only once the ids and back
        ' colors agree.
        If _
            Not _
            ((StepColors.StepForeColor.Red.CompareTo(ratingStepToCompare.StepColors.StepForeColor.Red) = 0) And _
             (StepColors.StepForeColor.Green.CompareTo(ratingStepToCompare.StepColors.StepForeColor.Green) = 0) And _
             (StepColors.StepForeColor.Blue.CompareTo(ratingStepToCompare.StepColors.StepForeColor.Blue) = 0)) _
            Then Return False
        'compare langdeptextsict of steps:
        If Not (Acronym.Count = ratingStepToCompare.Acronym.Count) Then Return False
        'check each entry for if it has a different text (muss so sein sonst stimmts mit der Reihenfolge nicht):
        Dim sortedKeysAcronymDict As SortedList = New SortedList
        ' SortedList orders entries by key, so its keys must be mutually comparable, and
        ' SortedList.Add throws ArgumentException on a repeated key.
        For Each de As DictionaryEntry In Acronym
            sortedKeysAcronymDict.Add(de.Key, de.Value)
        Next
        Dim sortedKeysAcronymDictToCompare As SortedList = New SortedList
        For Each de As DictionaryEntry In ratingStepToCompare.Acronym
            sortedKeysAcronymDictToCompare.Add(de.Key, de.Value)
        Next
        ' Entries are paired by position in key order; the keys and the LangText of each paired Lang
        ' value must both match.
        For it As Integer = 0 To sortedKeysAcronymDict.Count - 1
            ' Values are cast to Lang, so a value of any other type raises InvalidCastException.
            ' Only ContentList.LangText is compared, and other Lang members are ignored.
            Dim lt As Lang = DirectCast(sortedKeysAcronymDict.GetByIndex(it), Lang)
            Dim ltToCompare As Lang = DirectCast(sortedKeysAcronymDictToCompare.GetByIndex(it), Lang)
            ' Both counts are already equal, so index it exists on both sides. For example, sorted
            ' keys A,B against A,C fail here at index 1.
            If Not sortedKeysAcronymDict.GetKey(it).Equals(sortedKeysAcronymDictToCompare.GetKey(it)) Then Return False
            If Not lt.ContentList.LangText.Equals(ltToCompare.ContentList.LangText) Then Return False
        Next
        ' Name and Description repeat the Acronym procedure: a count check, sorted copies, then
        ' pairwise checks of key and LangText.
        If Not (Name.Count = ratingStepToCompare.Name.Count) Then Return False
        'check each entry for if it has a different text (muss so sein sonst stimmts mit der Reihenfolge nicht):
        Dim sortedKeysNameDict As SortedList = New SortedList
        For Each de As DictionaryEntry In Name
            sortedKeysNameDict.Add(de.Key, de.Value)
        Next
        Dim sortedKeysNameDictToCompare As SortedList = New SortedList
        For Each de As DictionaryEntry In ratingStepToCompare.Name
            sortedKeysNameDictToCompare.Add(de.Key, de.Value)
        Next
        For it As Integer = 0 To sortedKeysNameDict.Count - 1
            Dim lt As Lang = DirectCast(sortedKeysNameDict.GetByIndex(it), Lang)
            Dim ltToCompare As Lang = DirectCast(sortedKeysNameDictToCompare.GetByIndex(it), Lang)
            If Not sortedKeysNameDict.GetKey(it).Equals(sortedKeysNameDictToCompare.GetKey(it)) Then Return False
            If Not lt.ContentList.LangText.Equals(ltToCompare.ContentList.LangText) Then Return False
        Next
        If Not (Description.Count = ratingStepToCompare.Description.Count) Then Return False
        'check each entry for if it has a different text (muss so sein sonst stimmts mit der Reihenfolge nicht):
        Dim sortedKeysDescriptionDict As SortedList = New SortedList
        For Each de As DictionaryEntry In Description
            sortedKeysDescriptionDict.Add(de.Key, de.Value)
        Next
        Dim sortedKeysDescriptionDictToCompare As SortedList = New SortedList
        For Each de As DictionaryEntry In ratingStepToCompare.Description
            sortedKeysDescriptionDictToCompare.Add(de.Key, de.Value)
        Next
        For it As Integer = 0 To sortedKeysDescriptionDict.Count - 1
            Dim lt As Lang = DirectCast(sortedKeysDescriptionDict.GetByIndex(it), Lang)
            Dim ltToCompare As Lang = DirectCast(sortedKeysDescriptionDictToCompare.GetByIndex(it), Lang)
            If Not sortedKeysDescriptionDict.GetKey(it).Equals(sortedKeysDescriptionDictToCompare.GetKey(it)) Then Return False
            If Not lt.ContentList.LangText.Equals(ltToCompare.ContentList.LangText) Then Return False
        Next
        ' Reached only when the id, both colors and all three dictionaries agree.
        Return True
    End Function
End Class
End Namespace
