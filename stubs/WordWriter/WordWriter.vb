' Stand-in for the commercial Word component that the pages import, which no registry serves.
' It holds only the members the pages call and does their work on DocumentFormat.OpenXml.
' No served package writes the old binary .doc format: a document saved under a .doc name is
' the same WordprocessingML package, which Word and LibreOffice open by its content.
' It has no licence and asks for none.

Namespace SoftArtisans.OfficeWriter.WordWriter

''' <summary>A Word document held in memory until it is saved.</summary>
Public Class Document
    Private ReadOnly stream As New MemoryStream()
    Friend ReadOnly Package As WordprocessingDocument

    ''' <summary>Opens the package in content, or makes a new, empty one when content is Nothing.</summary>
    Friend Sub New(content As Byte())
        If content Is Nothing Then
            Package = WordprocessingDocument.Create(stream, WordprocessingDocumentType.Document)
            Package.AddMainDocumentPart().Document = New Wordprocessing.Document(New Body())
        Else
            ' Edited in a copy on an empty stream: Mono's packaging leaves stale bytes behind a
            ' package that is saved over the stream it was read from.
            Using template As WordprocessingDocument = WordprocessingDocument.Open(New MemoryStream(content), False)
                Package = template.Clone(stream, True)
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Writes text after the document's content: in a paragraph of its own when newParagraph is
    ''' True, else at the end of the last paragraph.
    ''' </summary>
    Public Sub InsertTextAfter(text As String, newParagraph As Boolean)
        Dim body As Body = Package.MainDocumentPart.Document.Body
        Dim last As Paragraph = body.Elements(Of Paragraph)().LastOrDefault()
        If newParagraph OrElse last Is Nothing Then last = body.AppendChild(New Paragraph())
        last.AppendChild(New Run(NewText(text)))
    End Sub

    Friend Shared Function NewText(value As String) As Wordprocessing.Text
        Return New Wordprocessing.Text(value) With {.Space = SpaceProcessingModeValues.Preserve}
    End Function

    ''' <summary>
    ''' Sends the document as the whole response under fileName and ends the response; the
    ''' browser opens it in place when openInBrowser is True, else offers it as a download.
    ''' </summary>
    Friend Sub Send(response As HttpResponse, fileName As String, openInBrowser As Boolean)
        Package.Dispose()
        response.Clear()
        response.ContentType = If(fileName.EndsWith(".docx", StringComparison.OrdinalIgnoreCase),
            "application/vnd.openxmlformats-officedocument.wordprocessingml.document", "application/msword")
        response.AddHeader("Content-Disposition", If(openInBrowser, "inline", "attachment") & "; filename=" & fileName)
        response.BinaryWrite(stream.ToArray())
        response.End()
    End Sub
End Class

''' <summary>Makes new Word documents and saves them to the response.</summary>
Public Class WordApplication
    Public Function Create() As Document
        Return New Document(Nothing)
    End Function

    Public Sub Save(document As Document, response As HttpResponse, fileName As String, openInBrowser As Boolean)
        document.Send(response, fileName, openInBrowser)
    End Sub
End Class

''' <summary>Fills a .docx template's bookmarks with values matched to them by name.</summary>
Public Class WordTemplate
    Private doc As Document
    Private values As Object()
    Private names As String()

    Public Sub Open(path As String)
        doc = New Document(File.ReadAllBytes(path))
    End Sub

    ''' <summary>Each name pairs with the value at the same index.</summary>
    Public Sub SetDataSource(values As Object(), names As String())
        Me.values = values
        Me.names = names
    End Sub

    ''' <summary>Puts each value's text at the start of the bookmark of the same name.</summary>
    Public Sub Process()
        For Each bookmark In doc.Package.MainDocumentPart.Document.Body.Descendants(Of BookmarkStart)().ToList()
            Dim index As Integer = Array.IndexOf(names, bookmark.Name.Value)
            If index >= 0 Then bookmark.InsertAfterSelf(New Run(Document.NewText(Convert.ToString(values(index)))))
        Next
    End Sub

    Public Sub Save(response As HttpResponse, fileName As String, openInBrowser As Boolean)
        doc.Send(response, fileName, openInBrowser)
    End Sub
End Class

End Namespace
