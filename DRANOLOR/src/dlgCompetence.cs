/*
 * Shows a checkbox grid of the plan's competences and lets the user choose which ones are tied to
 * a parent object. The parent can be a discipline row, a competence row or one of several
 * professional-standard rows. The constructor stores the workspace and parent, and Load then sets
 * the title and dialog type. For any parent other than a competence, Load also calls InitCmptGrid,
 * which copies the filtered competences into a private table and pre-checks those already linked.
 * It then accepts changes, so that state is the baseline. The toolbar handlers and grid click only
 * flip the Select column, and ChangedCmpt/ChangedDisc later return the rows edited since that
 * baseline.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using SOLBEFEN;

namespace DRANOLOR
{
    /// <summary>
    /// диалог формирования компетенций для дисциплин и матрицы распределения компетенций
    /// </summary>
    public partial class dlgCompetence : Form
    {
        /// <summary>
        /// рабочее пространство
        /// </summary>
        SOLBEFEN.clsWorkSpace ws;
        /// <summary>
        /// список компетенций
        /// </summary>
        DataTable dtable;
        /// <summary>
        /// тип диалога  1-права на формирование компетенции
        /// 3-права на распредление компетенций
        /// </summary>
        private int TypeDialog;
        /// <summary>
        /// указатель на родительский объект
        /// либо дисциплина
        /// либо компетенция
        /// </summary>
        private object parent_obj;

        /// <summary>
        /// список компетенций
        /// </summary>
        List<int> IDCmptSelected = new List<int>();
        /// <summary>
        /// конструктор
        /// </summary>
        /// <param name="ws">Рабочее пространство</param>
        /// <param name="obj">Родительский объект</param>
        public dlgCompetence(clsWorkSpace ws, object obj)
        {
            InitializeComponent();
            this.ws = ws;
            parent_obj = obj;
            // Without parameter settings the default column layout is kept.
            if (this.ws.PParamRow == null) return;
            // In professional-standard mode the Шифр column takes the competence-index slot at
            // position 1, and the ШифрКомпетенции column is hidden.
            if (this.ws.PParamRow.ProfStdMode != 0)
            {
                gvCmpt.Columns["ШифрКомпетенции"].Visible = false;
                gvCmpt.Columns["Шифр"].VisibleIndex = 1;
            }
        }
        /// <summary>
        /// Builds the header text as "code name" from whichever field pair the parent's exact
        /// runtime type has; a null or unmatched parent gives an empty string.
        /// </summary>
        private String ObjectName()
        {
            if (parent_obj == null) return "";

            // Compares with == on GetType, so only exact types match, not subclasses.
            if (parent_obj.GetType() == typeof(dsSOLBEFEN.ПланыСтрокиRow))
                return ((dsSOLBEFEN.ПланыСтрокиRow)parent_obj).ДисциплинаКод +
                    " " + ((dsSOLBEFEN.ПланыСтрокиRow)parent_obj).Дисциплина;
            if (parent_obj.GetType() == typeof(dsSOLBEFEN.ПланыКомпетенцииRow))
                return ((dsSOLBEFEN.ПланыКомпетенцииRow)parent_obj).ШифрКомпетенции +
                    " " + ((dsSOLBEFEN.ПланыКомпетенцииRow)parent_obj).Наименование;
            if (parent_obj.GetType() == typeof(dsSOLBEFEN.псХарактеристикиФункцийRow))
                return ((dsSOLBEFEN.псХарактеристикиФункцийRow)parent_obj).Шифр + " " + ((dsSOLBEFEN.псХарактеристикиФункцийRow)parent_obj).Название;
            if (parent_obj.GetType() == typeof(dsSOLBEFEN.псФункцииRow))
                return ((dsSOLBEFEN.псФункцииRow)parent_obj).Шифр + " " + ((dsSOLBEFEN.псФункцииRow)parent_obj).Функция;
            if (parent_obj.GetType() == typeof(dsSOLBEFEN.псОбобщенныеФункцииRow))
                return ((dsSOLBEFEN.псОбобщенныеФункцииRow)parent_obj).Шифр + " " + ((dsSOLBEFEN.псОбобщенныеФункцииRow)parent_obj).ОбобщеннаяФункция;
            if (parent_obj.GetType() == typeof(dsSOLBEFEN.псСтандартыRow))
                return ((dsSOLBEFEN.псСтандартыRow)parent_obj).НомерВГруппе + " " + ((dsSOLBEFEN.псСтандартыRow)parent_obj).НаименованиеСтандарта;
            if (parent_obj.GetType() == typeof(dsSOLBEFEN.псГруппыRow))
                return ((dsSOLBEFEN.псГруппыRow)parent_obj).КодГруппы + " " + ((dsSOLBEFEN.псГруппыRow)parent_obj).Группа;
            return "";
        }
        private bool IsCmpt
        {
            get
            {
                if (parent_obj == null) return false;
                return (parent_obj.GetType() == typeof(dsSOLBEFEN.ПланыКомпетенцииRow));
            }
        }
        private bool IsDisc
        {
            get
            {
                if (parent_obj == null) return false;
                return (parent_obj.GetType() == typeof(dsSOLBEFEN.ПланыСтрокиRow));
            }
        }
        /// <summary>
        /// True for any of the five professional-standard row types.
        /// </summary>
        private bool IsPS
        {
            get
            {
                if (parent_obj == null) return false;
                return parent_obj.GetType() == typeof(dsSOLBEFEN.псХарактеристикиФункцийRow) ||
                    parent_obj.GetType() == typeof(dsSOLBEFEN.псФункцииRow) ||
                    parent_obj.GetType() == typeof(dsSOLBEFEN.псОбобщенныеФункцииRow) ||
                    parent_obj.GetType() == typeof(dsSOLBEFEN.псСтандартыRow) ||
                    parent_obj.GetType() == typeof(dsSOLBEFEN.псГруппыRow);

            }
        }
        /// <summary>
        /// Load decides the dialog type, so TypeDialog stays 0 until the form is shown, and the
        /// grid is filled only here.
        /// </summary>
        private void dlgCompetence_Load(object sender, EventArgs e)
        {
            lblDiscName.Text = ObjectName();
            // A competence parent gets type 1 and no grid data, so dtable stays null.
            if (IsCmpt)
            {
                TypeDialog = 1;
                this.Text = "Карточка компетенции";
            }
            else
            {
                TypeDialog = 3;
                this.Text = "Формируемые компетенции";
                InitCmptGrid();
            }
            // The child-based button appears only for a discipline that has at least one child
            // plan line passing the OOP filter.
            tsbSelByChildsContent.Visible = IsDisc;
            if (IsDisc)
                tsbSelByChildsContent.Visible = ws.plds.ПланыСтроки.Select("КодРодителя = "
                    + ((dsSOLBEFEN.ПланыСтрокиRow)parent_obj).Код.ToString()
                    + " AND " + ws.DefFilterOOPCode("КодООП", 0)).Length != 0;
        }
        /// <summary>
        /// инициализация грида компетенций
        /// </summary>
        private void InitCmptGrid()
        {
            dtable = null;
            //grid
            gvCmpt.Columns[3].FieldName = "ШифрКомпетенции";
            // Columns[3] and Columns[4] are IndexCol and NameCol, by the designer's AddRange
            // order.
            gvCmpt.Columns[4].FieldName = "Наименование";
            gvCmpt.Columns["Наименование"].Caption = "Содержание";
            // Clone copies the schema with no rows, including the primary key that Rows.Find uses
            // below.
            dtable = ws.plds.ПланыКомпетенции.Clone();
            dtable.Columns.Add("Select", typeof(Boolean));
            // Rows imported from the source have no Select value, so this default starts them
            // unchecked and keeps the (bool) casts in the handlers from meeting DBNull.
            dtable.Columns["Select"].DefaultValue = false;

            String selectStr = ws.DefFilterOOPCode("КодООП", 0);
            // Unless all competences are shown, only those with no activity kind (null or 0) or
            // with an activity kind selected for the active OOP are kept. For selected kinds 5 and
            // 7 this appends " and (IsNull([КодВидаДеятельности],0)=0 or
            // IsNull([КодВидаДеятельности],0)=5 or IsNull([КодВидаДеятельности],0)=7)".
            if (!ws.ShowAllCmpt)
            {
                selectStr += " and (IsNull([КодВидаДеятельности],0)=0";
                foreach (DataRow rVidD in ws.plds.ПланыВидыДеятельности.Select("IsNull([КодООП],0)=" +
                    SOLBEFEN.Global.GetValueIsDBNull(ws.PRow["КодАктивногоООП"]).ToString() + " and IsSelect=true"))
                {
                    dsSOLBEFEN.ПланыВидыДеятельностиRow rowVidD = (dsSOLBEFEN.ПланыВидыДеятельностиRow)rVidD;
                    selectStr += " or IsNull([КодВидаДеятельности],0)="
                        + rowVidD.КодВидаДеятельности.ToString();
                }
                selectStr += ")";
            }

            // Takes top-level competences ordered by Номер then КодКомпетенции. Each one is
            // followed at once by its children, which are looked up by parent code alone and
            // ordered by Номер, so the grid lists each parent directly above its children.
            foreach (DataRow r in ws.plds.ПланыКомпетенции.Select(selectStr +
                " and КодРодителя is null", "Номер, КодКомпетенции ASC"))
            {
                // Writes the competence index into the source row's Шифр field before import, so
                // the Шифр column shown in professional-standard mode has a value for parent rows.
                if (ws.plds.ПланыКомпетенции.Columns["Шифр"] != null)
                    r["Шифр"] = r["ШифрКомпетенции"];
                dtable.ImportRow(r);
                foreach (DataRow r1 in ws.plds.ПланыКомпетенции.Select("КодРодителя=" + r["Код"] + "", "Номер ASC"))
                    dtable.ImportRow(r1);
            }
            //индекс компетенции,выбранного в строке
            List<int> listIDCmpt = null;
            DataRow rows = null;
            // Any parent that is not a discipline, including a null one, is handled through the
            // professional-standard list.
            if (IsDisc)
                listIDCmpt = ws.GetCmptListForDisc(parent_obj);
            else
                listIDCmpt = ws.GetCmptListForPS(parent_obj);
            // Linked codes that the filters above left out of dtable are skipped.
            foreach (int k in listIDCmpt)
            {
                rows = dtable.Rows.Find(k);
                if (rows != null)
                    rows["Select"] = true;
            }
            // Makes the pre-checked state the baseline, so DataViewRowState.ModifiedCurrent in
            // ChangedCmpt sees only edits made in the dialog.
            dtable.AcceptChanges();

            DataView DataSource = new DataView(dtable);
            gvCmpt.GridControl.DataSource = DataSource;
        }
        /// <summary>
        /// In the distribution dialog with professional-standard mode on, rows whose parent code
        /// reads as 0 are drawn bold on a light-blue background. This marks top-level competences
        /// apart from their children.
        /// </summary>
        private void gvCmpt_RowCellStyle(object sender, DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs e)
        {
            DevExpress.XtraGrid.Views.Grid.GridView v = sender as DevExpress.XtraGrid.Views.Grid.GridView;
            if (v == null) return;
            DataRow row = v.GetDataRow(e.RowHandle);
            if (ws.PParamRow == null) return;
            //только в режиме Профстандарта
            if (TypeDialog == 3 && SOLBEFEN.Global.GetValueIsDBNull(row["КодРодителя"]) == 0 && ws.PParamRow.ProfStdMode != 0)
            {
                e.Appearance.BackColor = Color.FromArgb(255, 231, 242, 254);
                e.Appearance.Font = new Font(e.Appearance.Font.FontFamily, e.Appearance.Font.Size,
                    FontStyle.Bold);
            }
        }

        /// <summary>
        /// Toggles the Select flag of the focused row when the focused column is Select. This
        /// happens only when the sender is a GridView.
        /// </summary>
        private void gcCmpt_Click(object sender, EventArgs e)
        {
            DevExpress.XtraGrid.Views.Grid.GridView v = sender as DevExpress.XtraGrid.Views.Grid.GridView;
            if (v == null) return;
            DataRow row = v.GetFocusedDataRow();
            if (v.FocusedColumn.FieldName == "Select" && row != null)
                row["Select"] = !(bool)row["Select"];
        }
        /// <summary>
        /// Checks every competence that is linked, under the current profile filter, to any child
        /// plan line of this discipline. It only sets flags to true, so existing checks are never
        /// cleared.
        /// </summary>
        private void tsbSelByChildsContent_Click(object sender, EventArgs e)
        {
            if (!IsDisc) return;
            if (dtable == null) return;
            DataRow[] rowChildDiscs = ws.plds.ПланыСтроки.Select("КодРодителя = "
                + ((dsSOLBEFEN.ПланыСтрокиRow)parent_obj).Код.ToString()
                + " AND " + ws.DefFilterOOPCode("КодООП", 0));
            foreach (dsSOLBEFEN.ПланыСтрокиRow rowChildDisc in rowChildDiscs)
                foreach (dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow rowCmptDisc in ws.plds.ПланыКомпетенцииДисциплины.Select("КодСтроки="
                    + rowChildDisc.Код.ToString() + " and " + ws.DefFilterOOPCode("КодПрофиля", 0)))
                    foreach (DataRow rowCmpt in dtable.Select("Код = " + rowCmptDisc.КодКомпетенции.ToString()))
                        rowCmpt["Select"] = true;
        }
        /// <summary>
        /// Deleted or detached rows are skipped, because writing to them throws.
        /// </summary>
        private void tsbSelAll_Click(object sender, EventArgs e)
        {
            if (dtable == null) return;
            foreach (DataRow r in dtable.Rows)
            {
                if ((r.RowState != DataRowState.Deleted) && (r.RowState != DataRowState.Detached))
                    r["Select"] = true;
            }
        }

        private void tsbUnselAll_Click(object sender, EventArgs e)
        {
            if (dtable == null) return;
            foreach (DataRow r in dtable.Rows)
            {
                if ((r.RowState != DataRowState.Deleted) && (r.RowState != DataRowState.Detached))
                    r["Select"] = false;
            }
        }

        /// <summary>
        /// Walks the rows that have selected cells, from last to first. Negative handles, such as
        /// group rows, are skipped because they map to no data row.
        /// </summary>
        private void tsbSelSel_Click(object sender, EventArgs e)
        {
            if (gvCmpt.SelectedRowsCount == 0)
                return;
            for (int j = gvCmpt.SelectedRowsCount - 1; j >= 0; j--)
            {
                if (gvCmpt.GetSelectedRows()[j] >= 0)
                {
                    DataRow r = gvCmpt.GetDataRow(gvCmpt.GetSelectedRows()[j]);
                    if (r != null)
                        if ((r.RowState != DataRowState.Deleted) && (r.RowState != DataRowState.Detached))
                            r["Select"] = true;
                }
            }
        }

        private void tsbUnselSel_Click(object sender, EventArgs e)
        {
            if (gvCmpt.SelectedRowsCount == 0)
                return;
            for (int j = gvCmpt.SelectedRowsCount - 1; j >= 0; j--)
            {
                if (gvCmpt.GetSelectedRows()[j] >= 0)
                {
                    DataRow r = gvCmpt.GetDataRow(gvCmpt.GetSelectedRows()[j]);
                    if (r != null)
                        if ((r.RowState != DataRowState.Deleted) && (r.RowState != DataRowState.Detached))
                            r["Select"] = false;
                }
            }
        }
        /// <summary>
        /// список выделенных компетенций
        /// </summary>
        /// <returns>список изменненых записей</returns>
        public List<dsSOLBEFEN.ПланыКомпетенцииRow> ChangedCmpt()
        {
            // For a competence parent the list is empty. Otherwise it holds both newly checked and
            // newly unchecked rows, so callers must read Select to tell them apart.
            List<dsSOLBEFEN.ПланыКомпетенцииRow> l = new List<dsSOLBEFEN.ПланыКомпетенцииRow>();
            if (IsCmpt) return l;
            foreach (dsSOLBEFEN.ПланыКомпетенцииRow r in dtable.Select("", "", DataViewRowState.ModifiedCurrent))
                l.Add(r);
            return l;
        }
        /// <summary>
        /// список выделенных дисциплин
        /// </summary>
        /// <returns>список изменненых записей</returns>
        public List<dsSOLBEFEN.ПланыСтрокиRow> ChangedDisc()
        {
            List<dsSOLBEFEN.ПланыСтрокиRow> l = new List<dsSOLBEFEN.ПланыСтрокиRow>();
            // Competence parents never build dtable, so the null check returns an empty list for
            // them.
            if (!IsCmpt) return l;
            if (dtable == null) return l;
            foreach (dsSOLBEFEN.ПланыСтрокиRow r in dtable.Select("", "", DataViewRowState.ModifiedCurrent))
                l.Add(r);
            return l;
        }

        /// <summary>
        /// The button's DialogResult of OK closes the dialog without any code here.
        /// </summary>
        private void OK_Button_Click(object sender, EventArgs e)
        {
        }
    }
}
