/*
 * Lets the user choose an old and a new plan, each from a file or from a database list, and keeps
 * both in the Podstanovka object the form exposes. The constructor makes sure Podstanovka is never
 * null, so every load handler can assign to it directly. Each load button calls GetRUPFromFile and
 * stores the result only when a plan was picked. It then calls PrintPlansInfo to refresh the
 * captions. Hover handlers show a tooltip for each load button.
 */
using System;
using System.Windows.Forms;
using SOLBEFEN;
using System.Data;
using System.Data.SqlClient;

namespace DRANOLOR.Preem
{
    public partial class PodstanovkiEditor : Form
    {
        /// <summary>
        /// Set once in the constructor: it disables both database buttons and is passed on to
        /// clsWorkSpace when a plan is loaded from a file.
        /// </summary>
        bool offline;
        /// <summary>
        /// When podst is null, a fresh clsPodstanovka is built with a null workspace and a null
        /// second argument. PrintPlansInfo runs last so a passed-in substitution shows its plans at
        /// once.
        /// </summary>
        public PodstanovkiEditor(DRANOLOR.classes.clsPodstanovka podst = null, bool offline = false)
        {
            InitializeComponent();
            this.offline = offline;
            bOldPlDb.Enabled = !offline;
            bNewPlDb.Enabled = !offline;
            this.Podstanovka = podst;
            if (Podstanovka == null)
                this.Podstanovka = new DRANOLOR.classes.clsPodstanovka((SOLBEFEN.clsWorkSpace)null, null);
            PrintPlansInfo();
        }
        public DRANOLOR.classes.clsPodstanovka Podstanovka { get; private set; }
        string oldYear = "";

        /// <summary>
        /// Copies each side's NamePlan, ContPlan and TitulPlan into its text box and labels. A side
        /// whose workspace is null keeps whatever text it already shows.
        /// </summary>
        public void PrintPlansInfo()
        {
            if(Podstanovka == null)
                return;
            if (Podstanovka.oldWS != null)
            {
                txtOldPl.Text = Podstanovka.oldWS.NamePlan;
                label1.Text = Podstanovka.oldWS.ContPlan;
                lblOldPl.Text = Podstanovka.oldWS.TitulPlan;
            }
            if (Podstanovka.newWS != null)
            {
                txtNewPl.Text = Podstanovka.newWS.NamePlan;
                label2.Text = Podstanovka.newWS.ContPlan;
                lblNewPl.Text = Podstanovka.newWS.TitulPlan;
            }
        }
        /// <summary>
        /// With fromdb, shows frmPlans and builds a workspace from the "Код" value of a returned
        /// row. Otherwise it opens a single-file dialog and loads the chosen path. Returns null
        /// when the dialog is cancelled or no row comes back. The year argument is not read.
        /// </summary>
        SOLBEFEN.clsWorkSpace GetRUPFromFile(string year, bool fromdb)
        {
            // The previous cursor is saved so it can be put back after the wait cursor, which
            // stays on while the plan loads.
            Cursor cur = this.Cursor;
            this.Cursor = Cursors.WaitCursor;
            clsWorkSpace workspace = null;
            if (fromdb)
            {
                frmPlans dbRups = new frmPlans(false);
                
                if (dbRups.ShowDialog() == DialogResult.OK)
                {
                    DataRow[] data = dbRups._GetPlans();
                    for (int i = 0; i < data.Length; i++)
                    {
                        // The break means only the first selected row is used, even if several
                        // come back.
                        workspace = new clsWorkSpace(Convert.ToInt32(data[i]["Код"]), null);
                        break;
                    }
                }
            }
            else
            {
                OpenFileDialog open = new OpenFileDialog();

                    
                    open.Filter = SOLBEFEN.Global.GetPlExtFilter(true, true);
                        open.Title = "Выберите файл учебного плана ВПО";
                    open.Multiselect = false;
                    if (open.ShowDialog() == DialogResult.OK)
                    {
                        workspace = new clsWorkSpace(open.FileName, true, "", "", "", offline, null);
                    }
            }
            this.Cursor = cur;
            return workspace;
        }

        private void bOpenOldPl_Click(object sender, EventArgs e)
        {
            // The plan is assigned only when one was returned, so cancelling keeps the plan chosen
            // earlier.
            clsWorkSpace oldWS = GetRUPFromFile(oldYear, false);
            if (oldWS != null)
            {
                Podstanovka.oldWS = oldWS;
            }
            PrintPlansInfo();
        }

        private void bOpenNewPl_Click(object sender, EventArgs e)
        {
            clsWorkSpace newWS = GetRUPFromFile(oldYear, false);
            if (newWS != null)
            {
                Podstanovka.newWS = newWS;
            }
            PrintPlansInfo();

        }

        private void bOldPlDb_Click(object sender, EventArgs e)
        {
            clsWorkSpace oldWS = GetRUPFromFile(oldYear, true);
            if (oldWS != null)
            {
                Podstanovka.oldWS = oldWS;
            }
            PrintPlansInfo();
        }

        private void bNewPlDb_Click(object sender, EventArgs e)
        {
            clsWorkSpace newWS = GetRUPFromFile(oldYear, true);
            if (newWS != null)
            {
                Podstanovka.newWS = newWS;
            }
            PrintPlansInfo();
        }

        private void bAutoPodst_Click(object sender, EventArgs e)
        {
            throw new Exception("Автопоиск подстановки пока не реализован. Выберите планы вручную.");
        }
        /// <summary>
        /// Opens the shared Global.cnn if it is not already open. Any exception is caught and
        /// turned into false.
        /// </summary>
        public bool ChkConnect()
        {
            SqlConnection cnn = Global.cnn;
            try
            {
                if (cnn.State != ConnectionState.Open)
                    cnn.Open();
                return true;
            }
            catch (Exception) { return false; }
        }

        /// <summary>
        /// Each hover handler shows text naming its side (old or new) and its source (disk or
        /// database).
        /// </summary>
        private void bOldPlFile_MouseHover(object sender, EventArgs e)
        {
            tT.Show("Загрузить старый план с диска", bOldPlFile);
        }

        private void bOldPlDb_MouseHover(object sender, EventArgs e)
        {
            tT.Show("Загрузить старый план из базы", bOldPlDb);
        }

        private void bNewPlFile_MouseHover(object sender, EventArgs e)
        {
            tT.Show("Загрузить новый план с диска", bNewPlFile);
        }

        private void bNewPlDb_MouseHover(object sender, EventArgs e)
        {
            tT.Show("Загрузить новый план из базы", bNewPlDb);
        }
    }
}
