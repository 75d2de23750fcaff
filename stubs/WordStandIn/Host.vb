' Stand-in for Word as the host of a VSTO add-in: it loads the add-in named on the command line in an
' AppDomain whose configuration is the add-in's .dll.config, starts it, creates its ribbons, and
' shows them above the active document. Closing the window shuts the add-in down.
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Microsoft.Office.Tools
Imports Microsoft.Office.Tools.Ribbon
Imports Microsoft.VisualStudio.Tools.Applications.Runtime
Imports Word = Microsoft.Office.Interop.Word

Namespace WordStandIn

    Public Class AddInHost
        Inherits MarshalByRefObject
        Implements IServiceProvider

        Private mobjAssembly As Assembly

        Friend Shared Property Current As AddInHost

        Public ReadOnly Property Application As New Word.Application()
        Public Property AddIn As AddInBase
        Public Property Ribbons As New List(Of RibbonBase)

        Public Shared Sub Main(ByVal args() As String)
            Dim strDll As String = Path.GetFullPath(args(0))
            Dim objSetup As New AppDomainSetup With {
                .ApplicationBase = Path.GetDirectoryName(strDll),
                .ConfigurationFile = strDll & ".config"}
            Dim objDomain As AppDomain = AppDomain.CreateDomain("AddIn", Nothing, objSetup)
            Dim objHost = CType(objDomain.CreateInstanceFromAndUnwrap(GetType(AddInHost).Assembly.Location, GetType(AddInHost).FullName), AddInHost)
            objHost.Run(strDll)
        End Sub

        Public Sub Run(ByVal dllPath As String)
            Load(dllPath)
            ' The document appears as plain text in a text box, unlike Word, which shows a
            ' formatted page.
            System.Windows.Forms.Application.Run(New WordWindow(Me))
        End Sub

        ''' <summary>Creates the add-in from its StartupObject attribute, starts it, and creates its ribbons.</summary>
        Public Sub Load(ByVal dllPath As String)
            Current = Me
            mobjAssembly = Assembly.LoadFrom(dllPath)
            Dim typAddIn As Type = mobjAssembly.GetTypes().First(Function(t) t.IsDefined(GetType(StartupObjectAttribute), False))
            AddIn = CType(Activator.CreateInstance(typAddIn, New Microsoft.Office.Tools.Word.ApplicationFactory(), Me), AddInBase)
            AddIn.Start()
            Ribbons = CreateRibbons()
        End Sub

        ''' <summary>One new instance of each ribbon of the add-in, loaded.</summary>
        Public Function CreateRibbons() As List(Of RibbonBase)
            Dim colRibbons As New List(Of RibbonBase)
            For Each typRibbon In mobjAssembly.GetTypes().Where(Function(t) t.IsSubclassOf(GetType(RibbonBase)))
                Dim objRibbon = CType(Activator.CreateInstance(typRibbon), RibbonBase)
                objRibbon.RaiseLoad()
                colRibbons.Add(objRibbon)
            Next
            Return colRibbons
        End Function

        ''' <summary>What Word does when it closes: each ribbon's Close, then the add-in's shut-down.</summary>
        Public Sub Shutdown()
            For Each objRibbon In Ribbons
                objRibbon.RaiseClose()
            Next
            AddIn.Close()
        End Sub

        Public Function GetService(ByVal serviceType As Type) As Object Implements IServiceProvider.GetService
            If serviceType Is GetType(Word.Application) Then Return Application
            Return Nothing
        End Function
    End Class

    ''' <summary>The ribbon's tabs as tool strips, group by group, above the active document.</summary>
    Public Class WordWindow
        Inherits Form

        Private ReadOnly mobjHost As AddInHost
        Private ReadOnly mtxtDocument As New TextBox With {.Multiline = True, .Dock = DockStyle.Fill, .ScrollBars = ScrollBars.Vertical}
        Private ReadOnly mlstNotes As New ListBox With {.Dock = DockStyle.Bottom, .Height = 90}

        Public Sub New(ByVal host As AddInHost)
            mobjHost = host
            Size = New Drawing.Size(900, 600)
            Dim pnlRibbon As New FlowLayoutPanel With {.Dock = DockStyle.Top, .AutoSize = True}
            For Each objTab In host.Ribbons.SelectMany(Function(r) r.Tabs)
                pnlRibbon.Controls.Add(New Label With {.Text = objTab.Label, .AutoSize = True, .Font = New Drawing.Font(Font, Drawing.FontStyle.Bold)})
                For Each objGroup In objTab.Groups
                    Dim tlsGroup As New ToolStrip With {.Dock = DockStyle.None, .GripStyle = ToolStripGripStyle.Hidden}
                    tlsGroup.Items.Add(New ToolStripLabel(objGroup.Label & ":"))
                    For Each objControl In objGroup.Items
                        tlsGroup.Items.Add(ToolItem(objControl))
                    Next
                    pnlRibbon.Controls.Add(tlsGroup)
                Next
            Next
            Controls.Add(mtxtDocument)
            Controls.Add(mlstNotes)
            Controls.Add(pnlRibbon)
            ShowDocument()
        End Sub

        Private Function ToolItem(ByVal control As RibbonControl) As ToolStripItem
            If TypeOf control Is RibbonButton Then
                Return New ToolStripButton(control.Label, Nothing, Sub() Perform(AddressOf CType(control, RibbonButton).PerformClick)) With {.ToolTipText = control.ScreenTip}
            End If
            Dim objDropDown = CType(control, RibbonDropDown)
            Dim tsdItem As New ToolStripDropDownButton(control.Label) With {.ToolTipText = control.ScreenTip}
            For intIdx = 0 To objDropDown.Items.Count - 1
                Dim intItem = intIdx
                tsdItem.DropDownItems.Add(New ToolStripMenuItem(objDropDown.Items(intIdx).Label, Nothing, Sub() Perform(Sub() objDropDown.SelectItem(intItem))) With {.ToolTipText = objDropDown.Items(intIdx).ScreenTip})
            Next
            If objDropDown.Items.Count > 0 AndAlso objDropDown.Buttons.Count > 0 Then tsdItem.DropDownItems.Add(New ToolStripSeparator())
            For Each objButton In objDropDown.Buttons
                tsdItem.DropDownItems.Add(ToolItem(objButton))
            Next
            Return tsdItem
        End Function

        ''' <summary>Hands the typed text and its selection to Word, runs the ribbon's action, then shows the active document again.</summary>
        Private Sub Perform(ByVal action As Action)
            Dim objDoc = mobjHost.Application.ActiveDocument
            ' Before each action, the whole document text is replaced with the text box's
            ' contents, and line feeds become the vbCr paragraph marks that Word's Range.Text
            ' uses. In Word, the document is edited in place.
            objDoc.Content.Text = mtxtDocument.Text.Replace(vbLf, vbCr)
            mobjHost.Application.Selection.SetRange(mtxtDocument.SelectionStart, mtxtDocument.SelectionStart + mtxtDocument.SelectedText.Length)
            action()
            ShowDocument()
        End Sub

        Private Sub ShowDocument()
            Dim objDoc = mobjHost.Application.ActiveDocument
            Text = objDoc.Name & " - Word"
            mtxtDocument.Text = objDoc.Content.Text.Replace(vbCr, vbLf)
            mtxtDocument.Select(mobjHost.Application.Selection.Start, mobjHost.Application.Selection.End - mobjHost.Application.Selection.Start)
            mlstNotes.Items.Clear()
            For Each objKind In {("Footnote", objDoc.Footnotes), ("Endnote", objDoc.Endnotes)}
                For Each objNote In objKind.Item2
                    ' Each note is shown with the last space-separated word before its mark. Word
                    ' instead shows a numbered mark in the text and the note at the foot of the
                    ' page or at the end.
                    mlstNotes.Items.Add(objKind.Item1 & " after """ & objDoc.Range(0, objNote.Reference.Start).Text.Split(" "c).Last() & """: " & objNote.Range.Text)
                Next
            Next
        End Sub

        Protected Overrides Sub OnFormClosed(ByVal e As FormClosedEventArgs)
            mobjHost.Shutdown()
            MyBase.OnFormClosed(e)
        End Sub
    End Class

End Namespace
