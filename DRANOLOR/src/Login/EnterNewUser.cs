/*
 * Three-row LoginForms dialog. The login in textBox1 is read-only, so only the caller sets it; the
 * full name and description in textBox2 and textBox3 are editable and read back after OK.
 */
using System.Windows.Forms;

namespace DRANOLOR.Login
{
    /// <summary>
    /// Регистрация нового пользователя при первом входе: логин (заполнен), ФИО и описание.
    /// </summary>
    public class EnterNewUser : DevExpress.XtraEditors.XtraForm
    {
        public TextBox textBox1;
        public TextBox textBox2;
        public TextBox textBox3;

        public EnterNewUser()
        {
            Text = "Новый пользователь";
            textBox1 = LoginForms.AddField(this, "Логин:", 0, false);
            textBox1.ReadOnly = true;
            textBox2 = LoginForms.AddField(this, "ФИО:", 1, false);
            textBox3 = LoginForms.AddField(this, "Описание:", 2, false);
            LoginForms.AddButtons(this, 3);
        }
    }
}
