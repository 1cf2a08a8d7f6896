/*
 * Dialog form that preloads a multiline, vertically scrolling text box filling the client area
 * with the passed sphere text; PSSphere later reads the box's text back, trimmed of surrounding
 * whitespace.
 */
using System.Windows.Forms;

namespace DRANOLOR
{
    /// <summary>
    /// Сфера (сферы) профессиональной деятельности группы профессиональных стандартов.
    /// </summary>
    public class dlgAddPSSphere : DevExpress.XtraEditors.XtraForm
    {
        private TextBox txtSphere;

        public dlgAddPSSphere(string sphere)
        {
            Text = "Сфера(ы) профессиональной деятельности";
            ClientSize = new System.Drawing.Size(450, 200);
            StartPosition = FormStartPosition.CenterParent;
            txtSphere = new TextBox();
            txtSphere.Multiline = true;
            txtSphere.ScrollBars = ScrollBars.Vertical;
            txtSphere.Dock = DockStyle.Fill;
            // A null sphere leaves the box empty, because a WinForms TextBox treats null text as
            // an empty string, so PSSphere then returns "".
            txtSphere.Text = sphere;
            Controls.Add(txtSphere);
            DialogButtons.AddOkCancel(this);
        }

        /// <summary>Введённая сфера</summary>
        public string PSSphere { get { return txtSphere.Text.Trim(); } }
    }
}
