/*
 * Shows and edits commission rows in a DevExpress grid, in one of two modes chosen by the runtime
 * type of the parent given to FillData. A КомплексныеФКRow parent binds a filtered view of
 * КомплексныеКомиссии. A boxed int binds ПланыРазбиения under the filter from ws.GetGIAFilter.
 * FillData must run first: it stores ws, parent and profile, RunDesigner sets the lookups and
 * normalizes plan rows, grouping is chosen, and UpdateData binds the data. Toolbar and menu
 * handlers go through AddSpecComis, DelSpecComis and AddComisMember, which keep commission numbers
 * contiguous per parent or per type. Grid events blank zeros, draw icons by work-type code, size
 * rows to wrapped names and write edited hours back into the norm fields.
 */
using System;
using System.Data;
using System.Windows.Forms;
using System.Linq;
using System.Drawing;
using System.Globalization;
using DevExpress.XtraGrid.Views.Grid;
using SOLBEFEN;
using DRANOLOR.Properties;

namespace DRANOLOR.ucontrols
{
    public partial class ucSpecComis : System.Windows.Forms.UserControl
    {
        /// <summary>
        /// Guarded against null (together with its PRow) at the top of every action, so after Clear
        /// or before FillData the handlers do nothing.
        /// </summary>
        private SOLBEFEN.clsWorkSpace ws;
        /// <summary>
        /// Decides the mode: a КомплексныеФКRow selects the special-form branch and a boxed int the
        /// GIA branch; null or any other type selects neither, so nothing is bound and no add
        /// button is shown.
        /// </summary>
        private object parent;
        /// <summary>
        /// Passed unchanged to ws.GetGIAFilter and ws.AddMemberGIA; it affects only the GIA branch.
        /// </summary>
        private int profile;
        /// <summary>
        /// Defaults that RunDesigner overwrites from ws.EduForm before they are used as the student
        /// column caption and the Норматив lookup label.
        /// </summary>
        private string stud_ = "Студ.";
        private string stud_name = "на студента";

        #region Designer methods

        public ucSpecComis()
        {
            InitializeComponent();
        }

        /// <summary>
        /// Drops the binding and the ws reference, so every later button or grid action returns at
        /// its ws guard until FillData is called again.
        /// </summary>
        public void Clear()
        {
            gcSpecComis.DataSource = null;
            ws = null;
        }

        /// <summary>
        /// The lock screen, toolbar and grid all fill the control, so the lock screen is brought to
        /// the front to cover the other two while locked.
        /// </summary>
        public bool Lock
        {
            get { return ucLockScreen1.Visible; }
            set
            {
                ucLockScreen1.Visible = value;
                tsSpecComis.Visible = !value;
                gcSpecComis.Visible = !value;
                if (ucLockScreen1.Visible)
                {
                    ucLockScreen1.BringToFront();
                }

            }
        }

        /// <summary>
        /// The add buttons are set before the ws guard, so they reflect the parent even when ws is
        /// null and the grid stays empty.
        /// </summary>
        public void FillData(SOLBEFEN.clsWorkSpace ws, object parent, int IDProf = 0)
        {
            this.ws = ws;
            this.parent = parent;
            this.profile = IDProf;
            tsddbAdd.Visible = (parent!=null) && (!this.ParentIsSpesFK);
            tsbAddSpecComis.Visible = (parent != null) && this.ParentIsSpesFK;

            // Unbinds first so an early return does not leave the previous plan's rows on screen.
            gvSpecComis.GridControl.DataSource = null;

            if ((ws == null) || (ws.PRow == null))
                return;
            // RunDesigner must run before UpdateData: it replaces the column editors and fills
            // КодВидаРабот, Часов and Норматив on the plan rows that the GIA view displays.
            RunDesigner();
            if (this.ParentIsSpesFK)
            {
                // Special forms are grouped by form and then by commission number;
                // CustomDrawGroupRow relabels the second level as "Комиссия N".
                this.gvSpecComis.Columns["КодКомплекснойФК"].GroupIndex = 0;
                this.gvSpecComis.Columns["НомерКомиссии"].GroupIndex = 1;
            }
            else if (this.ParentIsGIA_VKR)
            {
                // GIA rows are grouped by commission type and then by group, with the last GIA
                // course shown in the toolbar label.
                this.gvSpecComis.Columns["Тип"].GroupIndex = 0;
                this.gvSpecComis.Columns["Группа"].GroupIndex = 1;
                tsLabel.Text = "Выпускной курс: " + ws.LastCourseGIA().ToString();
            }


            UpdateData();
            
        }

        private void UpdateData()
        {
            // Leaves the existing binding untouched when the parent matches neither mode, and
            // still expands groups.
            DataView tmpDV = null;
            if (this.ParentIsSpesFK)
            {
                tmpDV = new DataView(ws.plds.КомплексныеКомиссии);
                // Compares the form code as a quoted literal, so only commissions belonging to the
                // selected special form are listed.
                tmpDV.RowFilter = "КодКомплекснойФК = '" + ((DataRow)parent)["Код"].ToString() + "'";
                gvSpecComis.GridControl.DataSource = tmpDV;
            }

            else if (this.ParentIsGIA_VKR)
            {
                // The whole table is bound and the grid's ActiveFilterString applies the filter,
                // so rows that ws.AddMemberGIA inserts appear once the filter is reapplied,
                // without rebinding.
                String filter = ws.GetGIAFilter("КодВидаРабот", profile);
                foreach (dsSOLBEFEN.ПланыРазбиенияRow row in ws.plds.ПланыРазбиения.Select(filter))
                {
                    // Трудоемкость is recalculated only for rows that have a department assigned.
                    if (!row.IsКодКафедрыNull())
                        CalculateTrud(row);
                }
                gvSpecComis.GridControl.DataSource = ws.plds.ПланыРазбиения;
                gvSpecComis.ActiveFilterString = filter;
            }
            gvSpecComis.ExpandAllGroups();
        }

        /// <summary>
        /// Трудоемкость is НормативНаСтуд times КоличествоСтудентов, e.g. 2.5 × 8 = 20. The
        /// unboxing casts require the helper's results to be exactly decimal and int.
        /// </summary>
        private void CalculateTrud(dsSOLBEFEN.ПланыРазбиенияRow row)
        {
            decimal Trud = (decimal)SOLBEFEN.Global.GetValueIsDBNull(row["НормативНаСтуд"])
                           * ((int)SOLBEFEN.Global.GetValueIsDBNull(row["КоличествоСтудентов"])) ;
            row["Трудоемкость"] = Trud;
        }

        /// <summary>
        /// The test uses exact type equality, so a subclass of the row type would not count as a
        /// special-form parent.
        /// </summary>
        private bool ParentIsSpesFK
        {
            get
            {
                if ((this.parent != null) && (this.parent.GetType() == typeof(SOLBEFEN.dsSOLBEFEN.КомплексныеФКRow)))
                    return true;
                else
                    return false;
            }
        }

        /// <summary>
        /// Only the boxed type is checked; this file never reads the int's value.
        /// </summary>
        private bool ParentIsGIA_VKR
        {
            get
            {
                if ((this.parent != null) && (this.parent.GetType() == typeof(int)))
                    return true;
                else
                    return false;
            }
        }

        public void RefreshData()
        {
            gvSpecComis.RefreshData();
        }

        private void tsbAddSpecComis_Click(object sender, EventArgs e)
        {
            if ((ws == null) || (ws.PRow == null))
                return;
            AddSpecComis();
        }

        private void tsbDelSpecComis_Click(object sender, EventArgs e)
        {
            if ((ws == null) || (ws.PRow == null))
                return;
            DelSpecComis();
        }

        private void tsbAddMember_Click(object sender, EventArgs e)
        {
            if ((ws == null) || (ws.PRow == null))
                return;
            AddComisMember();
        }

        /// <summary>
        /// Called from FillData and again after every successful GIA insertion, so the lookups and
        /// the row normalization below are rebuilt each time.
        /// </summary>
        private void RunDesigner()
        {
            if ((ws == null) || (ws.PRow == null))
                return;
            DataView tmpDV = new DataView(ws.plds.Кафедры);
            // Department lookup shows number and name, limited to the departments that
            // ws.KafFilter lets through.
            tmpDV.RowFilter = ws.KafFilter();
            this.gvSpecComis.Columns["КодКафедры"].ColumnEdit =
                Global.GetBaseLookUp(tmpDV, "Код", "Номер", new DevExpress.XtraEditors.Controls.LookUpColumnInfo[] 
                { new DevExpress.XtraEditors.Controls.LookUpColumnInfo("Номер", 10), new DevExpress.XtraEditors.Controls.LookUpColumnInfo("Название")}, null);
            tmpDV = new DataView(ws.plds.СправочникВидыРабот);
            // The work-type lookup is a fixed list of codes. GIA mode prepends 52, 53, 54 and 55,
            // plus 60 only when КодУровняОбразования is 4 or 6. Outside GIA mode the filter is
            // "Код =56 or Код =59 or Код =57 or Код =58 or Код =61".
            tmpDV.RowFilter = (ParentIsGIA_VKR ? "Код =" + 52 + " or Код =" + 53 + " or Код =" + 54 +
                                        (ws.PRow.КодУровняОбразования == 6 || ws.PRow.КодУровняОбразования == 4 ? " or Код =" + 60 : "") +
                                        " or Код =" + 55 + " OR " : "") +
                                        "Код =" + 56 + " or Код =" +
                                        59 + " or Код =" +
                                        57 + " or Код =" + 58 +
                                        " or Код =" + 61;

            this.gvSpecComis.Columns["КодВидаРабот"].ColumnEdit =
                Global.GetBaseLookUp(tmpDV, "Код", "Название");
            tmpDV = new DataView(ws.plds.КомплексныеФК);
            this.gvSpecComis.Columns["КодКомплекснойФК"].ColumnEdit =
                Global.GetBaseLookUp(tmpDV, "Код", "Наименование");
            
            if (ParentIsGIA_VKR)
            {
                // Shades the Норматив column in GIA mode; there it is read-only, because AllowEdit
                // is set below only for special forms.
                this.gvSpecComis.Columns["Норматив"].AppearanceCell.BackColor = Color.Lavender;
            }
            // Picks the short caption and the per-person wording for EduForm 7, 10, 11 and 12; any
            // other value falls back to the student wording.
            switch (ws.EduForm)
            {
                case 7:
                    stud_name = "на аспиранта";
                    stud_ = "Асп.";
                    break;
                case 12:
                    stud_name = "на ассист.";
                    stud_ = "Ассист.";
                    break;
                case 11:
                    stud_name = "на интерна";
                    stud_ = "Инт.";
                    break;
                case 10:
                    stud_name = "на ординатора";
                    stud_ = "Орд.";
                    break;
                default:
                    stud_ = "Студ.";
                    stud_name = "на студента";
                    break;
            }

            // Норматив lookup source: 0 means per person (the wording above) and 1 means per
            // subgroup.
            DataTable dt = new DataTable();
            dt.Columns.Add("Код", typeof(int));
            dt.Columns.Add("Значение", typeof(string));
            dt.Rows.Add(0, stud_name);
            dt.Rows.Add(1, "на подгруппу");

            this.gvSpecComis.Columns["Норматив"].ColumnEdit = Global.GetBaseLookUp(dt, "Код", "Значение");
            this.gvSpecComis.Columns["Норматив"].OptionsColumn.AllowEdit = this.ParentIsSpesFK;
            this.gvSpecComis.Columns["КоличествоСтудентов"].Caption = stud_;
            int tmp = 0;
            // Normalizes each plan row under the GIA filter. It copies КодВидаРаботы into
            // КодВидаРабот, sets Часов to the sum of the four norm fields (e.g. 2 + 0 + 0.5 + 0 =
            // 2.5), forces Норматив to 1 for codes 55, 59 and 61 and to 0 otherwise, and fills an
            // empty name from the work-type dictionary.
            if (ws.plds.ПланыРазбиения.Columns["КодВидаРабот"] !=null)
                foreach (dsSOLBEFEN.ПланыРазбиенияRow row in ws.plds.ПланыРазбиения.Select(ws.GetGIAFilter("КодВидаРаботы", profile)))
                {
                    row["КодВидаРабот"] = row["КодВидаРаботы"];
                    row["Часов"] = (decimal)SOLBEFEN.Global.GetValueIsDBNull(row["НормативНаСтуд"]) +
                        (decimal)SOLBEFEN.Global.GetValueIsDBNull(row["НормативНаСтудВНед"]) +
                        (decimal)SOLBEFEN.Global.GetValueIsDBNull(row["НормативНаПодгр"]) +
                        (decimal)SOLBEFEN.Global.GetValueIsDBNull(row["НормативНаПодгрВНед"]);
                    tmp = Convert.ToInt32(row["КодВидаРаботы"]);
                    row["Норматив"] = (tmp == 55 || tmp == 59 || tmp == 61) ? 1 : 0;
                    if (row["Наименование"].ToString() == "" && row["КодВидаРабот"].ToString() != "")
                        row["Наименование"] = ws.plds.СправочникВидыРабот.FindByКод((int)SOLBEFEN.Global.GetValueIsDBNull(row["КодВидаРабот"]))["Название"].ToString();
                    
                }
        }

        /// <summary>
        /// Normalizes the edited value before the grid stores it. Names pass through unchanged,
        /// course and semester values outside 1..limit become DBNull, a kind change in GIA mode
        /// goes through AddMemberGIA, and anything else is parsed as a decimal.
        /// </summary>
        private void gvSpecComis_ValidatingEditor(object sender, DevExpress.XtraEditors.Controls.BaseContainerValidateEditorEventArgs e)
        {
            GridView view = (GridView)sender;
            if (view.FocusedColumn.FieldName == "Наименование")
                return;
            string val = Convert.IsDBNull(e.Value) ? "" : e.Value.ToString();
            int tryInt = 0;
            if (view.FocusedColumn.FieldName == "Курс")
            {
                // A value that does not parse leaves tryInt at 0, which is below 1 and so also
                // becomes DBNull.
                int.TryParse(val, out tryInt);
                if ((tryInt < 1) ||
                    (tryInt > ws.CountC))
                    e.Value = DBNull.Value;
            }
            else if (view.FocusedColumn.FieldName == "Семестр")
            {
                int.TryParse(val, out tryInt);
                if ((tryInt < 1) ||
                    (tryInt > ws.CountI()))
                    e.Value = DBNull.Value;
            }
            else if (view.FocusedColumn.FieldName == "КодВидаРабот")
            {
                dsSOLBEFEN.ПланыРазбиенияRow row = view.GetFocusedDataRow() as dsSOLBEFEN.ПланыРазбиенияRow;
                // A false result from AddMemberGIA has already shown its message; marking the
                // editor invalid keeps the previous kind on the row.
                if ((row != null) && this.ParentIsGIA_VKR && !AddMemberGIA((int)row["Тип"], (int)row["НомерКомиссии"], Convert.ToInt32(e.Value), row))
                {
                    e.Valid = false;
                    e.ErrorText =  "Невозможно сменить тип!";
                }
            }
            else
            {
                decimal val_d = 0;
                // A comma is treated as the decimal point, so "1,5" and "1.5" both store 1.5m; an
                // empty or unparsable text stores DBNull.
                if (val != "" && decimal.TryParse(val.Replace(",", "."), NumberStyles.Number, CultureInfo.InvariantCulture, out val_d))
                    e.Value = val_d;
                else
                    e.Value = DBNull.Value;
            }
                
            

        } 
        #endregion

        /// <summary>
        /// tcomis matters only in GIA mode, where the menu items pass 1, 2 or 3. The special-form
        /// branch takes the next number from the count of existing commissions and creates the
        /// first member row.
        /// </summary>
        public void AddSpecComis(int tcomis = 0)
        {
            if ((ws == null) || (ws.PRow == null))
                return;
            if (this.ParentIsSpesFK)
            {
                dsSOLBEFEN.КомплексныеФКRow parent1 = parent as dsSOLBEFEN.КомплексныеФКRow;
                if (parent1 == null)
                {
                    MessageBox.Show("Не выбрана специальная форма контроля, для которой нужно добавить комиссию", "Отмена операции", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                    return;
                }

                // Forms with Тип 1 are refused with a message pointing to the GIA section.
                if (!parent1.IsТипNull() && parent1.Тип==1)
                {
                    MessageBox.Show("Создание комиссий для специальных форм контроля с типом 'Государственный экзамен' не предусмотрено.\r\n Для этих целей воспользуйтесь разделом ГИА.", "Отмена операции", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                    return;
                }

                // The next number is the count of distinct НомерКомиссии values plus one, e.g.
                // commissions 1 and 2 give 3; this relies on DelSpecComis keeping the numbers
                // contiguous.
                DataView tmpView = new DataView(ws.plds.КомплексныеКомиссии, "КодКомплекснойФК = " + parent1.Код.ToString(), "", DataViewRowState.CurrentRows);
                AddMemberSpec(parent1.Код, tmpView.ToTable(true, new string[] { "НомерКомиссии" }).Rows.Count + 1);
            }
            else if (this.ParentIsGIA_VKR)
            {
                // The next number is the maximum НомерКомиссии for this type plus one, ignoring
                // rows with work codes 52, 53, 54, 60 and 55; a maximum of 3 gives 4.
                AddMemberGIA(tcomis, (int)SOLBEFEN.Global.GetValueIsDBNull(ws.plds.ПланыРазбиения.Compute("Max(НомерКомиссии)", "Тип = " + tcomis.ToString() +
                    " AND КодВидаРаботы NOT IN (" + 52.ToString() +", " + 53.ToString()+
                    ", " + 54.ToString() +", "+60.ToString() +", "+55.ToString() + ")")) + 1);
            }
        }

        /// <summary>
        /// Deletes every row of the focused row's commission and shifts higher numbers down by one,
        /// so deleting 2 out of 1..4 turns 3 and 4 into 2 and 3.
        /// </summary>
        public void DelSpecComis()
        {
            if ((ws == null) || (ws.PRow == null))
                return;
            if (gvSpecComis.RowCount == 0)
                return;
            DataRow parent1 = gvSpecComis.GetFocusedDataRow();
            // Acts only when the focused item is a data row of the table that belongs to the
            // current mode; group rows give null and fall through to the warning.
            if (this.ParentIsSpesFK && (parent1 != null) && (parent1.GetType() == typeof(SOLBEFEN.dsSOLBEFEN.КомплексныеКомиссииRow)))
            {
                if (MessageBox.Show("Вы действительно хотите удалить выбранную комиссию?", "Запрос", MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.No)
                    return;
                int parent1_id = (int)parent1["КодКомплекснойФК"];
                int numZk = (int)parent1["НомерКомиссии"];
                DataRow[] delRows = ws.plds.КомплексныеКомиссии.Select("КодКомплекснойФК = " + parent1_id.ToString() + " AND НомерКомиссии = " + numZk.ToString());
                for (int i = delRows.Length - 1; i >= 0; i--)
                    delRows[i].Delete();
                // DataTable.Select leaves out rows already marked deleted, so only surviving rows
                // are renumbered.
                foreach (DataRow row_znk in ws.plds.КомплексныеКомиссии.Select("КодКомплекснойФК = " + parent1_id.ToString() + " AND НомерКомиссии > " + numZk.ToString()))
                {
                    ((dsSOLBEFEN.КомплексныеКомиссииRow)row_znk).НомерКомиссии -= 1;
                }
            }
            else if (this.ParentIsGIA_VKR && (parent1 != null) && (parent1.GetType() == typeof(SOLBEFEN.dsSOLBEFEN.ПланыРазбиенияRow)))
            {
                int t_comis = (int)parent1["Тип"];
                if (MessageBox.Show("Вы действительно хотите удалить комиссию "+ parent1["НомерКомиссии"].ToString() +" ("+ws.GAK_Name(t_comis)+")?", "Запрос", MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.No)
                    return;
                
                int numZk = (int)parent1["НомерКомиссии"];
                // GIA commissions are keyed by type and number, so numbering is contiguous within
                // each Тип.
                DataRow[] delRows = ws.plds.ПланыРазбиения.Select("Тип = " + t_comis.ToString()+" AND НомерКомиссии = " + numZk.ToString());
                for (int i = delRows.Length - 1; i >= 0; i--)
                    delRows[i].Delete();
                foreach (DataRow row_znk in ws.plds.ПланыРазбиения.Select("Тип = " + t_comis.ToString()+" AND НомерКомиссии > " + numZk.ToString()))
                {
                    ((dsSOLBEFEN.ПланыРазбиенияRow)row_znk).НомерКомиссии -= 1;
                }
            }
            else
                MessageBox.Show("Не выбрана комиссия", "Отмена операции", MessageBoxButtons.OK, MessageBoxIcon.Warning);
        }

        /// <summary>
        /// Adds a member to the focused row's commission, using that row's form or type together
        /// with its commission number.
        /// </summary>
        public void AddComisMember()
        {
            if ((ws == null) || (ws.PRow == null))
                return;
            if (gvSpecComis.RowCount == 0)
                return;
            DataRow parent1 = gvSpecComis.GetFocusedDataRow();
            if (this.ParentIsSpesFK && (parent1 != null) && (parent1.GetType() == typeof(SOLBEFEN.dsSOLBEFEN.КомплексныеКомиссииRow)))
            {
                AddMemberSpec(((int)parent1["КодКомплекснойФК"]), ((int)parent1["НомерКомиссии"]));
            }
            else if (this.ParentIsGIA_VKR && (parent1 != null) && (parent1.GetType() == typeof(SOLBEFEN.dsSOLBEFEN.ПланыРазбиенияRow)))
            {
                AddMemberGIA((int)parent1["Тип"], ((int)parent1["НомерКомиссии"]));
            }
            else
                MessageBox.Show("Не выбрана комиссия", "Отмена операции", MessageBoxButtons.OK, MessageBoxIcon.Warning);
        }

        /// <summary>
        /// Adds one member row (work code 57) to commission ncomis of form IDCtrl. A form code of 0
        /// adds nothing.
        /// </summary>
        private void AddMemberSpec(int IDCtrl, int ncomis)
        {
            if ((ws == null) || (ws.PRow == null))
                return;
            if (IDCtrl == 0) return;
            dsSOLBEFEN.КомплексныеКомиссииRow row_zn = ws.plds.КомплексныеКомиссии.NewКомплексныеКомиссииRow();
            row_zn.КодКомплекснойФК = IDCtrl;
            row_zn.КодВидаРабот = 57;
            // The name ends in one more than the number of existing members, e.g. two members
            // already present give "Член комиссии3".
            row_zn.Наименование = "Член комиссии" + ((ws.plds.КомплексныеКомиссии.Select("КодКомплекснойФК = " + IDCtrl.ToString() + " AND НомерКомиссии = " + ncomis.ToString() + " AND КодВидаРабот = " + 57.ToString()).Length + 1).ToString());
            row_zn.НомерКомиссии = ncomis;
            DataRow[] KOZ = ws.plds.Строки_КомплексныеФК.Select("КодКомплекснойФК = " + IDCtrl.ToString());
            // The department is copied from the plan line only when the form has exactly one
            // linked line and that line's code is set.
            if ((KOZ.Length == 1) && !KOZ[0].IsNull("КодСтроки"))
                row_zn["КодКафедры"] = ws.plds.ПланыСтроки.FindByКод((int)SOLBEFEN.Global.GetValueIsDBNull(KOZ[0]["КодСтроки"]))?["КодКафедры"];

            ws.plds.КомплексныеКомиссии.AddКомплексныеКомиссииRow(row_zn);
        }
        /// <summary>
        /// The workspace does the checks and the insertion and returns an empty string on success.
        /// The row's kind, name and hours are then filled and the grid filter reapplied so the new
        /// row is shown.
        /// </summary>
        private bool AddMemberGIA(int tcomis, int ncomis, int mtype = 0, dsSOLBEFEN.ПланыРазбиенияRow dh = null)
        {
            if ((ws == null) || (ws.PRow == null))
                return false;
            // With the defaults mtype 0 and dh null this adds a new row; ValidatingEditor passes
            // the new kind and the edited row instead, and a false return there rejects the edit.
            string Error = ws.AddMemberGIA(tcomis, ncomis, mtype, profile, dh);
            if (Error != "")
            {
                MessageBox.Show(Error, "Отказ", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return false;
            }
            else
            {
                RunDesigner();
                gvSpecComis.ActiveFilterString = ws.GetGIAFilter("КодВидаРабот", profile);
                gvSpecComis.ExpandAllGroups();
                return true;
            }
        }

        /// <summary>
        /// Clicking a cell in the Delete column asks for confirmation and deletes only the focused
        /// row; unlike DelSpecComis, it renumbers no other commission.
        /// </summary>
        private void gvSpecComis_Click(object sender, EventArgs e)
        {
            if ((ws == null) || (ws.PRow == null))
                return;
            GridView view = sender as GridView;
            DevExpress.Utils.DXMouseEventArgs evnt = e as DevExpress.Utils.DXMouseEventArgs;
            // The hit test uses the mouse position, so clicks on headers, group rows or empty
            // space return without acting.
            DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo info = view.CalcHitInfo(evnt.X, evnt.Y);
            if (!info.InRowCell)
                return;
            DataRow row = view.GetFocusedDataRow();
            if (view.FocusedColumn.FieldName == "Delete")
            {
                if (MessageBox.Show("Вы действительно хотите удалить объект?", "Подтверждение", MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.No)
                    return;
                row.Delete();
            }
        }

        /// <summary>
        /// Estimates how many lines the wrapped name takes by measuring it word by word against the
        /// column width, then grows the row to fit; the default height is never reduced.
        /// </summary>
        private void gvSpecComis_CalcRowHeight(object sender, DevExpress.XtraGrid.Views.Grid.RowHeightEventArgs e)
        {
            if (e.RowHandle < 0)
                return;
            GridView view = sender as GridView;
            int dy = 5;
            System.Drawing.Font f=null;
            foreach(DevExpress.XtraGrid.Columns.GridColumn col in view.VisibleColumns)
                if (col.FieldName == "Наименование")
                {
                    f = col.AppearanceCell.Font;
                    string[] str = (view.GetRowCellDisplayText(e.RowHandle, col)).Split(' ');
                    // Each line starts at an offset of 36 pixels, and a trailing space is counted
                    // after every word except the last.
                    float s = 36;
                    int rowsCount = 1;
                    float space = view.GetViewInfo().GInfo.Graphics.MeasureString(" ", f).Width;
                    for (int i = 0; i < str.Length; i++)
                    {
                        
                        if (s + view.GetViewInfo().GInfo.Graphics.MeasureString(str[i], f).Width+ (i == str.Length-1? 0:space) <= col.Width)
                        {
                            s += view.GetViewInfo().GInfo.Graphics.MeasureString(str[i], f).Width + (i == str.Length - 1 ? 0 : space);
                        }
                        else
                        {
                            // A word that does not fit starts a new line; a word wider than the
                            // column still takes one line of its own.
                            rowsCount += 1;
                            s = 36 + view.GetViewInfo().GInfo.Graphics.MeasureString(str[i], f).Width
                                + (i == str.Length - 1 ? 0 : space);
                        }
                    }
                    // Height is 20 per line less 5 per line break, i.e. 15 × lines + 5; three
                    // lines give 50.
                    e.RowHeight = Math.Max(rowsCount * 20 - dy * (rowsCount - 1), e.RowHeight);
                }
        }


        /// <summary>
        /// Both branches set Handled, so the default text is not drawn: the Delete column shows
        /// only a cross, and the kind column shows only an icon.
        /// </summary>
        private void gvSpecComis_CustomDrawCell(object sender, DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs e)
        {
            GridView view = sender as GridView;
            DataRow row = view.GetDataRow(e.RowHandle);
            if (e.Column.FieldName == "Delete")
            {
                // 16×16 images are centered vertically at Y + H/2 − 8; a 40-pixel row puts the top
                // at Y + 12.
                e.Graphics.DrawImage(Resources.cross, new Rectangle(e.Bounds.X, e.Bounds.Y + e.Bounds.Height / 2 - 8, 16, 16));
                e.Handled = true;
            }
            else if ((e.Column.FieldName=="КодВидаРабот") && view.Equals(gvSpecComis))
            {
                
                // Icons are right-aligned in the cell; a code not listed in the switch draws
                // nothing, and the cell stays blank.
                object val = row[e.Column.FieldName];
                if (val is Int32)
                    switch ((int)val)
                    {
                        case 56:
                            e.Graphics.DrawImage(Resources.star_1, new Rectangle(e.Bounds.X + e.Bounds.Width - 16 , e.Bounds.Y + e.Bounds.Height / 2 - 8, 16, 16));
                            break;
                        case 59:
                            e.Graphics.DrawImage(Resources.page_white_stack, new Rectangle(e.Bounds.X + e.Bounds.Width - 16, e.Bounds.Y + e.Bounds.Height / 2 - 8, 16, 16));
                            break;
                        case 57:
                            e.Graphics.DrawImage(Resources.user, new Rectangle(e.Bounds.X + e.Bounds.Width - 16, e.Bounds.Y + e.Bounds.Height / 2 - 8, 16, 16));
                            break;
                        case 61:
                            e.Graphics.DrawImage(Resources.eye, new Rectangle(e.Bounds.X + e.Bounds.Width - 16, e.Bounds.Y + e.Bounds.Height / 2 - 8, 16, 16));
                            break;
                        case 58:
                            e.Graphics.DrawImage(Resources.secretary, new Rectangle(e.Bounds.X + e.Bounds.Width - 16, e.Bounds.Y + e.Bounds.Height / 2 - 8, 16, 16));
                            break;
                        case 55:
                            e.Graphics.DrawImage(Resources.infonews, new Rectangle(e.Bounds.X + e.Bounds.Width - 16, e.Bounds.Y + e.Bounds.Height / 2 - 8, 16, 16));
                            break;
                        case 52:
                            e.Graphics.DrawImage(Resources.boss, new Rectangle(e.Bounds.X + e.Bounds.Width -16, e.Bounds.Y + e.Bounds.Height / 2 - 8, 16, 16));
                            break;
                        case 60:
                            e.Graphics.DrawImage(Resources.spellcheck, new Rectangle(e.Bounds.X + e.Bounds.Width - 16, e.Bounds.Y + e.Bounds.Height / 2 - 8, 16, 16));
                            break;
                        case 53:
                            e.Graphics.DrawImage(Resources.page_edit, new Rectangle(e.Bounds.X + e.Bounds.Width - 16, e.Bounds.Y + e.Bounds.Height / 2 - 8, 16, 16));
                            break;
                        case 54:
                            e.Graphics.DrawImage(Resources.letter, new Rectangle(e.Bounds.X + e.Bounds.Width - 16, e.Bounds.Y + e.Bounds.Height / 2 - 8, 16, 16));
                            break;
                    }
                e.Handled = true;
            }
        }

        private void gvSpecComis_CustomColumnDisplayText(object sender, DevExpress.XtraGrid.Views.Base.CustomColumnDisplayTextEventArgs e)
        {
            // Numeric zeros are shown blank except in Группа, Наименование and Норматив, where 0
            // means per person. A Тип of 0 is also blanked here; any other Тип is shown as
            // ws.GAK_Name of its number.
            if ((e.Column.FieldName != "Группа") && (e.Column.FieldName != "Наименование") && (e.Column.FieldName != "Норматив") && (e.Value != null) && !Convert.IsDBNull(e.Value) && (Convert.ToDecimal(e.Value) == 0))
                e.DisplayText = "";
            else if ((e.Column.FieldName == "Тип") && (e.Value != null))
            {
                int tmp = 0;
                int.TryParse(e.Value.ToString(), out tmp);
                e.DisplayText = ws.GAK_Name(tmp);
            }
        }

        /// <summary>
        /// An editor opening on "0" is cleared so a new value can be typed straight away. In GIA
        /// mode the kind popup is narrowed to the codes allowed for the row's Тип.
        /// </summary>
        private void gvSpecComis_ShownEditor(object sender, EventArgs e)
        {
            GridView view = sender as GridView;
            if (view == null)
                return;
            if ((view.ActiveEditor != null) &&
                (view.ActiveEditor.Text == "0"))
                view.ActiveEditor.Text = "";
            if (ParentIsGIA_VKR && (view.FocusedColumn.FieldName == "КодВидаРабот"))
            {
                DataRow row = this.gvSpecComis.GetFocusedDataRow();
                if ((row == null) || row.IsNull("Тип"))
                    return;
                DataView tmpDV = new DataView(ws.plds.СправочникВидыРабот);
                // Тип 1 adds codes 52, 53, 54, 60 and 55 and leaves out 59; every other type gets
                // 59 but not those five.
                tmpDV.RowFilter = ((int)row["Тип"] == 1 ? 
                                   "Код =" + 52 + " or Код =" + 53 + " or Код =" + 54 + " or Код =" + 60 +
                                        " or Код =" + 55 + " OR " : "") +
                                        "Код =" + 56 + " or Код =" +
                                        57 + " or Код =" +
                                        58 + " or Код =" + 61 +
                                        (((int)row["Тип"] != 1) ? " or Код =" + 59 : "");
                // Only this editor's data source is replaced; the column's repository lookup keeps
                // the list set in RunDesigner.
                if (view.ActiveEditor is DevExpress.XtraEditors.LookUpEdit)
                    (view.ActiveEditor as DevExpress.XtraEditors.LookUpEdit).Properties.DataSource = tmpDV; 
            }
        }

        /// <summary>
        /// Relabels only second-level groups (commission numbers) in special-form mode: "Комиссия
        /// 2" for value 2, and "-" for an empty value or 0.
        /// </summary>
        private void gvSpecComis_CustomDrawGroupRow(object sender, DevExpress.XtraGrid.Views.Base.RowObjectCustomDrawEventArgs e)
        {
            if (!ParentIsSpesFK)
                return;
            DevExpress.XtraGrid.Views.Grid.ViewInfo.GridGroupRowInfo info = e.Info as DevExpress.XtraGrid.Views.Grid.ViewInfo.GridGroupRowInfo;
            if ((info == null) || (info.Level != 1)) return;
            if (info.GroupValueText != "" && info.GroupValueText != "0")
            {
                info.GroupText = "Комиссия " + info.GroupValueText;
            }
            else
            { info.GroupText = "-"; }
        }

        /// <summary>
        /// The three drop-down items pass commission types 1, 2 and 3, which matter only in GIA
        /// mode.
        /// </summary>
        private void tsmiAddComisVKR_Click(object sender, EventArgs e)
        {
            AddSpecComis(1);
        }

        private void tsmiAddComisGosEx_Click(object sender, EventArgs e)
        {
            AddSpecComis(2);
        }

        private void tsmiAddComisVEx_Click(object sender, EventArgs e)
        {
            AddSpecComis(3);
        }

        /// <summary>
        /// Keeps the norm fields in line with Часов in GIA mode: with Норматив 1 the hours go to
        /// НормативНаПодгр, otherwise to НормативНаСтуд, and the other field is set to 0. The next
        /// RunDesigner pass rebuilds Часов from the sum of these fields.
        /// </summary>
        private void gvSpecComis_CellValueChanged(object sender, DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs e)
        {
            if (ParentIsGIA_VKR)
            {
                dsSOLBEFEN.ПланыРазбиенияRow row = gvSpecComis.GetDataRow(e.RowHandle) as dsSOLBEFEN.ПланыРазбиенияRow;
                if (row == null)
                    return;
                if (e.Column.FieldName == "Норматив")
                {
                    if ((e.Value != null) && (Convert.ToInt32(e.Value) == 1))
                    {
                        row["НормативНаПодгр"] = row["Часов"];
                        row["НормативНаСтуд"] = 0;
                    }
                    else
                    {
                        row["НормативНаПодгр"] = 0;
                        row["НормативНаСтуд"] = row["Часов"];
                    }
                }
                else if (e.Column.FieldName == "Часов")
                {
                    if (Convert.ToInt32(row["Норматив"]) == 1)
                    {
                        row["НормативНаПодгр"] = e.Value;
                        row["НормативНаСтуд"] = 0;
                    }
                    else
                    {
                        row["НормативНаПодгр"] = 0;
                        row["НормативНаСтуд"] = e.Value;
                    }
                }
            }
        }       

    }
    
}
