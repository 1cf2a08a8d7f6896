/*
 * Event handlers for a settings dialog that either checks or distributes a contingent, depending
 * on is_check. Settings move between the form and the chparam object through ApplyParam and
 * UpdateParam, and they are saved to or loaded from files through chparam. Two grids edit the GIA
 * and practice norm tables that chparam owns. In both grids the Sel column of a row decides
 * whether its other cells are coloured green and can be edited, or are grey and locked. Check
 * boxes enable or disable whole group boxes and grids.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using DevExpress.XtraEditors;
using System.Linq;
using System.Globalization;
using SOLBEFEN;
using DevExpress.XtraGrid.Views.Grid;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraGrid.Views.Base;


namespace DRANOLOR
{
    public partial class dlgCheckContingent : XtraForm
    {
        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        protected override void Dispose(bool disposing)
        {
            // Designer-created components are released only on an explicit dispose, not when
            // called from a finalizer.
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private bool IsCourseWithCont(Dictionary<int, int[]> count_stud, int c)
        {
            // True only when c is a key and the first element of its array is positive; for {3:
            // [2, 0]}, c = 3 gives true, and any c that is not a key gives false.
            if (count_stud.ContainsKey(c) && count_stud[c][0] > 0)
                return true;
            else 
                return false;
        }
              

        private void bbiSaveSett_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            try
            {
                // Pending grid edits are committed first, so that ApplyParam below copies what the
                // user actually typed into chparam.
                CloseOpenEditors();
                SaveFileDialog sav = new SaveFileDialog();
                // The file type follows the dialog mode, so check settings and distribution
                // settings are kept in files with different extensions.
                sav.Filter = (is_check ? "Файл параметров проверки (*.ccsf)|*.ccsf" : "Файл параметров распределения (*.cdsf)|*.cdsf");
                sav.AddExtension = true;
                if (sav.ShowDialog() == DialogResult.OK)
                {
                    // The form values are copied into chparam only after a file is chosen, so
                    // cancelling the dialog leaves chparam unchanged.
                    ApplyParam();
                    string mes = chparam.Save(sav.FileName);
                    // chparam.Save returns an empty string on success and a message to show
                    // otherwise.
                    MessageBox.Show(mes == "" ? "Файл '" + sav.FileName + "' сохранён." : mes, "", MessageBoxButtons.OK);
                }
            }
            catch (Exception exx)
            {
                MessageBox.Show("При сохранении данных произошла ошибка:\r\n" + exx.Message);
            }
        }

        private void bbiLoadSett_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            OpenFileDialog of = new OpenFileDialog();
            of.Title = "Укажите файл параметров";
            of.Filter = (is_check ? "Файл параметров проверки (*.ccsf)|*.ccsf" : "Файл параметров распределения (*.cdsf)|*.cdsf");
            if (of.ShowDialog() == DialogResult.OK)
            {
                // chparam is filled from the file first, and UpdateParam then pushes the loaded
                // values back into the form's controls.
                chparam.Load(of.FileName);
                UpdateParam();
            }
        }

        private void progressBar_CustomDisplayText(object sender, CustomDisplayTextEventArgs e)
        {
            if (e.Value == null)
            {
                e.DisplayText = "";
                return;
            }
            // Shows progress as the current value out of the maximum, for example "5 из 20"; a
            // null value shows empty text.
            e.DisplayText = e.Value + " из " + progressBar.Maximum;
        }


        private void chkNoDataKP_CheckedChanged(object sender, EventArgs e)
        {
            gbKPAvailable();
        }

        private void chkEqualsCtg_Plan_Dek_CheckedChanged(object sender, EventArgs e)
        {
            gbContEquals.Enabled = chkEqualsCtg_Plan_Dek.Checked;
        }

        private void gbKPAvailable()
        {
            // Marking key-point data as absent disables both key-point group boxes and clears
            // their options, so no option stays on while it is hidden.
            if (chkNoDataKP.Checked)
            {
                gbKP.Enabled = false;
                foreach (Control item in gbKP.Controls)
                {
                    // The exact type is compared, so only direct children whose type is exactly
                    // CheckBox are cleared; nested controls and subclasses are left as they are.
                    if (item.GetType() == typeof(CheckBox))
                        (item as CheckBox).Checked = false;
                }
                gbKPMove.Enabled = false;
                foreach (Control item in gbKPMove.Controls)
                {
                    if (item.GetType() == typeof(CheckBox))
                        (item as CheckBox).Checked = false;
                }

            }
            else
            {
                // Enabling the group boxes again does not restore the check marks cleared above.
                gbKP.Enabled = true;
                gbKPMove.Enabled = true;
            }
        }



        private void gvPractices_ShownEditor(object sender, EventArgs e)
        {
            DevExpress.XtraGrid.Views.Grid.GridView gv = sender as DevExpress.XtraGrid.Views.Grid.GridView;
            // A cell showing 0 opens empty, so typed digits replace the zero instead of being
            // added to it.
            if (gv.ActiveEditor != null && gv.ActiveEditor.Text == "0")
                gv.ActiveEditor.Text = "";
        }

        //форматируем вводимые по-студенту или по-подгруппе данные
        private void gvPractices_ValidatingEditor(object sender, DevExpress.XtraEditors.Controls.BaseContainerValidateEditorEventArgs e)
        {
            DevExpress.XtraGrid.Views.Grid.GridView gv = sender as DevExpress.XtraGrid.Views.Grid.GridView;
            if (gv.FocusedColumn.FieldName == "НаСтудента" || gv.FocusedColumn.FieldName == "НаПодгруппу" || gv.FocusedColumn.FieldName == "НаСтудентаВНед" || gv.FocusedColumn.FieldName == "НаПодгруппуВНед")
            {
                // Values for the per-student and per-subgroup columns, including the per-week
                // ones, are normalised here; empty or unreadable text becomes DBNull rather than
                // an error.
                string str = Convert.IsDBNull(e.Value) ? "" : e.Value.ToString();
                //если только цифры
                float val = 0;
                // float.TryParse uses the invariant culture here, so after the replacement both
                // comma and dot input read the same in any system culture.
                if (str != "" && float.TryParse(str.Replace(",", "."), NumberStyles.Float | NumberStyles.AllowThousands, CultureInfo.InvariantCulture, out val))
                {
                    // For example, "1,5" becomes "1.5" and is stored as 1.5f.
                    e.Value = val;
                }
                else
                {
                    e.Value = DBNull.Value;
                }
            }
        }

        private void gvPractices_CustomColumnDisplayText(object sender, DevExpress.XtraGrid.Views.Base.CustomColumnDisplayTextEventArgs e)
        {
            // Zeros in the norm columns are hidden, so only non-zero norms show in the grid.
            if (e.Column.FieldName == "НаСтудента" || e.Column.FieldName == "НаПодгруппу" || e.Column.FieldName == "НаСтудентаВНед" || e.Column.FieldName == "НаПодгруппуВНед" || e.Column.FieldName == "Min" || e.Column.FieldName == "Max")
            {
                //для 0 убираем его отображение
                if (e.Value != null && !Convert.IsDBNull(e.Value) && e.Value.ToString() == "0")
                    e.DisplayText = "";

            }
        }



        private void bUnSelAllGIA_Click(object sender, EventArgs e)
        {
            foreach (DataRow dr in chparam.GIA_dtNorms.Rows)
            {
                // Every row of the GIA norm table is deselected, which also greys out and locks
                // its norm cells.
                dr["Sel"] = 0;
            }
        }

        private void bUnSelAllPr_Click(object sender, EventArgs e)
        {
            // Every row of the practice norm table is deselected in the same way.
            foreach (DataRow dr in chparam.Practice_dtNorms.Rows)
            {
                dr["Sel"] = 0;
            }
        }



        private void chkNormGIAWork_CheckedChanged(object sender, EventArgs e)
        {
            //в зависимости от признака нормы - доступна/нет ГИА
            SetEnableGIATbl();            
        }

        private void SetEnableGIATbl()
        {
            gcGIA.Enabled = chkNormGIAWork.Checked;
        }

        private void chkNormPractice_CheckedChanged(object sender, EventArgs e)
        {
            //в зависимости от признака нормы - доступна/нет практика
            SetEnablePracticeTbl();
        }

        private void SetEnablePracticeTbl()
        {
            gcPractices.Enabled = chkNormPractice.Checked;
        }

        private void gvGIA_RowCellStyle(object sender, RowCellStyleEventArgs e)
        {
            //делаем недоступными колонки, которые относятся к ГИА нагрузке
            //если не выбрано человекоопределение
            DataRow dr = gvGIA.GetDataRow(e.RowHandle);
            if (dr == null)
                return;

            if (e.Column.FieldName=="Min" || e.Column.FieldName == "Max")
            {
                // Min and Max count as editable, and are shown green, only when GIA work counting
                // is on and the row is selected; this matches gvGIA_ShowingEditor.
                e.Appearance.BackColor = (chkCountGIAWork.Checked)&&(Convert.ToBoolean(dr["Sel"]))?Color.LightGreen:Color.LightGray;
            }
            else if (e.Column.FieldName == "НаСтудента" || e.Column.FieldName == "НаПодгруппу")
            {
                // The per-student and per-subgroup cells depend only on the row's Sel flag.
                e.Appearance.BackColor = (Convert.ToBoolean(dr["Sel"])) ? Color.LightGreen : Color.LightGray;
            }
        }

        private void gvPractices_RowCellStyle(object sender, RowCellStyleEventArgs e)
        {
            DataRow dr = gvPractices.GetDataRow(e.RowHandle);
            if (dr == null)
                return;

            // All columns except the selection flag and the name follow the row's Sel flag,
            // matching gvPractices_ShowingEditor.
            if (e.Column.FieldName != "Sel" && e.Column.FieldName != "Наименование")
            {
                e.Appearance.BackColor = (Convert.ToBoolean(dr["Sel"])) ? Color.LightGreen : Color.LightGray;
            }
        }

        private void chkCountGIAWork_CheckedChanged(object sender, EventArgs e)
        {
            // Select("") returns every row as an array. When the box is unchecked, UpdateGIARow
            // returns at once, so existing Min and Max values stay as they are.
            foreach (DataRow dr in chparam.GIA_dtNorms.Select(""))
            {
                UpdateGIARow(dr);
            }
            gvGIA.Focus();
        }

        private void gvGIA_ShowingEditor(object sender, CancelEventArgs e)
        {
            if (gvGIA.FocusedColumn == null)
                return;
            DataRow dr = gvGIA.GetFocusedDataRow();
            if (dr == null)
                return;

            if (gvGIA.FocusedColumn.FieldName == "Min" || gvGIA.FocusedColumn.FieldName == "Max")
            {
                // Cancelling here blocks editing of cells that the style handler shows in grey.
                e.Cancel = (!chkCountGIAWork.Checked)||!Convert.ToBoolean(dr["Sel"]);
            }

            else if (gvGIA.FocusedColumn.FieldName == "НаСтудента" || gvGIA.FocusedColumn.FieldName == "НаПодгруппу")
            {
                e.Cancel = !Convert.ToBoolean(dr["Sel"]);
            }
        }

        private void gvPractices_ShowingEditor(object sender, CancelEventArgs e)
        {
            if (gvPractices.FocusedColumn == null)
                return;
            DataRow dr = gvPractices.GetFocusedDataRow();
            if (dr == null)
                return;
            //недоступные столбцы для редактирования
            if (gvPractices.FocusedColumn.FieldName != "Sel")
            {
                e.Cancel = !Convert.ToBoolean(dr["Sel"]);
            }
        }

        private void gvGIA_CellValueChanging(object sender, CellValueChangedEventArgs e)
        {
            DataRow dr = gvGIA.GetDataRow(e.RowHandle);

            if (e.Column.FieldName == "Sel")
            {
                // The row still holds the value from before the click, so it is negated here; a
                // DBNull flag becomes false.
                if (!Convert.IsDBNull(dr["Sel"]))
                    dr["Sel"] = !Convert.ToBoolean(dr["Sel"]);
                else
                    dr["Sel"] = false;

                // Min and Max are filled before the grid refreshes, so the row is redrawn with its
                // new colour and defaults in one pass.
                UpdateGIARow(dr);
                gvGIA.UpdateCurrentRow();
                gvGIA.RefreshData();
            }
        }

        private void UpdateGIARow(DataRow dr)
        {
            //если ГИА без человекоопределения - то на день не может быть более 1 зачтённых нагрузок
            if (dr.Table.Columns["Sel"] == null || Convert.IsDBNull(dr["Sel"]) || !Convert.ToBoolean(dr["Sel"]) || !chkCountGIAWork.Checked || Global.GetValueIsDBNull(dr["Min"]) != 0 || Global.GetValueIsDBNull(dr["Max"]) != 0)
                return;
            // Setting both limits to 1 allows exactly one counted load per day for that row.
            dr["Min"] = 1;
            dr["Max"] = 1;


        }

        private void gvPractices_CellValueChanging(object sender, CellValueChangedEventArgs e)
        {
            DataRow dr = gvPractices.GetDataRow(e.RowHandle);
            if (e.Column.FieldName == "Sel")
            {
                // As in the GIA grid, the old flag is negated by hand and a DBNull flag becomes
                // false, then the grid refreshes to restyle the row.
                if (!Convert.IsDBNull(dr["Sel"]))
                    dr["Sel"] = !Convert.ToBoolean(dr["Sel"]);
                else
                    dr["Sel"] = false;

                gvPractices.UpdateCurrentRow();
                gvPractices.RefreshData();
            }
        }

        private void gvGIA_CellValueChanged(object sender, CellValueChangedEventArgs e)
        {
            DataRow dr = gvGIA.GetDataRow(e.RowHandle);
            if (e.Column.FieldName == "Min")
            {
                // Keeps Min no greater than Max: raising Min to 5 while Max is 3 also raises Max
                // to 5.
                if ((int)Global.GetValueIsDBNull(dr["Min"]) > (int)Global.GetValueIsDBNull(dr["Max"]))
                {
                    dr["Max"] = (int)Global.GetValueIsDBNull(dr["Min"]);
                }


            }
            else if (e.Column.FieldName == "Max")
            {
                // Lowering Max to 2 while Min is 4 also lowers Min to 2.
                if ((int)Global.GetValueIsDBNull(dr["Min"]) > (int)Global.GetValueIsDBNull(dr["Max"]))
                {
                    dr["Min"] = (int)Global.GetValueIsDBNull(dr["Max"]);
                }
            }
        }


    }
}
