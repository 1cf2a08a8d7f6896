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
            txtSphere.Text = sphere;
            Panel p = new Panel();
            p.Dock = DockStyle.Bottom;
            p.Height = 35;
            Button bOK = new Button { Text = "OK", DialogResult = DialogResult.OK, Anchor = AnchorStyles.Top | AnchorStyles.Right };
            bOK.SetBounds(p.Width - 170, 6, 75, 23);
            Button bCancel = new Button { Text = "Отмена", DialogResult = DialogResult.Cancel, Anchor = AnchorStyles.Top | AnchorStyles.Right };
            bCancel.SetBounds(p.Width - 85, 6, 75, 23);
            p.Controls.Add(bOK);
            p.Controls.Add(bCancel);
            Controls.Add(txtSphere);
            Controls.Add(p);
            CancelButton = bCancel;
        }

        /// <summary>Введённая сфера</summary>
        public string PSSphere { get { return txtSphere.Text.Trim(); } }
    }
}
