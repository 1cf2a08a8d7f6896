using System.Data;
using System.Windows.Forms;
using SOLBEFEN;
using DRANOLOR.ucontrols;

namespace DRANOLOR
{
    /// <summary>
    /// Карточка компетенции: её связи с профессиональными стандартами (ucPSInfo); по OK связи записываются в план.
    /// </summary>
    public class frmPSInfo : DevExpress.XtraEditors.XtraForm
    {
        private ucPSInfo ucPSInfo1;

        public frmPSInfo(clsWorkSpace ws, DataRow target_obj)
        {
            Text = "Профессиональные стандарты";
            ClientSize = new System.Drawing.Size(900, 600);
            StartPosition = FormStartPosition.CenterParent;
            ucPSInfo1 = new ucPSInfo();
            ucPSInfo1.Dock = DockStyle.Fill;
            Panel p = new Panel();
            p.Dock = DockStyle.Bottom;
            p.Height = 35;
            Button bOK = new Button { Text = "OK", DialogResult = DialogResult.OK, Anchor = AnchorStyles.Top | AnchorStyles.Right };
            bOK.SetBounds(p.Width - 170, 6, 75, 23);
            Button bCancel = new Button { Text = "Отмена", DialogResult = DialogResult.Cancel, Anchor = AnchorStyles.Top | AnchorStyles.Right };
            bCancel.SetBounds(p.Width - 85, 6, 75, 23);
            p.Controls.Add(bOK);
            p.Controls.Add(bCancel);
            Controls.Add(ucPSInfo1);
            Controls.Add(p);
            CancelButton = bCancel;
            ucPSInfo1.FillData(ws, target_obj);
            FormClosing += (s, e) => { if (DialogResult == DialogResult.OK) ucPSInfo1.AcceptData(); };
        }
    }
}
