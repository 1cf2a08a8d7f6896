/*
 * Shows the plan's distribution rows for work type codes 4 and 5 in a grid, where the user sets a
 * department and a student count for each row. FillData stores the workspace and profile, picks
 * the grouping, binds the lookups, runs InitEmptyRazd to tidy the distribution rows and then binds
 * a filtered view of them. After that, the grid handlers do the work: student count can only be
 * edited once a department is set, typed values are turned into numbers or DBNull, and each change
 * is passed back to the workspace for recalculation. Clear unbinds everything, and Lock swaps the
 * grid for the lock screen.
 */
using System;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Globalization;
using System.Linq;
using System.Windows.Forms;
using SOLBEFEN;
using DevExpress.XtraGrid.Views.Base;

namespace DRANOLOR.ucontrols
{
    public partial class ucKP : UserControl
    {
        public ucKP()
        {
            InitializeComponent();
        }

        /// <summary>
        /// Workspace set by FillData and set to null by Clear; the edit handlers call it directly,
        /// so FillData must run before the user edits.
        /// </summary>
        clsWorkSpace ws;
        /// <summary>
        /// Kept from FillData (0 when not given) and passed again to every CalculateStudCount call
        /// made from the edit handlers.
        /// </summary>
        int IDProf; /// Прифиль планов по которому фильтруется

        /// <summary>
        /// Очищаем содержимое. 
        /// Делаем destroy ссылок
        /// </summary>
        /// <returns>void</returns>
        public void Clear()
        {
            // After this the grid shows nothing and ws is null, so FillData has to be called again
            // before the control is used.
            gcKP.DataSource = null;
            ws = null;
        }


        /// <summary>
        /// Установка видимости  затемняющего экрана
        /// </summary>       
        public bool Lock {
            get { return ucLockScreen1.Visible; }
            // Both the grid and the lock screen are docked Fill over the same area, so only one is
            // shown at a time; BringToFront puts the lock screen above the grid in z-order.
            set { ucLockScreen1.Visible = value; 
                  gcKP.Visible = !value;
                  if (ucLockScreen1.Visible) ucLockScreen1.BringToFront();
            }
        }

        /// <summary>
        /// Создание начальной таблицы отображаемых данных
        /// </summary>
        /// <returns>void</returns>
        public void FillData(clsWorkSpace ws, int IDProf = 0)
        {
            // Both fields are set before the null check, so a call with a null ws still drops the
            // old workspace while the grid keeps its previous DataSource.
            this.ws = ws;
            this.IDProf = IDProf;
           
            if (ws == null || ws.PRow == null) return;

            this.gvKP.OptionsView.AllowCellMerge = true;

            bool isRazdels = false;
            // Parents are looked up only if some work type 4 or 5 row has a parent. The loop then
            // checks every row with a parent, and stops at the first whose parent plan row has
            // object type 5. A parent missing from ПланыСтроки throws on ТипОбъекта, and the empty
            // catch skips it.
            if (ws.plds.ПланыРазбиения.Select("IsNull(КодРодителя,0)<>0 and (КодВидаРаботы=" +
                                                4.ToString() + " or КодВидаРаботы=" +
                                                5.ToString() + ")").Length > 0)
            {
                foreach (dsSOLBEFEN.ПланыРазбиенияRow curRow in ws.plds.ПланыРазбиения.Select("IsNull(КодРодителя,0)<>0"))
                {
                    try
                    {
                        if (ws.plds.ПланыСтроки.FindByКод((int)curRow["КодРодителя"]).ТипОбъекта == 5)
                        {
                            isRazdels = true;
                            break;
                        }
                    }
                    catch (Exception )
                    {
                    }
                }
            }

            // With sections the grid groups by parent (level 0) and then by name (level 1);
            // without them it groups by name only and the parent column is not grouped.
            this.gvKP.Columns["КодРодителя"].GroupIndex = isRazdels ? 0 : -1;
            this.gvKP.Columns["Название"].GroupIndex = isRazdels ? 1 : 0;
            // The semester column is shown only when ws.CountS is 0.
            this.gvKP.Columns["Семестр"].Visible = ws.CountS == 0;

            // Called after the group indexes are set, so the summary sorting loop sees the
            // grouping chosen here.
            SetGroupSettings();

            this.RepositoryItemLookUpEditKP_KR.DataSource = ws.plds.СправочникВидыРабот;
            this.RepositoryItemLookUpEditKP_KR.DisplayMember = "Аббревиатура";
            this.RepositoryItemLookUpEditKP_KR.ValueMember = "Код";

            // Departments are left out when Удалена is true; a null flag counts as not deleted.
            DataView dvKafedra = new DataView(ws.plds.Кафедры);
            dvKafedra.RowFilter = "([Удалена]=false or IsNull([Удалена],0)=0)";

            Global.GetBaseLookUp(dvKafedra, "Код", "Номер", new DevExpress.XtraEditors.Controls.LookUpColumnInfo[]{
                                        new DevExpress.XtraEditors.Controls.LookUpColumnInfo("Номер",10),
                                        new DevExpress.XtraEditors.Controls.LookUpColumnInfo("Название")},
                                    this.RepositoryItemLookUpEditKafN);

            // Parent codes are shown as the parent plan row's Дисциплина text.
            RepositoryItemLookUpEditParent.DataSource = ws.plds.ПланыСтроки;
            RepositoryItemLookUpEditParent.DisplayMember = "Дисциплина";
            RepositoryItemLookUpEditParent.ValueMember = "Код";


            //пустые разделы

            // Создаем строчки разбиения с датами для новых строк плана.
            InitEmptyRazd();

            
            //считаем что все виды кроме  НИРС и Практика не работают с любым  профилм
            // значит iDPark:=ИПРОФ
            // Это сделанно для того чтобы часы перераспределялись 
            // только толко в единой части и вариативной части своего профиля.
            string strOtherProfQuery = " OR (NOT " + ws.DefFilterOOPCode("КодООП", IDProf)  + ")";

            // строка фильтрация по коду, игнорирует часы НИРС и Практики и Разделов.
            // И если нет учебного плана со своим профилем,то и вариативной части тоже.            
            string strFilter = "";
            // Builds a comma-separated list of plan row codes with object type 1 or 5, or outside
            // the profile filter; for example codes 7 and 12 give "КодОбъекта NOT IN (7, 12)".
            // With no matches only the work type condition is left.
            foreach(DataRow curRow in ws.plds.ПланыСтроки.Select("ТипОбъекта=" + 1.ToString()
                    + " or ТипОбъекта=" + 5.ToString() + strOtherProfQuery))
            {
                strFilter = strFilter + (strFilter == "" ? "" : ", ")  +  curRow["Код"].ToString();                
            }

            // Если Фильтрация не приведет к тому что записи будут отсутствовать
            if (strFilter != "")
            		strFilter = "КодОбъекта NOT IN (" + strFilter + ")";

            // CurrentRows hides the distribution rows that InitEmptyRazd just deleted, and the
            // sort by КодПланыНовыеЧасы sets the base order inside the groups.
            DataView dvPlanNewHourDistribution = new DataView(ws.plds.ПланыРазбиения,
                strFilter + (strFilter == "" ? "" : " and ") + "(КодВидаРаботы=" +
                                                4.ToString() + " or КодВидаРаботы=" +
                                                5.ToString() + ")",
                                                "КодПланыНовыеЧасы", DataViewRowState.CurrentRows);

            this.gcKP.DataSource = dvPlanNewHourDistribution;
            // Called after the DataSource is set, because the groups exist only once rows are
            // bound.
            this.gvKP.ExpandAllGroups();
        }
        
        /// <summary>
        /// Метод делет проверки на заполненность таблиц планов  для таблицы ПланыНовыеЧасы.
        /// Если все поля разбиения пусты,то строки не попадут в источник данных. 
        /// </summary>
        private void InitEmptyRazd()
        {
            dsSOLBEFEN.ПланыСтрокиRow StrPlanRow=null;
            DataRow[] EmptyRows = null;
            // For each new-hours row of work type 4 or 5 that has both a semester and an object
            // still in ПланыСтроки: if it has a session above 0, or its object type is 1 or 5, all
            // of its distribution rows are deleted. Otherwise, when the semester is above 0,
            // exactly one distribution row without a department is kept. If there are none,
            // ws.AddDistr adds one; if there are three, indexes 2 and 1 are deleted and index 0 is
            // kept. The student count is then recomputed. Rows with semester 0 or below and no
            // session are left as they are.
            foreach (dsSOLBEFEN.ПланыНовыеЧасыRow NewHours in ws.plds.ПланыНовыеЧасы.Select("КодВидаРаботы=" +
                                                4.ToString() + " or КодВидаРаботы=" +
                                                5.ToString()))
            {
                //Исключаем 
                if (NewHours.IsСеместрNull() || NewHours.IsКодОбъектаNull()) continue;

                StrPlanRow = ws.plds.ПланыСтроки.FindByКод(NewHours.КодОбъекта);

                if (StrPlanRow == null) continue;//Уже удаленя строка из строк плана
                //Сессия может быть только у Практики и НИРС
                if ((!NewHours.IsСессияNull() && NewHours.Сессия > 0)
                    ||
                    (!StrPlanRow.IsТипОбъектаNull() && (StrPlanRow.ТипОбъекта == 5 ||
                            StrPlanRow.ТипОбъекта == 1))
                   )
                {//Удалим все разбиения относящиеся к НИРС и Практикам у которых есть сессии                    
                    EmptyRows = ws.plds.ПланыРазбиения.Select("КодПланыНовыеЧасы=" +
                                                                NewHours["Код"].ToString());
                    for (int i = EmptyRows.Length - 1 ; i>=0 ; i--)
                        EmptyRows[i].Delete();
                }
                else if (NewHours.Семестр > 0)
                {
                    EmptyRows = ws.plds.ПланыРазбиения.Select("КодПланыНовыеЧасы=" +
                             NewHours["Код"].ToString() + " and IsNull(КодКафедры,0)=0 ");

                    if (EmptyRows.Length == 0) ws.AddDistr((int)NewHours["Код"]);
                    else if (EmptyRows.Length > 1) //Удалим все кроме первой
                        for (int i = EmptyRows.Length - 1; i > 0; i--)
                            EmptyRows[i].Delete();
                    
                    ws.CalculateStudCount(NewHours.Код, IDProf);
                }
            }
        }

        /// <summary>
        /// Настраивает итоги и сортировку групп таблицы
        /// </summary>
        private void SetGroupSettings()
        {

            // Adds a minimum-of-Курс group summary tied to the parent column; this summary is the
            // key used to order the groups below.
            DevExpress.XtraGrid.GridSummaryItem Summary = gvKP.GroupSummary.Add(DevExpress.Data.SummaryItemType.Min,
                "Курс", this.gvKP.Columns["КодРодителя"], String.Empty);

            // When Курс itself is not grouped and some grouping exists, each grouped column gets
            // its groups ordered by their smallest course. For example, a discipline whose rows
            // start at course 1 comes before one whose earliest course is 2, whatever their names
            // are.
            if (this.gvKP.Columns["Курс"].GroupIndex < 0 && this.gvKP.GroupCount > 0)
            {
                for (int i = 0; i < this.gvKP.SortInfo.GroupCount; i++)
                {
                    gvKP.GroupSummarySortInfo.Add(Summary, DevExpress.Data.ColumnSortOrder.Ascending,
                                    this.gvKP.SortInfo[i].Column);
                }
            }
            // Lets group rows stay pinned at the top of the view while their child rows scroll.
            this.gvKP.OptionsBehavior.AllowFixedGroups = DevExpress.Utils.DefaultBoolean.True;
            //Обновим  для перерисовки заполнености
            this.gvKP.RefreshData();
        }

        private void gvKP_CalcRowHeight(object sender, DevExpress.XtraGrid.Views.Grid.RowHeightEventArgs e)
        {
            DevExpress.XtraGrid.Views.Grid.GridView gridView = sender as DevExpress.XtraGrid.Views.Grid.GridView;
            // Only group rows get a new height; data rows keep their computed height.
            if (!gridView.IsGroupRow(e.RowHandle)) return;
            int offsetx = 5;
            Font font = null;
            float widthPipe = 0;
            // The space available is the sum of the visible columns' widths.
            foreach (DevExpress.XtraGrid.Columns.GridColumn column in gridView.VisibleColumns)
            {
                widthPipe += column.VisibleWidth;
            }
            font = gridView.Appearance.GroupRow.GetFont();
            // Wraps the group text word by word at spaces. Each line starts with a fixed 36-pixel
            // offset, and every word except the last adds one space width. A word that would go
            // past the available width starts a new line.
            string[] str = gridView.GetGroupRowDisplayText(e.RowHandle).Split(new char[] { ' ' });
            float widthStr = 36;
            int rows = 1;
            float widthSpace = gridView.GetViewInfo().GInfo.Graphics.MeasureString(" ", font).Width;            
            for (int i = 0; i < str.Length; i++)
            {
                if ((widthStr + gridView.GetViewInfo().GInfo.Graphics.MeasureString(str[i], font).Width + (i == str.Length - 1 ? 0 : widthSpace)) <= widthPipe)
                {
                    widthStr = widthStr + gridView.GetViewInfo().GInfo.Graphics.MeasureString(str[i], font).Width + (i == str.Length - 1 ? 0 : widthSpace);
                }
                else
                {
                    rows++;
                    widthStr = 36 + gridView.GetViewInfo().GInfo.Graphics.MeasureString(str[i], font).Width + (i == str.Length - 1 ? 0 : widthSpace);
                }
            }
            // Each extra line adds 15 pixels instead of 20; for example 3 lines give 3*20-5*2=50.
            // The height never drops below the one already computed.
            e.RowHeight = Math.Max(rows * 20 - offsetx * (rows - 1), e.RowHeight);
        }

        /// <summary>
        /// устанавливает значения по умолчанию при окончании редактирования 
        /// ПланыРазбиения.КодКафедры  ПланыРазбиения.КоличествоСтудентов
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void gvKP_CellValueChanged(object sender, DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs e)
        {
            DataRow dr = (sender as DevExpress.XtraGrid.Views.Grid.GridView).GetDataRow(e.RowHandle);

            if (dr == null) return;

            // Clearing the department also clears a filled student count and recomputes it. Either
            // way the row is committed with EndEdit and then handed to ws.AddNewRazbRow. A changed
            // student count only triggers a recomputation for its new-hours row.
            switch (e.Column.FieldName)
            {
                case "КодКафедры":
                    {
                        if ((Convert.IsDBNull(dr["КодКафедры"])) && (!Convert.IsDBNull(dr["КоличествоСтудентов"])))
                        {
                            dr["КоличествоСтудентов"] = System.DBNull.Value;
                            ws.CalculateStudCount((int)dr["КодПланыНовыеЧасы"], IDProf);
                        }
                        dr.EndEdit();
                        ws.AddNewRazbRow(dr);
                        break;
                    }
                case "КоличествоСтудентов":
                    {
                        ws.CalculateStudCount((int)dr["КодПланыНовыеЧасы"], IDProf);
                        break;
                    }
            }
        }

        private void gvKP_CustomColumnDisplayText(object sender, DevExpress.XtraGrid.Views.Base.CustomColumnDisplayTextEventArgs e)
        {
            // Any non-null, non-DBNull value whose text is "0" is shown as blank, in every column,
            // so a student count of 0 looks empty.
            if (e.Value == null) return;
            if(!Convert.IsDBNull(e.Value) && e.Value.ToString() == "0")
                e.DisplayText = "";
        }

        private void gvKP_CustomDrawCell(object sender, RowCellCustomDrawEventArgs e)
        { 
            DataRow dr = (sender as DevExpress.XtraGrid.Views.Grid.GridView).GetDataRow(e.RowHandle);
            if (dr == null) return;
            // A non-empty note gets a 16x16 error icon at the left, placed a third of the way down
            // the cell. The text is shifted 20 pixels right, and Handled stops the default
            // drawing.
            if (e.Column.FieldName == "Наименование" && SOLBEFEN.Global.GetStrValueIsDBNull(dr["Наименование"]) != "") 
            {
                e.Graphics.DrawImage(Properties.Resources.Error, new Rectangle(e.Bounds.X, 
                    e.Bounds.Y + e.Bounds.Height / 3, 16, 16));
                e.Appearance.DrawString(e.Cache, e.DisplayText, new Rectangle(e.Bounds.X + 20, 
                    e.Bounds.Y, e.Bounds.Width - 20, e.Bounds.Height));
                e.Handled = true;
            }           
        }

        private void gvKP_RowCellStyle(object sender, DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs e)
        {
            DataRow dr = (sender as DevExpress.XtraGrid.Views.Grid.GridView).GetDataRow(e.RowHandle);
            // Every cell is first reset to white; notes get red text, the department cell is
            // green, and the student count cell is grey until a department is chosen and green
            // after that.
            e.Appearance.BackColor = Color.White; 
            if (e.Column.FieldName == "Наименование")
            {
                e.Appearance.ForeColor = Color.Red;
            }
            //Если  в обязательном столбце нет заполненности
            if (e.Column.FieldName != "КодКафедры" && e.Column.FieldName != "КоличествоСтудентов") return;

            switch (e.Column.FieldName)
            {
                case "КодКафедры":
                    {
                        e.Appearance.BackColor = Color.FromArgb(255, 212, 255, 212);
                        break;
                    }
                case "КоличествоСтудентов":
                    {
                        if (Convert.IsDBNull(dr["КодКафедры"]) )
                        {
                            e.Appearance.BackColor = Color.LightGray;
                        }
                        else
                        {
                            e.Appearance.BackColor = Color.FromArgb(255, 212, 255, 212);
                        }
                        break;
                    }
            }
        }

        private void gvKP_ShowingEditor(object sender, CancelEventArgs e)
        {
            DevExpress.XtraGrid.Views.Grid.GridView view = sender as DevExpress.XtraGrid.Views.Grid.GridView;
            DataRow dr = view.GetFocusedDataRow();
            // Only the student count is blocked here, for as long as the row has no department;
            // other columns keep the grid's own edit settings.
            if (view.FocusedColumn.FieldName != "КодКафедры" && view.FocusedColumn.FieldName != "КоличествоСтудентов") return;
            if (view.FocusedColumn.FieldName == "КоличествоСтудентов")
            {
                if (Convert.IsDBNull(dr["КодКафедры"])) e.Cancel = true;
            }
        }

        private void gvKP_ValidatingEditor(object sender, DevExpress.XtraEditors.Controls.BaseContainerValidateEditorEventArgs e)
        {
            DevExpress.XtraGrid.Views.Grid.GridView view = sender as DevExpress.XtraGrid.Views.Grid.GridView;
            DataRow dr = view.GetFocusedDataRow();
            // Runs for every editor in the view, so the department lookup value goes through the
            // same parsing. Commas become dots before parsing with the invariant culture, so "1,5"
            // becomes 1.5f. Empty or unparsable text becomes DBNull.
            string value = Convert.IsDBNull(e.Value) ? "" : e.Value.ToString();
            float val;
            if (value != "")
            {
                if (float.TryParse(value.Replace(",", "."), NumberStyles.Float | NumberStyles.AllowThousands, CultureInfo.InvariantCulture, out val))
                {
                    e.Value = val;
                }
                else
                {                    
                    e.Value = System.DBNull.Value;
                }
            }
            else
            {                
                e.Value = System.DBNull.Value;
            }
        }

        private void RepositoryItemLookUpEditKafN_KeyDown(object sender, KeyEventArgs e)
        {
            // Delete sets the department lookup to DBNull. Once this is posted, CellValueChanged
            // also clears the student count.
            if (e.KeyCode == Keys.Delete)
            {
                (sender as DevExpress.XtraEditors.LookUpEdit).EditValue = DBNull.Value;
            }
        }
    }
}
