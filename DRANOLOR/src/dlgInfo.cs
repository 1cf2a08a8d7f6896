/*
 * Shows the message passed to the constructor in a multiline, vertically scrolling text box.
 */
using System.Windows.Forms;
using DevExpress.XtraEditors;

namespace DRANOLOR
{
    public partial class dlgInfo : XtraForm
    {
        public dlgInfo(string mess="")
        {
            InitializeComponent();
            textBox1.Text = mess;
        }
    }
}
