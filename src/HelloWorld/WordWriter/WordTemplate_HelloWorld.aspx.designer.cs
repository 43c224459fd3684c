namespace HelloWorld.WordWriter
{
    public partial class WordTemplate_HelloWorld
    {
        protected global::System.Web.UI.WebControls.TextBox DataValueBox;

        protected global::System.Web.UI.WebControls.Button RunHelloWorld;

        protected global::System.Web.UI.WebControls.Label ErrorLabel;
    }
}
