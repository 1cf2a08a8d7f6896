/*
 * A dialog that checks whether a current study plan keeps continuity with an earlier one. The form
 * holds one clsPodstanovka pair of plans, which PodstanovkiEditor may replace and ShowPlans shows
 * in the label. When the user clicks Проверить, that pair and the options from ucCheckParam go to
 * clsPlanVerify. The dialog then shows either a short message or the verification log in frmLog.
 */
using System;
using System.Windows.Forms;
using SOLBEFEN;
using DRANOLOR.classes;
using DRANOLOR.ucontrols.Preem;

namespace DRANOLOR.Preem
{
    /// <summary>
    /// Проверка преемственности двух планов: выбор пары (PodstanovkiEditor), параметры проверки
    /// (ucCheckParam), проверка clsPlanVerify с выводом замечаний.
    /// </summary>
    public class PreemstvennostRUP : DevExpress.XtraEditors.XtraForm
    {
        /// <summary>
        /// The current old/new plan pair; SelectPlans replaces it and ShowPlans and Check read it.
        /// </summary>
        private clsPodstanovka podst;
        private bool offline;
        private Label lblPlans;
        private ucCheckParam ucCheckParam1;

        /// <param name="file_name">файл текущего (нового) плана или ""</param>
        /// <param name="offline">работа без базы данных</param>
        public PreemstvennostRUP(string file_name, bool offline)
        {
            this.offline = offline;
            Text = "Преемственность учебных планов";
            FormBorderStyle = FormBorderStyle.FixedDialog;
            MaximizeBox = false;
            StartPosition = FormStartPosition.CenterParent;
            // Every control below is placed with fixed bounds that fit this 400 by 420 client
            // area, so changing the size means moving the buttons at y = 390 too.
            ClientSize = new System.Drawing.Size(400, 420);
            lblPlans = new Label();
            lblPlans.SetBounds(8, 8, 384, 45);
            Button bPlans = new Button { Text = "Выбрать планы..." };
            bPlans.SetBounds(8, 56, 150, 25);
            bPlans.Click += (s, e) => SelectPlans();
            ucCheckParam1 = new ucCheckParam();
            ucCheckParam1.SetBounds(8, 88, 384, 295);
            Button bCheck = new Button { Text = "Проверить" };
            bCheck.SetBounds(236, 390, 75, 23);
            bCheck.Click += (s, e) => Check();
            // Setting DialogResult.Cancel makes the Close button close a modal form without a
            // Click handler.
            Button bClose = new Button { Text = "Закрыть", DialogResult = DialogResult.Cancel };
            bClose.SetBounds(317, 390, 75, 23);
            Controls.AddRange(new Control[] { lblPlans, bPlans, ucCheckParam1, bCheck, bClose });
            // Pressing Esc clicks bClose, so Esc also closes the dialog.
            CancelButton = bClose;
            // The source plan starts empty, and the current plan is opened only when a file name
            // was given. An empty name leaves both sides null until the user picks plans.
            podst = new clsPodstanovka(null, file_name != "" ? new clsWorkSpace(file_name, true, "", "", "", offline) : null);
            ShowPlans();
        }

        private void ShowPlans()
        {
            lblPlans.Text = "Исходный план: " + (podst.oldPl == null ? "не выбран" : podst.oldPl.ИмяФайла) +
                "\r\nТекущий план: " + (podst.newPl == null ? "не выбран" : podst.newPl.ИмяФайла);
        }

        private void SelectPlans()
        {
            PodstanovkiEditor pe = new PodstanovkiEditor(podst, offline);
            // On OK the whole pair is taken from the editor; on cancel the previous pair stays.
            // Either way the label is refreshed.
            if (pe.ShowDialog() == DialogResult.OK) podst = pe.Podstanovka;
            ShowPlans();
        }

        private void Check()
        {
            // Verification needs both plans, so a missing side stops here with a warning.
            if (podst.oldPl == null || podst.newPl == null)
            {
                MessageBox.Show("Выберите исходный и текущий планы", "Отмена", MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                return;
            }
            clsPlanVerify verify = new clsPlanVerify();
            bool ok = verify.VerifyPlans(podst, ucCheckParam1.VerifyParam);
            // The short message appears only when VerifyPlans returns true and the log has no
            // rows. A false result or any logged row opens the log window.
            if (ok && verify.Log.Rows.Count == 0)
                MessageBox.Show("Несоответствий не обнаружено", "Проверка завершена", MessageBoxButtons.OK, MessageBoxIcon.Information);
            else
                new frmLog(verify.Log, "Результаты проверки преемственности", false).ShowDialog();
        }
    }
}
