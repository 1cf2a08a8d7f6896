/*
 * Collects options for the report export and builds a new ReportsParam each time Param is read.
 * Three checkboxes each enable a group of text fields (network form, ООП details, independent
 * quality assessment), and only the fields of ticked groups are copied. The Word save path is
 * copied only while its checkbox is ticked, and the staffing options are always copied.
 */
using System;
using System.Windows.Forms;
using SOLBEFEN;

namespace DRANOLOR.forms.Report
{
    public partial class dlgReportParam : Form
    {
        public ReportsParam Param
        {
            get
            {
                ReportsParam p = new ReportsParam();

                // Unticked groups leave those ReportsParam fields as the class initialises them.
                // Ticked ones never pass on an empty string: for example, a blank organisation
                // becomes "нет".
                if (chkNetForm.Checked)
                {
                    p.NetForm_Org = txtNetForm_Org.Text == "" ? "нет" : txtNetForm_Org.Text;
                }

                if (chkPOOP.Checked)
                {
                    p.POOPInfo = txtPOOPInfo.Text == "" ? "не учитывается" : txtPOOPInfo.Text;
                }

                if (chkCheck.Checked)
                {
                    p.Check_Org = txtCheck_Org.Text == "" ? "нет" : txtCheck_Org.Text;
                    p.Check_OrderLink = txtCheck_OrderLink.Text == "" ? "нет" : txtCheck_OrderLink.Text;
                    p.Check_ResultLink = txtCheck_ResultLink.Text == "" ? "нет" : txtCheck_ResultLink.Text;
                }

                if (chkToWord.Checked)
                {
                    p.AutoSavePath = txtPath.Text;
                }

                // The checkbox reads the opposite way: ticked means fill by discipline, so
                // SortByPrep is false.
                p.SortByPrep = !chkSortByDisc.Checked;
                p.DetailHours = chkDetailHours.Checked;
                p.OnlyWithPrep = chkOnlyWithPrep.Checked;
                
                return p;
            }
        }

        public dlgReportParam()
        {
            InitializeComponent();

			txtPath.Text = Environment.GetFolderPath(Environment.SpecialFolder.Desktop) + @"\Сведения о реализации ООП.docx";
            
            gbNetForm.Enabled = chkNetForm.Checked;
            gbPOOP.Enabled = chkPOOP.Checked;
            gbCheck.Enabled = chkCheck.Checked;
        }

        private void bPath_Click(object sender, EventArgs e)
        {
            SaveFileDialog sfd = new SaveFileDialog();
            sfd.Title = "Укажите место для сохранения отчета";
            sfd.DefaultExt = ".docx";
            sfd.FileName = "Сведения о реализации ООП.docx";
            sfd.Filter = "Файлы MS Word 2007 и выше (*.docx)|*.docx";

            if (sfd.ShowDialog() == DialogResult.OK)
            {
                txtPath.Text = sfd.FileName;
            }
        }

        private void chkToWord_CheckedChanged(object sender, EventArgs e)
        {
            // Only the text box is disabled; the browse button stays active, and Param ignores the
            // path while this is unticked.
            txtPath.Enabled = chkToWord.Checked;
        }

        private void chkNetForm_CheckedChanged(object sender, EventArgs e)
        {
            gbNetForm.Enabled = chkNetForm.Checked;
        }

        private void chkPOOP_CheckedChanged(object sender, EventArgs e)
        {
            gbPOOP.Enabled = chkPOOP.Checked;
        }

        private void chkCheck_CheckedChanged(object sender, EventArgs e)
        {
            gbCheck.Enabled = chkCheck.Checked;
        }

        private void chkSortByDisc_CheckedChanged(object sender, EventArgs e)
        {
            // Hiding disciplines without teacher data is offered only when not filling by
            // discipline. Ticking fill-by-discipline disables and clears that option, so Param
            // then reports OnlyWithPrep as false.
            chkOnlyWithPrep.Enabled = !chkSortByDisc.Checked;
            if (!chkOnlyWithPrep.Enabled)
            {
                chkOnlyWithPrep.Checked = false;
            }
        }
	}
}
