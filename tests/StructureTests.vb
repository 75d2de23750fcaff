Imports System.IO
Imports Microsoft.Office.Tools.Ribbon
Imports Xunit

Public Class StructureTests
    ''' <summary>
    ''' Finds a structures button by label on the given ribbon, or on the host's first ribbon.
    ''' Single fails when the label is missing or repeated.
    ''' </summary>
    Private Function StructureButton(ByVal label As String, Optional ByVal ribbon As RibbonBase = Nothing) As RibbonButton
        Return DropDown("ddlStructures", ribbon).Buttons.Single(Function(b) b.Label = label)
    End Function

    <Fact>
    Public Sub ATemplateButtonOpensANewDocumentWithItsText()
        StructureButton("Seven Point Structure").PerformClick()

        ' Word separates paragraphs with vbCr, so the template's title paragraph comes first, then
        ' Hook.
        Assert.StartsWith("Seven Point Structure" & vbCr & "Hook" & vbCr, Host.Application.ActiveDocument.Content.Text)
    End Sub

    <Fact>
    Public Sub SaveAsWritesATemplateThatTheNextStartListsAndOpens()
        NewDocument("My outline" & vbCr & "Opening scene", 0, 0)
        ' The steps wait for the Save As dialog, type the name and press OK while the click below
        ' blocks in it.
        Dim objUser As New User(Sub() User.Click("Save As", "OK", "My Outline"))
        StructureButton("Save As").PerformClick()
        objUser.Done()
        Try
            Assert.True(File.Exists(ToolFolder & "Structures/My Outline.docx"))

            ' A new ribbon is needed because its buttons are built when it is created, so the
            ' saved template shows only on the next one. Finally deletes the file so later tests
            ' see just the shipped templates.
            StructureButton("My Outline", NewRibbon()).PerformClick()
            Assert.Equal("My outline" & vbCr & "Opening scene", Host.Application.ActiveDocument.Content.Text)
        Finally
            File.Delete(ToolFolder & "Structures/My Outline.docx")
        End Try
    End Sub

    <Fact>
    Public Sub DeleteWithYesRemovesTheTemplate()
        ' A copy is deleted so the shipped template survives, and the delete is confirmed with
        ' Yes.
        File.Copy(ToolFolder & "Structures/Hero Journey.docx", ToolFolder & "Structures/Old Plan.docx")
        Dim objUser As New User(Sub()
                                    User.Click("Delete", "OK", "Old Plan")
                                    User.Answer("Yes")
                                End Sub)
        StructureButton("Delete").PerformClick()
        objUser.Done()

        Assert.False(File.Exists(ToolFolder & "Structures/Old Plan.docx"))
    End Sub

    <Fact>
    Public Sub DeleteOfAnUnknownNameSaysThereIsNone()
        ' The file count before and after shows that an unknown name removes nothing.
        Dim intBefore = Directory.GetFiles(ToolFolder & "Structures").Length
        Dim strMessage As String = Nothing
        Dim objUser As New User(Sub()
                                    User.Click("Delete", "OK", "No Such Plan")
                                    strMessage = User.Answer("OK")
                                End Sub)
        StructureButton("Delete").PerformClick()
        objUser.Done()

        Assert.Equal("There is no Story Structure named No Such Plan.", strMessage)
        Assert.Equal(intBefore, Directory.GetFiles(ToolFolder & "Structures").Length)
    End Sub

    <Fact>
    Public Sub PickingAPlotInsertsItsOverviewAtTheCursor()
        ' The cursor sits at 8, right after "Before. ", so the third plot's overview (its second ~
        ' field) lands between the two sentences.
        Dim objDoc = NewDocument("Before. After.", 8, 8)
        DropDown("ddlPlots").SelectItem(2)

        Assert.Equal("Before. " & Fields("Plots.txt", Names("Plots.txt")(2))(1) & "After.", objDoc.Content.Text)
    End Sub
End Class
