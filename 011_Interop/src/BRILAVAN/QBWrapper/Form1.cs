using System.Windows.Forms;

using BRILAVAN.CommonClasses;

namespace BRILAVAN.QBWrapper
{
    /// <summary>
    /// The event server's window: the program receives QuickBooks' events while it is open and
    /// ends when it is closed.
    /// </summary>
    public class Form1 : Form
    {
        public Form1()
        {
            this.Text = ValidationProcess.APPLICATION_NAME;
        }
    }
}
