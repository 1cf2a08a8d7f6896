/*
 * Dialog whose check boxes stand for lock codes 0 to 6. Before showing it, SetLock ticks the box
 * for each code; after it closes, LockParam reads all boxes back as a map from code to checked
 * state. Code 6 and its box chkET take part only when Global.GetIndividualNumber() returns "5216".
 * Otherwise the box is hidden and code 6 is left out of the map, so callers neither add nor delete
 * that lock.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;

namespace DRANOLOR
{
    public partial class dlgLockEdit : DevExpress.XtraEditors.XtraForm
    {
        public dlgLockEdit()
        {
            InitializeComponent();
        }

        public Dictionary<int, bool> LockParam()
        {
            Dictionary<int, bool> d = new Dictionary<int, bool>();

            // The keys match the case numbers in SetLock. A checked box means the lock is set and
            // an unchecked box means it is removed.
            d.Add(0, chkGeneral.Checked);
            d.Add(1, chkZETandHours.Checked);
            d.Add(2, chkFK.Checked);
            d.Add(3, chkCmpt.Checked);
            d.Add(4, chkBlock.Checked);
            d.Add(5, chkKaf.Checked);
            if (Global.GetIndividualNumber() == "5216")
                d.Add(6, chkET.Checked);

            return d;
        }

        public void SetLock(int type)
        {
            switch (type)
            {
                case 0:
                    chkGeneral.Checked = true;
                    break;
                case 1:
                    chkZETandHours.Checked = true;
                    break;
                case 2:
                    chkFK.Checked = true;
                    break;
                case 3:
                    chkCmpt.Checked = true;
                    break;
                case 4:
                    chkBlock.Checked = true;
                    break;
                case 5:
                    chkKaf.Checked = true;
                    break;
                // chkET is ticked here even while it is hidden, and any unknown code is ignored.
                case 6:
                    chkET.Checked = true;
                    break;
            }
        }

        private void dlgLockEdit_Load(object sender, EventArgs e)
        {
            chkET.Visible = (Global.GetIndividualNumber() == "5216");
        }
    }
}
