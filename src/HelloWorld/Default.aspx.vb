' Code-behind for a page whose Load handler does nothing, so its markup renders unchanged.
Namespace HelloWorld
Partial Public Class _Default
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

End Class
End Namespace
