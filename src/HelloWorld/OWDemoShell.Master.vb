' Code-behind for a master page whose Load handler is empty, adding no behaviour.
Namespace HelloWorld
Partial Public Class OWDemoShell
    Inherits System.Web.UI.MasterPage

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

End Class
End Namespace
