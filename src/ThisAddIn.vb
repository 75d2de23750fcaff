' Sets up and shuts down the Word add-in. At startup it keeps a reference to Word and builds a
' Structures folder path under the tools library's app-data path. At shutdown it points the
' customization context at the active document's attached template, or at Normal when no document
' is open, saves the Normal template, and drops its references.
Option Explicit On

Imports Microsoft.Office.Interop

Imports Microsoft.Office.Interop.Word

Imports StoryPlannerMethods


Public Class ThisAddIn

    Private mapplWord As Word.Application
    Private mstrStructuresPath As String
    Private mobjTools As StoryPlannerLibrary = New StoryPlannerLibrary()

    Private Sub ThisAddIn_Startup() Handles Me.Startup

        mapplWord = Globals.ThisAddIn.Application
        mstrStructuresPath = mobjTools.AppDataPath() & "Structures\"

    End Sub

    Private Sub ThisAddIn_Shutdown(sender As Object, e As EventArgs) Handles Me.Shutdown

        'Save the Addin's template.
        Try
            ' Any error while saving is swallowed so that Word's shutdown continues.
            If mapplWord.Documents.Count > 0 Then
                mapplWord.CustomizationContext = mapplWord.ActiveDocument.AttachedTemplate
            Else
                mapplWord.CustomizationContext = mapplWord.NormalTemplate
            End If
            mapplWord.NormalTemplate.Save()

        Catch ex As Exception
            'Do nothing
        End Try

        mobjTools = Nothing

        'Memory cleanup
        mapplWord = Nothing

    End Sub

    Private Sub SetCustomizationContext(ByRef papplWord As Word.Application)

    End Sub

    Private Function GetCustomWordTemplate(ByRef papplWord As Word.Application, _
            ByVal pstrTemplatePath As String) As Word.Template

        Dim objWordTemplate As Word.Template = Nothing

        Return objWordTemplate

    End Function

    Private Sub SaveCustomizationContext(ByRef papplWord As Word.Application, _
            ByVal pstrTemplatePath As String)

    End Sub

    Public Sub MyDocumentChanged()

    End Sub

End Class
