/*
 * Prompt for a login and a masked password, plus LoginForms, the layout helper that the small
 * login dialogs here use. Fields go on a fixed grid of 30-pixel rows counted from 0. AddButtons is
 * called last with the number of rows used; it puts OK and Cancel below the fields and sizes and
 * styles the window.
 */
using System.Windows.Forms;

namespace DRANOLOR.Login
{
    /// <summary>
    /// Запрос логина и пароля при входе в систему.
    /// </summary>
    public class AskPasswordDlg : DevExpress.XtraEditors.XtraForm
    {
        public TextBox txtLogin;
        public TextBox txtPassword;

        public AskPasswordDlg()
        {
            Text = "Вход в систему";
            txtLogin = LoginForms.AddField(this, "Логин:", 0, false);
            txtPassword = LoginForms.AddField(this, "Пароль:", 1, true);
            LoginForms.AddButtons(this, 2);
        }
    }

    /// <summary>
    /// Общая разметка небольших окон входа: подписи с полями ввода и кнопки OK/Отмена.
    /// </summary>
    internal static class LoginForms
    {
        internal static TextBox AddField(Form f, string caption, int row, bool password)
        {
            Label l = new Label();
            l.Text = caption;
            // Rows are 30 pixels apart, so row 2 puts the label at y 75 and the box at y 72.
            l.SetBounds(12, 15 + row * 30, 110, 20);
            TextBox t = new TextBox();
            t.SetBounds(125, 12 + row * 30, 220, 20);
            t.UseSystemPasswordChar = password;
            f.Controls.Add(l);
            f.Controls.Add(t);
            return t;
        }

        internal static void AddButtons(Form f, int rows)
        {
            Button ok = new Button();
            ok.Text = "OK";
            ok.DialogResult = DialogResult.OK;
            // The button row follows the last field row: with rows 5 the buttons sit at y 170 and
            // the client area is 205 pixels high.
            ok.SetBounds(189, 20 + rows * 30, 75, 23);
            Button cancel = new Button();
            cancel.Text = "Отмена";
            cancel.DialogResult = DialogResult.Cancel;
            cancel.SetBounds(270, 20 + rows * 30, 75, 23);
            f.Controls.Add(ok);
            f.Controls.Add(cancel);
            f.AcceptButton = ok;
            f.CancelButton = cancel;
            f.FormBorderStyle = FormBorderStyle.FixedDialog;
            f.MaximizeBox = false;
            f.MinimizeBox = false;
            f.StartPosition = FormStartPosition.CenterParent;
            f.ClientSize = new System.Drawing.Size(360, 55 + rows * 30);
        }
    }
}
