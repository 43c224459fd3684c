/*
 * Builds a Word document from the text the user enters and streams it to the browser when the
 * button is clicked. The handler creates a blank document, inserts the trimmed text, and saves it
 * to the response as Output.doc. Any exception shows the error label instead.
 */
using System;
using System.Linq;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using SoftArtisans.OfficeWriter.WordWriter;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;

namespace HelloWorld
{
    public partial class WordApplication_HelloWorld : System.Web.UI.Page
    {
        protected void Page_Load(object sender, EventArgs e)
        {
            // The label is hidden on every request, postbacks included, so an earlier error does
            // not linger; the catch block shows it again if this click fails.
            ErrorLabel.Visible = false;
        }

        protected void RunHelloWorld_Click(object sender, EventArgs e)
        {
            try
            {
                // create the WordApplication
                WordApplication wordApp = new WordApplication();
                // perform application operations, in this case, create a new Word document
                Document wordDoc = wordApp.Create();
                // get the text the user entered
                string textEntered = DataValueBox.Text.Trim();
                wordDoc.InsertTextAfter(textEntered, true);
                // save as .doc and display to screen
                wordApp.Save(wordDoc, Response, "Output.doc", false);
            }
            catch (Exception ex)
            {
                ErrorLabel.Visible = true;
                // A license key failure is reported as a missing installation; any other exception
                // shows its own message.
                if (ex.Message.Contains("General license key exception"))
                {
                    ErrorLabel.Text = "OfficeWriter does not appear to be installed on this machine. If you have not purchased OfficeWriter, you can download the evaluation version here: http://www.downloads.example/free-evaluation.aspx";
                }
                else
                {
                    ErrorLabel.Text = ex.Message;
                }
            }
        }
    }
}
