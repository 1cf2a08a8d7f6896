/*
 * A gray full-size panel with a centered bold message, created hidden with Visible false; nothing
 * here shows it or places it, so its owner must make it visible over the content it covers.
 */
using System.Drawing;
using System.Windows.Forms;

namespace DRANOLOR.ucontrols
{
    /// <summary>
    /// Заслонка поверх вкладки плана: закрывает данные, пока их нельзя редактировать.
    /// </summary>
    public class ucLockScreen : UserControl
    {
        private Label lblText;

        public ucLockScreen()
        {
            lblText = new Label();
            lblText.Dock = DockStyle.Fill;
            lblText.TextAlign = ContentAlignment.MiddleCenter;
            lblText.Font = new Font("Tahoma", 10F, FontStyle.Bold);
            lblText.ForeColor = Color.DimGray;
            lblText.Text = "Данные недоступны для редактирования";
            BackColor = Color.WhiteSmoke;
            Controls.Add(lblText);
            Visible = false;
        }
    }
}
