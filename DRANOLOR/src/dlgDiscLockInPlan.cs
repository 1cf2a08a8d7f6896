/*
 * Lets the user choose plan rows in the embedded ucPlanObjects control and add or remove lock
 * records for them in the workspace's ПланыСтрокиЗапрет table. Init must be called first: it
 * stores the workspace, sets up the control and hooks the control's LockEdit callback to SetLock,
 * so requests from the control and from the toolbar button take the same path. SetLock opens
 * dlgLockEdit, pre-ticked with the existing locks when exactly one row is targeted, and applies
 * the returned flags to the table in memory. Nothing is written until Save runs from the save
 * button or on closing.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Windows.Forms;
using DevExpress.XtraEditors;

namespace DRANOLOR
{
    public partial class dlgDiscLockInPlan : DevExpress.XtraEditors.XtraForm
    {
        SOLBEFEN.clsWorkSpace baseWS = null;

        public dlgDiscLockInPlan()
        {
            InitializeComponent();
        }

        public void Init(SOLBEFEN.clsWorkSpace ws)
        {
            baseWS = ws;
            // Without a workspace the control is left uninitialized, and every later handler skips
            // its work because each checks baseWS.
            if (baseWS == null) return;

            ucPlanObjects1.Init(baseWS, "", true);
            // The control calls this with its own list of row codes, while the toolbar button
            // passes null.
            ucPlanObjects1.LockEdit = new ucPlanObjects.LockEditHandle(SetLock);
        }

        private void tsbSetLock_Click(object sender, EventArgs e)
        {
            SetLock(null);
        }

        private void SetLock(List<int> Objects)
        {
            dlgLockEdit d = new dlgLockEdit();

            // A null list means the control's current selection is used; if that is also null, no
            // dialog is shown.
            if (Objects == null) Objects = ucPlanObjects1.GetSelectedObj();

            // Existing locks are pre-ticked only for a single row; with several rows the dialog
            // opens with every box unchecked.
            if (baseWS != null && Objects != null && Objects.Count == 1)
            {
                foreach (DataRow drCur in baseWS.plds.ПланыСтрокиЗапрет.Select("КодСтроки = " + Objects[0].ToString()))
                {
                    SOLBEFEN.dsSOLBEFEN.ПланыСтрокиЗапретRow drR = (SOLBEFEN.dsSOLBEFEN.ПланыСтрокиЗапретRow)drCur;

                    if (!drR.IsКодЗапретаNull())
                        d.SetLock(drR.КодЗапрета);
                }
            }

            if (Objects != null && d.ShowDialog() == DialogResult.OK)
                SetLock(Objects, d.LockParam());
        }

        /// <summary>
        /// For each row code and each lock code, a false flag deletes every matching record and a
        /// true flag adds one only if none exists, so repeated calls create no duplicates. Example:
        /// Objects {10} with LockParam {0:true, 1:false} adds (10, 0) if absent and deletes any
        /// (10, 1).
        /// </summary>
        private void SetLock(List<int> Objects, Dictionary<int, bool> LockParam)
        {
            DataRow[] drRows = null;
            SOLBEFEN.dsSOLBEFEN.ПланыСтрокиЗапретRow drNewRow = null;

            if (baseWS != null)
            {
                foreach (int o in Objects)
                    foreach (int l in LockParam.Keys)
                    {
                        drRows = baseWS.plds.ПланыСтрокиЗапрет.Select("КодСтроки = " + o.ToString() + " AND КодЗапрета = " + l.ToString());
                        if (LockParam[l] == false)
                        {
                            foreach (DataRow dr in drRows)
                                dr.Delete();

                        }
                        else
                        {
                            if (drRows.Length == 0)
                            {
                                drNewRow = baseWS.plds.ПланыСтрокиЗапрет.NewПланыСтрокиЗапретRow();
                                drNewRow.КодСтроки = o;
                                drNewRow.КодЗапрета = l;
                                baseWS.plds.ПланыСтрокиЗапрет.AddПланыСтрокиЗапретRow(drNewRow);
                            }
                        }
                    }

                // The control re-reads the lock records so its display matches the table after the
                // edits.
                ucPlanObjects1.UpdateLockInfo();
            }
        }


        private void tsbSave_Click(object sender, EventArgs e)
        {
            // Passing false skips the question and saves at once.
            Save(false);
        }

        private void Save(bool mess = true)
        {
            // HasChanges looks at the whole dataset, but only the ПланыСтрокиЗапрет table is
            // handed to Global.Save.
            if (baseWS != null && baseWS.plds.HasChanges())
            {
                if (!mess || MessageBox.Show("Имеются несохраненные изменения, хотите сохранить их сейчас? Иначе все изменения будут потеряны!", "Внимание!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) == DialogResult.Yes)
                {
                    try
                    {
                        SOLBEFEN.Global.Save(baseWS.plds.ПланыСтрокиЗапрет);
                        MessageBox.Show("Данные сохранены", "Результат", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                    }
                    catch (Exception e)
                    {
                        MessageBox.Show("Не удалось сохранить данные! Ошибка:\r\n" + e.Message, "Внимание!", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                    }
                }
                else
                {
                    // Reached only when the user answers No; RejectChanges discards every pending
                    // change in plds, not just the lock records.
                    baseWS.plds.RejectChanges();
                }
            }
        }

        private void tsbSelectAll_Click(object sender, EventArgs e)
        {
            ucPlanObjects1.SelectAll();
        }

        private void tsbUnselectAll_Click(object sender, EventArgs e)
        {
            ucPlanObjects1.UnSelectAll();
        }

        private void tsbSelectSel_Click(object sender, EventArgs e)
        {
            ucPlanObjects1.SelectSel();
        }

        private void tsbUnselectSel_Click(object sender, EventArgs e)
        {
            ucPlanObjects1.UnSelectSel();
        }

        private void dlgDiscLock_FormClosing(object sender, FormClosingEventArgs e)
        {
            // Closing always goes ahead, whichever answer the user gives.
            Save(true);
        }
    }
}
