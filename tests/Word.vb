Imports System.IO
Imports System.Windows.Forms
Imports Microsoft.Office.Tools.Ribbon
Imports Microsoft.VisualBasic.FileIO
Imports WordStandIn

<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The add-in as the Word stand-in loads it, once a test run (Globals takes its values once), over a
''' temporary AppData folder holding the shipped data and an sptNormal template.
''' </summary>
Friend Module Word
    Public ReadOnly AppData As String = Path.Combine(Path.GetTempPath(), "spt-" & Guid.NewGuid().ToString("N"))
    Public ReadOnly ToolFolder As String = AppData & "/StoryPlannerTool/"
    Public ReadOnly Host As AddInHost = Start()

    Private Function Start() As AddInHost
        FileSystem.CopyDirectory(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "StoryPlannerTool"), ToolFolder)
        File.Copy(ToolFolder & "Structures/Hero Journey.docx", ToolFolder & "Structures/sptNormal.docx")
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", AppData)
        Dim objHost As New AddInHost()
        Dim objUser As New User(Sub() User.Click("StillEvaluation", "Continue"))
        objHost.Load(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "StoryPlannerToolsAddinVSTO2010.dll"))
        objUser.Done()
        Return objHost
    End Function

    ''' <summary>A new ribbon, created as Word creates it; the user presses Continue on the notice.</summary>
    Public Function NewRibbon() As RibbonBase
        Dim objUser As New User(Sub() User.Click("StillEvaluation", "Continue"))
        Dim objRibbon = Host.CreateRibbons().Single()
        objUser.Done()
        Return objRibbon
    End Function

    Public Function Control(Of T As RibbonControl)(ByVal name As String, Optional ByVal ribbon As RibbonBase = Nothing) As T
        Return CType(If(ribbon, Host.Ribbons(0)).Tabs.SelectMany(Function(tab) tab.Groups).SelectMany(Function(g) g.Items).Single(Function(c) c.Name = name), T)
    End Function

    Public Function Button(ByVal name As String) As RibbonButton
        Return Control(Of RibbonButton)(name)
    End Function

    Public Function DropDown(ByVal name As String, Optional ByVal ribbon As RibbonBase = Nothing) As RibbonDropDown
        Return Control(Of RibbonDropDown)(name, ribbon)
    End Function

    ''' <summary>The text of the library's open window of that title, or Nothing.</summary>
    Public Function WindowText(ByVal title As String) As String
        Dim frmText = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Text = title)
        Return frmText?.Controls(0).Text
    End Function

    ''' <summary>The first field of each entry of an SPTFiles list.</summary>
    Public Function Names(ByVal file As String) As String()
        Return IO.File.ReadAllLines(ToolFolder & "SPTFiles/" & file).Select(Function(l) l.Split("~"c)(0)).ToArray()
    End Function

    Public Function Fields(ByVal file As String, ByVal name As String) As String()
        Return IO.File.ReadAllLines(ToolFolder & "SPTFiles/" & file).Select(Function(l) l.Split("~"c)).First(Function(f) f(0) = name)
    End Function

    ''' <summary>A new active document holding the text, with the selection set.</summary>
    Public Function NewDocument(ByVal text As String, ByVal selStart As Integer, ByVal selEnd As Integer) As Microsoft.Office.Interop.Word.Document
        Dim objDoc = Host.Application.Documents.Add()
        objDoc.Content.Text = text
        Host.Application.Selection.SetRange(selStart, selEnd)
        Return objDoc
    End Function
End Module
