' Stand-in for Word's object model (Microsoft.Office.Interop.Word): only the members that the add-in
' and StoryPlannerLibrary call. A document is plain text, paragraphs split by vbCr as in Word, with
' its footnotes and endnotes; .docx files are read and written with DocumentFormat.OpenXml as
' paragraphs of text.
Imports System.IO
Imports DocumentFormat.OpenXml.Packaging
Imports Wp = DocumentFormat.OpenXml.Wordprocessing

Namespace Microsoft.Office.Interop.Word

    Public Class Application
        Private mobjActive As Document

        Public Sub New()
            Documents = New Documents(Me)
            Selection = New Selection(Me)
            mobjActive = Documents.Add()
        End Sub

        Public ReadOnly Property Documents As Documents
        Public ReadOnly Property Selection As Selection
        Public ReadOnly Property NormalTemplate As New Template("Normal.dotm")
        Public Property CustomizationContext As Object

        Public Property ActiveDocument As Document
            Get
                ' Word reports this as a COMException, whereas this stub throws an
                ' InvalidOperationException with the same message.
                If mobjActive Is Nothing Then Throw New InvalidOperationException("This command is not available because no document is open.")
                Return mobjActive
            End Get
            Friend Set(value As Document)
                mobjActive = value
                Selection.SetRange(0, 0)
            End Set
        End Property
    End Class

    Public Class Template
        Public Sub New(ByVal fullName As String)
            Me.FullName = fullName
        End Sub

        Public ReadOnly Property FullName As String
        Public Property Saved As Boolean

        ''' <summary>The stand-in keeps no customizations, so saving only marks the template saved.</summary>
        Public Sub Save()
            Saved = True
        End Sub
    End Class

    Public Class Documents
        Inherits List(Of Document)

        Private ReadOnly mobjApp As Application

        Friend Sub New(ByVal app As Application)
            mobjApp = app
        End Sub

        ''' <summary>A new document, holding the template's paragraphs; it becomes the active one.</summary>
        Public Overloads Function Add(Optional ByVal Template As Object = Nothing) As Document
            Dim objDoc As New Document(Me.Count + 1)
            If Template Is Nothing Then
                objDoc.AttachedTemplate = mobjApp.NormalTemplate
            Else
                objDoc.AttachedTemplate = New Template(CStr(Template))
                Using objPackage = WordprocessingDocument.Open(CStr(Template), False)
                    ' Only the paragraphs' plain text is copied from the template. Word's new
                    ' document also takes the template's formatting, styles and notes.
                    objDoc.Text = String.Join(vbCr, objPackage.MainDocumentPart.Document.Body.Elements(Of Wp.Paragraph)().Select(Function(p) p.InnerText))
                End Using
            End If
            MyBase.Add(objDoc)
            mobjApp.ActiveDocument = objDoc
            Return objDoc
        End Function
    End Class

    Public Class Document
        Friend Text As String = ""

        Friend Sub New(ByVal number As Integer)
            Name = "Document" & number
        End Sub

        Public Property Name As String
        Public Property FullName As String
        Public Property AttachedTemplate As Template
        Public ReadOnly Property Footnotes As New Notes()
        Public ReadOnly Property Endnotes As New Notes()

        Public ReadOnly Property Content As Range
            Get
                ' Word's Content always ends with a final paragraph mark, while this text has none
                ' unless it was typed in.
                Return New Range(Me, 0, Text.Length)
            End Get
        End Property

        Public Function Range(Optional ByVal Start As Integer = 0, Optional ByVal [End] As Integer = -1) As Range
            Return New Range(Me, Start, If([End] < 0, Text.Length, [End]))
        End Function

        ''' <summary>Writes the text as a .docx file, one paragraph a line.</summary>
        Public Sub SaveAs2(ByVal FileName As Object)
            ' Only paragraph text is written, so footnotes, endnotes and formatting are not saved,
            ' unlike Word.
            Using objPackage = WordprocessingDocument.Create(CStr(FileName), DocumentFormat.OpenXml.WordprocessingDocumentType.Document)
                Dim objBody As New Wp.Body()
                For Each strLine In Text.Split(CChar(vbCr))
                    objBody.AppendChild(New Wp.Paragraph(New Wp.Run(New Wp.Text(strLine) With {.Space = DocumentFormat.OpenXml.SpaceProcessingModeValues.Preserve})))
                Next
                objPackage.AddMainDocumentPart().Document = New Wp.Document(objBody)
            End Using
            FullName = CStr(FileName)
            Name = Path.GetFileName(FullName)
        End Sub
    End Class

    ''' <summary>A span of a document's text, or the text of a note.</summary>
    Public Class Range
        Private ReadOnly mobjDoc As Document
        Private mstrText As String

        Friend Sub New(ByVal doc As Document, ByVal start As Integer, ByVal [end] As Integer)
            mobjDoc = doc
            Me.Start = start
            Me.End = [end]
        End Sub

        Friend Sub New(ByVal text As String)
            mstrText = text
            [End] = text.Length
        End Sub

        Public Property Start As Integer
        Public Property [End] As Integer

        Public Property Text As String
            Get
                If mobjDoc Is Nothing Then Return mstrText
                Return mobjDoc.Text.Substring(Start, [End] - Start)
            End Get
            Set(value As String)
                If mobjDoc Is Nothing Then
                    mstrText = value
                Else
                    mobjDoc.Text = mobjDoc.Text.Substring(0, Start) & value & mobjDoc.Text.Substring([End])
                End If
                [End] = Start + value.Length
            End Set
        End Property
    End Class

    Public Class Selection
        Private ReadOnly mobjApp As Application

        Friend Sub New(ByVal app As Application)
            mobjApp = app
        End Sub

        Public Property Start As Integer
        Public Property [End] As Integer

        Public ReadOnly Property Range As Range
            Get
                Return mobjApp.ActiveDocument.Range(Start, [End])
            End Get
        End Property

        Public ReadOnly Property Text As String
            Get
                Return Range.Text
            End Get
        End Property

        Public Sub SetRange(ByVal Start As Integer, ByVal [End] As Integer)
            Me.Start = Start
            Me.End = [End]
        End Sub

        ''' <summary>Replaces the selection with the text and leaves the cursor after it.</summary>
        Public Sub TypeText(ByVal Text As String)
            ' This always replaces the selection. Word does so only while Options.ReplaceSelection
            ' is True; otherwise it inserts the text before the selection.
            Range.Text = Text
            SetRange(Start + Text.Length, Start + Text.Length)
        End Sub
    End Class

    Public Class Note
        Public Sub New(ByVal reference As Range, ByVal text As String)
            Me.Reference = reference
            Range = New Range(text)
        End Sub

        ''' <summary>Where the note's mark stands in the document.</summary>
        Public ReadOnly Property Reference As Range
        ''' <summary>The note's own text.</summary>
        Public ReadOnly Property Range As Range
    End Class

    Public Class Notes
        Inherits List(Of Note)

        ''' <summary>
        ''' The Reference argument is ignored, and no mark is put into the document text, so later
        ''' positions do not shift. Word inserts a reference mark at the range.
        ''' </summary>
        Public Overloads Function Add(ByVal Range As Range, Optional ByVal Reference As Object = Nothing, Optional ByVal Text As Object = Nothing) As Note
            Dim objNote As New Note(Range, CStr(Text))
            MyBase.Add(objNote)
            Return objNote
        End Function
    End Class

End Namespace
