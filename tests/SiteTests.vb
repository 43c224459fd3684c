''' <summary>
''' Tests the site end to end through one SiteFixture that xUnit shares across the class, so the
''' site is started once for all tests. Each test fetches or posts back a page over HTTP. Any Word
''' document returned is opened as a zip package, and its body is read with LINQ to XML.
''' </summary>
Public Class SiteTests
    Implements IClassFixture(Of SiteFixture)

    ''' <summary>
    ''' Element and attribute names in document.xml are qualified by this WordprocessingML
    ''' namespace, so every lookup below combines it with a local name.
    ''' </summary>
    Private Shared ReadOnly w As XNamespace = "http://schemas.openxmlformats.org/wordprocessingml/2006/main"
    Private ReadOnly site As SiteFixture

    Public Sub New(site As SiteFixture)
        Me.site = site
    End Sub

    <Fact>
    Public Sub HomePageShowsItsContentInsideTheMaster()
        Dim response As HttpResponseMessage = site.Client.GetAsync("Default.aspx").Result
        Assert.Equal(HttpStatusCode.OK, response.StatusCode)
        Assert.Matches("<form [^>]*id=""ctl00_form1""[^>]*>[\s\S]*<h1 class=""demo-title"">Hello World</h1>\s*<div class=""demo-body"">\s*<p>Type a value",
                       response.Content.ReadAsStringAsync().Result)
    End Sub

    <Theory>
    <InlineData("WordTemplate_HelloWorld.aspx")>
    <InlineData("WordWriter/WordTemplate_HelloWorld.aspx")>
    Public Sub TemplatePagePutsTheTrimmedValueAtTheBookmark(page As String)
        Dim body As XElement = DocumentBody(site.PostBack(page, "  Hello there  "), "Output.docx")
        ' Single fails the test if the template has no bookmark named Variable or has more than
        ' one.
        Dim bookmark As XElement = body.Descendants(w + "bookmarkStart").Single(Function(b) b.Attribute(w + "name").Value = "Variable")
        ' The value is posted with surrounding spaces, so equality here also checks that the page
        ' trims it before filling the bookmark.
        Assert.Equal("Hello there", bookmark.ElementsAfterSelf().First().Value)
    End Sub

    <Fact>
    Public Sub MissingTemplateShowsItsMessageInErrorLabel()
        Dim template As String = Path.Combine(site.Root, "src", "HelloWorld", "templates", "template.docx")
        ' Moving the template makes the page's open fail, and Finally restores it even when the
        ' assertion throws, so later tests still find it.
        File.Move(template, template & ".moved")
        Try
            Assert.Matches("<span id=""ctl00_DemoBody_ErrorLabel""[^>]*>[^<]*HelloWorld/templates/template.docx",
                           site.PostBack("WordTemplate_HelloWorld.aspx", "x").Content.ReadAsStringAsync().Result)
        Finally
            File.Move(template & ".moved", template)
        End Try
    End Sub

    <Fact>
    Public Sub NewDocumentPageWritesTheTrimmedValue()
        ' The document starts empty, so the body's concatenated text is exactly the one written
        ' value.
        Assert.Equal("Hello there", DocumentBody(site.PostBack("WordApplication_HelloWorld.aspx", "  Hello there  "), "Output.doc").Value)
    End Sub

    ''' <summary>Checks that the response is a Word document sent as fileName and gives its body.</summary>
    Private Shared Function DocumentBody(response As HttpResponseMessage, fileName As String) As XElement
        Assert.Equal(fileName, response.Content.Headers.ContentDisposition.FileName)
        ' Each sent document, .doc name included, is a zip package whose main part is read here.
        Using zip As New ZipArchive(response.Content.ReadAsStream())
            Using part As Stream = zip.GetEntry("word/document.xml").Open()
                Return XDocument.Load(part).Root.Element(w + "body")
            End Using
        End Using
    End Function
End Class
