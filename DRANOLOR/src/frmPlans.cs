using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using SOLBEFEN;

namespace DRANOLOR
{
    /// <summary>
    /// Выбор планов из базы данных: список ucPlans с фильтром и кнопками OK/Отмена.
    /// </summary>
    public class frmPlans : DevExpress.XtraEditors.XtraForm
    {
        private ucPlans ucPlans1;
        private Button bOK;
        private Button bCancel;
        private bool allowEmpty = true;

        public frmPlans(bool multiselect) : this(multiselect, true) { }

        public frmPlans(bool multiselect, bool allowMenu) : this(multiselect, allowMenu, null, "", false, false, 2) { }

        /// <summary>
        /// Выбор планов - объектов роли пользователя: уже назначенные планы отмечены,
        /// снятые отметки попадают в DeletedObjects. Без объектов можно закрыть окно только для ролей-исключений.
        /// </summary>
        public frmPlans(dsRole._Пользователи_РолиRow[] usRoles, bool isExeptRole)
            : this(true, false, usRoles == null ? new List<int>() : usRoles.Where(r => !r.IsКодОбъектаNull()).Select(r => r.КодОбъекта).ToList(), "", false, false, 2)
        {
            allowEmpty = isExeptRole;
        }

        /// <param name="multiselect">можно выбрать несколько планов</param>
        /// <param name="allowMenu">показывать меню списка планов</param>
        /// <param name="UsObjects">коды уже выбранных планов (или null)</param>
        /// <param name="year">учебный год списка ("" - по умолчанию)</param>
        /// <param name="lock_year">год нельзя сменить</param>
        /// <param name="expandFilter">открыть панель фильтра развёрнутой</param>
        /// <param name="view_option">вид списка ucPlans (-1 - только отмеченные флажками планы)</param>
        public frmPlans(bool multiselect, bool allowMenu, List<int> UsObjects, string year, bool lock_year, bool expandFilter, int view_option)
        {
            Text = "Выбор планов";
            ClientSize = new System.Drawing.Size(900, 600);
            StartPosition = FormStartPosition.CenterParent;
            ucPlans1 = new ucPlans();
            ucPlans1.Dock = DockStyle.Fill;
            Panel p = new Panel();
            p.Dock = DockStyle.Bottom;
            p.Height = 35;
            bOK = new Button();
            bOK.Text = "OK";
            bOK.DialogResult = DialogResult.OK;
            bOK.Anchor = AnchorStyles.Top | AnchorStyles.Right;
            bOK.SetBounds(p.Width - 170, 6, 75, 23);
            bCancel = new Button();
            bCancel.Text = "Отмена";
            bCancel.DialogResult = DialogResult.Cancel;
            bCancel.Anchor = AnchorStyles.Top | AnchorStyles.Right;
            bCancel.SetBounds(p.Width - 85, 6, 75, 23);
            p.Controls.Add(bOK);
            p.Controls.Add(bCancel);
            Controls.Add(ucPlans1);
            Controls.Add(p);
            CancelButton = bCancel;

            ucPlans1.Init(multiselect, "", UsObjects, view_option, year, lock_year, allowMenu);
            if (expandFilter) ucPlans1._CollapseFilter(0);
            Load += (s, e) => ucPlans1.LoadPlans();
            FormClosing += (s, e) =>
            {
                if (DialogResult == DialogResult.OK && !allowEmpty && (_GetPlans() == null || _GetPlans().Length == 0))
                {
                    MessageBox.Show("Выберите хотя бы один план", "Внимание!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                    e.Cancel = true;
                }
            };
        }

        /// <summary>Коды планов, с которых сняли отметку</summary>
        public int[] DeletedObjects { get { return ucPlans1.DeletedObjects.ToArray(); } }

        /// <summary>Выбранные планы (строки Планы) или null</summary>
        public DataRow[] _GetPlans()
        {
            return ucPlans1.GetPlans();
        }
    }
}
