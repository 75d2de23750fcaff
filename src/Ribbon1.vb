' Builds the Story Planner ribbon in Word and passes every ribbon action to a single
' StoryPlannerLibrary instance, which supplies both the list contents and the behaviour behind
' them. BuildDropDownLists sets the structures folder and then fills each drop-down. Structure
' templates come from the .docx files in that folder, and the other lists come from the library's
' string arrays. Each selection handler maps the chosen item's position back to the same library
' array and calls the matching Display or Create method, passing the Word application where the
' library needs it. Option Strict Off is relied on so that the handlers can assign the Object
' sender straight to a RibbonDropDown or RibbonButton variable without an explicit cast.
Option Strict Off
Imports System.Windows.Forms
Imports System.ServiceModel.Channels
Imports System.ServiceModel
Imports System.ServiceModel.Description
Imports System.IO
Imports StoryPlannerMethods
Imports Microsoft.Office.Tools.Ribbon

Public Class Ribbon1
    ''' <summary>
    ''' The one library instance that every list builder and handler uses, so the arrays read when
    ''' building the lists are the same ones indexed later when a selection is made.
    ''' </summary>
    Private mobjTools As New StoryPlannerLibrary
    ''' <summary>
    ''' Holds the structure template buttons followed by the Save As and Delete buttons, in the
    ''' order they are added to ddlStructures.
    ''' </summary>
    Private mcbbStructures() As RibbonButton
    Private mcbbStructureSaveAs As RibbonButton
    Private mcbbStructureDelete As RibbonButton
    ''' <summary>
    ''' Each of these arrays is filled in the same order as its source array in mobjTools, so an
    ''' item's position in the drop-down is also its index in that library array.
    ''' </summary>
    Private mddiEmotions() As RibbonDropDownItem
    Private mddiBodyLanguage() As RibbonDropDownItem
    Private mddiMentalDisorders() As RibbonDropDownItem
    Private mddiDramaticElements() As RibbonDropDownItem
    Private mddiCharacters() As RibbonDropDownItem
    Private mddiPlots() As RibbonDropDownItem
    ''' <summary>
    ''' Folder path ending in a backslash, so a file name or pattern can be appended directly;
    ''' structureDDL reads it, so it must be set before that method runs.
    ''' </summary>
    Private mstrStructuresPath As String

    Private Sub BuildDropDownLists()

        ' Must come first because structureDDL lists files from this path.
        mstrStructuresPath = mobjTools.AppDataPath() & "Structures\"

        ' Build the various drop-down lists.
        Call structureDDL()
        Call charactersDDL()
        Call emotionDDL()
        Call bodyLanguageDDL()
        Call mentalDisordersDDL()
        Call dramaticElementsDDL()
        Call plotsDDL()

        ' An empty customer code causes the evaluation dialog to be shown modally once the lists
        ' are built; ShowDialog blocks until the user closes it, and the form is then hidden and
        ' disposed here.
        If mobjTools.PurchasedCustomerCode = "" Then
            Dim objEvaluation As New StillEvaluation
            objEvaluation.ToolsLibrary = mobjTools
            objEvaluation.TopLevel = True
            objEvaluation.ShowDialog()
            objEvaluation.Hide()
            objEvaluation.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Hands Word's closing to the library and ignores any exception it raises, so a failure there
    ''' cannot interrupt the ribbon's close.
    ''' </summary>
    Private Sub WordClosing() Handles MyBase.Close

        Try
            mobjTools.WordClosing()
        Catch ex As Exception

        End Try

    End Sub


    ' Build the drop-down list of Story Structure documents. The files are stored in the StoryPlannerTool/Structures folder.
    Private Sub structureDDL()
        ' Declared outside the Try because it is reused by the final loop that adds the buttons to
        ' the drop-down.
        Dim lngIdx As Integer

        Try
            Dim objFiles() As String
            Dim aryStructures() As String

            Dim lngLastEl As Integer
            Dim lngStructuresIdx As Integer
            Dim strFileName As String

            ' Only .docx files are listed, which matches the "docx" extension passed to the
            ' create, save-as and delete calls below.
            objFiles = Directory.GetFiles(mstrStructuresPath, "*.docx")
            lngLastEl = 0

            ' ReDim to -1 gives a zero-length array rather than Nothing, so the Length test below
            ' works when no file matches.
            ReDim aryStructures(-1)
            For lngIdx = 0 To objFiles.Length - 1
                strFileName = Path.GetFileNameWithoutExtension(objFiles(lngIdx))
                ' The sptNormal template is left out of the menu; every other file name, without
                ' its extension, becomes one entry, and the array grows by one element per match.
                If Not strFileName = "sptNormal" Then
                    ReDim Preserve aryStructures(lngLastEl)
                    aryStructures(lngLastEl) = strFileName
                    lngLastEl = lngLastEl + 1
                End If
            Next

            ' With no templates the method returns before creating any buttons, so the menu gets
            ' neither Save As nor Delete.
            If aryStructures.Length = 0 Then Exit Sub


            ReDim mcbbStructures(aryStructures.Length - 1)
            For lngStructuresIdx = 0 To aryStructures.Length - 1
                mcbbStructures(lngStructuresIdx) = Me.Factory.CreateRibbonButton
                With mcbbStructures(lngStructuresIdx)
                    ' The file name is stored in Name because btnStructures_Click reads Name, not
                    ' Label, to choose the template; for example, Hero.docx becomes Name "Hero"
                    ' and leads to CreateStoryStructure(app, "Hero", "docx").
                    .Name = aryStructures(lngStructuresIdx)
                    .Label = aryStructures(lngStructuresIdx)
                    .KeyTip = "S"
                    .ScreenTip = aryStructures(lngStructuresIdx)
                    .Enabled = True
                    .SuperTip = "Create a " & aryStructures(lngStructuresIdx) & " File."
                    .Tag = aryStructures(lngStructuresIdx) & "Story Structure"
                    .Visible = True
                    AddHandler .Click, AddressOf btnStructures_Click
                End With
            Next

            ' Only add this button if there is at least one Structure template. This allows the user to create
            ' their own custom structures.
            If mcbbStructures.Length > 0 Then
                ' ReDim Preserve to the current Length adds exactly one slot at the end; for
                ' example, 3 templates grow from 3 to 4 elements, and Save As goes into index 3.
                ReDim Preserve mcbbStructures(mcbbStructures.Length)
                mcbbStructures(mcbbStructures.Length - 1) = Me.Factory.CreateRibbonButton
                With mcbbStructures(mcbbStructures.Length - 1)
                    .Name = "SPTSaveAs"
                    .Label = "Save As"
                    .KeyTip = "A"
                    .ScreenTip = "Save a Word .doc file as a Story Structure template."
                    .Enabled = True
                    .SuperTip = "Save a Word .doc file as a Story Structure template."
                    .Tag = "New Story Structure"
                    .Visible = True
                    AddHandler .Click, AddressOf btnStructuresSaveAs_Click
                End With
            End If

            ' Save As has already made the array at least two long, so this test passes whenever
            ' Save As was added; with 3 templates, Delete goes into index 4 of 5.
            If mcbbStructures.Length > 1 Then
                ReDim Preserve mcbbStructures(mcbbStructures.Length)
                mcbbStructures(mcbbStructures.Length - 1) = Me.Factory.CreateRibbonButton
                With mcbbStructures(mcbbStructures.Length - 1)
                    .Name = "SPTDelete"
                    .Label = "Delete"
                    .KeyTip = "D"
                    .ScreenTip = "Delete a Story Structure template."
                    .Enabled = True
                    .SuperTip = "Delete a Story Structure template."
                    .Tag = "Delete a Story Structure"
                    .Visible = True
                    AddHandler .Click, AddressOf btnStructuresDelete_Click
                End With
            End If

            ' The buttons are added to the drop-down only after all of them are built, so an
            ' exception earlier in the method leaves the menu without any of the new buttons.
            For lngIdx = 0 To mcbbStructures.Length - 1
                ddlStructures.Buttons.Add(mcbbStructures(lngIdx))
            Next

        Catch ex As Exception
            ' A missing structures folder or any other error is reported to the user with its
            ' stack trace instead of stopping the ribbon from loading.
            MsgBox(ex.Message & vbCrLf & ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' This method, like the other list builders, creates one drop-down item per library entry. It
    ''' wires the SelectionChanged handler and then adds the items. Each call adds to the existing
    ''' items and attaches the handler again.
    ''' </summary>
    Private Sub emotionDDL()
        Dim lngArrLen As Integer
        Dim lngIdx As Integer
        Dim lngElement As Integer


        Try
            lngArrLen = mobjTools.arrEmotions.Length
            ' An empty source array skips the handler as well, so the handler never runs with no
            ' items to index.
            If lngArrLen = 0 Then Exit Sub

            ReDim mddiEmotions(lngArrLen - 1)
            For lngIdx = 0 To lngArrLen - 1
                mddiEmotions(lngIdx) = Me.Factory.CreateRibbonDropDownItem
                With mddiEmotions(lngIdx)
                    .Label = mobjTools.arrEmotions(lngIdx)
                    .ScreenTip = mobjTools.arrEmotions(lngIdx)
                    .SuperTip = "How to show " & mobjTools.arrEmotions(lngIdx) & "."
                    .Tag = mobjTools.arrEmotions(lngIdx) & " Emotion"
                End With
            Next

            ' The handler is attached before the items are added, and it reads SelectedItemIndex
            ' back into arrEmotions.
            AddHandler ddlEmotions.SelectionChanged, AddressOf btnEmotions_Click

            For lngElement = 0 To lngArrLen - 1
                ddlEmotions.Items.Add(mddiEmotions(lngElement))
            Next
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace)
        End Try

    End Sub

    Private Sub bodyLanguageDDL()
        Dim lngArrLen As Integer
        Dim lngIdx As Integer
        Dim lngElement As Integer


        Try
            ' Follows the same pattern as emotionDDL, using arrBodyLanguage as the source and
            ' ddlBodyLanguage as the target.
            lngArrLen = mobjTools.arrBodyLanguage.Length
            If lngArrLen = 0 Then Exit Sub

            ReDim mddiBodyLanguage(lngArrLen - 1)
            For lngIdx = 0 To lngArrLen - 1
                mddiBodyLanguage(lngIdx) = Me.Factory.CreateRibbonDropDownItem
                With mddiBodyLanguage(lngIdx)
                    .Label = mobjTools.arrBodyLanguage(lngIdx)
                    .ScreenTip = mobjTools.arrBodyLanguage(lngIdx)
                    .SuperTip = "How to show " & mobjTools.arrBodyLanguage(lngIdx) & "."
                    .Tag = mobjTools.arrBodyLanguage(lngIdx) & " Emotion"
                End With
            Next

            AddHandler ddlBodyLanguage.SelectionChanged, AddressOf btnBodyLanguage_Click

            For lngElement = 0 To lngArrLen - 1
                ddlBodyLanguage.Items.Add(mddiBodyLanguage(lngElement))
            Next
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace)
        End Try

    End Sub

    Private Sub mentalDisordersDDL()
        Dim lngArrLen As Integer
        Dim lngIdx As Integer
        Dim lngElement As Integer


        Try
            ' Same pattern, using arrMentalDisorders; the drop-down control here is ddlDisorders.
            lngArrLen = mobjTools.arrMentalDisorders.Length
            If lngArrLen = 0 Then Exit Sub

            ReDim mddiMentalDisorders(lngArrLen - 1)
            For lngIdx = 0 To lngArrLen - 1
                mddiMentalDisorders(lngIdx) = Me.Factory.CreateRibbonDropDownItem
                With mddiMentalDisorders(lngIdx)
                    .Label = mobjTools.arrMentalDisorders(lngIdx)
                    .ScreenTip = mobjTools.arrMentalDisorders(lngIdx)
                    .SuperTip = "How to show " & mobjTools.arrMentalDisorders(lngIdx) & "."
                    .Tag = mobjTools.arrMentalDisorders(lngIdx) & " Emotion"
                End With
            Next

            AddHandler ddlDisorders.SelectionChanged, AddressOf btnDisorders_Click

            For lngElement = 0 To lngArrLen - 1
                ddlDisorders.Items.Add(mddiMentalDisorders(lngElement))
            Next
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace)
        End Try

    End Sub

    Private Sub charactersDDL()
        Dim lngArrLen As Integer
        Dim lngIdx As Integer
        Dim lngElement As Integer


        Try
            ' Same pattern, using arrCharacters; here the tag ends in " Character" and the super
            ' tip describes a character type.
            lngArrLen = mobjTools.arrCharacters.Length
            If lngArrLen = 0 Then Exit Sub

            ReDim mddiCharacters(lngArrLen - 1)
            For lngIdx = 0 To lngArrLen - 1
                mddiCharacters(lngIdx) = Me.Factory.CreateRibbonDropDownItem
                With mddiCharacters(lngIdx)
                    .Label = mobjTools.arrCharacters(lngIdx)
                    .ScreenTip = mobjTools.arrCharacters(lngIdx)
                    .SuperTip = "Description of the " & mobjTools.arrCharacters(lngIdx) & " character type."
                    .Tag = mobjTools.arrCharacters(lngIdx) & " Character"   ' Sets Character Type.
                End With
            Next

            AddHandler ddlCharacters.SelectionChanged, AddressOf btnCharacters_Click

            For lngElement = 0 To lngArrLen - 1
                ddlCharacters.Items.Add(mddiCharacters(lngElement))
            Next
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace)
        End Try

    End Sub
    Private Sub dramaticElementsDDL()
        Dim lngArrLen As Integer
        Dim lngIdx As Integer
        Dim lngElement As Integer


        Try
            ' Same pattern, using arrDramaticEls and ddlDramaticElements.
            lngArrLen = mobjTools.arrDramaticEls.Length
            If lngArrLen = 0 Then Exit Sub

            ReDim mddiDramaticElements(lngArrLen - 1)
            For lngIdx = 0 To lngArrLen - 1
                mddiDramaticElements(lngIdx) = Me.Factory.CreateRibbonDropDownItem
                With mddiDramaticElements(lngIdx)
                    .Label = mobjTools.arrDramaticEls(lngIdx)
                    .ScreenTip = mobjTools.arrDramaticEls(lngIdx)
                    .SuperTip = "How to show " & mobjTools.arrDramaticEls(lngIdx) & "."
                    .Tag = mobjTools.arrDramaticEls(lngIdx) & " DramaticEls"
                End With
            Next

            AddHandler ddlDramaticElements.SelectionChanged, AddressOf btnDramaticEle_Click

            For lngElement = 0 To lngArrLen - 1
                ddlDramaticElements.Items.Add(mddiDramaticElements(lngElement))
            Next
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace)
        End Try

    End Sub

    Private Sub plotsDDL()
        Dim lngArrLen As Integer
        Dim lngIdx As Integer
        Dim lngElement As Integer


        Try
            ' Same pattern, using arrPlots; its handler also passes the Word application to the
            ' library.
            lngArrLen = mobjTools.arrPlots.Length
            If lngArrLen = 0 Then Exit Sub

            ReDim mddiPlots(lngArrLen - 1)
            For lngIdx = 0 To lngArrLen - 1
                mddiPlots(lngIdx) = Me.Factory.CreateRibbonDropDownItem
                With mddiPlots(lngIdx)
                    .Label = mobjTools.arrPlots(lngIdx)
                    .ScreenTip = mobjTools.arrPlots(lngIdx)
                    .SuperTip = "Inserts the Plot " & mobjTools.arrPlots(lngIdx) & " into the structure."
                    .Tag = mobjTools.arrPlots(lngIdx) & " Plot"
                End With
            Next

            AddHandler ddlPlots.SelectionChanged, AddressOf btnPlots_Click

            For lngElement = 0 To lngArrLen - 1
                ddlPlots.Items.Add(mddiPlots(lngElement))
            Next
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Nothing is built on load; the drop-downs are filled only by BuildDropDownLists.
    ''' </summary>
    Private Sub Ribbon1_Load(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonUIEventArgs) Handles MyBase.Load
    End Sub

    Private Sub btnEmotions_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        Dim objEmotion As RibbonDropDown
        Dim lngIdx As Integer
        Dim strEmotion As String

        ' With Option Strict Off, the Object sender is converted to RibbonDropDown at run time;
        ' this works because the handler is attached only to ddlEmotions.
        objEmotion = sender
        lngIdx = objEmotion.SelectedItemIndex
        ' The selected position is used directly as the array index; for example, picking the
        ' third item gives index 2 and so arrEmotions(2). This holds only while the array keeps
        ' the order it had when the list was built.
        strEmotion = mobjTools.arrEmotions(lngIdx)
        mobjTools.DisplayEmotion(strEmotion)

    End Sub

    Private Sub btnBodyLanguage_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        Dim objBodyLanguage As RibbonDropDown
        Dim lngIdx As Integer
        Dim strBodyLanguage As String

        ' Same index lookup as btnEmotions_Click, applied to arrBodyLanguage.
        objBodyLanguage = sender
        lngIdx = objBodyLanguage.SelectedItemIndex
        strBodyLanguage = mobjTools.arrBodyLanguage(lngIdx)
        mobjTools.DisplayBodyLanguage(strBodyLanguage)

    End Sub

    Private Sub btnDisorders_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        Dim objMentalDisorder As RibbonDropDown
        Dim lngIdx As Integer
        Dim strMentalDisorder As String

        ' Same index lookup, applied to arrMentalDisorders.
        objMentalDisorder = sender
        lngIdx = objMentalDisorder.SelectedItemIndex
        strMentalDisorder = mobjTools.arrMentalDisorders(lngIdx)
        mobjTools.DisplayMentalDisorder(strMentalDisorder)
    End Sub

    Private Sub btnCharacters_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        Dim objCharacter As RibbonDropDown
        Dim lngIdx As Integer
        Dim strCharacter As String

        ' Same index lookup, applied to arrCharacters; the resulting name is passed to
        ' DisplayCharacter.
        objCharacter = sender
        lngIdx = objCharacter.SelectedItemIndex
        strCharacter = mobjTools.arrCharacters(lngIdx)
        mobjTools.DisplayCharacter(strCharacter)

    End Sub

    Private Sub btnParse_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnParse.Click
        ' Passes the running Word application so the library can work on its documents.
        mobjTools.ParseDoc(Globals.ThisAddIn.Application)
    End Sub

    Private Sub btnInsertNote_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnInsertNote.Click
        mobjTools.CreateFootnote(Globals.ThisAddIn.Application)
    End Sub

    Private Sub btnDramaticEle_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        Dim objDramaticElement As RibbonDropDown
        Dim lngIdx As Integer
        Dim strDramaticElement As String

        ' Same index lookup, applied to arrDramaticEls.
        objDramaticElement = sender
        lngIdx = objDramaticElement.SelectedItemIndex
        strDramaticElement = mobjTools.arrDramaticEls(lngIdx)
        mobjTools.DisplayDramaticEls(strDramaticElement)

    End Sub

    Private Sub btnFindSynonyms_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnFindSynonyms.Click

        mobjTools.FindSynonyms()

    End Sub

    Private Sub btnStructures_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        Dim objStructure As RibbonButton
        Dim strStructure As String

        ' Only template buttons are wired to this handler; Save As and Delete have their own
        ' handlers, so Name here is always a template file name.
        objStructure = sender
        strStructure = objStructure.Name
        ' The extension is passed separately because the button name has no extension.
        mobjTools.CreateStoryStructure(Globals.ThisAddIn.Application, strStructure, "docx")

    End Sub

    Private Sub btnPlots_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        Dim objPlots As RibbonDropDown
        Dim lngIdx As Integer
        Dim strPlot As String

        objPlots = sender
        lngIdx = objPlots.SelectedItemIndex
        ' Same index lookup as the other lists; unlike the others, the Word application is passed
        ' too, since the plot goes into the document.
        strPlot = mobjTools.arrPlots(lngIdx)
        mobjTools.DisplayPlotOverview(Globals.ThisAddIn.Application, strPlot)

    End Sub

    Private Sub btnHumorKinds_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnHumorKinds.Click
        ' The button's own label is the key that tells DisplayHumor which humor text to show, so
        ' renaming the label changes what is looked up.
        mobjTools.DisplayHumor(btnHumorKinds.Label)
    End Sub

    Private Sub btnHumorWDRules_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnHumorWDRules.Click
        ' Uses the same label-as-key approach as btnHumorKinds_Click.
        mobjTools.DisplayHumor(btnHumorWDRules.Label)
    End Sub

    Private Sub btnStructuresSaveAs_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        ' Passes "docx" to match the *.docx filter that structureDDL uses when listing templates.
        mobjTools.SaveStructureAs(Globals.ThisAddIn.Application, "docx")
    End Sub

    Private Sub btnStructuresDelete_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        ' Passes the same "docx" extension, so Delete acts on the kind of file the menu lists.
        mobjTools.DeleteStructure(Globals.ThisAddIn.Application, "docx")
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnHelp.Click
        mobjTools.help()
    End Sub


End Class
