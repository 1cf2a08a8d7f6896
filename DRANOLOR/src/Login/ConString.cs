/*
 * Connection dialog that prefills server, database and SQL login from SOLBEFEN.Global and builds a
 * SqlClient connection string from the fields. Closing with OK tries to open that connection. On
 * failure a message is shown and the form stays open; on success the entered values and the open
 * connection replace the shared ones in SOLBEFEN.Global.
 */
using System;
using System.Data.SqlClient;
using System.Windows.Forms;

namespace DRANOLOR.Login
{
    /// <summary>
    /// Подключение к базе данных: сервер, база, проверка подлинности Windows или логин SQL Server.
    /// По OK соединение открывается и становится общим (Global.cnn); при ошибке окно остаётся открытым.
    /// </summary>
    public class ConString : DevExpress.XtraEditors.XtraForm
    {
        private TextBox txtServer;
        private TextBox txtDB;
        private CheckBox chkWinAuth;
        private TextBox txtLogin;
        private TextBox txtPassword;

        public ConString()
        {
            Text = "Подключение к базе данных";
            txtServer = LoginForms.AddField(this, "Сервер:", 0, false);
            txtDB = LoginForms.AddField(this, "База данных:", 1, false);
            chkWinAuth = new CheckBox();
            chkWinAuth.Text = "Проверка подлинности Windows";
            // Placed at y 72, the text-box position of LoginForms row 2, so it fills the gap
            // between the database row and the login on row 3.
            chkWinAuth.SetBounds(125, 72, 220, 20);
            Controls.Add(chkWinAuth);
            txtLogin = LoginForms.AddField(this, "Логин:", 3, false);
            txtPassword = LoginForms.AddField(this, "Пароль:", 4, true);
            LoginForms.AddButtons(this, 5);
            // A stored server name of "?" is shown as an empty field, and an empty database name
            // falls back to "Деканат".
            txtServer.Text = SOLBEFEN.Global.servName == "?" ? "" : SOLBEFEN.Global.servName;
            txtDB.Text = string.IsNullOrEmpty(SOLBEFEN.Global.dbName) ? "Деканат" : SOLBEFEN.Global.dbName;
            // The handler is attached before Checked is set below, so an initial switch to Windows
            // authentication already disables the login and password boxes.
            chkWinAuth.CheckedChanged += (s, e) => txtLogin.Enabled = txtPassword.Enabled = !chkWinAuth.Checked;
            txtLogin.Text = SOLBEFEN.Global.sqlUser;
            chkWinAuth.Checked = SOLBEFEN.Global.sqlUser == "";
            FormClosing += ConString_FormClosing;
        }

        /// <summary>Строка подключения по введённым значениям</summary>
        public string GetConnectionString()
        {
            SqlConnectionStringBuilder sb = new SqlConnectionStringBuilder();
            sb.DataSource = txtServer.Text.Trim();
            sb.InitialCatalog = txtDB.Text.Trim();
            sb.IntegratedSecurity = chkWinAuth.Checked;
            if (!chkWinAuth.Checked)
            {
                sb.UserID = txtLogin.Text;
                sb.Password = txtPassword.Text;
            }
            sb.ConnectTimeout = 15;
            return sb.ConnectionString;
        }

        private void ConString_FormClosing(object sender, FormClosingEventArgs e)
        {
            // Only OK connects; Cancel or the close box leave the shared settings unchanged.
            if (DialogResult != DialogResult.OK) return;
            SqlConnection cn = new SqlConnection(GetConnectionString());
            try
            {
                cn.Open();
            }
            catch (Exception ex)
            {
                MessageBox.Show("Не удалось подключиться к базе данных:\r\n" + ex.Message, "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error);
                e.Cancel = true;
                return;
            }
            // Reached only after Open succeeded. With Windows authentication the stored user and
            // password become empty, which the constructor reads back next time as Windows mode.
            SOLBEFEN.Global.servName = txtServer.Text.Trim();
            SOLBEFEN.Global.dbName = txtDB.Text.Trim();
            SOLBEFEN.Global.sqlUser = chkWinAuth.Checked ? "" : txtLogin.Text;
            SOLBEFEN.Global.sqlPassword = chkWinAuth.Checked ? "" : txtPassword.Text;
            SOLBEFEN.Global.cnn = cn;
        }
    }
}
