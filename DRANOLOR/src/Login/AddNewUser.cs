/*
 * Dialog that collects the login, full name, description, e-mail and phone of a new user on five
 * LoginForms rows, with the buttons on the sixth; the caller reads the public text boxes after OK.
 */
using System.Windows.Forms;

namespace DRANOLOR.Login
{
    /// <summary>
    /// Данные нового пользователя для редактора ролей.
    /// </summary>
    public class AddNewUser : DevExpress.XtraEditors.XtraForm
    {
        public TextBox txtLogin;
        public TextBox txtFIO;
        public TextBox txtNote;
        public TextBox txtEMail;
        public TextBox txtPhone;

        public AddNewUser()
        {
            Text = "Добавить пользователя";
            txtLogin = LoginForms.AddField(this, "Логин:", 0, false);
            txtFIO = LoginForms.AddField(this, "ФИО:", 1, false);
            txtNote = LoginForms.AddField(this, "Описание:", 2, false);
            txtEMail = LoginForms.AddField(this, "E-mail:", 3, false);
            txtPhone = LoginForms.AddField(this, "Телефон:", 4, false);
            LoginForms.AddButtons(this, 5);
            // FormClosing also runs for Cancel and the close box, so only an OK close is checked.
            // A login made only of spaces counts as empty, and e.Cancel keeps the dialog open.
            FormClosing += (s, e) =>
            {
                if (DialogResult == DialogResult.OK && txtLogin.Text.Trim() == "")
                {
                    MessageBox.Show("Укажите логин пользователя.", "Внимание!", MessageBoxButtons.OK);
                    e.Cancel = true;
                }
            };
        }
    }
}
