Imports System.IO
Imports Xunit

Public Class TopicTests
    <Fact>
    Public Sub PickingATopicShowsItsText()
        ' Selecting the second item opens a window titled with that entry's name and holding its
        ' second ~ field.
        For Each strPair In {"ddlEmotions:Emotions.txt", "ddlBodyLanguage:BodyLanguage.txt", "ddlDisorders:MentalDisorders.txt",
                "ddlCharacters:Characters.txt", "ddlDramaticElements:DramaticElements.txt"}
            Dim strParts = strPair.Split(":"c)
            DropDown(strParts(0)).SelectItem(1)
            Dim strName = Names(strParts(1))(1)
            Assert.Equal(Fields(strParts(1), strName)(1), WindowText(strName))
        Next
    End Sub

    <Fact>
    Public Sub EachHumorButtonShowsItsText()
        ' Each button's label is both its key in Humor.txt and the title of the window it opens.
        For Each strButton In {"btnHumorKinds", "btnHumorWDRules"}
            Button(strButton).PerformClick()
            Dim strLabel = Button(strButton).Label
            Assert.Equal(Fields("Humor.txt", strLabel)(1), WindowText(strLabel))
        Next
    End Sub

    <Fact>
    Public Sub HelpShowsTheQuestionsAndAnswersButNotTheCustomerCode()
        Dim strHelp = ToolFolder & "SPTFiles/helpQuestions.txt"
        Dim strLines = File.ReadAllLines(strHelp)
        ' A code line is put in front of the help file for the click only. Finally writes back the
        ' original lines even if the click fails.
        File.WriteAllLines(strHelp, {"CODE123"}.Concat(strLines))
        Try
            Button("btnHelp").PerformClick()
        Finally
            File.WriteAllLines(strHelp, strLines)
        End Try

        ' The original first line is now the second; its question and answer are shown on separate
        ' lines, while the leading code line is not shown.
        Dim strFields = strLines(0).Split("~"c)
        Assert.Contains(strFields(0) & vbCrLf & strFields(1), WindowText("Help"))
        Assert.DoesNotContain("CODE123", WindowText("Help"))
    End Sub

    <Fact>
    Public Sub SynonymsShowTheSynonymsAndAntonymsOfAWordInAnyCase()
        ' The word is typed in capitals but looked up under "happy", and the window keeps the
        ' typed word as its title.
        Dim objUser As New User(Sub() User.Click("Synonyms/Antonyms", "OK", "HAPPY"))
        Button("btnFindSynonyms").PerformClick()
        objUser.Done()

        Dim strFields = Fields("Synonyms.txt", "happy")
        Assert.Equal("Synonyms: " & strFields(1) & vbCrLf & vbCrLf & "Antonyms: " & strFields(2), WindowText("HAPPY"))
    End Sub

    <Fact>
    Public Sub SynonymsOfAnUnlistedWordSayNoneWereFound()
        Dim objUser As New User(Sub() User.Click("Synonyms/Antonyms", "OK", "zyzzyva"))
        Button("btnFindSynonyms").PerformClick()
        objUser.Done()

        Assert.Equal("No synonyms or antonyms were found for ""zyzzyva"".", WindowText("zyzzyva"))
    End Sub
End Class
