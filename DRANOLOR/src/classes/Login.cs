/*
 * Works out who the user is at program start. DeterminUser first loops in DBConnect until the
 * server opens or the user gives up. It then reads the ServiceUsePassword registry flag. With that
 * flag set, or when the login is unknown and the configuration asks for it, a password dialog is
 * checked against Пользователи. Otherwise the Windows login is looked up in НагрузкаЛогин and
 * checked by its Sid, or registered as a new user. The result lives in the shared SOLBEFEN.Global
 * state, so the user name and id are set there rather than returned.
 */
using System;
using System.Data.SqlClient;
using System.Windows.Forms;

namespace DRANOLOR.classes
{
    public static class Login
    {
        /// <summary>
        /// Static fields are shared by every caller in the process.
        /// </summary>
        public static int usId = 0;
        /// <summary>
        /// When true, DeterminUser ignores the database setting (code 205) and uses pswSelected to
        /// choose password login.
        /// </summary>
        public static bool addUserEnter = false;
        public static bool pswSelected = false; // false - авторизация происходит не по паролю, true - по паролю

        #region Вспомогательные методы
        /// <summary>
        /// Выполняет подключение к БД Деканат, в случае неудачного подключения
        /// отображает форму с выбором соединения.
        /// </summary>
        /// <returns>Возвращает TRUE, при удачном подключении,
        /// или FALSE при отмене подключения.</returns>
        private static bool DBConnect()
        {
            // res means "try again". It is cleared at the start of each attempt and set again only
            // after the user confirms new connection settings.
            bool res = true;
            while (res)
            {
                try
                {
                    res = false;
                    
                    SqlConnection cnn = SOLBEFEN.Global.cnn;
                    // The connection is opened once only to prove the server is reachable, then
                    // closed at once.
                    if (cnn.State != System.Data.ConnectionState.Open)
                        cnn.Open();
                    cnn.Close();
                    bool val = false;
                    try
                    {
                        // CheckVerDB returning false means the structure is outdated. An exception
                        // is treated the same way, so val is true in both cases.
                        val = !SOLBEFEN.Global.CheckVerDB();
                    }
                    catch
                    {
                        val = true;
                    }
                    if (val)
                        if (MessageBox.Show("Структура базы данных 'Деканат' устарела, для " +
                            "корректной работы требуется её обновление. Необходимо провести обновление структуры базы на сервере при " +
                            "помощи программы UserManager или утилиты обновления. Всё равно продолжить работу (возможны различные сбои)?",
                            "Внимание!", MessageBoxButtons.YesNo) == DialogResult.No)
                        {
                            // Dividing by zero throws, so answering No lands in the catch below.
                            // That catch offers the connection-settings dialog instead of
                            // continuing.
                            int zero = 0;
                            MessageBox.Show((10 / zero).ToString());
                        }
                }
                catch (Exception)
                {
                    DRANOLOR.Login.ConString sForm = new DRANOLOR.Login.ConString();

                    // OK loops back to retry with the new settings. Cancel marks the database as
                    // absent and makes DeterminUser return false.
                    if (sForm.ShowDialog() == System.Windows.Forms.DialogResult.OK)
                        res = true;
                    else
                    {
                        SOLBEFEN.Global.noDBFound = true;
                        return false;
                    }
                }
            }
            return true;
        }

        private static void GetUsePassword()
        {
            try
            {
                // OpenSubKey gives null when the key is missing. Key.GetValue then throws, and the
                // catch creates the key with "False".
                Microsoft.Win32.RegistryKey Key
                = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(@"Software\MM&IS Laboratory\Service");
                // Only the exact string "True" turns password login on; any other stored value
                // turns it off.
                SOLBEFEN.Global.usePassword = (string)Key.GetValue("ServiceUsePassword") == "True" ? true : false;
              string Value =  (string)Key.GetValue("ServiceUsePassword");
              // A missing or empty value is written back as "False", so the setting exists on the
              // next start.
              if (Value == "" || Value==null)
              {
                  SOLBEFEN.Global.usePassword = false;

                  Microsoft.Win32.RegistryKey Key2
                      = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(@"Software\MM&IS Laboratory\Service");
                  if (Key2 != null)
                  {
                      Key2.SetValue("ServiceUsePassword", "False");
                  }

              }
                Key.Close();
            }
            catch
            {
                Microsoft.Win32.RegistryKey Key2
                       = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(@"Software\MM&IS Laboratory\Service");
                if (Key2 != null)
                {
                    Key2.SetValue("ServiceUsePassword", "False");
                }
                SOLBEFEN.Global.usePassword = false;
            }


        }

        /// <summary>
        /// Single quotes are doubled so that a value fits inside a quoted SQL literal; for example,
        /// d'Art becomes d''Art. Null becomes an empty string.
        /// </summary>
        private static string EscapeSql(string value)
        {
            return value == null ? "" : value.Replace("'", "''");
        }

        #endregion

        #region Фиксированные методы
        /// <summary>
        /// The prog codes 1, 2 and 3 used by these wrappers match the cases in GetAdminRole and
        /// GetAppName.
        /// </summary>
        public static bool DeterminUserNagr()
        {
            return DeterminUser(1);
        }

        public static bool DeterminUserPlany()
        {
            return DeterminUser(2);
        }

        public static bool DeterminUserRPD()
        {
            return DeterminUser(3);
        }
        #endregion

        #region DeterminUser
        public static bool DeterminUser(int prog = 0)
        {
            string userName = SOLBEFEN.Global.userName;
            System.Data.DataTable dt = null;

            // If no connection could be made, the method stops before touching the registry or any
            // table.
            if (!DBConnect()) return false;
            GetUsePassword();
            if (SOLBEFEN.Global.usePassword)
            {
                AutentificationWithPassword();
            }
            else
            {
                try
                {
                    // Any failure of this lookup ends the whole method with false.
                    dt = SOLBEFEN.Global.FillDT("SELECT * FROM НагрузкаЛогин WHERE Логин = '" +
                        EscapeSql(userName) + "'");
                }
                catch { return false; }
                // Known Windows login: an empty Sid is filled in Пользователи. A different Sid
                // clears userName, so no UserId is set below.
                if (dt.Rows.Count > 0)
                {
                    //Для SQL 2008 заполняем / проверяем учётную метку
                    if (dt.Rows[0]["Sid"].ToString() == "")
                    {
                        SOLBEFEN.dsRole.ПользователиDataTable dtt = SOLBEFEN.Global.LoadUsersDT("SELECT * FROM Пользователи WHERE Логин = '" +
                            EscapeSql(userName) + "'");
                        if (dtt.Rows.Count > 0)
                        {
                            dtt.Rows[0]["Sid"] = SOLBEFEN.Global.GetUserSid();
                            SOLBEFEN.Global.Save(dtt);
                        }
                        dtt.Dispose();
                    }
                    else
                        if (dt.Rows[0]["Sid"].ToString().Trim() != SOLBEFEN.Global.GetUserSid().Trim())
                        SOLBEFEN.Global.userName = "";
                }
                else
                {
                    //Если в конфигурации определено, что используется парольная аутентификация,
                    //то просим ввести пароль
                    System.Data.DataTable dtConst = SOLBEFEN.Global.FillDT("SELECT * FROM НагрузкаДополнительныеПараметры WHERE Код = 205");
                    // isPassM stays false unless parameter 205 exists and its flag is not DBNull.
                    bool isPassM = false;
                    if (dtConst.Rows.Count > 0)
                        if (dtConst.Rows[0]["ФлагВключенияРасчёт"] != System.DBNull.Value)
                            isPassM = Convert.ToBoolean(dtConst.Rows[0]["ФлагВключенияРасчёт"]);
                    dtConst.Dispose();

                    if (addUserEnter)
                        isPassM = pswSelected;

                    if (isPassM)
                    {
                        AutentificationWithPassword();
                    }
                    else
                    {
                        // An unknown login without password mode gets a registration dialog
                        // prefilled with the Windows name. On OK, a new Пользователи row is built
                        // from the dialog fields, the domain, the machine and the current Sid.
                        DRANOLOR.Login.EnterNewUser dlg = new DRANOLOR.Login.EnterNewUser();

                        dlg.textBox1.Text = userName;
                        if (dlg.ShowDialog() == System.Windows.Forms.DialogResult.OK)
                        {
                            // The query asks for ID = 0 only to get an empty table with the right
                            // schema for the new row.
                            SOLBEFEN.dsRole.ПользователиDataTable dtUServ = SOLBEFEN.Global.LoadUsersDT("SELECT * FROM Пользователи WHERE ID = 0");
                            System.Data.DataRow drUServ = dtUServ.NewRow();
                            drUServ["Логин"] = userName;
                            drUServ["ФИО"] = dlg.textBox2.Text;
                            drUServ["Описание"] = dlg.textBox3.Text;
                            drUServ["Домен"] = Environment.UserDomainName;
                            drUServ["ДатаПослВхода"] = DateTime.Now;
                            drUServ["ПослКомпьютер"] = Environment.MachineName;
                            drUServ["Sid"] = SOLBEFEN.Global.GetUserSid();
                            dtUServ.Rows.Add(drUServ);
                            SOLBEFEN.Global.Save(dtUServ);
                            dtUServ.Dispose();
                            SOLBEFEN.Global.SetRegistryVolume("ServiceUsePassword", "False");
                        }
                    }
                }
                // dt is non-null only on this non-password branch; the password branch leaves it
                // null.
                dt.Dispose();
            }
            // On both branches, a non-empty user name is looked up again in НагрузкаЛогин to get
            // its ID. A cleared name or a missing row leaves UserId unchanged, yet the method
            // still returns true.
            if (SOLBEFEN.Global.userName != "")
            {
                dt = SOLBEFEN.Global.FillDT("SELECT * FROM НагрузкаЛогин WHERE Логин = '" +
                    EscapeSql(SOLBEFEN.Global.userName) + "'");
            }
            if (dt != null)
                if (dt.Rows.Count > 0)
                {
                    SOLBEFEN.Global.UserId = Convert.ToInt32(dt.Rows[0]["ID"]);
                }
            return true;
        }

        private static void AutentificationWithPassword()
        {
            try
            {
                // The loop runs until a password matches, a missing password is accepted, or the
                // dialog is cancelled. Cancelling clears userName.
                bool ok = false;
                string prevUser = "";
                DRANOLOR.Login.AskPasswordDlg dlg = null;
                
                while (!ok)
                {
                    ok = false;
                    dlg = new DRANOLOR.Login.AskPasswordDlg();
                    prevUser = SOLBEFEN.Global.LastUser;
                    // The last login typed in this dialog takes priority over the Windows user
                    // name.
                    dlg.txtLogin.Text = prevUser != "" ? prevUser : SOLBEFEN.Global.userName;
                    if (dlg.ShowDialog() == DialogResult.OK)
                    {
                        // userName is set before the password is checked. A later cancel or
                        // exception resets it to empty.
                        SOLBEFEN.Global.userName = dlg.txtLogin.Text;

                        SOLBEFEN.dsRole.ПользователиDataTable dt =
                            SOLBEFEN.Global.LoadUsersDT("SELECT * FROM Пользователи WHERE Логин = '" +
                            EscapeSql(dlg.txtLogin.Text) + "'");

                        // A login that is not found in Пользователи leaves ok false, so the dialog
                        // simply opens again with no message.
                        if (dt.Rows.Count > 0)
                        {
                            if (dt.Rows[0]["Пароль"] != System.DBNull.Value)
                            {
                                string psw = dt.Rows[0]["Пароль"].ToString();
                                string cryptpsw1 = SOLBEFEN.Global.CryptWord(dlg.txtLogin.Text + dlg.txtPassword.Text);
                                //Кеширующие механизмы не различают заглавные и строчные символы в логине, поэтому, в случае,
                                //если пришёл login0, то проверим ещё и последний пароль при входе под логином login0
                                string cryptpsw2 = SOLBEFEN.Global.CryptWord(dlg.txtLogin.Text.ToLower() + dlg.txtPassword.Text);

                                if (psw == cryptpsw1 || psw == cryptpsw2)
                                    ok = true;
                                else
                                    MessageBox.Show("Пароль был введён неверно, пожалуйста, повторите ввод.",
                                        "Внимание!", MessageBoxButtons.OK);
                            }
                            else
                                if (MessageBox.Show("У пользователя: " + dlg.txtLogin.Text + " отсутствует пароль, " +
                                    "принять введённый?", "Внимание!", MessageBoxButtons.YesNo) == DialogResult.Yes)
                                {
                                    // A newly accepted password is always stored under the
                                    // lowercased login, which the cryptpsw2 check above finds
                                    // again.
                                    dt.Rows[0]["Пароль"] = SOLBEFEN.Global.CryptWord(dlg.txtLogin.Text.ToLower() + dlg.txtPassword.Text);
                                    ok = true;
                                    SOLBEFEN.Global.Save(dt);
                                }
                            // An empty Sid is filled in even when the password was wrong, because
                            // this check does not depend on ok.
                            if (dt.Rows[0]["Sid"].ToString() == "")
                            {
                                dt.Rows[0]["Sid"] = SOLBEFEN.Global.GetUserSid();
                                SOLBEFEN.Global.Save(dt);
                            }
                        }
                        dt.Dispose();
                        // LastUser is saved after every OK, even a failed one, so the next prompt
                        // shows the same login.
                        SOLBEFEN.Global.LastUser = dlg.txtLogin.Text;
                    }
                    else
                    {
                        SOLBEFEN.Global.userName = "";
                        ok = true;
                    }
                }
            }
            catch (Exception ex)
            {
                // Any error leaves no user logged in. DeterminUser then finds no ID and keeps
                // UserId as it was.
                SOLBEFEN.Global.userName = "";
                MessageBox.Show("Произошла ошибка при попытке аутентификации по паролю: " + ex.Message,
                    "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }
        #endregion

        //Название роли для БД для каждой из программ
        #region Role Strings
        private static string GetAdminRole(int prog)
        {
            // Codes 1 to 3 select the role of one program; any other code, including
            // DeterminUser's default 0, falls back to the general administrator role.
            switch (prog)
            {
                case 1:
                    return "Администратор-Нагрузка";
                case 2:
                    return "Администратор-Планы";
                case 3:
                    return "Администратор-РПД";
                default:
                    return "Администратор";
            }
        }

        private static string GetAppName(int prog)
        {
            // This mapping uses the same prog codes as GetAdminRole; any unknown code gives
            // "Администратор".
            switch (prog)
            {
                case 1:
                    return "Service";
                case 2:
                    return "Планы";
                case 3:
                    return "РПД";
                default:
                    return "Администратор";
            }
        }
        #endregion
    }
}
