Imports System.IO
Imports System.Reflection
Imports StoryPlannerMethods
Imports Xunit

''' <summary>The evaluation notice as Ribbon1 shows it; the registration stand-in refuses every code.</summary>
Public Class EvaluationTests
    <Fact>
    Public Sub ARefusedCodeClosesTheNoticeAndStoresNothing()
        Dim strHelp = ToolFolder & "SPTFiles/helpQuestions.txt"
        ' The help file is compared before and after, which shows a refused code is not written
        ' into it; this is the same file whose first line the Help window keeps hidden as the
        ' customer code.
        Dim bytBefore = File.ReadAllBytes(strHelp)
        Dim strMessage As String = Nothing
        ' The steps run on their own thread because CreateRibbons blocks while the StillEvaluation
        ' notice is up. They confirm with code ABC123 and keep the text of the message box they
        ' then close.
        Dim objUser As New User(Sub()
                                    User.Click("StillEvaluation", "Confirm Purchase", "ABC123")
                                    strMessage = User.Answer("OK")
                                End Sub)
        Dim objRibbon = Host.CreateRibbons().Single()
        objUser.Done()

        Assert.Contains("ABC123", strMessage)
        Assert.EndsWith("The entered Code could not be verified.", strMessage)
        Assert.Equal(bytBefore, File.ReadAllBytes(strHelp))
        ' The library is reached by reflection through the ribbon's private mobjTools field, and
        ' its PurchasedCustomerCode must stay empty.
        Dim objTools = CType(objRibbon.GetType().GetField("mobjTools", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(objRibbon), StoryPlannerLibrary)
        Assert.Equal("", objTools.PurchasedCustomerCode)
    End Sub

    <Fact>
    Public Sub AnEmptyCodeKeepsTheNoticeOpen()
        Dim strMessage As String = Nothing
        Dim objUser As New User(Sub()
                                    ' After the empty-code message the notice is still shown. The
                                    ' steps must therefore press Continue, or CreateRibbons would
                                    ' not return and Done would time out after 30 seconds.
                                    User.Click("StillEvaluation", "Confirm Purchase", "")
                                    strMessage = User.Answer("OK")
                                    ' The notice is still there to be continued.
                                    User.Click("StillEvaluation", "Continue")
                                End Sub)
        Host.CreateRibbons()
        objUser.Done()

        Assert.EndsWith("No Customer Code was Entered.", strMessage)
    End Sub
End Class
