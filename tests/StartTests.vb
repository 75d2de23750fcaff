Imports System.IO
Imports Xunit

Public Class StartTests
    <Fact>
    Public Sub StartFillsEachDropDownFromItsFile()
        ' Each pair names a drop-down and its data file, split at the colon. The item labels must
        ' equal the first ~ field of every line of that file, in file order.
        For Each strPair In {"ddlEmotions:Emotions.txt", "ddlBodyLanguage:BodyLanguage.txt", "ddlDisorders:MentalDisorders.txt",
                "ddlCharacters:Characters.txt", "ddlDramaticElements:DramaticElements.txt", "ddlPlots:Plots.txt"}
            Dim strParts = strPair.Split(":"c)
            Assert.Equal(Names(strParts(1)), DropDown(strParts(0)).Items.Select(Function(i) i.Label))
        Next

        ' The templates, sptNormal left out, then Save As, then Delete.
        Dim colLabels = DropDown("ddlStructures").Buttons.Select(Function(b) b.Label).ToList()
        ' The three template labels are sorted before comparing, so only which ones are listed is
        ' checked, not their order.
        Assert.Equal({"Hero Journey", "Seven Point Structure", "Three Act Structure"}, colLabels.Take(3).OrderBy(Function(l) l))
        Assert.Equal({"Save As", "Delete"}, colLabels.Skip(3))
    End Sub

    <Fact>
    Public Sub NoTemplateGivesNoStructuresButtons()
        ' The Structures folder is moved aside and replaced by an empty one, and a fresh ribbon
        ' reads it; with no template, even Save As and Delete are left out. Finally puts the
        ' folder back for the other tests.
        Dim strAside = AppData & "/aside"
        Directory.Move(ToolFolder & "Structures", strAside)
        Directory.CreateDirectory(ToolFolder & "Structures")
        Try
            Assert.Empty(DropDown("ddlStructures", NewRibbon()).Buttons)
        Finally
            Directory.Delete(ToolFolder & "Structures")
            Directory.Move(strAside, ToolFolder & "Structures")
        End Try
    End Sub

    <Fact>
    Public Sub ClosingWordClosesTheWindowsAndSavesTheNormalTemplate()
        DropDown("ddlEmotions").SelectItem(0)
        Assert.NotNull(WindowText(Names("Emotions.txt")(0)))

        ' Shutdown must close the emotion window, so no open form keeps its title, and must save
        ' the normal template.
        Host.Shutdown()

        Assert.Null(WindowText(Names("Emotions.txt")(0)))
        Assert.True(Host.Application.NormalTemplate.Saved)
    End Sub
End Class
