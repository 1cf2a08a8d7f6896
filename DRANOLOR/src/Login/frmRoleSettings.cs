/*
 * Check-list editor for a role's extra rights. The public constructor taking a role edits the
 * ПоУмолчанию defaults of its РолиПрава rows; the one taking a user's assignment edits that
 * assignment's ПользователиДоступ values. List item i always stands for rights[i]. On an OK close,
 * SetValues writes the check states back into the shared dsRole dataset only, and nothing is sent
 * to the database here.
 */
using System;
using System.Linq;
using System.Windows.Forms;
using SOLBEFEN;

namespace DRANOLOR
{
    /// <summary>
    /// Дополнительные права роли (РолиПрава): для роли - значения по умолчанию,
    /// для роли пользователя - его значения (ПользователиДоступ).
    /// </summary>
    public class frmRoleSettings : DevExpress.XtraEditors.XtraForm
    {
        private CheckedListBox lstRights;
        private dsRole rds;
        private dsRole.РолиПраваRow[] rights;
        /// <summary>
        /// Null in default mode; otherwise it is the assignment whose access rows are read and
        /// written.
        /// </summary>
        private dsRole._Пользователи_РолиRow usRole;

        /// <summary>Значения по умолчанию прав роли</summary>
        public frmRoleSettings(dsRole rds, dsRole.РолиRow role) : this(rds, role, null) { }

        /// <summary>Права роли, назначенной пользователю</summary>
        public frmRoleSettings(dsRole rds, dsRole._Пользователи_РолиRow usRole) : this(rds, rds.Роли.FindByКод(usRole.КодРоли), usRole) { }

        private frmRoleSettings(dsRole rds, dsRole.РолиRow role, dsRole._Пользователи_РолиRow usRole)
        {
            this.rds = rds;
            this.usRole = usRole;
            Text = "Параметры роли '" + role.Имя + "'" + (usRole == null ? " (по умолчанию)" : "");
            ClientSize = new System.Drawing.Size(450, 300);
            StartPosition = FormStartPosition.CenterParent;
            lstRights = new CheckedListBox();
            lstRights.Dock = DockStyle.Fill;
            lstRights.CheckOnClick = true;
            Controls.Add(lstRights);
            DialogButtons.AddOkCancel(this);

            rights = role.GetРолиПраваRows();
            foreach (dsRole.РолиПраваRow r in rights)
                lstRights.Items.Add(r.IsНаименованиеNull() ? r.Код.ToString() : r.Наименование, GetValue(r));
            FormClosing += (s, e) => { if (DialogResult == DialogResult.OK) SetValues(); };
        }

        private dsRole.ПользователиДоступRow FindAccess(dsRole.РолиПраваRow r)
        {
            // Deleted rows are skipped because reading their fields throws; the first live row
            // matching both the right and the assignment wins.
            return rds.ПользователиДоступ.Cast<dsRole.ПользователиДоступRow>().FirstOrDefault(a => a.RowState != System.Data.DataRowState.Deleted && a.КодДоступа == r.Код && a.КодРолиПользователя == usRole.Код);
        }

        private bool GetValue(dsRole.РолиПраваRow r)
        {
            if (usRole == null) return !r.IsПоУмолчаниюNull() && r.ПоУмолчанию;
            dsRole.ПользователиДоступRow a = FindAccess(r);
            // A missing access row or a null value shows as unchecked, as does a null ПоУмолчанию
            // above.
            return a != null && !a.IsЗначениеNull() && a.Значение;
        }

        private void SetValues()
        {
            for (int i = 0; i < rights.Length; i++)
            {
                bool val = lstRights.GetItemChecked(i);
                if (usRole == null)
                {
                    rights[i].ПоУмолчанию = val;
                    continue;
                }
                dsRole.ПользователиДоступRow a = FindAccess(rights[i]);
                // A missing access row is created and added, so a later FindAccess finds it
                // instead of adding a second one.
                if (a == null)
                {
                    a = rds.ПользователиДоступ.NewПользователиДоступRow();
                    a.КодДоступа = rights[i].Код;
                    a.КодРолиПользователя = usRole.Код;
                    a.Значение = val;
                    rds.ПользователиДоступ.AddПользователиДоступRow(a);
                }
                else a.Значение = val;
            }
        }
    }
}
