/*
 * Adds or edits one row of the workspace's ООП table, either a top-level record or a profile that
 * links to a parent row through КодРодительскогоООП. The constructor fills the lookup combos in a
 * fixed order (level, then edu form and GOS, DPO program, source), copies the parent's base values
 * when a profile is added, and finally loads the edited row. Change handlers keep the dependent
 * lists in step: level drives edu form and GOS, edu form drives GOS and source, and GOS drives
 * source. The parent is picked in a separate frmTarget dialog whose callback, FillTarget, sets
 * parent_oop and the read-only parent text. All checks and every write to the row happen in
 * FormClosing, and only when the dialog closes with OK.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using SOLBEFEN.Plan;
using DevExpress.XtraTreeList.Nodes;
using DevExpress.XtraEditors;

namespace DRANOLOR
{
    public partial class frmAddOOP : XtraForm
    {
        /// <summary>
        /// Parent row for a profile, or null for a top-level record; set by the constructor, by
        /// FillTarget, and read by almost every check and by the save step.
        /// </summary>
        SOLBEFEN.dsSOLBEFEN.ООПRow parent_oop = null;
        /// <summary>
        /// Workspace whose plds dataset holds the ООП and Уровень_образования tables that are read
        /// and written here.
        /// </summary>
        SOLBEFEN.clsWorkSpace ws = null;
        /// <summary>
        /// Row being edited; null when adding until FormClosing creates a new detached row for it.
        /// </summary>
        SOLBEFEN.dsSOLBEFEN.ООПRow oop = null;
        /// <summary>
        /// Parent picker, created once in the constructor and reused by every click on bTargets.
        /// </summary>
        frmTarget fTarget = null;

        /// <summary>
        /// opt selects the title (1 add, 2 edit, 3 add profile) and also makes the constructor copy
        /// the parent's base values; parent is a parent row code, with 0 meaning none.
        /// </summary>
        public frmAddOOP(SOLBEFEN.clsWorkSpace ws, SOLBEFEN.dsSOLBEFEN.ООПRow oop, int parent, int opt)
        {
            InitializeComponent();

            #region Инициализация
            if (opt == 1) this.Text = "Добавить направление/специальность";
            if (opt == 2) this.Text = "Редактировать направление/специальность";
            if (opt == 3) this.Text = "Добавить профиль";
            this.ws = ws;
            this.oop = oop;

            // When editing, the stored parent of the row wins over the parent argument.
            if (oop != null && !oop.IsКодРодительскогоООПNull()) parent = oop.КодРодительскогоООП;
            // With a parent, the parent and prefix labels get the required-field asterisk; without
            // one, the code label gets it instead.
            if (parent != 0)
            {
                lblParent.Text = lblParent.Text + "*";
                lblPref.Text = lblPref.Text + "*";
                parent_oop = ws.plds.ООП.FindByКод(parent);
                // Climbs one more level when the given parent is itself a profile, so profiles are
                // attached to that parent's own parent row.
                if (parent_oop != null && !parent_oop.IsКодРодительскогоООПNull()) parent_oop = ws.plds.ООП.FindByКод(parent_oop.КодРодительскогоООП);
                // A new profile starts with its parent's code text; an edited row keeps its own,
                // which FillData loads later.
                if (parent_oop != null && !parent_oop.IsШифрNull() && oop == null) txtCode.Text = parent_oop.Шифр;
            }
            else
            {
                lblCode.Text = lblCode.Text + "*";
            }
            // SetLevel selects level 3, which can fire cmbLevel_SelectedIndexChanged and rebuild
            // the edu form and GOS lists.
            SetLevel();
            // FillBaseData is repeated after each step that rebuilds a combo, because each rebuild
            // resets the selection it had copied from the parent.
            if (opt == 3) FillBaseData();
            SetDPOProgram();
            SetGOS();
            if (opt == 3) FillBaseData();

            // FillTarget is set as the picker's SendTargets callback, so any selection made there
            // flows back into parent_oop and txtParent.
            fTarget = new frmTarget(ws, 3, oop, parent_oop, false);
            fTarget.SendTargets = new frmTarget.FillTarget(FillTarget);
            // Reads the picker's initial targets so the parent path is shown at once.
            if (parent != 0) FillTarget();

            FillSource();
            if (opt == 3) FillBaseData();

            // Runs last so the edited row's stored values override all defaults and parent values
            // set above.
            FillData();
            #endregion
        }

        #region Источник
        /// <summary>
        /// Rebuilds the source list from the current edu form and GOS, so it must run after both
        /// combos hold a value.
        /// </summary>
        private void FillSource()
        {
            // The DataSource is cleared before being reassigned, so the old bindings are dropped
            // before the new table is bound.
            cmbSrc.DataSource = null;
            cmbSrc.DataSource = clsOOP.GetSourceTbl(GetEduForm, GetGOS);
            cmbSrc.ValueMember = "Код";
            cmbSrc.DisplayMember = "Значение";
            // Value 1 is also the marker that CheckCorrect and CheckCorrectChilds require a
            // profile to share with its parent.
            cmbSrc.SelectedValue = 1; // Стандарт по умолчанию
        }
        #endregion

        /// <summary>
        /// Copies the parent's level, edu form, GOS and source, using 3, 1, 3.5 and 0 when a parent
        /// column is null. The order matters: setting the level rebuilds the edu form list, and
        /// setting the edu form rebuilds the GOS and source lists.
        /// </summary>
        private void FillBaseData()
        {
            if (parent_oop == null) return;
            cmbLevel.SelectedValue = (parent_oop.IsУровеньОбразованияNull()) ? 3 : parent_oop.УровеньОбразования;
            cmbEduForm.SelectedValue = (parent_oop.IsКвалификацияNull()) ? 1 : parent_oop.Квалификация;
            cmbGOS.SelectedValue = (parent_oop.IsТипГОСаNull()) ? 3.5f : parent_oop.ТипГОСа;
            // A source of 0 on the parent is kept as 0, just like a null one.
            cmbSrc.SelectedValue = (parent_oop.IsИсточникNull() || parent_oop.Источник == 0) ? 0 : parent_oop.Источник;
        }

        /// <summary>
        /// Callback from frmTarget: it takes the first selected tree node whose Tag is an ООПRow.
        /// With no targets at all it drops the parent and clears the text.
        /// </summary>
        private void FillTarget()
        {
            List<object> lt = fTarget.GetTargets();
            TreeListNode nd = null;
            if (lt.Count == 0)
            {
                parent_oop = null;
                // Clearing the text fires txtParent_TextChanged, which moves the asterisk back to
                // the code label.
                txtParent.Text = "";
                return;
            }
            foreach (object tp in lt)
            {
                if (tp != null)
                {
                    nd = tp as TreeListNode;	// Получаем нод с информацией
                    if (nd.Tag.GetType() == typeof(SOLBEFEN.dsSOLBEFEN.ООПRow))
                    {
                        parent_oop = nd.Tag as SOLBEFEN.dsSOLBEFEN.ООПRow;
                        // Setting the text fires txtParent_TextChanged, which copies the new
                        // parent's base values through FillBaseData.
                        txtParent.Text = GetPath(parent_oop);
                        return;
                    }
                }
            }
        }

        /// <summary>
        /// Builds the display path edu form / code / name and leaves out any part that is null. For
        /// example, with a null code it gives "edu form name / row name".
        /// </summary>
        private string GetPath(SOLBEFEN.dsSOLBEFEN.ООПRow o)
        {
            string path = "";
            if (o == null)
                return path;

            string ed = "";
            if (!o.IsКвалификацияNull())
                ed = SOLBEFEN.Global.GetEduFormDefName(o.Квалификация);
            path = (ed != "" ? ed + " / " : "") +
                            (o.IsШифрNull() ? "" : o.Шифр + " / ") +
                            (o.IsНазваниеNull() ? "" : o.Название);
            return path;
        }

        /// <summary>
        /// Fixed list of education levels with codes 1 to 5. Columns added by name only are
        /// string-typed, which is why the Get… properties convert SelectedValue.
        /// </summary>
        private void SetLevel()
        {
            cmbLevel.DataSource = null;
            DataTable dt = new DataTable();
            dt.Columns.Add("Код");
            dt.Columns.Add("Значение");
            dt.Rows.Add(1, @"НПО");
            dt.Rows.Add(2, @"СПО");
            dt.Rows.Add(3, @"ВПО/ВО");
            dt.Rows.Add(4, @"ДО");
            dt.Rows.Add(5, @"ОО");
            cmbLevel.DataSource = dt;
            cmbLevel.ValueMember = "Код";
            cmbLevel.DisplayMember = "Значение";
            // Level 3 is the default for new records, and other code here also falls back to it.
            cmbLevel.SelectedValue = 3;
        }

        /// <summary>
        /// Возвращает выбранный уровень образования
        /// </summary>
        public int GetLevel { get { return Convert.ToInt32(cmbLevel.SelectedValue); } }

        /// <summary>
        /// Возвращает выбранную форму обучения
        /// </summary>
        public int GetEduForm { get { return Convert.ToInt32(cmbEduForm.SelectedValue); } }
        /// <summary>
        /// Like the other getters, Convert turns a null SelectedValue into 0.
        /// </summary>
        public float GetGOS { get { return Convert.ToSingle(cmbGOS.SelectedValue); } }

        /// <summary>
        /// Fills the edu form choices allowed for a level: 3 gives seven codes, 1 gives only 6, 2
        /// gives 6 and 4, 4 gives 13 and 105, and 5 gives 101 to 104. Any other level gives an
        /// empty list. No item is selected here.
        /// </summary>
        private void SetEduForm(int level = 3)
        {
            // GetLevel returns 0 while the level combo has no selection, so that case is treated
            // as the default level 3.
            if (level == 0) level = 3;

            cmbEduForm.DataSource = null;
            DataTable dt = new DataTable();
            dt.Columns.Add("Код");
            dt.Columns.Add("Значение");
            if (level == 3)
            {
                dt.Rows.Add(2, SOLBEFEN.Global.GetEduFormDefName(2));
                dt.Rows.Add(1, SOLBEFEN.Global.GetEduFormDefName(1));
                dt.Rows.Add(3, SOLBEFEN.Global.GetEduFormDefName(3));
                dt.Rows.Add(7, SOLBEFEN.Global.GetEduFormDefName(7));
                dt.Rows.Add(10, SOLBEFEN.Global.GetEduFormDefName(10));
                dt.Rows.Add(11, SOLBEFEN.Global.GetEduFormDefName(11));
                dt.Rows.Add(12, SOLBEFEN.Global.GetEduFormDefName(12));
            }
            else if (level == 1 || level == 2)
            {
                if (level == 1 || level == 2)
                    dt.Rows.Add(6, SOLBEFEN.Global.GetEduFormDefName(6));
                if (level == 2)
                    dt.Rows.Add(4, SOLBEFEN.Global.GetEduFormDefName(4));
            }
            else if (level == 4)
            {
                dt.Rows.Add(13, SOLBEFEN.Global.GetEduFormDefName(13));
                dt.Rows.Add(105, SOLBEFEN.Global.GetEduFormDefName(105));
            }
            else if (level == 5)
            {
                dt.Rows.Add(101, SOLBEFEN.Global.GetEduFormDefName(101));
                dt.Rows.Add(102, SOLBEFEN.Global.GetEduFormDefName(102));
                dt.Rows.Add(103, SOLBEFEN.Global.GetEduFormDefName(103));
                dt.Rows.Add(104, SOLBEFEN.Global.GetEduFormDefName(104));
            }

            cmbEduForm.DataSource = dt;
            cmbEduForm.ValueMember = "Код";
            cmbEduForm.DisplayMember = "Значение";
        }

        /// <summary>
        /// Program-kind list for level 4. Row 0 with empty text stands for no program, and the save
        /// step clears ВидПрограммы in that case.
        /// </summary>
        private void SetDPOProgram()
        {
            cmbDPOProgram.DataSource = null;
            DataTable dt = new DataTable();
            dt.Columns.Add("Код");
            dt.Columns.Add("Значение");
            dt.Rows.Add(0, @"");
            dt.Rows.Add(1, SOLBEFEN.Global.GetDPOProgramDefName(1));
            dt.Rows.Add(2, SOLBEFEN.Global.GetDPOProgramDefName(2));
            dt.Rows.Add(3, SOLBEFEN.Global.GetDPOProgramDefName(3));
            dt.Rows.Add(4, SOLBEFEN.Global.GetDPOProgramDefName(4));
            dt.Rows.Add(5, SOLBEFEN.Global.GetDPOProgramDefName(5));
            cmbDPOProgram.DataSource = dt;
            cmbDPOProgram.ValueMember = "Код";
            cmbDPOProgram.DisplayMember = "Значение";
        }

        /// <summary>
        /// Builds a nested DataColumn expression that maps each Уровень_образования code to its
        /// label: ВидПлана when it is set, otherwise the Уровень column. With codes 1 and 2 and
        /// labels A and B it yields IIF([Код_записи] = 1, 'A',IIF([Код_записи] = 2, 'B','')). An
        /// empty table yields an empty string.
        /// </summary>
        private string GetExpressionLevel(string namecol = "")
        {
            if (namecol == "") namecol = "[Код_записи]";
            string res = "";
            for (int i = 0; i < ws.plds.Уровень_образования.Count; i++)
            {
                res += "IIF(" + namecol + " = " + ws.plds.Уровень_образования[i].Код_записи.ToString() + ", '" + 
                        (ws.plds.Уровень_образования[i].IsВидПланаNull() ? 
                        (ws.plds.Уровень_образования[i])["Уровень"].ToString() : ws.plds.Уровень_образования[i].ВидПлана) + "'," +
                        ((i == ws.plds.Уровень_образования.Count - 1) ? "''" : "");
            }
            // Closes one IIF per row; the last row supplies the '' else branch.
            for (int i = 0; i < ws.plds.Уровень_образования.Count; i++) res += ")";
            return res;
        }

        /// <summary>
        /// Reloads the GOS types for the current edu form and picks a default. Level 4 is fixed to
        /// 3.5 with the combo disabled; levels 1 and 2 get 4; any other level gets 3.75.
        /// </summary>
        private void SetGOS()
        {
            bool need = GetLevel == 1 || GetLevel == 2;
            
            cmbGOS.DataSource = null;
            cmbGOS.DataSource = Global.GetOSTDT(GetEduForm);
            cmbGOS.ValueMember = "Код";
            cmbGOS.DisplayMember = "Значение";
            if (GetLevel == 4)
            {
                cmbGOS.SelectedValue = 3.5F;
                cmbGOS.Enabled = false;
            }
            else
            {
                cmbGOS.Enabled = true;
                cmbGOS.SelectedValue = need ? 4f : 3.75f;
            }
        }

        /// <summary>
        /// Edit mode only: it copies each non-null column of the row into its control. Level is set
        /// before edu form and edu form before GOS, because each earlier assignment rebuilds the
        /// later lists.
        /// </summary>
        private void FillData()
        {
            if (oop == null) return;
            if (!oop.IsШифрNull())                  txtCode.Text = oop.Шифр;
            if (!oop.IsНазваниеNull())              txtName.Text = oop.Название;
            if (!oop.IsПрефиксNull())               txtPref.Text = oop.Префикс;
            if (!oop.IsУровеньОбразованияNull())    cmbLevel.SelectedValue = oop.УровеньОбразования;
            if (!oop.IsКвалификацияNull())          cmbEduForm.SelectedValue = oop.Квалификация;
            if (!oop.IsТипГОСаNull())               cmbGOS.SelectedValue = oop.ТипГОСа;
            // With no stored source, a row with a positive code shows 0 and a row with a negative
            // code shows 1. Rows created here get negative codes in FormClosing.
            if (!oop.IsИсточникNull()) cmbSrc.SelectedValue = oop.Источник;
            else if (oop.Код > 0) cmbSrc.SelectedValue = 0;
            else if (oop.Код < 0) cmbSrc.SelectedValue = 1;
            if (!oop.IsСрокЛетNull())                numY.Value = oop.СрокЛет;
            if (!oop.IsСрокМесNull())                numM.Value = oop.СрокМес;
            if (!oop.IsТрудоемкостьОбщаяNull())      numZETItogo.Value = (decimal)oop.ТрудоемкостьОбщая;
            if (!oop.IsТрудоемкостьГодаNull())        numZETYear.Value = (decimal)oop.ТрудоемкостьГода;
            if (!oop.IsНомерДокументаNull())         txtDocNum.Text = oop.НомерДокумента;
            if (!oop.IsДатаДокументаNull())          dateEdit1.DateTime = oop.ДатаДокумента;
            if (!oop.IsИспользуетсяNull())           chkUsed.Checked = oop.Используется;
            if (!oop.IsВидПрограммыNull())           cmbDPOProgram.SelectedValue = oop.ВидПрограммы;
        }

        /// <summary>
        /// SelectedItem is null while the DataSource is being swapped; returning then avoids
        /// rebuilding from an empty level.
        /// </summary>
        private void cmbLevel_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (cmbLevel.SelectedItem == null)
                return;

            int lvl = GetLevel;
            // Edu form must be rebuilt before GOS, because SetGOS reads the edu form selection.
            SetEduForm(lvl);
            SetGOS();
            // The program-kind row is shown only for level 4, the only level for which the save
            // step keeps ВидПрограммы.
            pDPOProgram.Visible = lvl == 4;
        }

        /// <summary>
        /// Validates and saves only when the dialog is closing with OK; any failed step sets
        /// e.Cancel so the dialog stays open with the input intact. The order is: required fields,
        /// consistency with the parent, consistency of children (user may confirm), uniqueness,
        /// then writing the row.
        /// </summary>
        private void frmAddOOP_FormClosing(object sender, FormClosingEventArgs e)
        {
            if (DialogResult != DialogResult.OK) return;

            if (!CheckFill())
            {
                DevExpress.XtraEditors.XtraMessageBox.Show("Не все обязательные поля заполнены! Пожалуйста, укажите " +
                    "недостающую информацию.", "Внимание!", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                e.Cancel = true;
                return;
            }

            string res = CheckCorrect();
            if (res != "")
            {
                DevExpress.XtraEditors.XtraMessageBox.Show("Обнаружен конфликт данных:\r\n" + res + "\r\n" +
                    "Пожалуйста, устраните проблему перед сохранением данных.", "Внимание!", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                e.Cancel = true;
                return;
            }
            
            res = CheckCorrectChilds();
            bool resultchild = false;
            if (res != "")
            {
                if (DevExpress.XtraEditors.XtraMessageBox.Show("Обнаружен конфликт данных:\r\n" + res + "\r\n" +
                    "Если Вы продолжите сохранение, то данные в профилях будут приведены в соответствие с данными текущей ООП!",
                    "Внимание!", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) == System.Windows.Forms.DialogResult.Cancel)
                {
                    e.Cancel = true;
                    return;
                }
                resultchild = true;
            }

            // A new row is created before CheckUnique, which returns false for a null row. If the
            // close is then cancelled, this detached row is reused on the next attempt.
            if (oop == null)
                oop = ws.plds.ООП.NewООПRow();

            if (!CheckUnique())
            {
                e.Cancel = true;
                return;
            }

            oop.Шифр = txtCode.Text.Trim();
            oop.Название = txtName.Text.Trim();
            oop.Префикс = txtPref.Text.Trim();
            oop.УровеньОбразования = Convert.ToInt32(cmbLevel.SelectedValue);
            oop.ТипГОСа = Convert.ToSingle(cmbGOS.SelectedValue);
            oop.Квалификация = Convert.ToInt32(cmbEduForm.SelectedValue);
            oop.Источник = Convert.ToInt32(cmbSrc.SelectedValue);
            if (oop.IsNull("Код"))
            {
                // A new row gets a code below the current minimum, pushed negative if needed. For
                // example, a minimum of 5 gives 4, which the loop lowers to -1, while a minimum of
                // -3 gives -4 directly.
                int code = Convert.ToInt32(SOLBEFEN.Global.GetValueIsDBNull(ws.plds.ООП.Compute("MIN(Код)", ""))) - 1;
                while (code >= 0)
                {
                    code--;
                }
                oop.Код = code;
            }
            // A row is never made its own parent; with no parent text the link is cleared.
            if (txtParent.Text != "" && oop.Код != parent_oop.Код)
            {
                oop.КодРодительскогоООП = parent_oop.Код;
            }
            else
            {
                oop.SetКодРодительскогоООПNull();
            }
            oop.СрокЛет = Convert.ToInt32(numY.Value);
            oop.СрокМес = Convert.ToInt32(numM.Value);
            oop.ТрудоемкостьОбщая = Convert.ToInt32(numZETItogo.Value);
            oop.ТрудоемкостьГода = Convert.ToInt32(numZETYear.Value);
            oop.НомерДокумента = txtDocNum.Text.Trim();
            oop.Используется = chkUsed.Checked;
            // Marking a profile as used also marks its parent row as used; clearing the flag
            // leaves the parent unchanged.
            if (oop.Используется)
            {
                SOLBEFEN.dsSOLBEFEN.ООПRow precordp = null;
                if (!oop.IsКодРодительскогоООПNull())
                {
                    precordp = ws.plds.ООП.FindByКод(oop.КодРодительскогоООП);
                    if (precordp != null)
                        precordp.Используется = true;
                }
            }
            // The date is written only when the editor shows text, so an empty editor leaves any
            // stored date as it was.
            if (dateEdit1.Text != "") oop.ДатаДокумента = dateEdit1.DateTime;
            // Only a row created in this dialog is still detached, so it is added to the table
            // exactly once.
            if (oop.RowState == DataRowState.Detached)
                ws.plds.ООП.AddООПRow(oop);

            // Runs only after the user confirmed the CheckCorrectChilds warning. Every profile of
            // this row is given its level, GOS and edu form, and gets source 1 only when this row
            // has source 1.
            if (resultchild) // Приведение профилей в соответствие с текущей ООП
            {
                foreach (SOLBEFEN.dsSOLBEFEN.ООПRow precord in ws.plds.ООП.Select("КодРодительскогоООП = " + oop.Код.ToString()))
                {
                    if (precord.УровеньОбразования != oop.УровеньОбразования) precord.УровеньОбразования = oop.УровеньОбразования;
                    if (precord.ТипГОСа != oop.ТипГОСа) precord.ТипГОСа = oop.ТипГОСа;
                    if (precord.Квалификация != oop.Квалификация) precord.Квалификация = oop.Квалификация;
                    if (!oop.IsИсточникNull() && oop.Источник == 1)
                    {
                        if (precord.IsИсточникNull() || precord.Источник != 1)
                            precord.Источник = oop.Источник;
                    }
                }
            }

            // The program kind is kept only for level 4 with a non-empty choice; in every other
            // case a stored value is cleared.
            if (GetLevel == 4 && Convert.ToInt32(cmbDPOProgram.SelectedValue) != 0)
            {
                oop.ВидПрограммы = Convert.ToInt32(cmbDPOProgram.SelectedValue);
            }
            else
            {
                if (!oop.IsВидПрограммыNull())
                {
                    oop.SetВидПрограммыNull();
                }
            }
        }

        /// <summary>
        /// Code is required only without a parent, while parent text and prefix are required only
        /// with one. Level, GOS, edu form and name are always required.
        /// </summary>
        private bool CheckFill()
        {
            return !(((txtCode.Text.Trim() == "" && parent_oop == null) ||
                (cmbLevel.Text == "") ||
                (cmbGOS.Text == "") ||
                (cmbEduForm.Text == "") ||
                (txtParent.Text == "" && parent_oop != null) ||
                (txtName.Text == "") ||
                (txtPref.Text == "" && parent_oop != null)));
        }

        /// <summary>
        /// Compares the profile's combos with its parent and returns one line per mismatch, or ""
        /// when there is no parent. A null parent level counts as 3, as in FillBaseData.
        /// </summary>
        private string CheckCorrect()
        {
            if (parent_oop == null) return "";
            string res = "";
            if ((parent_oop.IsУровеньОбразованияNull() ? 3 : parent_oop.УровеньОбразования) != Convert.ToInt32(cmbLevel.SelectedValue))
                res = "Уровень образования в профиле не соответствует уровню образования родительской ООП!";
            if (parent_oop.ТипГОСа != Convert.ToSingle(cmbGOS.SelectedValue))
                res += (res != "" ? "\r\n" : "") + "Тип ГОСа в профиле не соответствует типу ГОСа родительской ООП!";
            if (parent_oop.Квалификация != Convert.ToInt32(cmbEduForm.SelectedValue))
                res += (res != "" ? "\r\n" : "") + "Уровень подготовки в профиле не соответствует уровню подготовки родительской ООП!";
            // If the parent has source 1, the profile must have source 1 too; the reverse is not
            // required.
            if (!parent_oop.IsИсточникNull() && parent_oop.Источник == 1 && Convert.ToInt32(cmbSrc.SelectedValue) != 1)
                res += (res != "" ? "\r\n" : "") + "Родительская ООП помечена как СУОС, текущий профиль должен иметь такой же признак!";
            return res;
        }

        /// <summary>
        /// Only for an existing top-level row: it counts the profiles whose level, GOS or edu form
        /// differ from the current choices, or whose source is not 1 while this row has source 1.
        /// </summary>
        private string CheckCorrectChilds()
        {
            if (parent_oop != null || oop == null) return "";
            string res = "";
            if (ws.plds.ООП.Select("КодРодительскогоООП = " + oop.Код.ToString() + " AND УровеньОбразования <> " +
                    Convert.ToInt32(cmbLevel.SelectedValue).ToString()).Length != 0)
                res = "У данной ООП есть профили, у которых уровень образования не соответствует текущему!";
            // The GOS value is formatted with the invariant culture so the Select filter gets a
            // dot decimal separator whatever the user's locale.
            if (ws.plds.ООП.Select("КодРодительскогоООП = " + oop.Код.ToString() + " AND ТипГОСа <> " +
                    Convert.ToSingle(cmbGOS.SelectedValue).ToString(System.Globalization.CultureInfo.InvariantCulture)).Length != 0)
                res = res + (res != "" ? "\r\n" : "") + "У данной ООП есть профили, у которых тип ГОСа не соответствует текущему!";
            if (ws.plds.ООП.Select("КодРодительскогоООП = " + oop.Код.ToString() + " AND Квалификация <> " +
                    Convert.ToInt32(cmbEduForm.SelectedValue).ToString()).Length != 0)
                res = res + (res != "" ? "\r\n" : "") + "У данной ООП есть профили, у которых уровень подготовки не соответствует текущему!";
            if (Convert.ToInt32(cmbSrc.SelectedValue) == 1 && ws.plds.ООП.Select("КодРодительскогоООП = " + oop.Код.ToString() + " AND Источник <> " +
                    Convert.ToInt32(cmbSrc.SelectedValue).ToString()).Length != 0)
                res = res + (res != "" ? "\r\n" : "") + "Текущая ООП помечена как СУОС, но у неё есть профили, помеченные как ФГОС, чего быть не должно!";
            return res;
        }

        /// <summary>
        /// Searches the sibling rows (same parent, or all top-level rows) for a duplicate of the
        /// entered data, skipping the row itself; a new row has code 0 here. Top-level rows match
        /// on code text, profiles on name or prefix, and in both cases level, GOS and edu form must
        /// also be equal as strings. The first match decides the result.
        /// </summary>
        private bool CheckUnique()
        {
            if (oop == null) return false;
            int code = 0;
            if (!oop.IsNull("Код")) code = oop.Код;

            bool one;
            foreach (SOLBEFEN.dsSOLBEFEN.ООПRow precord in ws.plds.ООП.Select(parent_oop != null ?
                "КодРодительскогоООП = " + parent_oop.Код.ToString() :
                "КодРодительскогоООП is null"))
            {
                one = precord.Код != code;
                one = one && ((parent_oop == null && precord["Шифр"].ToString() == txtCode.Text) ||
                    (parent_oop != null && (precord["Название"].ToString() == txtName.Text ||
                    precord["Префикс"].ToString() == txtPref.Text)));
                one = one && precord["УровеньОбразования"].ToString() == cmbLevel.SelectedValue.ToString();
                one = one && precord["ТипГОСа"].ToString() == cmbGOS.SelectedValue.ToString();
                one = one && precord["Квалификация"].ToString() == cmbEduForm.SelectedValue.ToString();
                if (one)
                {
                    // Lists how the match differs in name, prefix, term, document number and date.
                    // If it differs, the user may still save (Yes) or go back (No); a match with
                    // no differences always blocks the save.
                    string differents = "";
                    if (precord["Название"].ToString() != txtName.Text)
                        differents += "Название: " + (precord["Название"].ToString() == "" ? "(пусто)" : precord["Название"].ToString()) + "\r\n";
                    if (precord["Префикс"].ToString() != txtPref.Text)
                        differents += "Префикс: " + (precord["Префикс"].ToString() == "" ? "(пусто)" : precord["Префикс"].ToString()) + "\r\n";
                    if (precord["СрокЛет"].ToString() != numY.Value.ToString())
                        differents += "Срок обучения (лет): " + (precord["СрокЛет"].ToString() == "" ? "(пусто)" : precord["СрокЛет"].ToString()) + "\r\n";
                    if (precord["СрокМес"].ToString() != numM.Value.ToString())
                        differents += "Срок обучения (мес): " + (precord["СрокМес"].ToString() == "" ? "(пусто)" : precord["СрокМес"].ToString()) + "\r\n";
                    if (precord["НомерДокумента"].ToString() != txtDocNum.Text)
                        differents += "Номер документа: " + (precord["НомерДокумента"].ToString() == "" ? "(пусто)" : precord["НомерДокумента"].ToString()) + "\r\n";
                    if (precord["ДатаДокумента"].ToString() != dateEdit1.Text)
                        differents += "Дата документа: " + (precord["ДатаДокумента"].ToString() == "" ? "(пусто)" : precord["ДатаДокумента"].ToString()) + "\r\n";
                    if (differents != "")
                    {
                        if (DevExpress.XtraEditors.XtraMessageBox.Show((parent_oop != null ? "Профиль с указанным названием или префиксом уже есть в " +
                            parent_oop["Шифр"].ToString() : "В базе уже есть запись с кодом " + txtCode.Text) + "! Отличия в найденной записи:\r\n" +
                        differents + "Вы уверены, что указанную запись нужно добавить в базу? " +
                        "Это может привести к дублированию данных!", "ВНИМАНИЕ!!!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) == System.Windows.Forms.DialogResult.Yes)
                            return true;
                        else return false;
                    }
                    else
                    {
                        DevExpress.XtraEditors.XtraMessageBox.Show("Указанная запись уже есть в базе! Измените данные или отмените операцию.", "Внимание!",
                            MessageBoxButtons.OK, MessageBoxIcon.Warning);
                        return false;
                    }
                }
            }
            return true;
        }

        /// <summary>
        /// Modal; the choice reaches this form through the SendTargets callback wired in the
        /// constructor, not through a return value.
        /// </summary>
        private void bTargets_Click(object sender, EventArgs e)
        {
            fTarget.ShowDialog();
        }

        /// <summary>
        /// Stripping "*" before adding it keeps labels from collecting repeated asterisks on each
        /// parent change.
        /// </summary>
        private void txtParent_TextChanged(object sender, EventArgs e)
        {
            if (parent_oop != null)
            {
                // Realigns level, edu form, GOS and source with the newly chosen parent.
                FillBaseData();
                lblParent.Text = lblParent.Text.Replace("*", "") + "*";
                lblCode.Text = lblCode.Text.Replace("*", "");
                lblPref.Text = lblPref.Text.Replace("*", "") + "*";
            }
            else
            {
                lblParent.Text = lblParent.Text.Replace("*", "");
                lblCode.Text = lblCode.Text.Replace("*", "") + "*";
                lblPref.Text = lblPref.Text.Replace("*", "");
            }
        }

        /// <summary>
        /// The GOS list depends on the edu form, and the source list depends on both, so both are
        /// rebuilt.
        /// </summary>
        private void cmbEduForm_SelectedIndexChanged(object sender, EventArgs e)
        {
            SetGOS();
            FillSource();
        }

        /// <summary>
        /// The source list depends on the GOS type, so it is rebuilt whenever the GOS selection
        /// changes.
        /// </summary>
        private void cmbGOS_SelectedIndexChanged(object sender, EventArgs e)
        {
            FillSource();
        }
    }
}
