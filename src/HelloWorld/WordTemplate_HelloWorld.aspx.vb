' Fills a Word template with one value typed by the user and streams the finished document to the
' browser. The click handler opens, binds, processes and saves in that order, and any failure is
' shown in the error label.
Imports SoftArtisans.OfficeWriter.WordWriter

Namespace HelloWorld
Public Partial Class WordTemplate_HelloWorld
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Hidden on every request, so a message from an earlier failed click disappears unless
        ' this request fails too.
        ErrorLabel.Visible = False
    End Sub

    Protected Sub RunHelloWorld_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RunHelloWorld.Click
        Try
            Dim wt As New WordTemplate()

            'Open the OfficeWriter Word template
            wt.Open(Page.MapPath("templates\template.docx"))

            'Get the value the user entered
            Dim NewValue As String = DataValueBox.Text.Trim()

            'Create an array to hold the data for the template
            Dim values() As Object = New Object() {NewValue}
            ' Names pair with values by position, so the template's Variable field receives the
            ' trimmed text.
            Dim names() As String = New String() {"Variable"}
            wt.SetDataSource(values, names)

            'Process the WordTemplate
            wt.Process()

            'Save the finished document
            wt.Save(Response, "Output.docx", False)
        Catch ex As Exception
            ErrorLabel.Visible = True
            ' A licensing failure is recognised only by this message text, and any other error
            ' shows its own message.
            If ex.Message.Contains("General license key exception") Then
                ErrorLabel.Text = "OfficeWriter does not appear to be installed on this machine. If you have not purchased OfficeWriter, you can download the evaluation version here: http://www.officewriter.com/officewriter-free-evaluation.aspx"
            Else
                ErrorLabel.Text = ex.Message
            End If
        End Try
    End Sub

End Class
End Namespace
