/*
 * Dialog for a new password. The caller puts the login into read-only textBox1 and, after OK,
 * reads the password from textBox2; the private repeat box serves only the check on closing.
 */
using System.Windows.Forms;

namespace DRANOLOR.Login
{
    /// <summary>
    /// Новый пароль пользователя: логин (textBox1), пароль (textBox2) и его повтор.
    /// </summary>
    public class SetUserPassword : DevExpress.XtraEditors.XtraForm
    {
        public TextBox textBox1;
        public TextBox textBox2;
        private TextBox textBox3;

        public SetUserPassword()
        {
            Text = "Установить пароль";
            textBox1 = LoginForms.AddField(this, "Логин:", 0, false);
            textBox1.ReadOnly = true;
            textBox2 = LoginForms.AddField(this, "Пароль:", 1, true);
            textBox3 = LoginForms.AddField(this, "Повтор пароля:", 2, true);
            LoginForms.AddButtons(this, 3);
            FormClosing += (s, e) =>
            {
                // Exact, case-sensitive comparison on an OK close only; two empty boxes match and
                // pass.
                if (DialogResult == DialogResult.OK && textBox2.Text != textBox3.Text)
                {
                    MessageBox.Show("Пароль и его повтор не совпадают.", "Внимание!", MessageBoxButtons.OK);
                    e.Cancel = true;
                }
            };
        }
    }
}
