/*
 * Collects the folder for exporting PDF copies of work programmes and which kinds to export:
 * disciplines, practices and ГИА, all ticked by default. The folder defaults to MMISLab\RPD under
 * the user's documents folder and can be changed with a folder browser. Closing with OK is blocked
 * while that folder does not exist.
 */
using System;
using System.Windows.Forms;
using SOLBEFEN;
using System.IO;

namespace DRANOLOR.forms.Report
{
    public partial class dlgRPDCopy : Form
    {
        public string SavePath
        {
            get { return txtPath.Text; }
        }

        public bool GetDiscRPD
        {
            get { return chkGetDiscRPD.Checked; }
        }

        public bool GetPractRPD
        {
            get { return chkGetPractRPD.Checked; }
        }

        public bool GetGIARPD
        {
            get { return chkGetGIARPD.Checked; }
        }

        public dlgRPDCopy()
        {
            InitializeComponent();
			
            // The default folder is not created here, so if it is missing, OK is refused on
            // closing until an existing folder is chosen.
            txtPath.Text = Environment.GetFolderPath(Environment.SpecialFolder.Personal) + @"\MMISLab\RPD"; ;
        }

        private void bPath_Click(object sender, EventArgs e)
        {
            FolderBrowserDialog fbd = new FolderBrowserDialog();
            fbd.Description = "Укажите папку, в которую хотите выгрузить PDF-копии рабочих программ";
            fbd.SelectedPath = SavePath;

            if (fbd.ShowDialog() == DialogResult.OK)
            {
                txtPath.Text = fbd.SelectedPath;
            };
        }


        private void dlgRPDCopy_FormClosing(object sender, FormClosingEventArgs e)
        {
            if (DialogResult == DialogResult.OK && !Directory.Exists(SavePath))
            {
                e.Cancel = true;
                MessageBox.Show("Указаный путь не существует или не доступен! Укажите корректный путь", "Отмена", MessageBoxButtons.OK, MessageBoxIcon.Warning);
            }
           
        }
    }
}
