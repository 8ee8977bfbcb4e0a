Imports Torrelio.QuestTool.Assessment.FixTexts02
Imports Torrelio.QuestTool.Assessment.GlobalSettings
Imports Torrelio.QuestTool.Assessment.Languages
Imports Torrelio.QuestTool.Assessment.UserInput

''' <summary>
''' Saves a small assessment as an encrypted file, opens it again and reads its part info.
''' </summary>
Module Program

    Function Main(ByVal args As String()) As Integer
        ' Both the output path and the assessment name are required; with fewer arguments only the
        ' usage line is printed and the exit code is 1.
        If args.Length < 2 Then
            Console.WriteLine("Usage: dotnet run --project example -- <output file> <assessment name>")
            Return 1
        End If

        ' The assessment name doubles as the English caption, stored under the key "en" both in
        ' the language-dependent dictionary and as the LangId of its Lang entry.
        Dim english As New Language With {.LanguageId = "en", .Name = "English"}
        Dim caption As New LanguageDependentTextsDictionary()
        caption.Add("en", New Lang With {.LangId = "en", .ContentList = New ContentList With {.LangText = args(1)}})
        Dim fixTexts As New FixTexts With {.FixTextsId = "FT1", .RevNumber = 1, .FixTextsList = New FixTextsDictionary()}
        fixTexts.FixTextsList.Add("Caption", New FixText With {.Name = "Caption", .FixTextValue = caption})

        ' Only three parts are set here; every other part stays as a new QuestAssessment leaves
        ' it.
        Dim assessment As New QuestAssessment With {
            .GlobalAssessmentSettings = New GlobalAssessmentSettings With {
                .GlobalSettingsId = "GS1", .RevNumber = 3, .StartingLanguage = "en",
                .ContainedLanguages = New ContainedLanguages With {.Language = New ArrayList From {english}}},
            .UserData = New UserData With {.UserDataId = "UD1", .RevNumber = 2, .AssessmentName = args(1)},
            .FixTexts = fixTexts}

        ' The third argument True writes the zipped and encrypted form, the same mode both reads
        ' below use.
        XMLFileHandling.serializeObject(assessment, args(0), True)
        Console.WriteLine("Saved " & args(0))

        ' The new instance passed in tells the reader which type to build from the file.
        Dim opened As QuestAssessment = XMLFileHandling.deserializeObject(New QuestAssessment(), args(0), True)
        ' The caption is found first by the key "Caption" used when saving, then by the language
        ' key "en".
        Dim openedCaption As Lang = opened.FixTexts.FixTextsList("Caption").FixTextValue("en")
        Console.WriteLine("Assessment name: " & opened.UserData.AssessmentName)
        Console.WriteLine("Starting language: " & opened.GlobalAssessmentSettings.StartingLanguage)
        Console.WriteLine("Caption: " & openedCaption.ContentList.LangText)

        ' The same file is read a second time into the AssessmentFilesInfo type, and the printouts
        ' take only each part's id and revision number from it.
        Dim info As AssessmentFilesInfo.QuestAssessment =
            XMLFileHandling.deserializeObject(New AssessmentFilesInfo.QuestAssessment(), args(0), True)
        Console.WriteLine("GlobalAssessmentSettings " & info.GlobalAssessmentSettings.GlobalSettingsId & " rev " & info.GlobalAssessmentSettings.RevNumber)
        Console.WriteLine("UserData " & info.UserData.UserDataId & " rev " & info.UserData.RevNumber)
        Console.WriteLine("FixTexts " & info.FixTexts.FixTextsId & " rev " & info.FixTexts.RevNumber)
        Return 0
    End Function

End Module
