' Stand-in for Microsoft.Office.Interop.Word: a plain Word that keeps the text, fonts, alignment, pictures and header/footer it is given and writes them as simple HTML.
Imports System.IO
Imports System.Net
Imports System.Runtime.InteropServices
Imports System.Text

Namespace Microsoft.Office.Interop.Word

    Public Enum WdSaveOptions
        wdPromptToSaveChanges = -2
        wdSaveChanges = -1
        wdDoNotSaveChanges = 0
    End Enum

    Public Enum WdSeekView
        wdSeekMainDocument = 0
        wdSeekCurrentPageHeader = 9
        wdSeekCurrentPageFooter = 10
    End Enum

    Public Enum WdParagraphAlignment
        wdAlignParagraphLeft = 0
        wdAlignParagraphCenter = 1
        wdAlignParagraphRight = 2
    End Enum

    Public Delegate Sub ApplicationEvents4_QuitEventHandler()

    ''' <summary>
    ''' Word itself. CreateObject("Word.Application") makes it by its ProgId. The Quit event is named as on the
    ''' real library's application class, where it would clash with the Quit method.
    ''' </summary>
    <ProgId("Word.Application")> _
    Public Class Application

        Private ReadOnly m_Documents As New Documents
        Private m_ActivePrinter As String = ""

        Public Event ApplicationEvents4_Event_Quit As ApplicationEvents4_QuitEventHandler

        Public Sub New()
        End Sub

        Public ReadOnly Property Documents As Documents
            Get
                Return m_Documents
            End Get
        End Property

        Public ReadOnly Property ActiveDocument As Document
            Get
                ' With no document open this gives Nothing, and ActiveWindow then fails with a
                ' null reference, whereas Word raises its own error that no document is open.
                Return m_Documents.Active
            End Get
        End Property

        Public ReadOnly Property ActiveWindow As Window
            Get
                Return m_Documents.Active.Window
            End Get
        End Property

        Public ReadOnly Property Version As String
            Get
                ' This version is fixed, unlike Word, which reports the version that is installed.
                Return "16.0"
            End Get
        End Property

        Public Property ActivePrinter As String
            Get
                Return m_ActivePrinter
            End Get
            Set(ByVal value As String)
                ' Any name is taken here, whereas Word raises an error for a printer it does not
                ' know.
                m_ActivePrinter = value
            End Set
        End Property

        ''' <summary>There is no printer: the active document is written to its file name & ".print.html".</summary>
        Public Sub PrintOut()
            Dim doc As Document = m_Documents.Active
            File.WriteAllText(doc.FullName & ".print.html", doc.ToHtml("<!-- printer: " & WebUtility.HtmlEncode(m_ActivePrinter) & " -->"))
        End Sub

        ''' <summary>Closes every document, saving the changed ones when SaveChanges is wdSaveChanges (or True), then raises the Quit event.</summary>
        Public Sub Quit(Optional ByVal SaveChanges As Object = Nothing, Optional ByVal OriginalFormat As Object = Nothing, Optional ByVal RouteDocument As Object = Nothing)
            For Each doc As Document In m_Documents.List.ToArray()
                doc.Close(SaveChanges)
            Next
            RaiseEvent ApplicationEvents4_Event_Quit()
        End Sub

    End Class

    Public Class Documents

        Friend ReadOnly List As New List(Of Document)
        Friend Active As Document
        Private Created As Integer

        ''' <summary>A new empty document "DocumentN"; it is saved to DocumentN.doc in the temp folder unless SaveAs names it.</summary>
        Public Function Add(Optional ByVal Template As Object = Nothing) As Document
            ' The template argument is ignored here, whereas Word bases the new document on it.
            Created += 1
            Return Opened(New Document(Me, Path.Combine(Path.GetTempPath(), "Document" & Created & ".doc")))
        End Function

        ''' <summary>The document of that file: the one already open, as Word hands it back, or else a new one that starts empty and is written back only once changed.</summary>
        Public Function Open(ByVal FileName As Object) As Document
            Dim doc As Document = List.Find(Function(d) d.FullName = Path.GetFullPath(CStr(FileName)))
            If doc IsNot Nothing Then
                Active = doc
                Return doc
            End If
            ' A file that does not exist gives an empty document here, whereas Word raises an
            ' error.
            Return Opened(New Document(Me, Path.GetFullPath(CStr(FileName))))
        End Function

        Private Function Opened(ByVal doc As Document) As Document
            List.Add(doc)
            Active = doc
            Return doc
        End Function

    End Class

    Public Class Document

        Private ReadOnly Owner As Documents
        Friend FullName As String
        Friend Saved As Boolean = True
        Friend ReadOnly Window As Window
        ''' <summary>The paragraphs of the body, header and footer, each an alignment and its HTML.</summary>
        Friend ReadOnly Stories As New Dictionary(Of WdSeekView, List(Of KeyValuePair(Of WdParagraphAlignment, StringBuilder)))
        Friend SeekView As WdSeekView = WdSeekView.wdSeekMainDocument
        Friend FontName As String = "Times New Roman"
        Friend FontSize As Single = 12

        Friend Sub New(ByVal owner As Documents, ByVal fullName As String)
            Me.Owner = owner
            Me.FullName = fullName
            Window = New Window(Me)
            For Each view As WdSeekView In New WdSeekView() {WdSeekView.wdSeekCurrentPageHeader, WdSeekView.wdSeekMainDocument, WdSeekView.wdSeekCurrentPageFooter}
                Stories(view) = New List(Of KeyValuePair(Of WdParagraphAlignment, StringBuilder))
                Stories(view).Add(New KeyValuePair(Of WdParagraphAlignment, StringBuilder)(WdParagraphAlignment.wdAlignParagraphLeft, New StringBuilder))
            Next
        End Sub

        Friend ReadOnly Property Story As List(Of KeyValuePair(Of WdParagraphAlignment, StringBuilder))
            Get
                Return Stories(SeekView)
            End Get
        End Property

        Friend Sub Append(ByVal html As String)
            Story(Story.Count - 1).Value.Append(html)
            Saved = False
        End Sub

        Friend Sub NewParagraph()
            Story.Add(New KeyValuePair(Of WdParagraphAlignment, StringBuilder)(Story(Story.Count - 1).Key, New StringBuilder))
            Saved = False
        End Sub

        Friend Sub SetAlignment(ByVal alignment As WdParagraphAlignment)
            Story(Story.Count - 1) = New KeyValuePair(Of WdParagraphAlignment, StringBuilder)(alignment, Story(Story.Count - 1).Value)
            Saved = False
        End Sub

        Friend Function ToHtml(Optional ByVal note As String = "") As String
            Dim html As New StringBuilder("<html><head><meta charset=""utf-8""><title>")
            html.Append(WebUtility.HtmlEncode(Path.GetFileName(FullName))).Append("</title></head><body>").Append(note).AppendLine()
            For Each view As WdSeekView In New WdSeekView() {WdSeekView.wdSeekCurrentPageHeader, WdSeekView.wdSeekMainDocument, WdSeekView.wdSeekCurrentPageFooter}
                html.Append("<div class=""").Append(If(view = WdSeekView.wdSeekMainDocument, "body", If(view = WdSeekView.wdSeekCurrentPageHeader, "header", "footer"))).AppendLine(""">")
                For Each paragraph As KeyValuePair(Of WdParagraphAlignment, StringBuilder) In Stories(view)
                    html.Append("<p style=""text-align:").Append(If(paragraph.Key = WdParagraphAlignment.wdAlignParagraphCenter, "center", If(paragraph.Key = WdParagraphAlignment.wdAlignParagraphRight, "right", "left")))
                    html.Append(""">").Append(paragraph.Value.ToString()).AppendLine("</p>")
                Next
                html.AppendLine("</div>")
            Next
            Return html.Append("</body></html>").ToString()
        End Function

        Public Sub SaveAs(ByVal FileName As Object)
            FullName = Path.GetFullPath(CStr(FileName))
            ' The file is always HTML, whatever its extension, whereas Word writes a Word document
            ' by default.
            File.WriteAllText(FullName, ToHtml())
            Saved = True
        End Sub

        ''' <summary>Saves when SaveChanges is wdSaveChanges (or True) and the document changed, then closes it.</summary>
        Public Sub Close(Optional ByVal SaveChanges As Object = Nothing)
            ' With SaveChanges left out or set to wdPromptToSaveChanges, changes are dropped
            ' without asking, whereas Word prompts the user.
            If SaveChanges IsNot Nothing AndAlso CInt(SaveChanges) = WdSaveOptions.wdSaveChanges AndAlso Not Saved Then SaveAs(FullName)
            Owner.List.Remove(Me)
            If Owner.Active Is Me Then Owner.Active = If(Owner.List.Count > 0, Owner.List(Owner.List.Count - 1), Nothing)
        End Sub

        ''' <summary>Writes the document to its file name & ".preview.html".</summary>
        Public Sub WebPagePreview()
            File.WriteAllText(FullName & ".preview.html", ToHtml())
        End Sub

    End Class

    Public Class Window

        Private ReadOnly m_Pane As Pane
        Private ReadOnly m_Selection As Selection

        Friend Sub New(ByVal doc As Document)
            m_Pane = New Pane(doc)
            m_Selection = New Selection(doc)
        End Sub

        Public ReadOnly Property ActivePane As Pane
            Get
                Return m_Pane
            End Get
        End Property

        Public ReadOnly Property Selection As Selection
            Get
                Return m_Selection
            End Get
        End Property

    End Class

    Public Class Pane

        Private ReadOnly m_View As View

        Friend Sub New(ByVal doc As Document)
            m_View = New View(doc)
        End Sub

        Public ReadOnly Property View As View
            Get
                Return m_View
            End Get
        End Property

    End Class

    Public Class View

        Private ReadOnly Doc As Document

        Friend Sub New(ByVal doc As Document)
            Me.Doc = doc
        End Sub

        ''' <summary>Which story the selection types into: the body, the header or the footer.</summary>
        Public Property SeekView As WdSeekView
            Get
                Return Doc.SeekView
            End Get
            Set(ByVal value As WdSeekView)
                Doc.SeekView = value
            End Set
        End Property

    End Class

    Public Class Selection

        Private ReadOnly Doc As Document
        Private ReadOnly m_Font As Font
        Private ReadOnly m_ParagraphFormat As ParagraphFormat
        Private ReadOnly m_InlineShapes As InlineShapes

        Friend Sub New(ByVal doc As Document)
            Me.Doc = doc
            m_Font = New Font(doc)
            m_ParagraphFormat = New ParagraphFormat(doc)
            m_InlineShapes = New InlineShapes(doc)
        End Sub

        Public ReadOnly Property Font As Font
            Get
                Return m_Font
            End Get
        End Property

        Public ReadOnly Property ParagraphFormat As ParagraphFormat
            Get
                Return m_ParagraphFormat
            End Get
        End Property

        Public ReadOnly Property InlineShapes As InlineShapes
            Get
                Return m_InlineShapes
            End Get
        End Property

        ''' <summary>Types the text in the current font; a carriage return starts a new paragraph, as in Word.</summary>
        Public Sub TypeText(ByVal Text As String)
            Dim parts() As String = Text.Replace(vbCrLf, vbCr).Split(CChar(vbCr))
            For index As Integer = 0 To parts.Length - 1
                If index > 0 Then Doc.NewParagraph()
                Doc.Append("<span style=""font-family:'" & WebUtility.HtmlEncode(Doc.FontName) & "';font-size:" & Doc.FontSize.ToString(Globalization.CultureInfo.InvariantCulture) & "pt"">" & WebUtility.HtmlEncode(parts(index)).Replace(vbLf, "<br>") & "</span>")
            Next
        End Sub

        Public Sub TypeParagraph()
            Doc.NewParagraph()
        End Sub

    End Class

    Public Class Font

        Private ReadOnly Doc As Document

        Friend Sub New(ByVal doc As Document)
            Me.Doc = doc
        End Sub

        Public Property Name As String
            Get
                Return Doc.FontName
            End Get
            Set(ByVal value As String)
                Doc.FontName = value
            End Set
        End Property

        Public Property Size As Single
            Get
                Return Doc.FontSize
            End Get
            Set(ByVal value As Single)
                Doc.FontSize = value
            End Set
        End Property

    End Class

    Public Class ParagraphFormat

        Private ReadOnly Doc As Document

        Friend Sub New(ByVal doc As Document)
            Me.Doc = doc
        End Sub

        ''' <summary>The alignment of the paragraph the selection is in.</summary>
        Public Property Alignment As WdParagraphAlignment
            Get
                Return Doc.Story(Doc.Story.Count - 1).Key
            End Get
            Set(ByVal value As WdParagraphAlignment)
                Doc.SetAlignment(value)
            End Set
        End Property

    End Class

    Public Class InlineShapes

        Private ReadOnly Doc As Document

        Friend Sub New(ByVal doc As Document)
            Me.Doc = doc
        End Sub

        ''' <summary>Puts the picture in at the selection; its bytes are kept in the document, as Word embeds them.</summary>
        Public Function AddPicture(ByVal FileName As String) As InlineShape
            Dim kind As String = Path.GetExtension(FileName).TrimStart("."c).ToLower()
            Doc.Append("<img src=""data:image/" & If(kind = "jpg", "jpeg", kind) & ";base64," & Convert.ToBase64String(File.ReadAllBytes(FileName)) & """>")
            Return New InlineShape
        End Function

    End Class

    Public Class InlineShape
    End Class

End Namespace
