Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms

''' <summary>
''' A user at the screen while the test's thread waits in a dialog: the steps run on a thread of their
''' own, find the open form and press its buttons on the form's own thread.
''' </summary>
Friend Class User
    Private ReadOnly mthrUser As Thread
    Private mexcFailure As Exception

    Public Sub New(ByVal steps As Action)
        mthrUser = New Thread(Sub()
                                  Try
                                      steps()
                                  Catch ex As Exception
                                      mexcFailure = ex
                                  End Try
                              End Sub) With {.IsBackground = True}
        mthrUser.Start()
    End Sub

    ''' <summary>Waits for the steps to end and fails as they did.</summary>
    Public Sub Done()
        If Not mthrUser.Join(30000) Then Throw New TimeoutException("The user's steps did not end.")
        If mexcFailure IsNot Nothing Then Throw New Exception("User: " & mexcFailure.Message, mexcFailure)
    End Sub

    Public Shared Function WaitFor(ByVal fits As Func(Of Form, Boolean)) As Form
        For intTry = 1 To 200
            Try
                Dim frmFound = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Visible AndAlso f.IsHandleCreated AndAlso fits(f))
                If frmFound IsNot Nothing Then Return frmFound
            Catch ex As InvalidOperationException
                ' The list of forms changed while it was read.
            End Try
            Thread.Sleep(100)
        Next
        Throw New TimeoutException("No such dialog showed.")
    End Function

    Public Shared Sub Click(ByVal title As String, ByVal buttonText As String, Optional ByVal fill As String = Nothing)
        Press(WaitFor(Function(f) f.Text = title), buttonText, fill)
    End Sub

    ''' <summary>Types fill into the form's text box, when given, and presses the button.</summary>
    Public Shared Sub Press(ByVal frm As Form, ByVal buttonText As String, Optional ByVal fill As String = Nothing)
        frm.BeginInvoke(Sub()
                            Dim colControls = frm.Controls.Cast(Of Control)()
                            If fill IsNot Nothing Then colControls.First(Function(c) TypeOf c Is TextBox AndAlso Not CType(c, TextBox).ReadOnly OrElse TypeOf c Is ComboBox AndAlso c.Text = "").Text = fill
                            CType(colControls.First(Function(c) TypeOf c Is Button AndAlso c.Text = buttonText), Button).PerformClick()
                        End Sub)
        Thread.Sleep(300)
    End Sub

    ''' <summary>Waits for a message box, answers it with the button, and gives its text.</summary>
    Public Shared Function Answer(ByVal buttonText As String) As String
        Dim frmMessage = WaitFor(Function(f) f.GetType().Name = "MessageBoxForm")
        Dim strText = CStr(frmMessage.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frmMessage))
        Press(frmMessage, buttonText)
        Return strText
    End Function
End Class
