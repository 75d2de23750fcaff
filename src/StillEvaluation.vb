' Runs a registration form that takes a customer code and asks the RegisterPurchase web service
' whether that code is defined for this computer's name. When the service confirms it, the code is
' stored through the tools library and written as the first line of the local helpQuestions.txt
' file. Status text from the service and from each local step builds up in one string, which is
' shown in a single message box at the end.
Option Explicit On

Imports StoryPlannerMethods


Public Class StillEvaluation
    Private mstrCustomerCode As String = ""
    Private mobjTools As StoryPlannerLibrary

    ''' <summary>
    ''' Must be assigned before the confirm button is clicked, because the success path reads the
    ''' app-data path and stores the verified code through this object.
    ''' </summary>
    Friend WriteOnly Property ToolsLibrary As StoryPlannerLibrary
        Set(value As StoryPlannerLibrary)
            mobjTools = value
        End Set
    End Property

    Private Sub btnConfirm_Click(sender As Object, e As EventArgs) Handles btnConfirm.Click

        Dim ss As storyplannertools.RegisterPurchaseSoapClient

        Dim strCustCode As String = tbCustCode.Text.Trim()
        ' Stays True unless the entered code is blank, so the form closes after any attempt that
        ' reached the service but stays open for another entry when nothing was typed.
        Dim bolExit As Boolean = True

        Dim strStatus As String = ""

        Dim bolformRegistry As Boolean = True

        If strCustCode <> "" Then

            lblStatus.Text = "Setting up Connection"
            lblStatus.Show()

            Dim bolContinue As Boolean = True

            Try

                ' The argument names an endpoint configuration entry; if building the client
                ' fails, every later step is skipped, but the final message box is still shown.
                ss = New storyplannertools.RegisterPurchaseSoapClient("RegisterPurchaseSoap")


            Catch ex As Exception

                MsgBox("Error Registering Purchase: " & ex.Message)
                bolContinue = False

            End Try

            If bolContinue Then

                lblStatus.Text = "Retrieving Installation Data"
                lblStatus.Show()

                Dim dt As DataTable

                Dim strCompName As String = System.Environment.MachineName

                lblStatus.Text = "Confirming Purchase"
                lblStatus.Show()

                ' The machine name is sent with the code, so the service checks the pair, not the
                ' code alone.
                dt = ss.IsUserCodeDefined(strCustCode, strCompName)

                lblStatus.Text = "Checking Response"
                lblStatus.Show()

                ' Row 0 of the reply is read as a flag in column 0 and status text in column 1;
                ' that text starts the message shown to the user.
                strStatus = dt.Rows(0)(1)
                bolformRegistry = dt.Rows(0)(0)

                If bolformRegistry Then

                    mobjTools.PurchasedCustomerCode = strCustCode

                    Dim strAppPath As String = mobjTools.AppDataPath() & "SPTFiles\"
                    Dim strHelpQFile As String = strAppPath & "helpQuestions.txt"
                    Dim strHelpQBackupFile As String = strAppPath & "helpQuestions_Backup.txt"

                    Try

                        If System.IO.File.Exists(strHelpQFile) Then

                            Try
                                ' The backup overwrites any earlier one, and it serves both as the
                                ' source for the rewritten file and as the restore point if a
                                ' later step fails.
                                System.IO.File.Copy(strHelpQFile, strHelpQBackupFile, True)
                            Catch ex As Exception
                                strStatus &= vbCrLf & "Could not update AppData path." & vbCrLf & ex.Message
                                Throw New Exception(strStatus)
                            End Try

                            Try
                                System.IO.File.Delete(strHelpQFile)
                            Catch ex As Exception
                                strStatus &= vbCrLf & "Could not delete from AppData path." & vbCrLf & ex.Message
                                ' The restore attempt is best effort, and any error from it is
                                ' ignored so that the collected status is what gets thrown.
                                Try
                                    System.IO.File.Copy(strHelpQBackupFile, strHelpQFile)
                                Catch ex1 As Exception
                                End Try
                                Throw New Exception(strStatus)
                            End Try

                            Try
                                Dim objStreamR As System.IO.StreamReader
                                Dim objStreamW As New System.IO.StreamWriter(strHelpQFile)

                                objStreamR = New System.IO.StreamReader(strHelpQBackupFile)

                                ' The new file is the code followed by the old contents; for
                                ' example, code AB12 over a backup holding Q1 and Q2 gives the
                                ' lines AB12, Q1, Q2.
                                objStreamW.WriteLine(strCustCode)

                                objStreamW.Write(objStreamR.ReadToEnd())

                                objStreamR.Close()
                                objStreamW.Close()

                            Catch ex As Exception
                                strStatus &= vbCrLf & "Could not create in AppData path." & vbCrLf & ex.Message
                                Try
                                    ' This copy overwrites, because the new file may already exist
                                    ' partly written.
                                    System.IO.File.Copy(strHelpQBackupFile, strHelpQFile, True)
                                Catch ex1 As Exception
                                End Try
                                Throw New Exception(strStatus)
                            End Try

                            strStatus &= vbCrLf & "You have successfully updated your version of Story Planner Tools. This form should no longer appear."

                            ' Jumps past the failure branch to the shared ending.
                            GoTo NormalExit

                        Else

                            strStatus &= vbCrLf & "Story Planner Tools configuration issure: helpQuestions file does not exist."

                        End If

                    Catch ex As Exception
                        ' Each thrown message was already added to strStatus before the throw, so
                        ' only a summary line is appended here.
                        strStatus &= vbCrLf & "Error registering purchase on user's computer."

                    End Try

                Else
                    strStatus &= vbCrLf & "The entered Code could not be verified."
                End If
NormalExit:

            End If

        Else
            strStatus &= vbCrLf & "No Customer Code was Entered."
            bolExit = False

        End If

        lblStatus.Text = "DONE"
        lblStatus.Show()

        MsgBox(strStatus)

        If bolExit Then
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Closes the form without contacting the service.
    ''' </summary>
    Private Sub btnContinue_Click(sender As Object, e As EventArgs) Handles btnContinue.Click
        Me.Close()

    End Sub
End Class
