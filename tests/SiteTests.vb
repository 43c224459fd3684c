Public Class SiteTests
    Implements IClassFixture(Of SiteFixture)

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
End Class
