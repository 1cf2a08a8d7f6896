/*
 * Shows the rows of ws.plds.КомплексныеФК for the current plan in a master-detail grid. gvSpec
 * holds the master rows, and gvSpecDisc shows each row's lines from Строки_КомплексныеФК through a
 * data relation. FillData must run first: it stores the workspace, builds the lookup editors,
 * binds a filtered DataView and expands every master row. After that, focus changes reload the
 * optional SpecComis panel, toolbar buttons open dlgSpecCtrl to add or edit, and clicks on a
 * Delete cell delete rows. Lock swaps the grid and toolbar for a lock screen and passes the same
 * state on to SpecComis.
 */
using System;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Globalization;
using System.Windows.Forms;
using DevExpress.XtraGrid.Views.Base;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraGrid.Views.Grid;
using DevExpress.XtraGrid;
using DevExpress.XtraGrid.Columns;
using SOLBEFEN;
using DevExpress.Utils;

namespace DRANOLOR.ucontrols
{
    public partial class ucSpecFK : UserControl
    {

        /// <summary>
        /// Workspace set by FillData and cleared by Clear; most handlers return early while it or
        /// its PRow is null.
        /// </summary>
        private clsWorkSpace ws;
        /// <summary>
        /// Optional companion panel that is refilled on focus change, locked together with this
        /// control, and refreshed when a name changes.
        /// </summary>
        public ucSpecComis SpecComis;

        /// <summary>
        /// Конструктор формы
        /// </summary>        
        public ucSpecFK()
        {
            InitializeComponent();
        }

        /// <summary>
        /// After this, the toolbar actions do nothing until FillData is called again.
        /// </summary>
        public void Clear()
        {
            gcSpec.DataSource = null;
            ws = null;
        }

        public bool Lock
        {
            get { return ucLockScreen1.Visible; }
            set
            {
                // True shows the lock screen and hides the toolbar and grid; BringToFront keeps
                // the fill-docked lock screen above the other controls.
                ucLockScreen1.Visible = value;
                tsSpec.Visible =
                gcSpec.Visible = !value;
                if (ucLockScreen1.Visible) ucLockScreen1.BringToFront();

                if(SpecComis != null)
                {
                    SpecComis.Lock = value;
                    // Locking collapses the companion split panel and unlocking expands it.
                    ShowComis(value ? 0 : 1);
                }
            }
        }

        private void tsbAddComplexFK_Click(object sender, EventArgs e)
        {
            if (ws == null || ws.PRow == null)
                return;
            AddComplexFK();
        }

        private void tsbEditSpecCtrl_Click(object sender, EventArgs e)
        {
            if (ws == null || ws.PRow == null)
                return;
            EditComplexFK();
        }

        private void tsbShowComis_Click(object sender, EventArgs e)
        {
            ShowComis();
        }

        /// <summary>
        /// управление отображением панели с комиссиями
        /// </summary>
        /// <param name="vis">-1: не учитывать, 0 - скрыть, 1 - показать</param>
        private void ShowComis(int vis = -1)
        {
            // Acts only when the control sits directly in a SplitterPanel; vis -1 toggles
            // Panel2Collapsed, 0 collapses it and 1 expands it, so with Panel2Collapsed false and
            // vis -1 it becomes true.
            if (Parent != null && Parent.GetType() == typeof(SplitterPanel))
            {
                SplitContainer cont = (Parent.Parent as SplitContainer);
                cont.Panel2Collapsed = vis != -1 ? (vis == 0 ? true : false) : !(Parent.Parent as SplitContainer).Panel2Collapsed;                
            }
        }

        public void FillData(clsWorkSpace ws, int IDProf = 0)
        {
            this.ws = ws;            
            if (ws == null || ws.PRow == null)
                return;

            // Lookup editors are built before binding so that the columns show abbreviations and
            // numbers from the start.
            RunDesigner();

            DataView dv = new DataView(ws.plds.КомплексныеФК);
            // With plan code 12 this gives "КодПлана = 12 AND Тип <> 1 AND " followed by the
            // clause that ws.DefFilterOOPCode builds from IDProf, so rows of Тип 1 are left out.
            dv.RowFilter = "КодПлана = " + ws.PRow.Код.ToString() + " AND Тип <> " + 1.ToString() + " AND " + ws.DefFilterOOPCode("КодООП", IDProf);
            gvSpec.Columns["Курс"].SortOrder = DevExpress.Data.ColumnSortOrder.Ascending;
            // Setting the data source to null first makes the grid rebind even when it is given a
            // new view of the same table.
            gvSpec.GridControl.DataSource = null;
            gvSpec.GridControl.DataSource = dv;

            // Makes gvSpecDisc the detail template for this relation name, which the data source
            // uses to link master rows to their lines.
            gvSpec.ChildGridLevelName = "FK_КомплексныеФК_Строки_КомплексныеФК";
            gvSpec.GridControl.LevelTree.Nodes.Add("FK_КомплексныеФК_Строки_КомплексныеФК", gvSpecDisc);

             // Expands every master row so that the detail lines are always visible.
             for (int i = 0; i < gvSpec.DataRowCount; i++)
                 gvSpec.SetMasterRowExpanded(i, true);

            // An empty result gives SpecComis a null row; otherwise the focus handler is called
            // directly, and it ignores its arguments, to load the panel for the row focused after
            // binding.
            if (dv.Count == 0)
            {
                if (SpecComis != null)
                    SpecComis.FillData(ws, null);
            }
            else
                gvSpec_FocusedRowChanged(null, null);

        }

        private void RunDesigner()
        {
            if (ws == null || ws.PRow == null)
                return;

            DataView dvVR = new DataView(ws.plds.СправочникВидыРабот);
            // The work-kind lookup offers only codes from 1 to 49.
            dvVR.RowFilter = "Код > 0 AND Код < 50";
            gvSpec.Columns["КодВидаРабот"].ColumnEdit = Global.GetBaseLookUp(dvVR, "Код", "Аббревиатура", new LookUpColumnInfo[] { new LookUpColumnInfo("Аббревиатура", 30), new LookUpColumnInfo("Название", 100) });
            if (ws.CountS > 0)
                gvSpec.Columns["Семестр"].Caption = "Сессия";
            else
                gvSpec.Columns["Семестр"].Caption = "Семестр";

            DataTable dt = new DataTable();
            dt.Columns.Add("Код", typeof(int));
            dt.Columns.Add("Значение", typeof(string));
            // For example, CountC = 4 gives the rows 0..4; code 0 shows as empty text.
            for (int i = 0; i <= ws.CountC; i++)
                dt.Rows.Add(new object[] { i, i == 0 ? "" : i.ToString() });
            gvSpec.Columns["Курс"].ColumnEdit = Global.GetBaseLookUp(dt, "Код", "Значение", null);

            dt = new DataTable();
            dt.Columns.Add("Код", typeof(int));
            dt.Columns.Add("Значение", typeof(string));
            // The semester list runs up to CountS when it is positive, otherwise up to CountI().
            for (int i = 0; i <= (ws.CountS > 0 ? ws.CountS : ws.CountI()); i++)
                dt.Rows.Add(new object[] { i, i == 0 ? "" : i.ToString() });
            gvSpec.Columns["Семестр"].ColumnEdit = Global.GetBaseLookUp(dt, "Код", "Значение", null);
        }

        public dsSOLBEFEN.КомплексныеФКRow GetActivFK()
        {
            int i = 0;
            return GetActivFK(out i);
        }
        public dsSOLBEFEN.КомплексныеФКRow GetActivFK(out int ind)
        {
            // The cast yields null when no row is focused or the row is not a КомплексныеФК row;
            // ind returns the row handle so the caller can re-expand that master row later.
            DataRow dr = gvSpec.GetFocusedDataRow();
            ind = gvSpec.GetRowHandle(gvSpec.GetFocusedDataSourceRowIndex());
            return dr as dsSOLBEFEN.КомплексныеФКRow;
        }

        private void AddComplexFK()
        {
            dlgSpecCtrl dlg = new dlgSpecCtrl(ws);
            if (dlg.ShowDialog() == DialogResult.OK)
                gvSpec.RefreshData();

            return;
        }

        private void EditComplexFK()
        {
            int RH;
            // RH is taken before the dialog opens so that the same master row's details can be
            // expanded again after RefreshData.
            DataRow dr = GetActivFK(out RH);
            if (dr == null)
            {
                MessageBox.Show("Перейдите в строку специальной формы контроля, которую хотите отредактировать.", "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }

            dlgSpecCtrl dlg = new dlgSpecCtrl(ws, dr as SOLBEFEN.dsSOLBEFEN.КомплексныеФКRow);
            if (dlg.ShowDialog() == DialogResult.OK)
            {
                gvSpec.RefreshData();
                gvSpec.ExpandMasterRow(RH);
            }
            return;
        }

        private void gvSpec_ValidatingEditor(object sender, BaseContainerValidateEditorEventArgs e)
        {
            GridView GridView = sender as GridView;                      
            
            // Names pass unchecked; Курс and Семестр are range-checked, and any other column is
            // converted to a float.
            if (GridView.FocusedColumn.FieldName == "Наименование")
                return;

            string TestValue = Convert.IsDBNull(e.Value) ? "" : e.Value.ToString();
            int IntValue = 0;
            if (GridView.FocusedColumn.FieldName == "Курс")
            {
                int.TryParse(TestValue, out IntValue);
                // Anything outside 1..CountC becomes DBNull; with CountC = 4, both "0" and "5" are
                // cleared.
                if (IntValue < 1 || IntValue > ws.CountC)
                    e.Value = DBNull.Value;
                return;
            }
            if (GridView.FocusedColumn.FieldName == "Семестр")
            {
                int.TryParse(TestValue, out IntValue);
                // The allowed semester range is 1..ws.CountI().
                if (IntValue < 1 || IntValue > ws.CountI())
                    e.Value = DBNull.Value;
                return;
            }

            float FloatValue = 0;
            // A comma is turned into a point before parsing with the invariant culture, so "2,5"
            // is stored as 2.5; empty or unparsable text becomes DBNull.
            if (TestValue != "" && float.TryParse(TestValue.Replace(",", "."), NumberStyles.Float, CultureInfo.InvariantCulture, out FloatValue))
                e.Value = FloatValue;
            else
                e.Value = DBNull.Value;
        }

        private void gvSpec_FocusedRowChanged(object sender, FocusedRowChangedEventArgs e)
        {
            if (SpecComis == null)
                return;
            // GetActivFK returns null when nothing is focused, and that null is passed on to the
            // panel.
            SpecComis.FillData(ws, GetActivFK(), 0);
        }

        private void gvSpec_Click(object sender, EventArgs e)
        {
            if (ws == null || ws.PRow == null)
                return;

            GridView GridView = sender as GridView;                                  
            DXMouseEventArgs DXMouseEventArgs = e as DXMouseEventArgs;
            // Shared by both views; clicks outside a data cell, such as on headers or empty space,
            // are ignored.
            if (!GridView.CalcHitInfo(DXMouseEventArgs.X, DXMouseEventArgs.Y).InRowCell)
                return;            
            DataRow dr = GridView.GetFocusedDataRow();
            if (GridView.FocusedColumn.FieldName == "Delete")
            {
                // A detail line cannot be deleted when it is the last line left under its
                // КодКомплекснойФК; master rows only need confirmation.
                if (GridView.Name == "gvSpecDisc" && ws.plds.Строки_КомплексныеФК.Select("КодКомплекснойФК = " + dr["КодКомплекснойФК"].ToString()).Length <= 1)
                {
                    MessageBox.Show("Удаление выбранного объекта невозможно! Специальная форма контроля должна содержать хотя бы одну дисциплину.", "Отмена", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                    return;
                }
                else
                    if (MessageBox.Show("Вы действительно хотите удалить объект?", "Подтверждение", MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.No)
                        return;
                // Delete only marks the row in the DataSet, or removes it if it was newly added;
                // the change is not saved here.
                dr.Delete();
            }
            else
                if(GridView.Name == "gvSpecDisc")
                {
                    // A click on any other detail cell moves focus to the master row that owns
                    // this detail clone, because SourceRowHandle is that master row's handle.
                    int FocusedRowHandle = GridView.GridControl.FocusedView.SourceRowHandle;
                    GridView.GridControl.FocusedView = gvSpec;
                    gvSpec.FocusedRowHandle = FocusedRowHandle;
                }
        }

        /// <summary>
        /// Удаление всех СФК для указанной ООП
        /// </summary>
        public void DeleteProfileFK(int IDProfil)
        {
            // Uses ws.PRow without a null check, so it needs a prior FillData call; it deletes
            // every row with this plan and OOP code.
            DataRow[] rows = ws.plds.КомплексныеФК.Select("КодПлана=" + ws.PRow.Код.ToString() + " and КодООП=" + IDProfil.ToString());
            for (int i = rows.Length - 1; i >= 0; i--)
                rows[i].Delete();
        }

        private void DeleteFK(int ID_FK)
        {
            if (ws == null || ws.PRow == null)
                return;

            // When no row has this key, nothing happens.
            ws.plds.КомплексныеФК.FindByКод(ID_FK)?.Delete();
        }
        
        private void gvSpec_CalcRowHeight(object sender, RowHeightEventArgs e)
        {
            // Negative handles, such as group rows, keep the default height.
            if(e.RowHandle < 0)
                return;
            
            GridView gv = sender as GridView;
            DataRow dr = gv.GetDataRow(e.RowHandle);            
            int i = 5;
            Font NameFont = null;
            foreach (GridColumn gc in gv.VisibleColumns)
                if (gc.FieldName == "Наименование")
                {
                    NameFont = gc.AppearanceCell.Font;
                    // Wraps words greedily and counts lines; text is split only on single spaces,
                    // and each line reserves 36 px of padding.
                    string[] words = gv.GetRowCellDisplayText(e.RowHandle, gc).Split(new char[] { ' ' });
                    float w = 36;
                    int l = 1;
                    float SW = gv.GetViewInfo().GInfo.Graphics.MeasureString(" ", NameFont).Width;
                    for (int j=0;j<words.Length;j++)
                    {
                        // A word fits if padding plus the measured words, with a space after every
                        // word but the last, stays within the column width; otherwise it starts a
                        // new line.
                        if(w + gv.GetViewInfo().GInfo.Graphics.MeasureString(words[j], NameFont).Width + (j == words.Length - 1 ? 0 : SW) <= gc.Width)
                            w += (gv.GetViewInfo().GInfo.Graphics.MeasureString(words[j], NameFont).Width + (j == words.Length - 1 ? 0 : SW));
                        else
                        {
                            l++;
                            w = 36 + (gv.GetViewInfo().GInfo.Graphics.MeasureString(words[j], NameFont).Width + (j == words.Length - 1 ? 0 : SW));
                        }
                    }
                    
                    e.RowHeight = Math.Max(l * 20 - i * (l - 1), e.RowHeight);
                }
           
        }

        private void gvSpec_CustomDrawCell(object sender, RowCellCustomDrawEventArgs e)
        {
            if(e.Column.FieldName == "Delete")
            {
                // Draws a 16x16 cross centred vertically in the Delete cell; Handled suppresses
                // the default text.
                e.Graphics.DrawImage(Properties.Resources.cross, new Rectangle(e.Bounds.X, e.Bounds.Y + e.Bounds.Height / 2 - 8, 16, 16));
                e.Handled = true;
            }
        }

        private void gvSpec_CustomColumnDisplayText(object sender, CustomColumnDisplayTextEventArgs e)
        {
            if (e.Column.FieldName == "Наименование" || e.Column.FieldName == "Норматив" || e.Column.FieldName == "NoUseInNagrFKinPlan") 
                return;
            // Other columns show a zero as blank; their values are unboxed as int.
            if (e.Value != null && !Convert.IsDBNull(e.Value) && (int)(e.Value) == 0)
                e.DisplayText = "";
        }

        private void gvSpec_ShownEditor(object sender, EventArgs e)
        {
            GridView GridView = sender as GridView;
            if (GridView == null)
                return;
            // Clears a "0" so that editing starts from an empty box.
            if (GridView.ActiveEditor != null && GridView.ActiveEditor.Text == "0")
                GridView.ActiveEditor.Text = "";
        }

        private void gvSpec_CellValueChanged(object sender, CellValueChangedEventArgs e)
        {
            // The companion panel is refreshed so that it shows the new name.
            if (SpecComis != null && e.Column.FieldName == "Наименование")
                SpecComis.RefreshData();
        }

        private void gvSpec_CellValueChanging(object sender, CellValueChangedEventArgs e)
        {
            GridView gv = sender as GridView;
            DataRow dr = gv.GetDataRow(e.RowHandle);
            if(dr != null)
                dr.BeginEdit();
            if(e.Column.FieldName == "NoUseInNagrFKinPlan")
            {
                // The flag is flipped directly on the data row: DBNull becomes false, and any
                // other value is inverted; UpdateCurrentRow then commits the row.
                if (!Convert.IsDBNull(dr["NoUseInNagrFKinPlan"]))
                    dr["NoUseInNagrFKinPlan"] = !Convert.ToBoolean(dr["NoUseInNagrFKinPlan"]);
                else
                    dr["NoUseInNagrFKinPlan"] = false;
                gv.UpdateCurrentRow();
            }
        }

        private void ucSpecFK_Load(object sender, EventArgs e)
        {
            // Shows the panel toggle only under the same hosting condition that ShowComis needs.
            tsbShowComis.Visible = Parent != null && Parent.GetType() == typeof(SplitterPanel);
        }
    }

}
