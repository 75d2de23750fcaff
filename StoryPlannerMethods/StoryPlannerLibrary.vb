Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports Microsoft.Office.Interop


''' <summary>
''' The writer's tools behind every ribbon action. The lists and texts come from the files under
''' AppDataPath(): SPTFiles\*.txt hold one entry a line, fields split by "~"; Structures\ holds the
''' Story Structure templates.
''' </summary>
Public Class StoryPlannerLibrary
    ''' <summary>
    ''' Each of these arrays holds the first field (the name) of every entry of its SPTFiles list,
    ''' in file order with duplicates kept; a missing file gives an empty array, never Nothing.
    ''' </summary>
    Public arrEmotions() As String
    Public arrBodyLanguage() As String
    Public arrMentalDisorders() As String
    Public arrCharacters() As String
    Public arrDramaticEls() As String
    Public arrPlots() As String

    ''' <summary>"" while the copy is an evaluation.</summary>
    Public Property PurchasedCustomerCode As String = ""

    ''' <summary>
    ''' Holds every text window that ShowWindow opened and that is still open, so that WordClosing
    ''' can close them all.
    ''' </summary>
    Private mcolWindows As New List(Of Form)

    ''' <summary>
    ''' All lists are read once, here, so edits to the SPTFiles lists appear only in a newly created
    ''' library.
    ''' </summary>
    Public Sub New()
        arrEmotions = ReadNames("Emotions.txt")
        arrBodyLanguage = ReadNames("BodyLanguage.txt")
        arrMentalDisorders = ReadNames("MentalDisorders.txt")
        arrCharacters = ReadNames("Characters.txt")
        arrDramaticEls = ReadNames("DramaticElements.txt")
        arrPlots = ReadNames("Plots.txt")

        ' StillEvaluation writes a confirmed code as the first line of helpQuestions.txt.
        Dim strLines() As String = ReadLines("helpQuestions.txt")
        If strLines.Length > 0 AndAlso Not strLines(0).Contains("~") Then
            PurchasedCustomerCode = strLines(0).Trim()
        End If
    End Sub

    ''' <summary>The tool's folder in the user's AppData, ending with a backslash.</summary>
    Public Function AppDataPath() As String
        Return Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\StoryPlannerTool\"
    End Function

    ' The non-blank lines of SPTFiles\<file>; none when the file is missing.
    Private Function ReadLines(ByVal pstrFile As String) As String()
        ' A missing file gives an empty array rather than an error, so every reader below copes
        ' with absent lists.
        Dim strPath As String = AppDataPath() & "SPTFiles\" & pstrFile
        If Not File.Exists(strPath) Then Return New String() {}
        ' Lines that are empty or only whitespace are dropped, so blank lines never become entries
        ' or the customer-code line.
        Return File.ReadAllLines(strPath).Where(Function(l) l.Trim() <> "").ToArray()
    End Function

    ' The fields of each entry of SPTFiles\<file>.
    Private Function ReadEntries(ByVal pstrFile As String) As String()()
        ' Lines without "~" are skipped, which keeps the code line of helpQuestions.txt out of
        ' Help. Each field is trimmed: " Joy ~ A warm feeling " becomes {"Joy", "A warm feeling"}.
        Return ReadLines(pstrFile).Where(Function(l) l.Contains("~")).Select(Function(l) l.Split("~"c).Select(Function(f) f.Trim()).ToArray()).ToArray()
    End Function

    Private Function ReadNames(ByVal pstrFile As String) As String()
        Return ReadEntries(pstrFile).Select(Function(f) f(0)).ToArray()
    End Function

    Private Function ReadText(ByVal pstrFile As String, ByVal pstrName As String) As String
        ' The name must match the first field exactly, case included. The first match wins, and an
        ' unknown name gives Nothing. Every entry holds at least two fields because it contains
        ' "~", so f(1) always exists.
        Return ReadEntries(pstrFile).Where(Function(f) f(0) = pstrName).Select(Function(f) f(1)).FirstOrDefault()
    End Function

    ' Shows the text in a window of its own beside the document, kept until Word closes.
    Private Sub ShowWindow(ByVal pstrTitle As String, ByVal pstrText As String)
        Dim frmText As New Form With {.Text = pstrTitle, .Width = 420, .Height = 320}
        frmText.Controls.Add(New TextBox With {.Multiline = True, .ReadOnly = True, .Dock = DockStyle.Fill,
            .ScrollBars = ScrollBars.Vertical, .Text = pstrText})
        ' Removing the form when it closes keeps mcolWindows holding only open windows.
        AddHandler frmText.FormClosed, Sub() mcolWindows.Remove(frmText)
        ' Show rather than ShowDialog, so the window stays open beside the document and Word
        ' remains usable.
        mcolWindows.Add(frmText)
        frmText.Show()
    End Sub

    Public Sub DisplayEmotion(ByVal pstrEmotion As String)
        ' The Display methods differ only in the list they read. Each one looks up the name picked
        ' from the matching array, and ReadText gives Nothing for a name that is not in the list.
        ShowWindow(pstrEmotion, ReadText("Emotions.txt", pstrEmotion))
    End Sub

    Public Sub DisplayBodyLanguage(ByVal pstrBodyLanguage As String)
        ShowWindow(pstrBodyLanguage, ReadText("BodyLanguage.txt", pstrBodyLanguage))
    End Sub

    Public Sub DisplayMentalDisorder(ByVal pstrMentalDisorder As String)
        ShowWindow(pstrMentalDisorder, ReadText("MentalDisorders.txt", pstrMentalDisorder))
    End Sub

    Public Sub DisplayCharacter(ByVal pstrCharacter As String)
        ShowWindow(pstrCharacter, ReadText("Characters.txt", pstrCharacter))
    End Sub

    Public Sub DisplayDramaticEls(ByVal pstrDramaticElement As String)
        ShowWindow(pstrDramaticElement, ReadText("DramaticElements.txt", pstrDramaticElement))
    End Sub

    Public Sub DisplayHumor(ByVal pstrHumor As String)
        ShowWindow(pstrHumor, ReadText("Humor.txt", pstrHumor))
    End Sub

    Public Sub help()
        ' Each help entry is shown as its question and answer on separate lines, with a blank line
        ' between entries. The customer-code line has no "~", so it never appears here.
        ShowWindow("Help", String.Join(vbCrLf & vbCrLf, ReadEntries("helpQuestions.txt").Select(Function(f) f(0) & vbCrLf & f(1))))
    End Sub

    Public Sub FindSynonyms()
        ' InputBox returns "" when Cancel is pressed, so a cancel and a blank word both end the
        ' method below.
        Dim strWord As String = InputBox("Enter a word to find its synonyms and antonyms.", "Synonyms/Antonyms").Trim()
        If strWord = "" Then Exit Sub

        ' Unlike ReadText, this match ignores case, so "HAPPY" finds the entry "happy".
        Dim strEntry() As String = ReadEntries("Synonyms.txt").FirstOrDefault(Function(f) String.Equals(f(0), strWord, StringComparison.OrdinalIgnoreCase))
        If strEntry Is Nothing Then
            ShowWindow(strWord, "No synonyms or antonyms were found for """ & strWord & """.")
        Else
            ' The antonyms field is optional: an entry "big~large" shows an empty Antonyms line.
            ShowWindow(strWord, "Synonyms: " & strEntry(1) & vbCrLf & vbCrLf & "Antonyms: " & If(strEntry.Length > 2, strEntry(2), ""))
        End If
    End Sub

    ''' <summary>Inserts the plot's overview at the active document's selection.</summary>
    Public Sub DisplayPlotOverview(ByVal papplWord As Word.Application, ByVal pstrPlot As String)
        ' TypeText replaces any selected text with the overview, as well as inserting it at a
        ' plain cursor.
        papplWord.Selection.TypeText(ReadText("Plots.txt", pstrPlot))
    End Sub

    ''' <summary>A new document based on Structures\pstrName.pstrExtension.</summary>
    Public Sub CreateStoryStructure(ByVal papplWord As Word.Application, ByVal pstrName As String, ByVal pstrExtension As String)
        ' Structures are stored as <name>.<extension> in this folder; SaveStructureAs and
        ' DeleteStructure build the same path.
        papplWord.Documents.Add(Template:=AppDataPath() & "Structures\" & pstrName & "." & pstrExtension)
    End Sub

    Public Sub SaveStructureAs(ByVal papplWord As Word.Application, ByVal pstrExtension As String)
        Dim strName As String = InputBox("Name of the new Story Structure:", "Save As").Trim()
        If strName = "" Then Exit Sub
        papplWord.ActiveDocument.SaveAs2(FileName:=AppDataPath() & "Structures\" & strName & "." & pstrExtension)
    End Sub

    Public Sub DeleteStructure(ByVal papplWord As Word.Application, ByVal pstrExtension As String)
        Dim strName As String = InputBox("Name of the Story Structure to delete:", "Delete").Trim()
        If strName = "" Then Exit Sub

        Dim strPath As String = AppDataPath() & "Structures\" & strName & "." & pstrExtension
        ' The structure is deleted only if its file exists and the user answers Yes; otherwise
        ' nothing changes.
        If Not File.Exists(strPath) Then
            MsgBox("There is no Story Structure named " & strName & ".")
        ElseIf MsgBox("Delete the Story Structure " & strName & "?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Delete") = MsgBoxResult.Yes Then
            File.Delete(strPath)
        End If
    End Sub

    ''' <summary>Reports each word of ParseRules.txt found in the selected text, how often, and its advice.</summary>
    Public Sub ParseDoc(ByVal papplWord As Word.Application)
        ' Equal Start and End means a bare cursor with no text selected.
        If papplWord.Selection.Start = papplWord.Selection.End Then
            MsgBox("Select the text to parse first.")
            Exit Sub
        End If

        Dim strText As String = papplWord.Selection.Text
        Dim strReport As String = ""
        For Each strRule In ReadEntries("ParseRules.txt")
            ' The rule word is escaped so that characters such as "." match literally. \b limits
            ' the count to whole words, ignoring case: for "very" in "Very very every" the count
            ' is 2.
            Dim intCount As Integer = Regex.Matches(strText, "\b" & Regex.Escape(strRule(0)) & "\b", RegexOptions.IgnoreCase).Count
            ' Only rules that occur are reported, one line each, for example "very (2): <advice>".
            If intCount > 0 Then strReport &= strRule(0) & " (" & intCount & "): " & strRule(1) & vbCrLf
        Next
        ShowWindow("Parse", If(strReport = "", "No problems were found in the selected text.", strReport))
    End Sub

    ''' <summary>
    ''' Adds a footnote (hardcopy) or an endnote (eBook) after the first occurrence of each phrase of a
    ''' notes file of phrase~note lines.
    ''' </summary>
    Public Sub CreateFootnote(ByVal papplWord As Word.Application)
        Dim strFile As String
        Using dlgNotes As New OpenFileDialog With {.Title = "Notes file", .Filter = "Text files (*.txt)|*.txt"}
            If dlgNotes.ShowDialog() <> DialogResult.OK Then Exit Sub
            strFile = dlgNotes.FileName
        End Using

        ' Yes gives footnotes and No gives endnotes. Cancel stops before the document is touched.
        Dim rslKind As MsgBoxResult = MsgBox("Are the notes for a hardcopy? Yes makes footnotes; No makes endnotes for an eBook.", MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question, "Create Footnote")
        If rslKind = MsgBoxResult.Cancel Then Exit Sub

        Dim objDoc As Word.Document = papplWord.ActiveDocument
        Dim intAdded As Integer = 0
        Dim colMissing As New List(Of String)
        For Each strLine In File.ReadAllLines(strFile)
            ' Lines without "~" carry no note and are ignored without being reported.
            If Not strLine.Contains("~") Then Continue For
            Dim strPhrase As String = strLine.Split("~"c)(0).Trim()
            ' The note is everything after the first "~", so it may contain further "~": "the
            ' war~See ch. 3~4" gives the phrase "the war" and the note "See ch. 3~4".
            Dim strNote As String = strLine.Substring(strLine.IndexOf("~"c) + 1).Trim()
            ' The search is case-sensitive and finds only the first occurrence in the whole
            ' document. An empty phrase is never searched and is reported as not found. The text
            ' is re-read for each line, so it includes the notes already added.
            Dim intPos As Integer = If(strPhrase = "", -1, objDoc.Content.Text.IndexOf(strPhrase, StringComparison.Ordinal))
            If intPos < 0 Then
                colMissing.Add(strPhrase)
                Continue For
            End If

            ' A collapsed range just past the phrase: a phrase of 7 characters found at 10 puts
            ' the note at 17–17.
            Dim rngAfter As Word.Range = objDoc.Range(intPos + strPhrase.Length, intPos + strPhrase.Length)
            If rslKind = MsgBoxResult.Yes Then
                objDoc.Footnotes.Add(Range:=rngAfter, Text:=strNote)
            Else
                objDoc.Endnotes.Add(Range:=rngAfter, Text:=strNote)
            End If
            intAdded += 1
        Next

        ' Lists the phrases that were not found, so the user can correct the notes file.
        MsgBox(intAdded & " notes were added." & If(colMissing.Count > 0, vbCrLf & "Not found: " & String.Join(", ", colMissing), ""))
    End Sub

    ''' <summary>Closes the windows that the library opened.</summary>
    Public Sub WordClosing()
        ' ToList copies the list first, because each Close raises FormClosed, which removes that
        ' form from mcolWindows while the loop is running.
        For Each frmText In mcolWindows.ToList()
            frmText.Close()
        Next
    End Sub

End Class
