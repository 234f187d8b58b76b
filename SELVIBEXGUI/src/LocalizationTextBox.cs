using System.Windows.Forms;

namespace SELVIBEX.GUI
{
    //'' A multi-line text box that holds one localized text.
    public class LocalizationTextBox : TextBox
    {
        //'' The file formats a text box's text is kept in; no format is defined yet.
        public enum FileFormats
        {
        }

        public LocalizationTextBox()
        {
            Multiline = true;
        }
    }
}
