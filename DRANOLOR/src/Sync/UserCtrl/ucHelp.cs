/*
 * A help panel for the reference-table sync window: one label fills the control and explains which
 * side shows the local base and which shows the server base, and the steps to follow.
 */
using System.Windows.Forms;

namespace DRANOLOR.Sync.UserCtrl
{
    /// <summary>
    /// Справка к окну синхронизации справочников (frmSync).
    /// </summary>
    public class ucHelp : UserControl
    {
        private Label lblHelp;

        public ucHelp()
        {
            lblHelp = new Label();
            // With Fill docking the text wraps to whatever size the host gives this control.
            lblHelp.Dock = DockStyle.Fill;
            lblHelp.Padding = new Padding(6);
            lblHelp.Text = "Слева показан справочник локальной базы, справа - справочник базы данных на сервере.\r\n" +
                "Выберите справочник, сравните записи, удалите лишние записи вторичной таблицы и сохраните справочник.";
            Controls.Add(lblHelp);
        }
    }
}
