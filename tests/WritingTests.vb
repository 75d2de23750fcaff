Imports System.IO
Imports Xunit

''' <summary>Parse and Create Footnote, on the active document.</summary>
Public Class WritingTests
    <Fact>
    Public Sub ParseListsTheProblemWordsOfTheSelectionAsWholeWords()
        ' The selection starts at "She", so the "very" before it is not counted and every asserted
        ' count is 1. "Justine" must not count as "just", while "Suddenly" matches "suddenly"
        ' despite its case.
        Const TEXT As String = "Not this: very. She was very tired, just tired, said Justine. Suddenly she felt it."
        NewDocument(TEXT, TEXT.IndexOf("She"), TEXT.Length)
        Button("btnParse").PerformClick()

        Dim strReport = WindowText("Parse")
        Assert.Contains("very (1): " & Fields("ParseRules.txt", "very")(1), strReport)
        Assert.Contains("just (1): ", strReport)
        Assert.Contains("suddenly (1): ", strReport)
        Assert.Contains("felt (1): ", strReport)
        Assert.DoesNotContain("really", strReport)
    End Sub

    <Fact>
    Public Sub ParseWithNothingSelectedAsksForASelection()
        ' Start and end are both 3, so nothing is selected.
        NewDocument("She was very tired.", 3, 3)
        Dim strMessage As String = Nothing
        Dim objUser As New User(Sub() strMessage = User.Answer("OK"))
        Button("btnParse").PerformClick()
        objUser.Done()

        Assert.Equal("Select the text to parse first.", strMessage)
    End Sub

    ''' <summary>
    ''' Writes the notes file into AppData and picks it in the Notes file dialog. It then answers
    ''' the kind question with the given button and returns the text of the closing report.
    ''' </summary>
    Private Function CreateNotes(ByVal kind As String, ByVal ParamArray lines() As String) As String
        Dim strNotes = Path.Combine(AppData, "notes-" & kind & ".txt")
        File.WriteAllLines(strNotes, lines)
        Dim strMessage As String = Nothing
        Dim objUser As New User(Sub()
                                    User.Click("Notes file", "Open", strNotes)
                                    User.Answer(kind)
                                    strMessage = User.Answer("OK")
                                End Sub)
        Button("btnInsertNote").PerformClick()
        objUser.Done()
        Return strMessage
    End Function

    <Fact>
    Public Sub HardcopyNotesBecomeFootnotesAfterTheFirstOccurrences()
        Dim objDoc = NewDocument("The old mill stood by the river. The old mill was quiet.", 0, 0)

        ' The line without ~ carries no note and is not counted, and the second "old mill" gets no
        ' footnote. 12 is where the first "old mill" ends (it starts at 4 and has eight
        ' characters), and 31 is where "river" ends in the text as written.
        Dim strMessage = CreateNotes("Yes", "old mill~Built in 1820.", "a line without a note", "river~The Avon.")

        Assert.Equal({12, 31}, objDoc.Footnotes.Select(Function(n) n.Reference.Start))
        Assert.Equal({"Built in 1820.", "The Avon."}, objDoc.Footnotes.Select(Function(n) n.Range.Text))
        Assert.Empty(objDoc.Endnotes)
        Assert.Equal("2 notes were added.", strMessage)
    End Sub

    <Fact>
    Public Sub EBookNotesBecomeEndnotesAndMissingPhrasesAreNamed()
        Dim objDoc = NewDocument("The old mill stood by the river.", 0, 0)

        ' Answering No gives endnotes. "castle" is not in the text, so it is named under Not found
        ' and the count stays 1.
        Dim strMessage = CreateNotes("No", "river~The Avon.", "castle~Not in the text.")

        Assert.Equal({"The Avon."}, objDoc.Endnotes.Select(Function(n) n.Range.Text))
        Assert.Empty(objDoc.Footnotes)
        Assert.Equal("1 notes were added." & vbCrLf & "Not found: castle", strMessage)
    End Sub
End Class
