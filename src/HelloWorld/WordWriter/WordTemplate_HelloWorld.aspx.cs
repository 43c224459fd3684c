using System;
using System.Linq;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using SoftArtisans.OfficeWriter.WordWriter;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;

namespace HelloWorld.WordWriter
{
    public partial class WordTemplate_HelloWorld : System.Web.UI.Page
    {
        /// <summary>
        /// Runs on every request, including postbacks, so the error label starts hidden each time
        /// and only shows if this click fails.
        /// </summary>
        protected void Page_Load(object sender, EventArgs e)
        {
            ErrorLabel.Visible = false;
        }

        protected void RunHelloWorld_Click(object sender, EventArgs e)
        {
            try
            {
                WordTemplate template = new WordTemplate();
                // open the Word template
                template.Open(this.Page.MapPath(@"templates\template.docx"));
                // get the text the user entered
                string textEntered = DataValueBox.Text.Trim();
                // Create parallel name/value array for template bookmarks
                object[] dataSource = { textEntered };
                // Names and values are parallel arrays matched by index; "Variable" must match the
                // bookmark name in the template.
                string[] names = { "Variable" };
                template.SetDataSource(dataSource, names);
                // process the Word template by placing the user entered value into the template bookmark
                template.Process();
                // save as .docx and display to screen
                template.Save(Response, "Output.docx", false);
            }
            catch (Exception ex)
            {
                ErrorLabel.Visible = true;
                // A missing or unlicensed component is detected only by this message text, so a
                // change in its wording falls through to the raw message.
                if (ex.Message.Contains("General license key exception"))
                {
                    ErrorLabel.Text = "OfficeWriter does not appear to be installed on this machine. If you have not purchased OfficeWriter, you can download the evaluation version here: http://www.downloads.example/free-evaluation.aspx";
                }
                else
                {
                    // Any other failure, such as a missing template file, shows the exception
                    // message as is.
                    ErrorLabel.Text = ex.Message;
                }
            }
        }
    }
}
