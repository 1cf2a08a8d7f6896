/*
 * Dialog hosting ucPSInfo: the control is filled when the form is built, and its data is written
 * back only when the form closes with OK.
 */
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
            Controls.Add(ucPSInfo1);
            DialogButtons.AddOkCancel(this);
            ucPSInfo1.FillData(ws, target_obj);
            // Cancel or closing the window skips AcceptData and drops the edits.
            FormClosing += (s, e) => { if (DialogResult == DialogResult.OK) ucPSInfo1.AcceptData(); };
        }
    }
}
