/*
 * Lets the user pick an academic year shown as two four-digit years joined by a hyphen. The
 * constructor sets a regex mask, fills the list and preselects the pair starting at the given
 * year. Each edit is rewritten through SOLBEFEN.Global.YearCorrect, and Year reads back the
 * starting year.
 */
using System;
using System.Windows.Forms;

namespace DRANOLOR.forms.NPD
{
    public partial class dlgAddYear : Form
    {
        public int Year
        {
            get
            {
                // The first four characters are the starting year, so "2021-2022" yields 2021.
                return Convert.ToInt32(cmbYear.EditValue.ToString().Substring(0, 4));
            }
        }

        public dlgAddYear(int Y)
        {
            InitializeComponent();

            //Настройка элемента ввода учебного года
            cmbYear.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.RegEx;
            cmbYear.Properties.Mask.EditMask = @"[0-9]{4}-[0-9]{4}";
            cmbYear.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.False;

            FillYears(Y);
        }

        private void FillYears(int defY)
        {
            for (int i = -2; i <= 5; i++)
            {
                cmbYear.Properties.Items.Add((DateTime.Now.Year + i).ToString() + "-" + (DateTime.Now.Year + i + 1).ToString());
            }
            cmbYear.EditValue = defY.ToString() + "-" + (defY + 1).ToString();
        }

        private void cmbYear_EditValueChanged(object sender, EventArgs e)
        {
            cmbYear.EditValue = SOLBEFEN.Global.YearCorrect(cmbYear.EditValue.ToString());
        }
    }
}
