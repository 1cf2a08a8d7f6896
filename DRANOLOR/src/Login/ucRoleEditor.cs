/*
 * Edits users, roles and role assignments held in one in-memory dsRole dataset and shown in three
 * grids: users on top, all roles at the bottom left, and the focused user's assignments at the
 * bottom right, grouped by role name. Loading fills roles and users from the database. Moving
 * focus to a user saves pending changes, then loads that user's assignments and filters the lower
 * grid to them. Assigning a role or changing its objects goes through AddingObject (picker
 * dialogs) and AddObject/AddUsRoles, which also add default access rows. Nothing reaches the
 * database until SaveAll writes every table in one transaction.
 */
using SOLBEFEN;
using DRANOLOR.classes;
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Windows.Forms;

namespace DRANOLOR.Login
{
    public class ucRoleEditor : UserControl
    {
        public delegate void RoleChanged(int user_id);

        /// <summary>
        /// Invoked with Global.UserId after each save the user confirms, whether the transaction
        /// committed or was rolled back.
        /// </summary>
        public RoleChanged RolesChanged;
        /// <summary>
        /// True while SaveAll runs. gvUsers_FocusedRowChanged returns at once while it is set, so
        /// focus changes during a save do not start a nested save or reload.
        /// </summary>
        private bool inSave;
        private System.ComponentModel.IContainer components;
        private DevExpress.XtraGrid.GridControl gridUsers;
        private DevExpress.XtraGrid.Views.Grid.GridView gvUsers;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn1;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn2;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn3;
        private DevExpress.XtraGrid.GridControl gridRoles;
        private DevExpress.XtraGrid.Views.Grid.GridView gvRoles;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn6;
        private DevExpress.XtraGrid.GridControl gridUsRole;
        private DevExpress.XtraGrid.Views.Grid.GridView gvUsRole;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn7;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn8;
        private DevExpress.XtraBars.BarManager barManager1;
        private DevExpress.XtraBars.Bar bar1;
        private DevExpress.XtraBars.BarButtonItem bSave;
        private DevExpress.XtraBars.BarSubItem barSubItem1;
        private DevExpress.XtraBars.BarButtonItem bAddUser;
        private DevExpress.XtraBars.BarButtonItem bDelUser;
        private DevExpress.XtraBars.BarSubItem barSubItem2;
        private DevExpress.XtraBars.BarButtonItem bAddPass;
        private DevExpress.XtraBars.BarButtonItem bDelPass;
        private DevExpress.XtraBars.BarDockControl barDockControlTop;
        private DevExpress.XtraBars.BarDockControl barDockControlBottom;
        private DevExpress.XtraBars.BarDockControl barDockControlLeft;
        private DevExpress.XtraBars.BarDockControl barDockControlRight;
        private DevExpress.XtraBars.BarEditItem chkWinAuth;
        private DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit repositoryItemCheckEdit2;
        private DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit repositoryItemCheckEdit1;
        private SplitContainer splitContainer1;
        private SplitContainer splitContainer2;
        private DevExpress.XtraBars.BarSubItem barSubItem3;
        private DevExpress.XtraBars.BarButtonItem bAddRole;
        private DevExpress.XtraBars.BarButtonItem bDelRole;
        private DevExpress.XtraBars.BarButtonItem bHelp;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn4;
        private DevExpress.XtraEditors.Repository.RepositoryItemTextEdit repositoryItemTextEdit1;
        private DevExpress.XtraBars.BarButtonItem bbiAdmins;
        private DevExpress.XtraBars.BarButtonItem bbiRoleSettings;
        private DevExpress.XtraBars.Bar bar3;
        private DevExpress.XtraBars.BarButtonItem bbiAddObject;
        private DevExpress.XtraBars.BarButtonItem bbiSettingsUsRole;
        private DevExpress.XtraBars.BarButtonItem bbiDelUsRole;
        private DevExpress.XtraBars.StandaloneBarDockControl standaloneBarDockControl2;
        private DevExpress.XtraBars.Bar bar2;
        private DevExpress.XtraBars.StandaloneBarDockControl standaloneBarDockControl1;
        private DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit repositoryItemCheckEdit3;
        private DevExpress.XtraBars.BarButtonItem bbiRefresh;
        private DevExpress.XtraBars.BarButtonItem bbiDeleteSID;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn9;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn5;

        /// <summary>
        /// Single dataset shared by the three grids, frmRoleSettings and SaveData; Loading clears
        /// and refills it.
        /// </summary>
        private dsRole rds = new dsRole();
        /// <summary>
        /// The Windows-authentication flag as last read from or written to the database; SaveParam
        /// writes only when the checkbox differs from it.
        /// </summary>
        private bool winAuth = true;

        public ucRoleEditor()
        {
            this.InitializeComponent();
        }

        /// <summary>
        /// The constructor loads no data, so the host calls Loading first. It can be called again,
        /// as Refresh does, because rds is cleared. Editing of user cells is allowed only to
        /// holders of the security-admin role.
        /// </summary>
        public void Loading()
        {
            this.gvUsers.OptionsBehavior.Editable = SOLBEFEN.Global.ContainsRole("Администратор-Безопасность");
            // Clear drops unsaved edits too, which is why Refresh saves before calling this.
            this.rds.Clear();
            ////Загружаем роли
            SOLBEFEN.Global.LoadRoleDT(this.rds, "SELECT * FROM Роли ORDER BY Имя", Global.cnn);
            this.gridRoles.DataSource = this.rds.Роли;

            //Загружаем имена пользователей
            SOLBEFEN.Global.LoadUsersDT(this.rds, "SELECT * FROM Пользователи ORDER BY Логин", Global.cnn);
            this.gridUsers.DataSource = this.rds.Пользователи;

            DataTable dt = SOLBEFEN.Global.FillDT("SELECT * FROM НагрузкаДополнительныеПараметры WHERE Код = 205");
            // The flag lives in row 205 of НагрузкаДополнительныеПараметры and is stored inverted:
            // "True" there means Windows authentication is off, and anything else means it is on.
            // Without that row the checkbox keeps its designer default of true.
            if (dt.Rows.Count > 0) this.chkWinAuth.EditValue = dt.Rows[0]["ФлагВключенияРасчёт"].ToString() != "True" ? true : false;
            dt.Dispose();
            // Snapshot compared by SaveParam, so the flag is written back only after the user
            // changes it.
            this.winAuth = (bool)this.chkWinAuth.EditValue;

            //Выделяем строку текущего пользователя
            if (SOLBEFEN.Global.UserId != 0)
            {
                // ForceInitialize makes gvUsers build its rows from the new data source now, so
                // DataRowCount and GetDataRow below see the loaded users.
                this.gridUsers.ForceInitialize();
                dsRole.ПользователиRow row = null;
                // Linear search over the view rows by ID; the first match becomes both the focused
                // row and the only selected row.
                for (int i = 0; i < this.gvUsers.DataRowCount; i++)
                {
                    row = this.gvUsers.GetDataRow(i) as dsRole.ПользователиRow;
                    if (row != null && row.ID == SOLBEFEN.Global.UserId)
                    {
                        this.gvUsers.ClearSelection();
                        this.gvUsers.FocusedRowHandle = i;
                        this.gvUsers.SelectRow(i);
                        break;
                    }
                }
            }
            // Called directly so the assignment grid is filled for the focused user even when
            // loading did not move the focus. With no users, row is null and nothing is loaded.
            this.gvUsers_FocusedRowChanged(null, null);
        }

        private void bbiRefresh_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            if (this.rds == null) return;
            // Pending edits are saved, after a prompt, before Loading clears rds; declining the
            // prompt discards them.
            this.SaveAll();
            this.Loading();
        }

        #region _ОБЩИЕ КОНТРОЛЫ_
        /// <summary>
        /// Возвращает инфо о наличии прав на текущую роль и показывает сообщение об отсутствии права
        /// </summary>
        /// <param name="curRole">рассматриваемая роль</param>
        /// <returns>наличие прав</returns>
        private bool AccessGrantedMsg(dsRole.РолиRow curRole = null)
        {
            // Counts the current user's roles that are 'Администратор-Безопасность' or, when
            // curRole is given, any role whose name contains "Администратор" and whose Программа
            // equals curRole's. Access is refused only when the count is 0 and
            // HasSecurityAdminInDB also returns true. Example: the user holds an administrator
            // role with Программа "P" and curRole also has "P", so the count is 1 and access is
            // granted. Quotes in Программа are doubled for the SQL literal.
            if (SOLBEFEN.Global.GetValueIsDBNull(SOLBEFEN.Global.ExecuteScalar("SELECT Count(Роли.Код) FROM Роли INNER JOIN [Пользователи-Роли] ON Роли.Код = [Пользователи-Роли].КодРоли Where КодПользователя = " + SOLBEFEN.Global.UserId.ToString() + " AND (Имя = 'Администратор-Безопасность'" + (curRole != null ? " OR (Имя like '%Администратор%' AND Программа is not null AND Программа = '" + curRole["Программа"].ToString().Replace("'", "''") + "')" : "") + ")")) == 0 && SOLBEFEN.Global.HasSecurityAdminInDB())
            {
                MessageBox.Show("У Вас недостаточно прав для выполнения операции! Обратитесь к администратору системы.", "Отмена", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation);
                return false;
            }
            return true;
        }

        private void bHelp_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            MessageBox.Show("Выберите в списке пользователя, для которого необходимо добавить или удалить роль.\r\nДля добавления роли щелкните дважды левой кнопкой мыши по нужной роли в списке доступных ролей.\r\nДля удаления ролей пользователя выделите необходимые в списке ролей пользователя и нажмите кнопку Delete.\r\n\r\n[#] возле имени роли пользователя означает, что для данной роли можно указать конкретный объект: кафедру, факультет, план или др. - для которого будет действовать роль. \r\n[!!] возле имени роли пользователя означает, что для данной роли есть дополнительные права доступа.\r\n\r\nИзначально любые роли, предполагающие указание объектов или настройки доступа, добавляются без объектов или с настройками доступа по умолчанию.Для выбора конкретного объекта роли дважды щелкните левой кнопкой мыши по заголовку роли пользователя или выберите соответствующий пункт меню.\r\nДля уточнения прав доступа роли дважды щелкните левой кнопкой мыши в нужной дочерней строке заголовка роли пользователя или выберите соответствующий пункт меню.\r\nПрава доступа по умолчанию можно отредактировать через меню Дополнительные параметры.", "Информация", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information);
        }

        private void bbiAdmins_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            // Lists the users holding 'Администратор-Безопасность', one per line, by ФИО or by
            // login when ФИО is empty. When there are none, the user is told they may take the
            // role.
            System.Data.SqlClient.SqlDataAdapter sda = new System.Data.SqlClient.SqlDataAdapter("SELECT * From Пользователи Where Пользователи.ID in (SELECT [Пользователи-Роли].КодПользователя From [Пользователи-Роли] Where КодРоли IN(SELECT Код From Роли Where Имя = 'Администратор-Безопасность'))", SOLBEFEN.Global.cnn);
            DataTable dt = new DataTable();
            sda.Fill(dt);
            if (dt.Rows.Count > 0)
            {
                string roles = "";
                foreach (DataRow r in dt.Rows)
                {
                    roles = roles + (roles != "" ? "\r\n" : "") + (r["ФИО"].ToString() == "" ? r["Логин"].ToString() : r["ФИО"].ToString());
                }
                MessageBox.Show("Выделять роли пользователям могут:\r\n" + roles, "Информация", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information);
            }
            else
            {
                MessageBox.Show("В системе отсутствуют пользователи с ролью 'Администратор-Безопасность', Вы можете стать первым.", "Информация", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information);
            }
        }
        #endregion


        #region _ПОЛЬЗОВАТЕЛИ_
        /// <summary>
        /// Before switching, pending changes are saved with ignore_users true. Edits to the user
        /// table alone do not trigger the prompt, but any changed role, right or assignment table
        /// does, and then the user table is saved or rejected together with them. The whole handler
        /// is skipped while inSave is set.
        /// </summary>
        private void gvUsers_FocusedRowChanged(object sender, DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs e)
        {
            if (this.inSave) return;
            this.SaveAll(false, true);
            DataRow row = this.gvUsers.GetFocusedDataRow();
            if (row != null)
            {
                // The grid is detached while GetRoles adds rows to rds and is reattached below
                // with a filter.
                this.gridUsRole.DataSource = null;
                //загружаем роди пользователя
                try
                {
                    // Loads the focused user's assignments into rds. If that throws,
                    // CheckConstrains in mode 1 shows the rows with errors to the user and leaves
                    // them in the dataset; the grid is still attached.
                    SOLBEFEN.Global.GetRoles(this.rds, (int)row["ID"], "");
                }
                catch
                {
                    Global.CheckConstrains(rds, 1);
                }

                //устанавливаем фильтр
                this.gridUsRole.DataSource = this.rds._Пользователи_Роли;
                // _Пользователи_Роли can hold the rows of several users, because every focused
                // user and every user in a multi-delete is loaded into it, so the grid is filtered
                // to the focused ID.
                gvUsRole.ActiveFilterString = "КодПользователя = "
                    + row["ID"].ToString();
            }
        }

        private void bAddUser_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            if (!this.AccessGrantedMsg()) return;
            AddNewUser anu = new AddNewUser();
            if (anu.ShowDialog() == DialogResult.OK)
            {
                dsRole.ПользователиRow user = null;
                // A login already present in the loaded user table is rejected before any row is
                // created; the single quote is doubled for the filter literal.
                if (this.rds.Пользователи.Select("Логин = '" + anu.txtLogin.Text.Replace("'", "''") + "'").Length != 0)
                {
                    MessageBox.Show("Пользователь с таким логином уже существует.", "Внимание!", MessageBoxButtons.OK);
                    return;
                }
                user = this.rds.Пользователи.NewПользователиRow();

                user.Логин = anu.txtLogin.Text;
                user.ФИО = anu.txtFIO.Text;
                user.Описание = anu.txtNote.Text;
                user.Email = anu.txtEMail.Text;
                user.Телефон = anu.txtPhone.Text;
                // The user exists only in rds until the next save.
                this.rds.Пользователи.AddПользователиRow(user);
            }
        }

        private void bDelUser_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            // With nothing selected, the focused row is selected so that the delete acts on it;
            // access is checked after that.
            if (this.gvUsers.SelectedRowsCount == 0 && this.gvUsers.FocusedRowHandle >= 0) this.gvUsers.SelectRow(this.gvUsers.FocusedRowHandle);
            if (!this.AccessGrantedMsg()) return;
            if (this.gvUsers.SelectedRowsCount >= 1)
            {
                if (MessageBox.Show("Вы действительно хотите удалить выбранных пользователей (" + this.gvUsers.SelectedRowsCount.ToString() + " шт.)?", "Внимание!", MessageBoxButtons.YesNo) == DialogResult.Yes)
                {
                    // With several users selected, each one's assignments are loaded into rds
                    // before the rows are deleted; a single selection loads nothing extra.
                    if (this.gvUsers.SelectedRowsCount > 1)
                    {
                        dsRole.ПользователиRow user = null;
                        for (int i = 0; i < this.gvUsers.SelectedRowsCount; i++)
                        {
                            user = this.gvUsers.GetDataRow(this.gvUsers.GetSelectedRows()[i]) as dsRole.ПользователиRow;
                            if (user != null)
                                SOLBEFEN.Global.GetRoles(this.rds, user.ID, "");
                        }
                    }
                    this.gvUsers.DeleteSelectedRows();
                }
            }
        }

        private void bAddPass_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            if (!this.AccessGrantedMsg()) return;
            DataRow row = this.gvUsers.GetFocusedDataRow();
            if (row != null)
            {
                SetUserPassword sup = new SetUserPassword();
                sup.textBox1.Text = row["Логин"].ToString();
                if (sup.ShowDialog() == DialogResult.OK)
                {
                    // The stored value is CryptWord of the lower-cased login followed by the
                    // password. Example: login "User1" with password "Ab1" gives
                    // CryptWord("user1Ab1"), so the case of the login does not matter but the case
                    // of the password does. The value is kept in rds until saved.
                    row["Пароль"] = SOLBEFEN.Global.CryptWord(sup.textBox1.Text.ToLower() + sup.textBox2.Text);
                    MessageBox.Show("Пользователю " + row["Логин"].ToString() + " установлен новый пароль.", "Внимание!", MessageBoxButtons.OK);
                }
            }
        }

        /// <summary>
        /// After confirmation, the focused user's password field is set to DBNull; the change is
        /// written at the next save.
        /// </summary>
        private void bDelPass_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            if (!this.AccessGrantedMsg()) return;
            if (MessageBox.Show("Очистить пароль выбранного пользователя?", "Внимание!", MessageBoxButtons.YesNo) == DialogResult.Yes)
            {
                DataRow row = this.gvUsers.GetFocusedDataRow();
                if (row != null)
                    row["Пароль"] = DBNull.Value;
            }
        }

        /// <summary>
        /// After confirmation, the focused user's Sid field is set to DBNull; the change is written
        /// at the next save.
        /// </summary>
        private void bbiDeleteSID_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            if (!this.AccessGrantedMsg()) return;
            if (MessageBox.Show("Очистить SID выбранного пользователя?", "Внимание!", MessageBoxButtons.YesNo) == DialogResult.Yes)
            {
                DataRow row = this.gvUsers.GetFocusedDataRow();
                if (row != null)
                    row["Sid"] = DBNull.Value;
            }
        }

        private void gvUsers_CellValueChanging(object sender, DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs e)
        {
            // Negative handles, such as the auto-filter row, are not checked, so filtering needs
            // no access.
            if (e.RowHandle < 0) return;
            DevExpress.XtraGrid.Views.Base.ColumnView view = sender as DevExpress.XtraGrid.Views.Base.ColumnView;
            // Runs on each change while editing; without access, the editor closes and the pending
            // edits of the current row are cancelled.
            if (view.IsEditing && !this.AccessGrantedMsg())
            {
                view.HideEditor();
                view.CancelUpdateCurrentRow();
            }
        }
        #endregion
        #region _РОЛИ_
        private void bbiRoleSettings_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            DataRow row = this.gvRoles.GetFocusedDataRow();
            if (row == null) return;
            // Only roles with РолиПрава rows have defaults to edit, and the access check includes
            // administrators of the role's Программа. The dialog's result is not needed because
            // frmRoleSettings writes into rds itself.
            if (this.rds.РолиПрава.Select("КодРоли = " + row["Код"].ToString()).Length != 0)
            {
                if (!this.AccessGrantedMsg(row as dsRole.РолиRow)) return;
                frmRoleSettings frs = new frmRoleSettings(this.rds, row as dsRole.РолиRow);
                if (frs.ShowDialog() == DialogResult.OK)
                {
                }
            }
            else MessageBox.Show("Выбранная роль не имеет дополнительных параметров", "Информация", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information);
        }

        private void bAddRole_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            MessageBox.Show("Данный функционал пока не реализован...");
        }


        private void bDelRole_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            MessageBox.Show("Данный функционал пока не реализован...");
        }

        #region Добавление роли
        private void gvRoles_DoubleClick(object sender, EventArgs e)
        {
            DevExpress.Utils.DXMouseEventArgs ea = e as DevExpress.Utils.DXMouseEventArgs;
            // The hit test ignores double-clicks outside rows, such as on column headers; only a
            // row assigns the role.
            DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo info = gvRoles.CalcHitInfo(ea.X, ea.Y);
            if (info.InRow)
            {
                dsRole.РолиRow curRole = this.gvRoles.GetFocusedDataRow() as dsRole.РолиRow;
                if (curRole == null || !this.AccessGrantedMsg(curRole)) return;
                // Confirmation is asked only when more than one user is selected. The targets are
                // the focused user when nothing is selected, and otherwise all selected users.
                if (this.gvUsers.SelectedRowsCount > 1 && MessageBox.Show("Вы действительно хотите выделить данную роль всем выбранным пользователям?", "Подтверждение операции", MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.No) return;
                List<dsRole.ПользователиRow> curUsers = new List<dsRole.ПользователиRow>();
                if (this.gvUsers.SelectedRowsCount == 0)
                {
                    curUsers.Add(this.gvUsers.GetFocusedDataRow() as dsRole.ПользователиRow);
                }
                else
                {
                    for (int i = 0; i < this.gvUsers.SelectedRowsCount; i++)
                    {
                        curUsers.Add(this.gvUsers.GetDataRow(this.gvUsers.GetSelectedRows()[i]) as dsRole.ПользователиRow);
                    }
                }
                this.AddRole(curRole, curUsers.ToArray());
            }
        }

        //Не дают добавлять роли разработки из под роли разработки и нагрузки
        private bool IsExeptRole(string name)
        {
            // Role names that get special treatment: the flag goes to every picker form, and
            // AddingObject assigns such a role without an object when nothing is picked.
            return name == "Разработчик-Планы" || name == "Разработчик-Планы-Кафедры" || name == "Разработчик-Планы-Факультеты" || name == "Разработчик-Планы-Направления" || name == "Администратор-Нагрузка" || name == "Нагрузка-Просмотр";
        }

        private void AddRole(dsRole.РолиRow curRole, dsRole.ПользователиRow[] users)
        {
            if (curRole == null || users == null || users.Length == 0) return;
            // A role with a non-blank Объект needs objects. The picker opens once, for the first
            // user, with withoutDeleting true, so no existing objects are passed and no deletions
            // come back. AddObject is then called for each user with that same AddedObjects array.
            if (!curRole.IsОбъектNull() && curRole.Объект.Trim() != "")
            {
                CreateRoleOptions[] AddedObjects;
                DialogResult result;
                int[] DeletedObjects;
                this.AddingObject(curRole, users[0], out result, out AddedObjects, out DeletedObjects, true);
                if (result == DialogResult.OK)
                {
                    users.ToList().ForEach(curUser =>
                    {
                        this.AddObject(curRole, curUser, AddedObjects, null);
                    });
                }
            }
            else
            {
                // A role without an object gets one object-less assignment per user; AddUsRoles
                // skips users who already have it.
                users.ToList().ForEach(curUser =>
                {
                    this.AddUsRoles(new CreateRoleOptions {curRole = curRole, curUser = curUser, objectId = null, objectName = ""});
                });
            }

        }

        private void bbiAddObject_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            // Changes the objects of the focused assignment. Unlike a new assignment, the existing
            // objects are passed to the picker, so removals come back in DeletedObjects.
            dsRole._Пользователи_РолиRow usRole = this.gvUsRole.GetFocusedDataRow() as dsRole._Пользователи_РолиRow;
            if (usRole == null)
            {
                MessageBox.Show("Выберите роль пользователя, для которой доступен выбор объектов", "Отмена", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }
            dsRole.РолиRow curRole = rds.Роли.FindByКод(usRole.КодРоли);
            dsRole.ПользователиRow curUser = rds.Пользователи.FindByID(usRole.КодПользователя);
            DialogResult result;
            CreateRoleOptions[] AddedObjects;
            int[] DeletedObjects;
            this.AddingObject(curRole, curUser, out result, out AddedObjects, out DeletedObjects);
            if (result == DialogResult.OK)
            {
                AddObject(curRole, curUser, AddedObjects, DeletedObjects);
            }

        }

        /// <summary>
        /// Outputs start as Cancel and null, and stay so when the role or user is missing or access
        /// is refused. The role's Объект picks the dialog: "Планы", "ПланыСтроки" and "ООП" have
        /// their own forms, and any other value needs a Столбец and uses the generic list. Callers
        /// act only on DialogResult OK, even though AddedObjects may be set at the end after a
        /// cancel.
        /// </summary>
        private void AddingObject(dsRole.РолиRow curRole, dsRole.ПользователиRow curUser, out DialogResult DialogResult, out CreateRoleOptions[] AddedObjects, out int[] DeletedObjects, bool withoutDeleting = false)
        {
            dsRole._Пользователи_РолиRow[] curUsRole = null;
            AddedObjects = null;
            DeletedObjects = null;
            DialogResult = DialogResult.Cancel;
            if (curRole == null || curUser == null || !this.AccessGrantedMsg(curRole)) return;
            //Если у роли указывается конкретный объект - собираем уже выбранные объекты пользователя
            if (curRole["Объект"].ToString() != "" && !withoutDeleting)
                curUsRole = this.rds._Пользователи_Роли.Select("КодПользователя = " + curUser.ID.ToString() + " AND КодРоли = " + curRole.Код.ToString() + " AND Объект = '" + curRole["Объект"].ToString() + "' AND КодОбъекта is not null") as dsRole._Пользователи_РолиRow[];
            // curUsRole, filled above with this user's rows for the role that already carry an
            // object, stays null in withoutDeleting mode and is handed to whichever picker opens.
            var isExeptRole = IsExeptRole(curRole.Имя);
            if (curRole["Объект"].ToString() == "Планы")
            {
                frmPlans frm = new frmPlans(curUsRole, isExeptRole);
                DialogResult = frm.ShowDialog();
                if (DialogResult == DialogResult.OK)
                {
                    DeletedObjects = frm.DeletedObjects;
                    // Each chosen plan becomes an option named "[УчебныйГод] ИмяФайла"; ?. leaves
                    // AddedObjects null if the form returns no list.
                    AddedObjects = frm._GetPlans()?.Select(dr => new CreateRoleOptions
                    {
                        curRole = curRole,
                        curUser = curUser,
                        objectId = (int)dr["Код"],
                        objectName = "[" + dr["УчебныйГод"].ToString() + "] " + dr["ИмяФайла"].ToString()
                    }).ToArray();
                }
            }
            else if (curRole["Объект"].ToString() == "ПланыСтроки")
            {
                frmPlDisc frm = new frmPlDisc(curUsRole, isExeptRole);
                DialogResult = frm.ShowDialog();
                if (DialogResult == DialogResult.OK)
                {
                    DeletedObjects = frm.DeletedObjects;
                    // Plan lines are named "РУП: ДисциплинаКод Наименование".
                    AddedObjects = frm._GetPlDisc()?.Select(dr => new CreateRoleOptions
                    {
                        curRole = curRole,
                        curUser = curUser,
                        objectId = (int)dr["Код"],
                        objectName = dr["РУП"].ToString() + ": " + dr["ДисциплинаКод"].ToString() + " " + dr["Наименование"].ToString()
                    }).ToArray();
                }
            }
            else if (curRole["Объект"].ToString() == "ООП")
            {
                frmOOP frm = new frmOOP(curUsRole, isExeptRole);
                DialogResult = frm.ShowDialog();
                if (DialogResult == DialogResult.OK)
                {
                    DeletedObjects = frm.DeletedObjects;
                    // Names look like "Шифр Название (ФГОС-x)", where ТипГОСа 3.5 gives "3+", 3.75
                    // gives "3++" and any other value gives its number; for example, 4 gives
                    // "ФГОС-4".
                    AddedObjects = frm._GetObjects()?.Select(dr => new CreateRoleOptions
                    {
                        curRole = curRole,
                        curUser = curUser,
                        objectId = (int)dr["Код"],
                        objectName = dr["Шифр"].ToString() + " " + dr["Название"].ToString() + " (ФГОС-" + ((float)dr["ТипГОСа"] == 3.5 ? "3+" : (float)dr["ТипГОСа"] == 3.75 ? "3++" : dr["ТипГОСа"].ToString()) + ")"
                    }).ToArray();
                }

            }
            else if (curRole["Объект"].ToString() != "" && curRole["Столбец"].ToString() != "")
            {
                frmObjList frm = new frmObjList(curRole, curUsRole, isExeptRole);
                DialogResult = frm.ShowDialog();
                if (DialogResult == DialogResult.OK)
                {
                    DeletedObjects = frm.DeletedObjects.ToArray();
                    // The id and name columns of the generic list come from the form's ClID and
                    // ClName.
                    AddedObjects = frm.GetObject()?.Select(dr => new CreateRoleOptions { curRole = curRole, curUser = curUser, objectId = (int)dr[frm.ClID], objectName = dr[frm.ClName].ToString() }).ToArray();
                }
            }
            //Первостепенная роль
            if (curRole["Объект"].ToString() == "" || (isExeptRole && (AddedObjects == null || AddedObjects.Length == 0)))
            {
                // An object-less role, or a listed special role with nothing picked, becomes a
                // single option without an object. For an object-less role no picker opened, so
                // DialogResult is still Cancel here.
                AddedObjects = new CreateRoleOptions[] { new CreateRoleOptions { curRole = curRole, curUser = curUser, objectId = null, objectName = "" } };
            }
        }

        private void AddObject(dsRole.РолиRow curRole, dsRole.ПользователиRow curUser, CreateRoleOptions[] AddedObjects, int[] DeletedObjects)
        {
            // Additions run first, through AddUsRoles, which skips duplicates. Then the rows of
            // this user, role and object type whose КодОбъекта is in DeletedObjects are deleted.
            // Example: DeletedObjects {5, 9} gives the filter "КодОбъекта IN (5, 9)".
            if (curRole == null || curUser == null || !this.AccessGrantedMsg(curRole)) return;
            //добавляем выбранные объекты
            if (AddedObjects != null && AddedObjects.Length != 0)
            {
                AddedObjects.ToList().ForEach(op =>
                {
                    this.AddUsRoles(op);
                });
            }
            //чистим существующие объекты
            if (DeletedObjects != null && DeletedObjects.Length != 0)
            {
                string dNum = string.Join(", ", DeletedObjects);
                if (dNum != "")
                {
                    dsRole._Пользователи_РолиRow[] curUsRole = this.rds._Пользователи_Роли.Select("КодПользователя = " + curUser.ID.ToString() + " AND КодРоли = " + curRole.Код.ToString() + " AND Объект = '" + curRole["Объект"].ToString() + "' AND КодОбъекта IN (" + dNum + ")") as dsRole._Пользователи_РолиRow[];
                    for (int i = curUsRole.Length - 1; i >= 0; i--)
                    {
                        curUsRole[i].Delete();
                    }
                }
            }
        }

        private void AddUsRoles(CreateRoleOptions op)
        {
            //Если такой роли еще нет, добавляем
            dsRole._Пользователи_РолиRow newRole = null;
            DataRow[] curRow = null;
            // Nothing is done when an identical row exists, meaning the same user, role, object
            // type and the same КодОбъекта (or null), so repeated assignment adds no duplicates.
            if (this.rds._Пользователи_Роли.Select("КодПользователя = " + op.curUser.ID.ToString() + " AND КодРоли = " + op.curRole.Код.ToString() + " AND Объект = '" + op.curRole["Объект"].ToString() + "' AND КодОбъекта " + (op.objectId == null ? " is null" : " = " + op.objectId.ToString())).Length == 0)
            {
                // Otherwise an existing object-less row of the same user and role is reused before
                // a new row is made. A user holding role R without an object who then gets object
                // 12 ends with one row for 12, not two.
                curRow = this.rds._Пользователи_Роли.Select("КодПользователя = " + op.curUser.ID.ToString() + " AND КодРоли = " + op.curRole.Код.ToString() + " AND Объект = '" + op.curRole["Объект"].ToString() + "' AND КодОбъекта is null");
                if (curRow.Length != 0)
                    newRole = curRow[0] as dsRole._Пользователи_РолиRow;
                else
                    newRole = this.rds._Пользователи_Роли.New_Пользователи_РолиRow();

                newRole["Роль"] = op.curRole["Имя"];
                newRole["Объект"] = op.curRole["Объект"];
                // An objectId of 0 is stored as null, like a missing one.
                if (op.objectId == null || op.objectId == 0)
                    newRole["КодОбъекта"] = DBNull.Value;
                else
                    newRole["КодОбъекта"] = op.objectId;

                newRole["ИмяОбъекта"] = op.objectName;
                newRole["КодРоли"] = op.curRole["Код"];
                newRole["КодПользователя"] = op.curUser["ID"];

                // Only a newly created row is still Detached and needs adding; a reused row is
                // already in the table.
                if (newRole.RowState == DataRowState.Detached)
                    this.rds._Пользователи_Роли.Add_Пользователи_РолиRow(newRole);

                // Called for reused rows too; AddRoleDefParam adds only the rights that the
                // assignment lacks.
                this.AddRoleDefParam(newRole);
            }
        }
        #endregion
        #endregion

        #region _НАЗНАЧЕННЫЕ РОЛИ_
        private void bbiSettingsUsRole_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            this.SettingUsRole(this.gvUsRole.GetFocusedDataRow() as dsRole._Пользователи_РолиRow);
        }

        /// <summary>
        /// A role with extra rights opens frmRoleSettings for this assignment, so a role with both
        /// objects and rights shows only its rights here. Any other role goes to AddingObject with
        /// its existing objects, which opens a picker only when the role has an Объект.
        /// </summary>
        private void SettingUsRole(dsRole._Пользователи_РолиRow curUsRole)
        {
            if (curUsRole != null)
            {
                dsRole.РолиRow curRole = rds.Роли.FindByКод(curUsRole.КодРоли);
                if (curRole == null) return;
                if (!this.AccessGrantedMsg(curRole)) return;
                if (this.rds.РолиПрава.Select("КодРоли = " + curRole["Код"].ToString()).Length != 0)
                {
                    frmRoleSettings frs = new frmRoleSettings(this.rds, curUsRole);
                    frs.ShowDialog();
                }
                else
                {
                    dsRole.ПользователиRow curUser = rds.Пользователи.FindByID(curUsRole.КодПользователя);
                    DialogResult result;
                    CreateRoleOptions[] AddedObjects;
                    int[] DeletedObjects;
                    AddingObject(curRole, curUser, out result, out AddedObjects, out DeletedObjects);
                    if (result == DialogResult.OK)
                    {
                        AddObject(curRole, curUser, AddedObjects, DeletedObjects);
                    }
                }
            }
        }

        //Показываем окошко настройки для роли
        private void gvUsRole_DoubleClick(object sender, EventArgs e)
        {
            DevExpress.Utils.DXMouseEventArgs ea = e as DevExpress.Utils.DXMouseEventArgs;
            DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo info = this.gvUsRole.CalcHitInfo(ea.X, ea.Y);
            // Data rows (non-negative handle) open the settings of that assignment. A group row,
            // one per role since the view groups by Роль, goes to the object picker for the
            // group's role, taking the group's first data row when no data row is focused.
            if (info.InRow)
            {
                dsRole._Пользователи_РолиRow usRole = this.gvUsRole.GetFocusedDataRow() as dsRole._Пользователи_РолиRow;
                if (info.RowHandle >= 0)
                {
                    this.SettingUsRole(usRole);
                }
                else
                {
                    if (usRole == null)
                        usRole = this.gvUsRole.GetDataRow(this.gvUsRole.GetDataRowHandleByGroupRowHandle(info.RowHandle)) as dsRole._Пользователи_РолиRow;
                    if (usRole == null) return;
                    dsRole.РолиRow curRole = rds.Роли.FindByКод(usRole.КодРоли);
                    dsRole.ПользователиRow curUser = rds.Пользователи.FindByID(usRole.КодПользователя);
                    DialogResult result;
                    CreateRoleOptions[] AddedObjects;
                    int[] DeletedObjects;
                    AddingObject(curRole, curUser, out result, out AddedObjects, out DeletedObjects);
                    if (result == DialogResult.OK)
                    {
                        AddObject(curRole, curUser, AddedObjects, DeletedObjects);
                    }
                }
            }
        }

        /// <summary>
        /// Gives an assignment one ПользователиДоступ row per right of its role, valued from
        /// ПоУмолчанию with null taken as false. A right that already has a row for this assignment
        /// is skipped, so repeated calls add nothing new.
        /// </summary>
        private void AddRoleDefParam(dsRole._Пользователи_РолиRow curUsRole)
        {
            if (curUsRole == null) return;
            dsRole.РолиRow curRole = this.rds.Роли.FindByКод((int)curUsRole["КодРоли"]);
            if (curRole == null) return;
            dsRole.ПользователиДоступRow drow = null;
            //дефолтные параметры для роли
            foreach (dsRole.РолиПраваRow rpRow in curRole.GetРолиПраваRows())
            {
                if (this.rds.ПользователиДоступ.Select("КодДоступа = " + rpRow.Код.ToString() + " AND КодРолиПользователя = " + curUsRole.Код.ToString()).Length == 0)
                {
                    drow = this.rds.ПользователиДоступ.NewПользователиДоступRow();
                    drow.КодДоступа = rpRow.Код;
                    drow.КодРолиПользователя = curUsRole.Код;
                    drow["Значение"] = rpRow.IsNull("ПоУмолчанию") ? false : rpRow["ПоУмолчанию"];
                    this.rds.ПользователиДоступ.AddПользователиДоступRow(drow);
                }
            }
        }

        private void gridUsRole_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.KeyCode == System.Windows.Forms.Keys.Delete) DeleteUsRole();
        }

        private void bbiDelUsRole_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            DeleteUsRole();
        }

        private void DeleteUsRole()
        {
            // Nothing happens without a selection. Rows are checked one by one from the last
            // selected back, and each role's own access check may show its message. Any refused or
            // unreadable row is reported once at the end.
            if (this.gvUsRole.SelectedRowsCount == 0) return;
            if (MessageBox.Show("Удалить выбранные роли у пользователя?", "Внимание!", MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
            {
                dsRole._Пользователи_РолиRow row = null;
                bool accessBlocked = false;
                for (int i = this.gvUsRole.SelectedRowsCount - 1; i >= 0; i--)
                {
                    row = this.gvUsRole.GetDataRow(this.gvUsRole.GetSelectedRows()[i]) as dsRole._Пользователи_РолиRow;
                    if (row != null && this.AccessGrantedMsg(rds.Роли.FindByКод(row.КодРоли)))
                        row.Delete();
                    else
                        accessBlocked = true;
                }
                if (accessBlocked)
                    MessageBox.Show("Некоторые роли не были удлены, т.к. у Вас недостаточно прав!", "Внимание!", MessageBoxButtons.OK, MessageBoxIcon.Warning);
            }
        }

        private void gvUsRole_CustomColumnDisplayText(object sender, DevExpress.XtraGrid.Views.Base.CustomColumnDisplayTextEventArgs e)
        {
            // Only group rows of the Роль column are changed. " [#]" is appended when the role has
            // an Объект and " [!!]" when it has extra rights, as in "R [#] [!!]"; the help text
            // explains both marks.
            if (!e.IsForGroupRow || e.Column.FieldName != "Роль" || this.rds == null) return;
            dsRole._Пользователи_РолиRow curUsRole = (sender as DevExpress.XtraGrid.Views.Grid.GridView).GetDataRow((sender as DevExpress.XtraGrid.Views.Grid.GridView).GetDataRowHandleByGroupRowHandle(e.GroupRowHandle)) as dsRole._Пользователи_РолиRow;
            if (curUsRole != null)
            {
                dsRole.РолиRow curRole = this.rds.Роли.FindByКод(curUsRole.КодРоли);
                if (curRole != null)
                {
                    if (!curRole.IsОбъектNull() && curRole.Объект != "")
                        e.DisplayText += " [#]";
                    if (curRole.GetРолиПраваRows().Length != 0)
                        e.DisplayText += " [!!]";
                }
            }
        }
        #endregion

        private void ucRoleEditor_VisibleChanged(object sender, EventArgs e)
        {
            // Hiding the control saves pending changes after the prompt; declining the prompt
            // discards them.
            if (this.rds == null) return;
            if (!this.Visible) this.SaveAll();
        }

        private void bSave_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            // hide true saves without asking.
            this.SaveAll(true);
        }

        private void SaveAll(bool hide = false, bool ignore_users = false)
        {
            this.inSave = true;
            // Closing the editor and updating the row move a cell edit in progress into the data
            // row, so GetChanges below sees it. Meanwhile inSave guards the focus handler.
            this.gvUsers.CloseEditor();
            this.gvUsers.UpdateCurrentRow();
            this.SaveData(hide, ignore_users);
            this.SaveParam();
            this.inSave = false;
        }

        private void SaveData(bool hide = false, bool ignore_users = false)
        {
            // && binds tighter than ||, so ignore_users masks only the user table. The block runs
            // when users changed and are not ignored, or when any of the four role tables changed.
            if (!ignore_users && this.rds.Пользователи.GetChanges() != null ||
                this.rds.Роли.GetChanges() != null ||
                this.rds.РолиПрава.GetChanges() != null ||
                this.rds._Пользователи_Роли.GetChanges() != null ||
                this.rds.ПользователиДоступ.GetChanges() != null)
            {
                // With hide set, the data is saved without the prompt. Declining rejects every
                // unsaved change in rds, user edits included.
                if (hide || DevExpress.XtraEditors.XtraMessageBox.Show("Имеются незафиксированные изменения. Сохранить их? Иначе они будут отменены!", "Внимание!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) == DialogResult.Yes)
                {
                    // All writes share one transaction on Global.cnn, which must be open. Any
                    // exception rolls it back, and RejectChanges reverts every table in rds to its
                    // last accepted state.
                    System.Data.SqlClient.SqlTransaction tr = Global.cnn.BeginTransaction();
                    string msg = "";
                    try
                    {
                        Global.Save(this.rds.Пользователи, ref msg, false, Global.cnn, tr);
                        //сначала удаляющиеся права
                        Global.Save(this.rds.РолиПрава, ref msg, true, Global.cnn, tr);
                        Global.Save(this.rds.Роли, ref msg, false, Global.cnn, tr);
                        //новые права
                        Global.Save(this.rds.РолиПрава, ref msg, false, Global.cnn, tr);
                        //сначала удаляющиеся права ролей пользователей, потом роли пользователей
                        Global.Save(this.rds.ПользователиДоступ, ref msg, true, Global.cnn, tr);
                        Global.Save(this.rds._Пользователи_Роли, ref msg, false, Global.cnn, tr);
                        Global.Save(this.rds.ПользователиДоступ, ref msg, false, Global.cnn, tr);

                        tr.Commit();
                    }
                    catch (Exception e)
                    {
                        DevExpress.XtraEditors.XtraMessageBox.Show("При сохранении данных произошла ошибка:\r\n" + e.Message + "\r\nБудет произведен откат всех изменений!", "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error);
                        tr.Rollback();
                        this.rds.RejectChanges();
                    }
                    this.RolesChanged?.Invoke(Global.UserId);
                }
                else
                {
                    this.rds.RejectChanges();
                }
            }
        }

        private void SaveParam()
        {
            // Only a changed checkbox is written, to the same row 205, and the value is stored
            // inverted: unchecking writes True. winAuth is updated only after the write succeeds,
            // so a failed write is tried again at the next save.
            if (this.winAuth != (bool)this.chkWinAuth.EditValue)
            {
                try
                {
                    System.Data.SqlClient.SqlDataAdapter sda = null;
                    DataTable dt = Global.FillDT("SELECT * FROM НагрузкаДополнительныеПараметры WHERE Код = 205", ref sda);
                    if (dt.Rows.Count > 0)
                    {
                        dt.Rows[0]["ФлагВключенияРасчёт"] = !(bool)this.chkWinAuth.EditValue;
                        // sda is the adapter FillDT used, which Update needs to write the row
                        // back. Without the row nothing is written, but winAuth still follows the
                        // checkbox.
                        if (sda != null) sda.Update(dt);
                    }
                    dt.Dispose();
                    this.winAuth = (bool)this.chkWinAuth.EditValue;
                }
                catch (Exception e)
                {
                    MessageBox.Show("При сохранении параметров произошла ошибка:\r\n" + e.Message);
                }
            }
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && (this.components != null))
            {
                this.components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Designer layout: the users grid sits above a split of roles and assignments. gvUsRole is
        /// read-only, allows multiple selection and is grouped by Роль, and the grid double-click,
        /// key and bar item handlers are wired here. The bar items for adding and deleting roles
        /// are hidden.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            DevExpress.XtraGrid.StyleFormatCondition styleFormatCondition1 = new DevExpress.XtraGrid.StyleFormatCondition();
            DevExpress.XtraGrid.StyleFormatCondition styleFormatCondition2 = new DevExpress.XtraGrid.StyleFormatCondition();
            DevExpress.Utils.SuperToolTip superToolTip1 = new DevExpress.Utils.SuperToolTip();
            DevExpress.Utils.ToolTipTitleItem toolTipTitleItem1 = new DevExpress.Utils.ToolTipTitleItem();
            this.gridUsers = new DevExpress.XtraGrid.GridControl();
            this.gvUsers = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.gridColumn1 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn2 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn9 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn5 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn3 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.repositoryItemCheckEdit3 = new DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit();
            this.gridRoles = new DevExpress.XtraGrid.GridControl();
            this.gvRoles = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.gridColumn6 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridUsRole = new DevExpress.XtraGrid.GridControl();
            this.gvUsRole = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.gridColumn7 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn8 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn4 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.repositoryItemTextEdit1 = new DevExpress.XtraEditors.Repository.RepositoryItemTextEdit();
            this.barManager1 = new DevExpress.XtraBars.BarManager(this.components);
            this.bar1 = new DevExpress.XtraBars.Bar();
            this.barSubItem1 = new DevExpress.XtraBars.BarSubItem();
            this.bAddUser = new DevExpress.XtraBars.BarButtonItem();
            this.bDelUser = new DevExpress.XtraBars.BarButtonItem();
            this.bbiDeleteSID = new DevExpress.XtraBars.BarButtonItem();
            this.barSubItem2 = new DevExpress.XtraBars.BarSubItem();
            this.bAddPass = new DevExpress.XtraBars.BarButtonItem();
            this.bDelPass = new DevExpress.XtraBars.BarButtonItem();
            this.chkWinAuth = new DevExpress.XtraBars.BarEditItem();
            this.repositoryItemCheckEdit2 = new DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit();
            this.bHelp = new DevExpress.XtraBars.BarButtonItem();
            this.bbiAdmins = new DevExpress.XtraBars.BarButtonItem();
            this.bSave = new DevExpress.XtraBars.BarButtonItem();
            this.bbiRefresh = new DevExpress.XtraBars.BarButtonItem();
            this.bar3 = new DevExpress.XtraBars.Bar();
            this.bbiAddObject = new DevExpress.XtraBars.BarButtonItem();
            this.bbiSettingsUsRole = new DevExpress.XtraBars.BarButtonItem();
            this.bbiDelUsRole = new DevExpress.XtraBars.BarButtonItem();
            this.standaloneBarDockControl2 = new DevExpress.XtraBars.StandaloneBarDockControl();
            this.bar2 = new DevExpress.XtraBars.Bar();
            this.barSubItem3 = new DevExpress.XtraBars.BarSubItem();
            this.bAddRole = new DevExpress.XtraBars.BarButtonItem();
            this.bDelRole = new DevExpress.XtraBars.BarButtonItem();
            this.bbiRoleSettings = new DevExpress.XtraBars.BarButtonItem();
            this.standaloneBarDockControl1 = new DevExpress.XtraBars.StandaloneBarDockControl();
            this.barDockControlTop = new DevExpress.XtraBars.BarDockControl();
            this.barDockControlBottom = new DevExpress.XtraBars.BarDockControl();
            this.barDockControlLeft = new DevExpress.XtraBars.BarDockControl();
            this.barDockControlRight = new DevExpress.XtraBars.BarDockControl();
            this.repositoryItemCheckEdit1 = new DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit();
            this.splitContainer1 = new System.Windows.Forms.SplitContainer();
            this.splitContainer2 = new System.Windows.Forms.SplitContainer();
            ((System.ComponentModel.ISupportInitialize)(this.gridUsers)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gvUsers)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemCheckEdit3)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridRoles)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gvRoles)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridUsRole)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gvUsRole)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemTextEdit1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.barManager1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemCheckEdit2)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemCheckEdit1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.splitContainer1)).BeginInit();
            this.splitContainer1.Panel1.SuspendLayout();
            this.splitContainer1.Panel2.SuspendLayout();
            this.splitContainer1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.splitContainer2)).BeginInit();
            this.splitContainer2.Panel1.SuspendLayout();
            this.splitContainer2.Panel2.SuspendLayout();
            this.splitContainer2.SuspendLayout();
            this.SuspendLayout();
            // 
            // gridUsers
            // 
            this.gridUsers.Dock = System.Windows.Forms.DockStyle.Fill;
            this.gridUsers.Location = new System.Drawing.Point(0, 0);
            this.gridUsers.MainView = this.gvUsers;
            this.gridUsers.Name = "gridUsers";
            this.gridUsers.RepositoryItems.AddRange(new DevExpress.XtraEditors.Repository.RepositoryItem[] {
            this.repositoryItemCheckEdit3});
            this.gridUsers.Size = new System.Drawing.Size(1009, 376);
            this.gridUsers.TabIndex = 1;
            this.gridUsers.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] {
            this.gvUsers});
            // 
            // gvUsers
            // 
            this.gvUsers.Appearance.ColumnFilterButton.BackColor = System.Drawing.Color.FromArgb(221, 236, 254);
            this.gvUsers.Appearance.ColumnFilterButton.BackColor2 = System.Drawing.Color.FromArgb(132, 171, 228);
            this.gvUsers.Appearance.ColumnFilterButton.BorderColor = System.Drawing.Color.FromArgb(221, 236, 254);
            this.gvUsers.Appearance.ColumnFilterButton.ForeColor = System.Drawing.Color.Black;
            this.gvUsers.Appearance.ColumnFilterButton.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical;
            this.gvUsers.Appearance.ColumnFilterButton.Options.UseBackColor = true;
            this.gvUsers.Appearance.ColumnFilterButton.Options.UseBorderColor = true;
            this.gvUsers.Appearance.ColumnFilterButton.Options.UseForeColor = true;
            this.gvUsers.Appearance.ColumnFilterButtonActive.BackColor = System.Drawing.Color.FromArgb(247, 251, 255);
            this.gvUsers.Appearance.ColumnFilterButtonActive.BackColor2 = System.Drawing.Color.FromArgb(154, 190, 243);
            this.gvUsers.Appearance.ColumnFilterButtonActive.BorderColor = System.Drawing.Color.FromArgb(247, 251, 255);
            this.gvUsers.Appearance.ColumnFilterButtonActive.ForeColor = System.Drawing.Color.Black;
            this.gvUsers.Appearance.ColumnFilterButtonActive.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical;
            this.gvUsers.Appearance.ColumnFilterButtonActive.Options.UseBackColor = true;
            this.gvUsers.Appearance.ColumnFilterButtonActive.Options.UseBorderColor = true;
            this.gvUsers.Appearance.ColumnFilterButtonActive.Options.UseForeColor = true;
            this.gvUsers.Appearance.Empty.BackColor = System.Drawing.Color.White;
            this.gvUsers.Appearance.Empty.Options.UseBackColor = true;
            this.gvUsers.Appearance.EvenRow.BackColor = System.Drawing.Color.FromArgb(231, 242, 254);
            this.gvUsers.Appearance.EvenRow.ForeColor = System.Drawing.Color.Black;
            this.gvUsers.Appearance.EvenRow.Options.UseBackColor = true;
            this.gvUsers.Appearance.EvenRow.Options.UseForeColor = true;
            this.gvUsers.Appearance.FilterCloseButton.BackColor = System.Drawing.Color.FromArgb(221, 236, 254);
            this.gvUsers.Appearance.FilterCloseButton.BackColor2 = System.Drawing.Color.FromArgb(132, 171, 228);
            this.gvUsers.Appearance.FilterCloseButton.BorderColor = System.Drawing.Color.FromArgb(221, 236, 254);
            this.gvUsers.Appearance.FilterCloseButton.ForeColor = System.Drawing.Color.Black;
            this.gvUsers.Appearance.FilterCloseButton.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical;
            this.gvUsers.Appearance.FilterCloseButton.Options.UseBackColor = true;
            this.gvUsers.Appearance.FilterCloseButton.Options.UseBorderColor = true;
            this.gvUsers.Appearance.FilterCloseButton.Options.UseForeColor = true;
            this.gvUsers.Appearance.FilterPanel.BackColor = System.Drawing.Color.FromArgb(62, 109, 185);
            this.gvUsers.Appearance.FilterPanel.ForeColor = System.Drawing.Color.White;
            this.gvUsers.Appearance.FilterPanel.Options.UseBackColor = true;
            this.gvUsers.Appearance.FilterPanel.Options.UseForeColor = true;
            this.gvUsers.Appearance.FixedLine.BackColor = System.Drawing.Color.FromArgb(59, 97, 156);
            this.gvUsers.Appearance.FixedLine.Options.UseBackColor = true;
            this.gvUsers.Appearance.FocusedCell.BackColor = System.Drawing.Color.FromArgb(106, 153, 228);
            this.gvUsers.Appearance.FocusedCell.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold);
            this.gvUsers.Appearance.FocusedCell.ForeColor = System.Drawing.Color.Black;
            this.gvUsers.Appearance.FocusedCell.Options.UseBackColor = true;
            this.gvUsers.Appearance.FocusedCell.Options.UseFont = true;
            this.gvUsers.Appearance.FocusedCell.Options.UseForeColor = true;
            this.gvUsers.Appearance.FocusedRow.BackColor = System.Drawing.Color.FromArgb(49, 106, 197);
            this.gvUsers.Appearance.FocusedRow.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold);
            this.gvUsers.Appearance.FocusedRow.ForeColor = System.Drawing.Color.White;
            this.gvUsers.Appearance.FocusedRow.Options.UseBackColor = true;
            this.gvUsers.Appearance.FocusedRow.Options.UseFont = true;
            this.gvUsers.Appearance.FocusedRow.Options.UseForeColor = true;
            this.gvUsers.Appearance.FooterPanel.BackColor = System.Drawing.Color.FromArgb(221, 236, 254);
            this.gvUsers.Appearance.FooterPanel.BackColor2 = System.Drawing.Color.FromArgb(132, 171, 228);
            this.gvUsers.Appearance.FooterPanel.BorderColor = System.Drawing.Color.FromArgb(221, 236, 254);
            this.gvUsers.Appearance.FooterPanel.ForeColor = System.Drawing.Color.Black;
            this.gvUsers.Appearance.FooterPanel.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical;
            this.gvUsers.Appearance.FooterPanel.Options.UseBackColor = true;
            this.gvUsers.Appearance.FooterPanel.Options.UseBorderColor = true;
            this.gvUsers.Appearance.FooterPanel.Options.UseForeColor = true;
            this.gvUsers.Appearance.GroupButton.BackColor = System.Drawing.Color.FromArgb(193, 216, 247);
            this.gvUsers.Appearance.GroupButton.BorderColor = System.Drawing.Color.FromArgb(193, 216, 247);
            this.gvUsers.Appearance.GroupButton.ForeColor = System.Drawing.Color.Black;
            this.gvUsers.Appearance.GroupButton.Options.UseBackColor = true;
            this.gvUsers.Appearance.GroupButton.Options.UseBorderColor = true;
            this.gvUsers.Appearance.GroupButton.Options.UseForeColor = true;
            this.gvUsers.Appearance.GroupFooter.BackColor = System.Drawing.Color.FromArgb(193, 216, 247);
            this.gvUsers.Appearance.GroupFooter.BorderColor = System.Drawing.Color.FromArgb(193, 216, 247);
            this.gvUsers.Appearance.GroupFooter.ForeColor = System.Drawing.Color.Black;
            this.gvUsers.Appearance.GroupFooter.Options.UseBackColor = true;
            this.gvUsers.Appearance.GroupFooter.Options.UseBorderColor = true;
            this.gvUsers.Appearance.GroupFooter.Options.UseForeColor = true;
            this.gvUsers.Appearance.GroupPanel.BackColor = System.Drawing.Color.FromArgb(62, 109, 185);
            this.gvUsers.Appearance.GroupPanel.ForeColor = System.Drawing.Color.FromArgb(221, 236, 254);
            this.gvUsers.Appearance.GroupPanel.Options.UseBackColor = true;
            this.gvUsers.Appearance.GroupPanel.Options.UseForeColor = true;
            this.gvUsers.Appearance.GroupRow.BackColor = System.Drawing.Color.FromArgb(193, 216, 247);
            this.gvUsers.Appearance.GroupRow.BorderColor = System.Drawing.Color.FromArgb(193, 216, 247);
            this.gvUsers.Appearance.GroupRow.Font = new System.Drawing.Font("Tahoma", 8F, System.Drawing.FontStyle.Bold);
            this.gvUsers.Appearance.GroupRow.ForeColor = System.Drawing.Color.Black;
            this.gvUsers.Appearance.GroupRow.Options.UseBackColor = true;
            this.gvUsers.Appearance.GroupRow.Options.UseBorderColor = true;
            this.gvUsers.Appearance.GroupRow.Options.UseFont = true;
            this.gvUsers.Appearance.GroupRow.Options.UseForeColor = true;
            this.gvUsers.Appearance.HeaderPanel.BackColor = System.Drawing.Color.FromArgb(221, 236, 254);
            this.gvUsers.Appearance.HeaderPanel.BackColor2 = System.Drawing.Color.FromArgb(132, 171, 228);
            this.gvUsers.Appearance.HeaderPanel.BorderColor = System.Drawing.Color.FromArgb(221, 236, 254);
            this.gvUsers.Appearance.HeaderPanel.ForeColor = System.Drawing.Color.Black;
            this.gvUsers.Appearance.HeaderPanel.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical;
            this.gvUsers.Appearance.HeaderPanel.Options.UseBackColor = true;
            this.gvUsers.Appearance.HeaderPanel.Options.UseBorderColor = true;
            this.gvUsers.Appearance.HeaderPanel.Options.UseForeColor = true;
            this.gvUsers.Appearance.HideSelectionRow.BackColor = System.Drawing.Color.FromArgb(106, 153, 228);
            this.gvUsers.Appearance.HideSelectionRow.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold);
            this.gvUsers.Appearance.HideSelectionRow.ForeColor = System.Drawing.Color.FromArgb(208, 224, 251);
            this.gvUsers.Appearance.HideSelectionRow.Options.UseBackColor = true;
            this.gvUsers.Appearance.HideSelectionRow.Options.UseFont = true;
            this.gvUsers.Appearance.HideSelectionRow.Options.UseForeColor = true;
            this.gvUsers.Appearance.HorzLine.BackColor = System.Drawing.Color.FromArgb(99, 127, 196);
            this.gvUsers.Appearance.HorzLine.Options.UseBackColor = true;
            this.gvUsers.Appearance.OddRow.BackColor = System.Drawing.Color.White;
            this.gvUsers.Appearance.OddRow.ForeColor = System.Drawing.Color.Black;
            this.gvUsers.Appearance.OddRow.Options.UseBackColor = true;
            this.gvUsers.Appearance.OddRow.Options.UseForeColor = true;
            this.gvUsers.Appearance.Preview.BackColor = System.Drawing.Color.FromArgb(249, 252, 255);
            this.gvUsers.Appearance.Preview.ForeColor = System.Drawing.Color.FromArgb(88, 129, 185);
            this.gvUsers.Appearance.Preview.Options.UseBackColor = true;
            this.gvUsers.Appearance.Preview.Options.UseForeColor = true;
            this.gvUsers.Appearance.Row.BackColor = System.Drawing.Color.White;
            this.gvUsers.Appearance.Row.ForeColor = System.Drawing.Color.Black;
            this.gvUsers.Appearance.Row.Options.UseBackColor = true;
            this.gvUsers.Appearance.Row.Options.UseForeColor = true;
            this.gvUsers.Appearance.RowSeparator.BackColor = System.Drawing.Color.White;
            this.gvUsers.Appearance.RowSeparator.Options.UseBackColor = true;
            this.gvUsers.Appearance.SelectedRow.BackColor = System.Drawing.Color.FromArgb(69, 126, 217);
            this.gvUsers.Appearance.SelectedRow.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold);
            this.gvUsers.Appearance.SelectedRow.ForeColor = System.Drawing.Color.White;
            this.gvUsers.Appearance.SelectedRow.Options.UseBackColor = true;
            this.gvUsers.Appearance.SelectedRow.Options.UseFont = true;
            this.gvUsers.Appearance.SelectedRow.Options.UseForeColor = true;
            this.gvUsers.Appearance.VertLine.BackColor = System.Drawing.Color.FromArgb(99, 127, 196);
            this.gvUsers.Appearance.VertLine.Options.UseBackColor = true;
            this.gvUsers.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] {
            this.gridColumn1,
            this.gridColumn2,
            this.gridColumn9,
            this.gridColumn5,
            this.gridColumn3});
            styleFormatCondition1.Appearance.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold);
            styleFormatCondition1.Appearance.Options.UseFont = true;
            styleFormatCondition1.ApplyToRow = true;
            styleFormatCondition1.Condition = DevExpress.XtraGrid.FormatConditionEnum.Expression;
            styleFormatCondition1.Expression = "[Изменена]";
            styleFormatCondition1.Value1 = true;
            this.gvUsers.FormatConditions.AddRange(new DevExpress.XtraGrid.StyleFormatCondition[] {
            styleFormatCondition1});
            this.gvUsers.GridControl = this.gridUsers;
            this.gvUsers.Name = "gvUsers";
            this.gvUsers.OptionsBehavior.EditorShowMode = DevExpress.Utils.EditorShowMode.MouseDown;
            this.gvUsers.OptionsCustomization.AllowGroup = false;
            this.gvUsers.OptionsDetail.AllowZoomDetail = false;
            this.gvUsers.OptionsDetail.EnableMasterViewMode = false;
            this.gvUsers.OptionsDetail.ShowDetailTabs = false;
            this.gvUsers.OptionsDetail.SmartDetailExpand = false;
            this.gvUsers.OptionsFilter.AllowFilterEditor = false;
            this.gvUsers.OptionsFilter.FilterEditorUseMenuForOperandsAndOperators = false;
            this.gvUsers.OptionsSelection.MultiSelect = true;
            this.gvUsers.OptionsView.EnableAppearanceEvenRow = true;
            this.gvUsers.OptionsView.EnableAppearanceOddRow = true;
            this.gvUsers.OptionsView.ShowAutoFilterRow = true;
            this.gvUsers.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never;
            this.gvUsers.OptionsView.ShowGroupPanel = false;
            this.gvUsers.FocusedRowChanged += new DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventHandler(this.gvUsers_FocusedRowChanged);
            this.gvUsers.CellValueChanging += new DevExpress.XtraGrid.Views.Base.CellValueChangedEventHandler(this.gvUsers_CellValueChanging);
            // 
            // gridColumn1
            // 
            this.gridColumn1.AppearanceHeader.Options.UseTextOptions = true;
            this.gridColumn1.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gridColumn1.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap;
            this.gridColumn1.Caption = "Логин пользователя";
            this.gridColumn1.FieldName = "Логин";
            this.gridColumn1.Name = "gridColumn1";
            this.gridColumn1.OptionsColumn.AllowMove = false;
            this.gridColumn1.OptionsColumn.FixedWidth = true;
            this.gridColumn1.Visible = true;
            this.gridColumn1.VisibleIndex = 0;
            this.gridColumn1.Width = 150;
            // 
            // gridColumn2
            // 
            this.gridColumn2.AppearanceHeader.Options.UseTextOptions = true;
            this.gridColumn2.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gridColumn2.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap;
            this.gridColumn2.Caption = "ФИО пользователя";
            this.gridColumn2.FieldName = "ФИО";
            this.gridColumn2.Name = "gridColumn2";
            this.gridColumn2.OptionsColumn.AllowMove = false;
            this.gridColumn2.OptionsColumn.FixedWidth = true;
            this.gridColumn2.Visible = true;
            this.gridColumn2.VisibleIndex = 1;
            this.gridColumn2.Width = 212;
            // 
            // gridColumn9
            // 
            this.gridColumn9.AppearanceHeader.Options.UseTextOptions = true;
            this.gridColumn9.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gridColumn9.Caption = "Телефон";
            this.gridColumn9.FieldName = "Телефон";
            this.gridColumn9.Name = "gridColumn9";
            this.gridColumn9.OptionsColumn.AllowMove = false;
            this.gridColumn9.OptionsColumn.FixedWidth = true;
            this.gridColumn9.Visible = true;
            this.gridColumn9.VisibleIndex = 2;
            this.gridColumn9.Width = 159;
            // 
            // gridColumn5
            // 
            this.gridColumn5.AppearanceHeader.Options.UseTextOptions = true;
            this.gridColumn5.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gridColumn5.Caption = "E-Mail";
            this.gridColumn5.FieldName = "Email";
            this.gridColumn5.Name = "gridColumn5";
            this.gridColumn5.OptionsColumn.AllowMove = false;
            this.gridColumn5.OptionsColumn.FixedWidth = true;
            this.gridColumn5.Visible = true;
            this.gridColumn5.VisibleIndex = 3;
            this.gridColumn5.Width = 159;
            // 
            // gridColumn3
            // 
            this.gridColumn3.AppearanceHeader.Options.UseTextOptions = true;
            this.gridColumn3.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gridColumn3.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap;
            this.gridColumn3.Caption = "Описание";
            this.gridColumn3.FieldName = "Описание";
            this.gridColumn3.MinWidth = 100;
            this.gridColumn3.Name = "gridColumn3";
            this.gridColumn3.OptionsColumn.AllowMove = false;
            this.gridColumn3.Visible = true;
            this.gridColumn3.VisibleIndex = 4;
            this.gridColumn3.Width = 311;
            // 
            // repositoryItemCheckEdit3
            // 
            this.repositoryItemCheckEdit3.AutoHeight = false;
            this.repositoryItemCheckEdit3.Name = "repositoryItemCheckEdit3";
            this.repositoryItemCheckEdit3.ValueGrayed = false;
            // 
            // gridRoles
            // 
            this.gridRoles.Dock = System.Windows.Forms.DockStyle.Fill;
            this.gridRoles.Location = new System.Drawing.Point(0, 31);
            this.gridRoles.MainView = this.gvRoles;
            this.gridRoles.Name = "gridRoles";
            this.gridRoles.Size = new System.Drawing.Size(330, 134);
            this.gridRoles.TabIndex = 2;
            this.gridRoles.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] {
            this.gvRoles});
            this.gridRoles.DoubleClick += new System.EventHandler(this.gvRoles_DoubleClick);
            // 
            // gvRoles
            // 
            this.gvRoles.Appearance.ColumnFilterButton.BackColor = System.Drawing.Color.FromArgb(221, 236, 254);
            this.gvRoles.Appearance.ColumnFilterButton.BackColor2 = System.Drawing.Color.FromArgb(132, 171, 228);
            this.gvRoles.Appearance.ColumnFilterButton.BorderColor = System.Drawing.Color.FromArgb(221, 236, 254);
            this.gvRoles.Appearance.ColumnFilterButton.ForeColor = System.Drawing.Color.Black;
            this.gvRoles.Appearance.ColumnFilterButton.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical;
            this.gvRoles.Appearance.ColumnFilterButton.Options.UseBackColor = true;
            this.gvRoles.Appearance.ColumnFilterButton.Options.UseBorderColor = true;
            this.gvRoles.Appearance.ColumnFilterButton.Options.UseForeColor = true;
            this.gvRoles.Appearance.ColumnFilterButtonActive.BackColor = System.Drawing.Color.FromArgb(247, 251, 255);
            this.gvRoles.Appearance.ColumnFilterButtonActive.BackColor2 = System.Drawing.Color.FromArgb(154, 190, 243);
            this.gvRoles.Appearance.ColumnFilterButtonActive.BorderColor = System.Drawing.Color.FromArgb(247, 251, 255);
            this.gvRoles.Appearance.ColumnFilterButtonActive.ForeColor = System.Drawing.Color.Black;
            this.gvRoles.Appearance.ColumnFilterButtonActive.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical;
            this.gvRoles.Appearance.ColumnFilterButtonActive.Options.UseBackColor = true;
            this.gvRoles.Appearance.ColumnFilterButtonActive.Options.UseBorderColor = true;
            this.gvRoles.Appearance.ColumnFilterButtonActive.Options.UseForeColor = true;
            this.gvRoles.Appearance.Empty.BackColor = System.Drawing.Color.White;
            this.gvRoles.Appearance.Empty.Options.UseBackColor = true;
            this.gvRoles.Appearance.EvenRow.BackColor = System.Drawing.Color.FromArgb(231, 242, 254);
            this.gvRoles.Appearance.EvenRow.ForeColor = System.Drawing.Color.Black;
            this.gvRoles.Appearance.EvenRow.Options.UseBackColor = true;
            this.gvRoles.Appearance.EvenRow.Options.UseForeColor = true;
            this.gvRoles.Appearance.FilterCloseButton.BackColor = System.Drawing.Color.FromArgb(221, 236, 254);
            this.gvRoles.Appearance.FilterCloseButton.BackColor2 = System.Drawing.Color.FromArgb(132, 171, 228);
            this.gvRoles.Appearance.FilterCloseButton.BorderColor = System.Drawing.Color.FromArgb(221, 236, 254);
            this.gvRoles.Appearance.FilterCloseButton.ForeColor = System.Drawing.Color.Black;
            this.gvRoles.Appearance.FilterCloseButton.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical;
            this.gvRoles.Appearance.FilterCloseButton.Options.UseBackColor = true;
            this.gvRoles.Appearance.FilterCloseButton.Options.UseBorderColor = true;
            this.gvRoles.Appearance.FilterCloseButton.Options.UseForeColor = true;
            this.gvRoles.Appearance.FilterPanel.BackColor = System.Drawing.Color.FromArgb(62, 109, 185);
            this.gvRoles.Appearance.FilterPanel.ForeColor = System.Drawing.Color.White;
            this.gvRoles.Appearance.FilterPanel.Options.UseBackColor = true;
            this.gvRoles.Appearance.FilterPanel.Options.UseForeColor = true;
            this.gvRoles.Appearance.FixedLine.BackColor = System.Drawing.Color.FromArgb(59, 97, 156);
            this.gvRoles.Appearance.FixedLine.Options.UseBackColor = true;
            this.gvRoles.Appearance.FocusedCell.BackColor = System.Drawing.Color.White;
            this.gvRoles.Appearance.FocusedCell.ForeColor = System.Drawing.Color.Black;
            this.gvRoles.Appearance.FocusedCell.Options.UseBackColor = true;
            this.gvRoles.Appearance.FocusedCell.Options.UseForeColor = true;
            this.gvRoles.Appearance.FocusedRow.BackColor = System.Drawing.Color.FromArgb(49, 106, 197);
            this.gvRoles.Appearance.FocusedRow.ForeColor = System.Drawing.Color.White;
            this.gvRoles.Appearance.FocusedRow.Options.UseBackColor = true;
            this.gvRoles.Appearance.FocusedRow.Options.UseForeColor = true;
            this.gvRoles.Appearance.FooterPanel.BackColor = System.Drawing.Color.FromArgb(221, 236, 254);
            this.gvRoles.Appearance.FooterPanel.BackColor2 = System.Drawing.Color.FromArgb(132, 171, 228);
            this.gvRoles.Appearance.FooterPanel.BorderColor = System.Drawing.Color.FromArgb(221, 236, 254);
            this.gvRoles.Appearance.FooterPanel.ForeColor = System.Drawing.Color.Black;
            this.gvRoles.Appearance.FooterPanel.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical;
            this.gvRoles.Appearance.FooterPanel.Options.UseBackColor = true;
            this.gvRoles.Appearance.FooterPanel.Options.UseBorderColor = true;
            this.gvRoles.Appearance.FooterPanel.Options.UseForeColor = true;
            this.gvRoles.Appearance.GroupButton.BackColor = System.Drawing.Color.FromArgb(193, 216, 247);
            this.gvRoles.Appearance.GroupButton.BorderColor = System.Drawing.Color.FromArgb(193, 216, 247);
            this.gvRoles.Appearance.GroupButton.ForeColor = System.Drawing.Color.Black;
            this.gvRoles.Appearance.GroupButton.Options.UseBackColor = true;
            this.gvRoles.Appearance.GroupButton.Options.UseBorderColor = true;
            this.gvRoles.Appearance.GroupButton.Options.UseForeColor = true;
            this.gvRoles.Appearance.GroupFooter.BackColor = System.Drawing.Color.FromArgb(193, 216, 247);
            this.gvRoles.Appearance.GroupFooter.BorderColor = System.Drawing.Color.FromArgb(193, 216, 247);
            this.gvRoles.Appearance.GroupFooter.ForeColor = System.Drawing.Color.Black;
            this.gvRoles.Appearance.GroupFooter.Options.UseBackColor = true;
            this.gvRoles.Appearance.GroupFooter.Options.UseBorderColor = true;
            this.gvRoles.Appearance.GroupFooter.Options.UseForeColor = true;
            this.gvRoles.Appearance.GroupPanel.BackColor = System.Drawing.Color.FromArgb(62, 109, 185);
            this.gvRoles.Appearance.GroupPanel.ForeColor = System.Drawing.Color.FromArgb(221, 236, 254);
            this.gvRoles.Appearance.GroupPanel.Options.UseBackColor = true;
            this.gvRoles.Appearance.GroupPanel.Options.UseForeColor = true;
            this.gvRoles.Appearance.GroupRow.BackColor = System.Drawing.Color.FromArgb(193, 216, 247);
            this.gvRoles.Appearance.GroupRow.BorderColor = System.Drawing.Color.FromArgb(193, 216, 247);
            this.gvRoles.Appearance.GroupRow.Font = new System.Drawing.Font("Tahoma", 8F, System.Drawing.FontStyle.Bold);
            this.gvRoles.Appearance.GroupRow.ForeColor = System.Drawing.Color.Black;
            this.gvRoles.Appearance.GroupRow.Options.UseBackColor = true;
            this.gvRoles.Appearance.GroupRow.Options.UseBorderColor = true;
            this.gvRoles.Appearance.GroupRow.Options.UseFont = true;
            this.gvRoles.Appearance.GroupRow.Options.UseForeColor = true;
            this.gvRoles.Appearance.HeaderPanel.BackColor = System.Drawing.Color.FromArgb(221, 236, 254);
            this.gvRoles.Appearance.HeaderPanel.BackColor2 = System.Drawing.Color.FromArgb(132, 171, 228);
            this.gvRoles.Appearance.HeaderPanel.BorderColor = System.Drawing.Color.FromArgb(221, 236, 254);
            this.gvRoles.Appearance.HeaderPanel.ForeColor = System.Drawing.Color.Black;
            this.gvRoles.Appearance.HeaderPanel.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical;
            this.gvRoles.Appearance.HeaderPanel.Options.UseBackColor = true;
            this.gvRoles.Appearance.HeaderPanel.Options.UseBorderColor = true;
            this.gvRoles.Appearance.HeaderPanel.Options.UseForeColor = true;
            this.gvRoles.Appearance.HideSelectionRow.BackColor = System.Drawing.Color.FromArgb(106, 153, 228);
            this.gvRoles.Appearance.HideSelectionRow.ForeColor = System.Drawing.Color.FromArgb(208, 224, 251);
            this.gvRoles.Appearance.HideSelectionRow.Options.UseBackColor = true;
            this.gvRoles.Appearance.HideSelectionRow.Options.UseForeColor = true;
            this.gvRoles.Appearance.HorzLine.BackColor = System.Drawing.Color.FromArgb(99, 127, 196);
            this.gvRoles.Appearance.HorzLine.Options.UseBackColor = true;
            this.gvRoles.Appearance.OddRow.BackColor = System.Drawing.Color.White;
            this.gvRoles.Appearance.OddRow.ForeColor = System.Drawing.Color.Black;
            this.gvRoles.Appearance.OddRow.Options.UseBackColor = true;
            this.gvRoles.Appearance.OddRow.Options.UseForeColor = true;
            this.gvRoles.Appearance.Preview.BackColor = System.Drawing.Color.FromArgb(249, 252, 255);
            this.gvRoles.Appearance.Preview.ForeColor = System.Drawing.Color.FromArgb(88, 129, 185);
            this.gvRoles.Appearance.Preview.Options.UseBackColor = true;
            this.gvRoles.Appearance.Preview.Options.UseForeColor = true;
            this.gvRoles.Appearance.Row.BackColor = System.Drawing.Color.White;
            this.gvRoles.Appearance.Row.ForeColor = System.Drawing.Color.Black;
            this.gvRoles.Appearance.Row.Options.UseBackColor = true;
            this.gvRoles.Appearance.Row.Options.UseForeColor = true;
            this.gvRoles.Appearance.RowSeparator.BackColor = System.Drawing.Color.White;
            this.gvRoles.Appearance.RowSeparator.Options.UseBackColor = true;
            this.gvRoles.Appearance.SelectedRow.BackColor = System.Drawing.Color.FromArgb(69, 126, 217);
            this.gvRoles.Appearance.SelectedRow.ForeColor = System.Drawing.Color.White;
            this.gvRoles.Appearance.SelectedRow.Options.UseBackColor = true;
            this.gvRoles.Appearance.SelectedRow.Options.UseForeColor = true;
            this.gvRoles.Appearance.VertLine.BackColor = System.Drawing.Color.FromArgb(99, 127, 196);
            this.gvRoles.Appearance.VertLine.Options.UseBackColor = true;
            this.gvRoles.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] {
            this.gridColumn6});
            this.gvRoles.GridControl = this.gridRoles;
            this.gvRoles.Name = "gvRoles";
            this.gvRoles.OptionsBehavior.EditorShowMode = DevExpress.Utils.EditorShowMode.MouseUp;
            this.gvRoles.OptionsCustomization.AllowGroup = false;
            this.gvRoles.OptionsDetail.EnableMasterViewMode = false;
            this.gvRoles.OptionsView.EnableAppearanceEvenRow = true;
            this.gvRoles.OptionsView.EnableAppearanceOddRow = true;
            this.gvRoles.OptionsView.ShowAutoFilterRow = true;
            this.gvRoles.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never;
            this.gvRoles.OptionsView.ShowGroupPanel = false;
            // 
            // gridColumn6
            // 
            this.gridColumn6.AppearanceHeader.Options.UseTextOptions = true;
            this.gridColumn6.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gridColumn6.Caption = "Доступные роли";
            this.gridColumn6.FieldName = "Имя";
            this.gridColumn6.Name = "gridColumn6";
            this.gridColumn6.OptionsColumn.AllowEdit = false;
            this.gridColumn6.OptionsColumn.AllowFocus = false;
            this.gridColumn6.OptionsColumn.AllowMove = false;
            this.gridColumn6.Visible = true;
            this.gridColumn6.VisibleIndex = 0;
            // 
            // gridUsRole
            // 
            this.gridUsRole.Dock = System.Windows.Forms.DockStyle.Fill;
            this.gridUsRole.Location = new System.Drawing.Point(0, 31);
            this.gridUsRole.MainView = this.gvUsRole;
            this.gridUsRole.Name = "gridUsRole";
            this.gridUsRole.RepositoryItems.AddRange(new DevExpress.XtraEditors.Repository.RepositoryItem[] {
            this.repositoryItemTextEdit1});
            this.gridUsRole.Size = new System.Drawing.Size(675, 134);
            this.gridUsRole.TabIndex = 3;
            this.gridUsRole.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] {
            this.gvUsRole});
            this.gridUsRole.DoubleClick += new System.EventHandler(this.gvUsRole_DoubleClick);
            this.gridUsRole.KeyDown += new System.Windows.Forms.KeyEventHandler(this.gridUsRole_KeyDown);
            // 
            // gvUsRole
            // 
            this.gvUsRole.Appearance.ColumnFilterButton.BackColor = System.Drawing.Color.FromArgb(221, 236, 254);
            this.gvUsRole.Appearance.ColumnFilterButton.BackColor2 = System.Drawing.Color.FromArgb(132, 171, 228);
            this.gvUsRole.Appearance.ColumnFilterButton.BorderColor = System.Drawing.Color.FromArgb(221, 236, 254);
            this.gvUsRole.Appearance.ColumnFilterButton.ForeColor = System.Drawing.Color.Black;
            this.gvUsRole.Appearance.ColumnFilterButton.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical;
            this.gvUsRole.Appearance.ColumnFilterButton.Options.UseBackColor = true;
            this.gvUsRole.Appearance.ColumnFilterButton.Options.UseBorderColor = true;
            this.gvUsRole.Appearance.ColumnFilterButton.Options.UseForeColor = true;
            this.gvUsRole.Appearance.ColumnFilterButtonActive.BackColor = System.Drawing.Color.FromArgb(247, 251, 255);
            this.gvUsRole.Appearance.ColumnFilterButtonActive.BackColor2 = System.Drawing.Color.FromArgb(154, 190, 243);
            this.gvUsRole.Appearance.ColumnFilterButtonActive.BorderColor = System.Drawing.Color.FromArgb(247, 251, 255);
            this.gvUsRole.Appearance.ColumnFilterButtonActive.ForeColor = System.Drawing.Color.Black;
            this.gvUsRole.Appearance.ColumnFilterButtonActive.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical;
            this.gvUsRole.Appearance.ColumnFilterButtonActive.Options.UseBackColor = true;
            this.gvUsRole.Appearance.ColumnFilterButtonActive.Options.UseBorderColor = true;
            this.gvUsRole.Appearance.ColumnFilterButtonActive.Options.UseForeColor = true;
            this.gvUsRole.Appearance.Empty.BackColor = System.Drawing.Color.White;
            this.gvUsRole.Appearance.Empty.Options.UseBackColor = true;
            this.gvUsRole.Appearance.EvenRow.BackColor = System.Drawing.Color.FromArgb(231, 242, 254);
            this.gvUsRole.Appearance.EvenRow.ForeColor = System.Drawing.Color.Black;
            this.gvUsRole.Appearance.EvenRow.Options.UseBackColor = true;
            this.gvUsRole.Appearance.EvenRow.Options.UseForeColor = true;
            this.gvUsRole.Appearance.FilterCloseButton.BackColor = System.Drawing.Color.FromArgb(221, 236, 254);
            this.gvUsRole.Appearance.FilterCloseButton.BackColor2 = System.Drawing.Color.FromArgb(132, 171, 228);
            this.gvUsRole.Appearance.FilterCloseButton.BorderColor = System.Drawing.Color.FromArgb(221, 236, 254);
            this.gvUsRole.Appearance.FilterCloseButton.ForeColor = System.Drawing.Color.Black;
            this.gvUsRole.Appearance.FilterCloseButton.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical;
            this.gvUsRole.Appearance.FilterCloseButton.Options.UseBackColor = true;
            this.gvUsRole.Appearance.FilterCloseButton.Options.UseBorderColor = true;
            this.gvUsRole.Appearance.FilterCloseButton.Options.UseForeColor = true;
            this.gvUsRole.Appearance.FilterPanel.BackColor = System.Drawing.Color.FromArgb(62, 109, 185);
            this.gvUsRole.Appearance.FilterPanel.ForeColor = System.Drawing.Color.White;
            this.gvUsRole.Appearance.FilterPanel.Options.UseBackColor = true;
            this.gvUsRole.Appearance.FilterPanel.Options.UseForeColor = true;
            this.gvUsRole.Appearance.FixedLine.BackColor = System.Drawing.Color.FromArgb(59, 97, 156);
            this.gvUsRole.Appearance.FixedLine.Options.UseBackColor = true;
            this.gvUsRole.Appearance.FocusedCell.BackColor = System.Drawing.Color.White;
            this.gvUsRole.Appearance.FocusedCell.ForeColor = System.Drawing.Color.Black;
            this.gvUsRole.Appearance.FocusedCell.Options.UseBackColor = true;
            this.gvUsRole.Appearance.FocusedCell.Options.UseForeColor = true;
            this.gvUsRole.Appearance.FocusedRow.BackColor = System.Drawing.Color.FromArgb(49, 106, 197);
            this.gvUsRole.Appearance.FocusedRow.ForeColor = System.Drawing.Color.White;
            this.gvUsRole.Appearance.FocusedRow.Options.UseBackColor = true;
            this.gvUsRole.Appearance.FocusedRow.Options.UseForeColor = true;
            this.gvUsRole.Appearance.FooterPanel.BackColor = System.Drawing.Color.FromArgb(221, 236, 254);
            this.gvUsRole.Appearance.FooterPanel.BackColor2 = System.Drawing.Color.FromArgb(132, 171, 228);
            this.gvUsRole.Appearance.FooterPanel.BorderColor = System.Drawing.Color.FromArgb(221, 236, 254);
            this.gvUsRole.Appearance.FooterPanel.ForeColor = System.Drawing.Color.Black;
            this.gvUsRole.Appearance.FooterPanel.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical;
            this.gvUsRole.Appearance.FooterPanel.Options.UseBackColor = true;
            this.gvUsRole.Appearance.FooterPanel.Options.UseBorderColor = true;
            this.gvUsRole.Appearance.FooterPanel.Options.UseForeColor = true;
            this.gvUsRole.Appearance.GroupButton.BackColor = System.Drawing.Color.FromArgb(193, 216, 247);
            this.gvUsRole.Appearance.GroupButton.BorderColor = System.Drawing.Color.FromArgb(193, 216, 247);
            this.gvUsRole.Appearance.GroupButton.ForeColor = System.Drawing.Color.Black;
            this.gvUsRole.Appearance.GroupButton.Options.UseBackColor = true;
            this.gvUsRole.Appearance.GroupButton.Options.UseBorderColor = true;
            this.gvUsRole.Appearance.GroupButton.Options.UseForeColor = true;
            this.gvUsRole.Appearance.GroupFooter.BackColor = System.Drawing.Color.FromArgb(193, 216, 247);
            this.gvUsRole.Appearance.GroupFooter.BorderColor = System.Drawing.Color.FromArgb(193, 216, 247);
            this.gvUsRole.Appearance.GroupFooter.ForeColor = System.Drawing.Color.Black;
            this.gvUsRole.Appearance.GroupFooter.Options.UseBackColor = true;
            this.gvUsRole.Appearance.GroupFooter.Options.UseBorderColor = true;
            this.gvUsRole.Appearance.GroupFooter.Options.UseForeColor = true;
            this.gvUsRole.Appearance.GroupPanel.BackColor = System.Drawing.Color.FromArgb(62, 109, 185);
            this.gvUsRole.Appearance.GroupPanel.ForeColor = System.Drawing.Color.FromArgb(221, 236, 254);
            this.gvUsRole.Appearance.GroupPanel.Options.UseBackColor = true;
            this.gvUsRole.Appearance.GroupPanel.Options.UseForeColor = true;
            this.gvUsRole.Appearance.GroupRow.BackColor = System.Drawing.Color.FromArgb(193, 216, 247);
            this.gvUsRole.Appearance.GroupRow.BorderColor = System.Drawing.Color.FromArgb(193, 216, 247);
            this.gvUsRole.Appearance.GroupRow.Font = new System.Drawing.Font("Tahoma", 8F, System.Drawing.FontStyle.Bold);
            this.gvUsRole.Appearance.GroupRow.ForeColor = System.Drawing.Color.Black;
            this.gvUsRole.Appearance.GroupRow.Options.UseBackColor = true;
            this.gvUsRole.Appearance.GroupRow.Options.UseBorderColor = true;
            this.gvUsRole.Appearance.GroupRow.Options.UseFont = true;
            this.gvUsRole.Appearance.GroupRow.Options.UseForeColor = true;
            this.gvUsRole.Appearance.HeaderPanel.BackColor = System.Drawing.Color.FromArgb(221, 236, 254);
            this.gvUsRole.Appearance.HeaderPanel.BackColor2 = System.Drawing.Color.FromArgb(132, 171, 228);
            this.gvUsRole.Appearance.HeaderPanel.BorderColor = System.Drawing.Color.FromArgb(221, 236, 254);
            this.gvUsRole.Appearance.HeaderPanel.ForeColor = System.Drawing.Color.Black;
            this.gvUsRole.Appearance.HeaderPanel.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical;
            this.gvUsRole.Appearance.HeaderPanel.Options.UseBackColor = true;
            this.gvUsRole.Appearance.HeaderPanel.Options.UseBorderColor = true;
            this.gvUsRole.Appearance.HeaderPanel.Options.UseForeColor = true;
            this.gvUsRole.Appearance.HideSelectionRow.BackColor = System.Drawing.Color.FromArgb(106, 153, 228);
            this.gvUsRole.Appearance.HideSelectionRow.ForeColor = System.Drawing.Color.FromArgb(208, 224, 251);
            this.gvUsRole.Appearance.HideSelectionRow.Options.UseBackColor = true;
            this.gvUsRole.Appearance.HideSelectionRow.Options.UseForeColor = true;
            this.gvUsRole.Appearance.HorzLine.BackColor = System.Drawing.Color.FromArgb(99, 127, 196);
            this.gvUsRole.Appearance.HorzLine.Options.UseBackColor = true;
            this.gvUsRole.Appearance.OddRow.BackColor = System.Drawing.Color.White;
            this.gvUsRole.Appearance.OddRow.ForeColor = System.Drawing.Color.Black;
            this.gvUsRole.Appearance.OddRow.Options.UseBackColor = true;
            this.gvUsRole.Appearance.OddRow.Options.UseForeColor = true;
            this.gvUsRole.Appearance.Preview.BackColor = System.Drawing.Color.FromArgb(249, 252, 255);
            this.gvUsRole.Appearance.Preview.ForeColor = System.Drawing.Color.FromArgb(88, 129, 185);
            this.gvUsRole.Appearance.Preview.Options.UseBackColor = true;
            this.gvUsRole.Appearance.Preview.Options.UseForeColor = true;
            this.gvUsRole.Appearance.Row.BackColor = System.Drawing.Color.White;
            this.gvUsRole.Appearance.Row.ForeColor = System.Drawing.Color.Black;
            this.gvUsRole.Appearance.Row.Options.UseBackColor = true;
            this.gvUsRole.Appearance.Row.Options.UseForeColor = true;
            this.gvUsRole.Appearance.RowSeparator.BackColor = System.Drawing.Color.White;
            this.gvUsRole.Appearance.RowSeparator.Options.UseBackColor = true;
            this.gvUsRole.Appearance.SelectedRow.BackColor = System.Drawing.Color.FromArgb(69, 126, 217);
            this.gvUsRole.Appearance.SelectedRow.ForeColor = System.Drawing.Color.White;
            this.gvUsRole.Appearance.SelectedRow.Options.UseBackColor = true;
            this.gvUsRole.Appearance.SelectedRow.Options.UseForeColor = true;
            this.gvUsRole.Appearance.VertLine.BackColor = System.Drawing.Color.FromArgb(99, 127, 196);
            this.gvUsRole.Appearance.VertLine.Options.UseBackColor = true;
            this.gvUsRole.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] {
            this.gridColumn7,
            this.gridColumn8,
            this.gridColumn4});
            styleFormatCondition2.Appearance.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold);
            styleFormatCondition2.Appearance.Options.UseFont = true;
            styleFormatCondition2.ApplyToRow = true;
            styleFormatCondition2.Condition = DevExpress.XtraGrid.FormatConditionEnum.Expression;
            styleFormatCondition2.Expression = "[Изменена]";
            styleFormatCondition2.Value1 = true;
            this.gvUsRole.FormatConditions.AddRange(new DevExpress.XtraGrid.StyleFormatCondition[] {
            styleFormatCondition2});
            this.gvUsRole.GridControl = this.gridUsRole;
            this.gvUsRole.GroupCount = 1;
            this.gvUsRole.Name = "gvUsRole";
            this.gvUsRole.OptionsBehavior.Editable = false;
            this.gvUsRole.OptionsBehavior.EditorShowMode = DevExpress.Utils.EditorShowMode.MouseUp;
            this.gvUsRole.OptionsCustomization.AllowGroup = false;
            this.gvUsRole.OptionsDetail.EnableMasterViewMode = false;
            this.gvUsRole.OptionsDetail.ShowDetailTabs = false;
            this.gvUsRole.OptionsDetail.SmartDetailExpand = false;
            this.gvUsRole.OptionsSelection.MultiSelect = true;
            this.gvUsRole.OptionsView.EnableAppearanceEvenRow = true;
            this.gvUsRole.OptionsView.EnableAppearanceOddRow = true;
            this.gvUsRole.OptionsView.ShowAutoFilterRow = true;
            this.gvUsRole.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never;
            this.gvUsRole.OptionsView.ShowGroupedColumns = true;
            this.gvUsRole.OptionsView.ShowGroupPanel = false;
            this.gvUsRole.SortInfo.AddRange(new DevExpress.XtraGrid.Columns.GridColumnSortInfo[] {
            new DevExpress.XtraGrid.Columns.GridColumnSortInfo(this.gridColumn7, DevExpress.Data.ColumnSortOrder.Ascending)});
            this.gvUsRole.CustomColumnDisplayText += new DevExpress.XtraGrid.Views.Base.CustomColumnDisplayTextEventHandler(this.gvUsRole_CustomColumnDisplayText);
            // 
            // gridColumn7
            // 
            this.gridColumn7.AppearanceHeader.Options.UseTextOptions = true;
            this.gridColumn7.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gridColumn7.Caption = "Роль";
            this.gridColumn7.FieldName = "Роль";
            this.gridColumn7.FieldNameSortGroup = "Роль";
            this.gridColumn7.Name = "gridColumn7";
            this.gridColumn7.OptionsColumn.AllowEdit = false;
            this.gridColumn7.OptionsColumn.AllowFocus = false;
            this.gridColumn7.OptionsColumn.AllowMove = false;
            this.gridColumn7.Width = 557;
            // 
            // gridColumn8
            // 
            this.gridColumn8.AppearanceHeader.Options.UseTextOptions = true;
            this.gridColumn8.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gridColumn8.Caption = "Объект";
            this.gridColumn8.FieldName = "Объект";
            this.gridColumn8.MaxWidth = 100;
            this.gridColumn8.Name = "gridColumn8";
            this.gridColumn8.Visible = true;
            this.gridColumn8.VisibleIndex = 0;
            this.gridColumn8.Width = 100;
            // 
            // gridColumn4
            // 
            this.gridColumn4.Caption = "Название";
            this.gridColumn4.ColumnEdit = this.repositoryItemTextEdit1;
            this.gridColumn4.FieldName = "ИмяОбъекта";
            this.gridColumn4.Name = "gridColumn4";
            this.gridColumn4.Visible = true;
            this.gridColumn4.VisibleIndex = 1;
            this.gridColumn4.Width = 20;
            // 
            // repositoryItemTextEdit1
            // 
            this.repositoryItemTextEdit1.AutoHeight = false;
            this.repositoryItemTextEdit1.Name = "repositoryItemTextEdit1";
            this.repositoryItemTextEdit1.NullText = "не указан или не требуется";
            // 
            // barManager1
            // 
            this.barManager1.Bars.AddRange(new DevExpress.XtraBars.Bar[] {
            this.bar1,
            this.bar3,
            this.bar2});
            this.barManager1.DockControls.Add(this.barDockControlTop);
            this.barManager1.DockControls.Add(this.barDockControlBottom);
            this.barManager1.DockControls.Add(this.barDockControlLeft);
            this.barManager1.DockControls.Add(this.barDockControlRight);
            this.barManager1.DockControls.Add(this.standaloneBarDockControl1);
            this.barManager1.DockControls.Add(this.standaloneBarDockControl2);
            this.barManager1.Form = this;
            this.barManager1.Items.AddRange(new DevExpress.XtraBars.BarItem[] {
            this.bSave,
            this.barSubItem1,
            this.bAddUser,
            this.bDelUser,
            this.barSubItem2,
            this.bAddPass,
            this.bDelPass,
            this.chkWinAuth,
            this.barSubItem3,
            this.bAddRole,
            this.bDelRole,
            this.bHelp,
            this.bbiAdmins,
            this.bbiRoleSettings,
            this.bbiAddObject,
            this.bbiSettingsUsRole,
            this.bbiDelUsRole,
            this.bbiRefresh,
            this.bbiDeleteSID});
            this.barManager1.MaxItemId = 28;
            this.barManager1.RepositoryItems.AddRange(new DevExpress.XtraEditors.Repository.RepositoryItem[] {
            this.repositoryItemCheckEdit1,
            this.repositoryItemCheckEdit2});
            // 
            // bar1
            // 
            this.bar1.BarName = "Tools";
            this.bar1.DockCol = 0;
            this.bar1.DockRow = 0;
            this.bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top;
            this.bar1.LinksPersistInfo.AddRange(new DevExpress.XtraBars.LinkPersistInfo[] {
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.barSubItem1, "", true, true, true, 0, null, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph),
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.barSubItem2, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph),
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.chkWinAuth, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph),
            new DevExpress.XtraBars.LinkPersistInfo(this.bHelp, true),
            new DevExpress.XtraBars.LinkPersistInfo(this.bbiAdmins),
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.bSave, "", true, true, true, 0, null, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph),
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.bbiRefresh, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)});
            this.bar1.OptionsBar.AllowQuickCustomization = false;
            this.bar1.OptionsBar.DisableCustomization = true;
            this.bar1.OptionsBar.DrawDragBorder = false;
            this.bar1.OptionsBar.UseWholeRow = true;
            this.bar1.Text = "Tools";
            // 
            // barSubItem1
            // 
            this.barSubItem1.Caption = "Пользователи";
            this.barSubItem1.Id = 7;
            this.barSubItem1.ImageOptions.Image = global::DRANOLOR.Properties.Resources.user;
            this.barSubItem1.LinksPersistInfo.AddRange(new DevExpress.XtraBars.LinkPersistInfo[] {
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.bAddUser, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph),
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.bDelUser, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph),
            new DevExpress.XtraBars.LinkPersistInfo(this.bbiDeleteSID)});
            this.barSubItem1.Name = "barSubItem1";
            // 
            // bAddUser
            // 
            this.bAddUser.Caption = "Добавить пользователя";
            this.bAddUser.Id = 8;
            this.bAddUser.ImageOptions.Image = global::DRANOLOR.Properties.Resources.user_add;
            this.bAddUser.Name = "bAddUser";
            this.bAddUser.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bAddUser_ItemClick);
            // 
            // bDelUser
            // 
            this.bDelUser.Caption = "Удалить пользователя";
            this.bDelUser.Id = 9;
            this.bDelUser.ImageOptions.Image = global::DRANOLOR.Properties.Resources.user_delete;
            this.bDelUser.Name = "bDelUser";
            this.bDelUser.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bDelUser_ItemClick);
            // 
            // bbiDeleteSID
            // 
            this.bbiDeleteSID.Caption = "Очистить SID пользователя";
            this.bbiDeleteSID.Id = 27;
            this.bbiDeleteSID.ImageOptions.Image = global::DRANOLOR.Properties.Resources.user_unact;
            this.bbiDeleteSID.Name = "bbiDeleteSID";
            this.bbiDeleteSID.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bbiDeleteSID_ItemClick);
            // 
            // barSubItem2
            // 
            this.barSubItem2.Caption = "Пароли";
            this.barSubItem2.Id = 10;
            this.barSubItem2.ImageOptions.Image = global::DRANOLOR.Properties.Resources._lock;
            this.barSubItem2.LinksPersistInfo.AddRange(new DevExpress.XtraBars.LinkPersistInfo[] {
            new DevExpress.XtraBars.LinkPersistInfo(this.bAddPass),
            new DevExpress.XtraBars.LinkPersistInfo(this.bDelPass)});
            this.barSubItem2.Name = "barSubItem2";
            // 
            // bAddPass
            // 
            this.bAddPass.Caption = "Задать пароль";
            this.bAddPass.Id = 11;
            this.bAddPass.ImageOptions.Image = global::DRANOLOR.Properties.Resources._lock;
            this.bAddPass.Name = "bAddPass";
            this.bAddPass.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bAddPass_ItemClick);
            // 
            // bDelPass
            // 
            this.bDelPass.Caption = "Очистить пароль";
            this.bDelPass.Id = 12;
            this.bDelPass.ImageOptions.Image = global::DRANOLOR.Properties.Resources.lock_open;
            this.bDelPass.Name = "bDelPass";
            this.bDelPass.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bDelPass_ItemClick);
            // 
            // chkWinAuth
            // 
            this.chkWinAuth.Caption = "Использовать аутентификацию Windows:";
            this.chkWinAuth.Edit = this.repositoryItemCheckEdit2;
            this.chkWinAuth.EditValue = true;
            this.chkWinAuth.EditWidth = 20;
            this.chkWinAuth.Id = 15;
            this.chkWinAuth.Name = "chkWinAuth";
            // 
            // repositoryItemCheckEdit2
            // 
            this.repositoryItemCheckEdit2.Appearance.BackColor = System.Drawing.Color.Transparent;
            this.repositoryItemCheckEdit2.Appearance.Options.UseBackColor = true;
            this.repositoryItemCheckEdit2.AutoHeight = false;
            this.repositoryItemCheckEdit2.Name = "repositoryItemCheckEdit2";
            // 
            // bHelp
            // 
            this.bHelp.Caption = "Справка";
            this.bHelp.Id = 19;
            this.bHelp.ImageOptions.Image = global::DRANOLOR.Properties.Resources.help;
            this.bHelp.Name = "bHelp";
            toolTipTitleItem1.Appearance.Image = global::DRANOLOR.Properties.Resources.help;
            toolTipTitleItem1.Appearance.Options.UseImage = true;
            toolTipTitleItem1.ImageOptions.Image = global::DRANOLOR.Properties.Resources.help;
            toolTipTitleItem1.Text = "Краткая информация по распределению ролей";
            superToolTip1.Items.Add(toolTipTitleItem1);
            this.bHelp.SuperTip = superToolTip1;
            this.bHelp.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bHelp_ItemClick);
            // 
            // bbiAdmins
            // 
            this.bbiAdmins.Caption = "Ваши админы безопасности";
            this.bbiAdmins.Id = 20;
            this.bbiAdmins.ImageOptions.Image = global::DRANOLOR.Properties.Resources.shield;
            this.bbiAdmins.Name = "bbiAdmins";
            this.bbiAdmins.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bbiAdmins_ItemClick);
            // 
            // bSave
            // 
            this.bSave.Caption = "Применить изменения";
            this.bSave.Id = 5;
            this.bSave.ImageOptions.Image = global::DRANOLOR.Properties.Resources.disk;
            this.bSave.Name = "bSave";
            this.bSave.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bSave_ItemClick);
            // 
            // bbiRefresh
            // 
            this.bbiRefresh.Caption = "Обновить";
            this.bbiRefresh.Id = 25;
            this.bbiRefresh.ImageOptions.Image = global::DRANOLOR.Properties.Resources.arrow_refresh;
            this.bbiRefresh.Name = "bbiRefresh";
            this.bbiRefresh.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bbiRefresh_ItemClick);
            // 
            // bar3
            // 
            this.bar3.BarName = "Custom 4";
            this.bar3.DockCol = 0;
            this.bar3.DockRow = 0;
            this.bar3.DockStyle = DevExpress.XtraBars.BarDockStyle.Standalone;
            this.bar3.FloatLocation = new System.Drawing.Point(443, 515);
            this.bar3.LinksPersistInfo.AddRange(new DevExpress.XtraBars.LinkPersistInfo[] {
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.bbiAddObject, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph),
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.bbiSettingsUsRole, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph),
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.bbiDelUsRole, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)});
            this.bar3.OptionsBar.AllowQuickCustomization = false;
            this.bar3.OptionsBar.DisableCustomization = true;
            this.bar3.OptionsBar.DrawDragBorder = false;
            this.bar3.OptionsBar.MultiLine = true;
            this.bar3.OptionsBar.UseWholeRow = true;
            this.bar3.StandaloneBarDockControl = this.standaloneBarDockControl2;
            this.bar3.Text = "Custom 4";
            // 
            // bbiAddObject
            // 
            this.bbiAddObject.Caption = "Добавить объект";
            this.bbiAddObject.Id = 22;
            this.bbiAddObject.ImageOptions.Image = global::DRANOLOR.Properties.Resources.childs;
            this.bbiAddObject.Name = "bbiAddObject";
            this.bbiAddObject.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bbiAddObject_ItemClick);
            // 
            // bbiSettingsUsRole
            // 
            this.bbiSettingsUsRole.Caption = "Настроить права доступа";
            this.bbiSettingsUsRole.Id = 23;
            this.bbiSettingsUsRole.ImageOptions.Image = global::DRANOLOR.Properties.Resources.vcard_edit;
            this.bbiSettingsUsRole.Name = "bbiSettingsUsRole";
            this.bbiSettingsUsRole.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bbiSettingsUsRole_ItemClick);
            // 
            // bbiDelUsRole
            // 
            this.bbiDelUsRole.Caption = "Удалить";
            this.bbiDelUsRole.Id = 24;
            this.bbiDelUsRole.ImageOptions.Image = global::DRANOLOR.Properties.Resources.delete;
            this.bbiDelUsRole.Name = "bbiDelUsRole";
            this.bbiDelUsRole.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bbiDelUsRole_ItemClick);
            // 
            // standaloneBarDockControl2
            // 
            this.standaloneBarDockControl2.AutoSize = true;
            this.standaloneBarDockControl2.CausesValidation = false;
            this.standaloneBarDockControl2.Dock = System.Windows.Forms.DockStyle.Top;
            this.standaloneBarDockControl2.Location = new System.Drawing.Point(0, 0);
            this.standaloneBarDockControl2.Manager = this.barManager1;
            this.standaloneBarDockControl2.Name = "standaloneBarDockControl2";
            this.standaloneBarDockControl2.Size = new System.Drawing.Size(675, 31);
            this.standaloneBarDockControl2.Text = "standaloneBarDockControl2";
            // 
            // bar2
            // 
            this.bar2.BarName = "Custom 5";
            this.bar2.DockCol = 0;
            this.bar2.DockRow = 0;
            this.bar2.DockStyle = DevExpress.XtraBars.BarDockStyle.Standalone;
            this.bar2.FloatLocation = new System.Drawing.Point(133, 518);
            this.bar2.LinksPersistInfo.AddRange(new DevExpress.XtraBars.LinkPersistInfo[] {
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.barSubItem3, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph),
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.bbiRoleSettings, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)});
            this.bar2.OptionsBar.AllowQuickCustomization = false;
            this.bar2.OptionsBar.DisableCustomization = true;
            this.bar2.OptionsBar.DrawDragBorder = false;
            this.bar2.OptionsBar.UseWholeRow = true;
            this.bar2.StandaloneBarDockControl = this.standaloneBarDockControl1;
            this.bar2.Text = "Custom 5";
            // 
            // barSubItem3
            // 
            this.barSubItem3.Caption = "Роли";
            this.barSubItem3.Id = 16;
            this.barSubItem3.ImageOptions.Image = global::DRANOLOR.Properties.Resources.vcard;
            this.barSubItem3.LinksPersistInfo.AddRange(new DevExpress.XtraBars.LinkPersistInfo[] {
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.bAddRole, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph),
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.bDelRole, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)});
            this.barSubItem3.Name = "barSubItem3";
            this.barSubItem3.Visibility = DevExpress.XtraBars.BarItemVisibility.Never;
            // 
            // bAddRole
            // 
            this.bAddRole.Caption = "Добавить роль";
            this.bAddRole.Id = 17;
            this.bAddRole.ImageOptions.Image = global::DRANOLOR.Properties.Resources.vcard_add;
            this.bAddRole.Name = "bAddRole";
            this.bAddRole.Visibility = DevExpress.XtraBars.BarItemVisibility.Never;
            this.bAddRole.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bAddRole_ItemClick);
            // 
            // bDelRole
            // 
            this.bDelRole.Caption = "Удалить роль";
            this.bDelRole.Id = 18;
            this.bDelRole.ImageOptions.Image = global::DRANOLOR.Properties.Resources.vcard_delete;
            this.bDelRole.Name = "bDelRole";
            this.bDelRole.Visibility = DevExpress.XtraBars.BarItemVisibility.Never;
            this.bDelRole.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bDelRole_ItemClick);
            // 
            // bbiRoleSettings
            // 
            this.bbiRoleSettings.Caption = "Дополнительные параметры";
            this.bbiRoleSettings.Id = 21;
            this.bbiRoleSettings.ImageOptions.Image = global::DRANOLOR.Properties.Resources.vcard_edit;
            this.bbiRoleSettings.Name = "bbiRoleSettings";
            this.bbiRoleSettings.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bbiRoleSettings_ItemClick);
            // 
            // standaloneBarDockControl1
            // 
            this.standaloneBarDockControl1.AutoSize = true;
            this.standaloneBarDockControl1.CausesValidation = false;
            this.standaloneBarDockControl1.Dock = System.Windows.Forms.DockStyle.Top;
            this.standaloneBarDockControl1.Location = new System.Drawing.Point(0, 0);
            this.standaloneBarDockControl1.Manager = this.barManager1;
            this.standaloneBarDockControl1.Name = "standaloneBarDockControl1";
            this.standaloneBarDockControl1.Size = new System.Drawing.Size(330, 31);
            this.standaloneBarDockControl1.Text = "standaloneBarDockControl1";
            // 
            // barDockControlTop
            // 
            this.barDockControlTop.CausesValidation = false;
            this.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top;
            this.barDockControlTop.Location = new System.Drawing.Point(0, 0);
            this.barDockControlTop.Manager = this.barManager1;
            this.barDockControlTop.Size = new System.Drawing.Size(1009, 31);
            // 
            // barDockControlBottom
            // 
            this.barDockControlBottom.CausesValidation = false;
            this.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.barDockControlBottom.Location = new System.Drawing.Point(0, 576);
            this.barDockControlBottom.Manager = this.barManager1;
            this.barDockControlBottom.Size = new System.Drawing.Size(1009, 0);
            // 
            // barDockControlLeft
            // 
            this.barDockControlLeft.CausesValidation = false;
            this.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left;
            this.barDockControlLeft.Location = new System.Drawing.Point(0, 31);
            this.barDockControlLeft.Manager = this.barManager1;
            this.barDockControlLeft.Size = new System.Drawing.Size(0, 545);
            // 
            // barDockControlRight
            // 
            this.barDockControlRight.CausesValidation = false;
            this.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right;
            this.barDockControlRight.Location = new System.Drawing.Point(1009, 31);
            this.barDockControlRight.Manager = this.barManager1;
            this.barDockControlRight.Size = new System.Drawing.Size(0, 545);
            // 
            // repositoryItemCheckEdit1
            // 
            this.repositoryItemCheckEdit1.AutoHeight = false;
            this.repositoryItemCheckEdit1.Name = "repositoryItemCheckEdit1";
            // 
            // splitContainer1
            // 
            this.splitContainer1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.splitContainer1.Location = new System.Drawing.Point(0, 31);
            this.splitContainer1.Name = "splitContainer1";
            this.splitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal;
            this.splitContainer1.Panel1.Controls.Add(this.gridUsers);
            this.splitContainer1.Panel2.Controls.Add(this.splitContainer2);
            this.splitContainer1.Size = new System.Drawing.Size(1009, 545);
            this.splitContainer1.SplitterDistance = 376;
            this.splitContainer1.TabIndex = 8;
            // 
            // splitContainer2
            // 
            this.splitContainer2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.splitContainer2.Location = new System.Drawing.Point(0, 0);
            this.splitContainer2.Name = "splitContainer2";
            this.splitContainer2.Panel1.Controls.Add(this.gridRoles);
            this.splitContainer2.Panel1.Controls.Add(this.standaloneBarDockControl1);
            this.splitContainer2.Panel2.Controls.Add(this.gridUsRole);
            this.splitContainer2.Panel2.Controls.Add(this.standaloneBarDockControl2);
            this.splitContainer2.Size = new System.Drawing.Size(1009, 165);
            this.splitContainer2.SplitterDistance = 330;
            this.splitContainer2.TabIndex = 0;
            // 
            // ucRoleEditor
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.SystemColors.Window;
            this.Controls.Add(this.splitContainer1);
            this.Controls.Add(this.barDockControlLeft);
            this.Controls.Add(this.barDockControlRight);
            this.Controls.Add(this.barDockControlBottom);
            this.Controls.Add(this.barDockControlTop);
            this.Name = "ucRoleEditor";
            this.Size = new System.Drawing.Size(1009, 576);
            this.VisibleChanged += new System.EventHandler(this.ucRoleEditor_VisibleChanged);
            ((System.ComponentModel.ISupportInitialize)(this.gridUsers)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gvUsers)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemCheckEdit3)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridRoles)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gvRoles)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridUsRole)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gvUsRole)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemTextEdit1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.barManager1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemCheckEdit2)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemCheckEdit1)).EndInit();
            this.splitContainer1.Panel1.ResumeLayout(false);
            this.splitContainer1.Panel2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.splitContainer1)).EndInit();
            this.splitContainer1.ResumeLayout(false);
            this.splitContainer2.Panel1.ResumeLayout(false);
            this.splitContainer2.Panel1.PerformLayout();
            this.splitContainer2.Panel2.ResumeLayout(false);
            this.splitContainer2.Panel2.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.splitContainer2)).EndInit();
            this.splitContainer2.ResumeLayout(false);
            this.ResumeLayout(false);
            this.PerformLayout();
        }
    }
}
