/*
 * Help window whose whole area is filled by one docked help control.
 */
using System.Windows.Forms;

namespace DRANOLOR.Sync.Forms
{
    public partial class frmHelp : Form
    {
        public frmHelp()
        {
            InitializeComponent();
        }
    }
}
