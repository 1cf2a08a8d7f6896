/*
 * Shows plan contingent counts as a grid: five fixed rows by type, and one column per course
 * (column index equals course number, column 0 holds row labels). FillData(ws, IDProf) must run
 * first; it stores the workspace and profile, sets which rows and columns are visible and loads
 * the matching ПланыКонтингент rows. Each user edit goes through dgvCont_CellValueChanged into
 * SetContingent, which creates or updates the data row and then calls ws.UpdateContKP. The
 * filldata flag is shared by every method that writes cells from code, so those writes are not fed
 * back as edits. GetDataFromDekanat compares the plan with data from ws.GetContingentDekanatDict
 * and reloads the grid after any correction.
 */
using System;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using SOLBEFEN;
using DevExpress.XtraEditors;


namespace DRANOLOR.ucontrols.Plans
{
    public partial class ucConting : UserControl
    {
        clsWorkSpace ws;
        /// <summary>
        /// True while code writes cells; dgvCont_CellValueChanged returns at once so loaded or
        /// cleared values are not written back into the data table.
        /// </summary>
        bool filldata = false;
        /// <summary>
        /// 0 means Profile falls back to the plan row's КодАктивногоООП.
        /// </summary>
        int IDProf = 0;
        public ucConting()
        {
            InitializeComponent();
            RunDesigner();            
        }
        public void RunDesigner()
        {
            // The row index is the value type that SetContingent maps to a data field, so the
            // order of these five rows must not change.
            int row = dgvCont.Rows.Add();
            dgvCont.Rows[row].Height = 20;

            dgvCont.Rows[0].Cells[0].Value = "Обучающихся";


            row = dgvCont.Rows.Add();
            dgvCont.Rows[row].Height = 20;
            dgvCont.Rows[1].Cells[0].Value = "Групп";

            row = dgvCont.Rows.Add();
            // Rows 2–4 start hidden; FillData shows them only when ws.EduForm is 7.
            dgvCont.Rows[row].Visible = false;
            dgvCont.Rows[row].Height = 20;
            dgvCont.Rows[2].Cells[0].Value = "Сдающих кандидатские";

            row = dgvCont.Rows.Add();
            dgvCont.Rows[row].Visible = false;
            dgvCont.Rows[row].Height = 20;
            dgvCont.Rows[3].Cells[0].Value = "Соискателей";

            row = dgvCont.Rows.Add();
            dgvCont.Rows[row].Visible = false;
            dgvCont.Rows[row].Height = 20;
            dgvCont.Rows[4].Cells[0].Value = "Получающих доп.квалиф.";

            foreach (DataGridViewColumn c in dgvCont.Columns)
                c.HeaderCell.Style.Font =
                    new System.Drawing.Font("Microsoft Sans Serif", 8.25F, FontStyle.Bold);
            // When called from the constructor ws is still null, so the grid starts disabled until
            // FillData receives a workspace.
            if (ws == null)
                dgvCont.Enabled = false;
        }

        public void Clear()
        {
            filldata = true;
            foreach(DataGridViewRow r in dgvCont.Rows)
            {
                // Starts at 1 so the label column keeps its text.
                for (int i = 1; i < dgvCont.ColumnCount; i++)
                {
                    r.Cells[i].Value = DBNull.Value;
                }
            }
            filldata = false;
        }

        public bool Lock
        {
            get
            {
                return ucLockScreen1.Visible;
            }
            set
            {
                // Both controls fill the whole area and the grid was added first, which puts it in
                // front; BringToFront is needed for the overlay to actually cover it.
                ucLockScreen1.Visible = value;
                if (ucLockScreen1.Visible)
                    ucLockScreen1.BringToFront();
            }
        }

        /// <summary>
        /// Заполняет таблицу контингента
        /// </summary>
        public void FillData(clsWorkSpace ws, int IDProf = 0)
        {
            this.ws = ws;
            this.IDProf = IDProf;
            dgvCont.Enabled = ws != null;
            if (ws == null || ws.PRow == null)
            {
                return;
            }
            // Column 0 is the label, so CountC = 4 shows columns 0–4 (courses 1–4) and hides
            // columns 5–11.
            for (int i = 0; i < dgvCont.ColumnCount; i++)
                dgvCont.Columns[i].Visible = (i <= ws.CountC);
            // Rows 0 and 1 are always visible; rows 2–4 only for EduForm 7.
            for (int i = 0; i < 5; i++)
                dgvCont.Rows[i].Visible = (ws.EduForm == 7 && i > 1) || (i <= 1);
            FillData();
        }
        /// <summary>
        /// Заполняет таблицу контингента
        /// </summary>
        private void FillData()
        {
            filldata = true;
            int course = 0;
            // IsNull(КодООП,0) lets rows with no КодООП match Profile 0. Курс is used directly as
            // the column index, so Курс 3 fills the column headed "3"; it must stay within the
            // grid's 12 columns.
            foreach (dsSOLBEFEN.ПланыКонтингентRow r in ws.plds.ПланыКонтингент.Select("КодПлана=" + ws.PRow.Код.ToString() + " and IsNull(КодООП,0)=" + Profile.ToString()))
            {
                if (r.IsКурсNull())
                    continue;
                course = r.Курс;
                dgvCont.Rows[0].Cells[course].Value = Global.SetValueIsDBNull(r["ЧислоОбучающихся"], typeof(int));
                dgvCont.Rows[1].Cells[course].Value = Global.SetValueIsDBNull(r["ЧислоГрупп"], typeof(int));
                dgvCont.Rows[2].Cells[course].Value = Global.SetValueIsDBNull(r["ЧислоСдающихКандидатскиеЭкзамены"], typeof(int));
                dgvCont.Rows[3].Cells[course].Value = Global.SetValueIsDBNull(r["ЧислоСоискателей"], typeof(int));
                dgvCont.Rows[4].Cells[course].Value = Global.SetValueIsDBNull(r["ЧислоПолучДопКвалификацию"], typeof(int));
            }
            filldata = false;
        }
        /// <summary>
        /// Код профиля
        /// </summary>
        int Profile
        {
            get
            {
                if (ws == null || ws.PRow == null)
                    return 0;
                // An explicit IDProf wins; otherwise the active profile stored on the plan row is
                // used.
                if (IDProf == 0)
                    return (int)Global.GetValueIsDBNull(ws.PRow["КодАктивногоООП"]);
                return IDProf;
            }
        }

        /// <summary>
        /// изменение таблицы
        /// </summary>
        private void dgvCont_CellValueChanged(object sender, DataGridViewCellEventArgs e)
        {
            if (filldata || ws == null || ws.PRow == null)
            {
                return;
            }
            int row = e.RowIndex;
            int col = e.ColumnIndex;
            // Ignores the label column and course columns beyond ws.CountC.
            if (row < 0 || row > 5 || col < 1 || col > ws.CountC)
            {
                return;
            }
            int val = 0;
            // Empty or non-numeric text leaves val at 0, which SetContingent treats as clearing
            // the cell.
            Int32.TryParse(dgvCont.Rows[row].Cells[col].Value?.ToString() ?? "", out val);
            SetContingent(col, val, row);
        }
        /// <summary>
        /// Обновляет данные в таблице планов
        /// </summary>
        private void SetContingent(int c, int val, int type)
        {
            dsSOLBEFEN.ПланыКонтингентRow pkrow = null;
            // The first row matching plan, profile and course is used; all five value types share
            // that one row.
            var rows = ws.plds.ПланыКонтингент.Select("КодПлана=" + ws.PRow.Код.ToString() + " and IsNull(КодООП,0)=" + Profile.ToString() + " and Курс=" + c.ToString());
            if (rows.Length > 0)
                pkrow = rows[0] as dsSOLBEFEN.ПланыКонтингентRow;
            else if (val != 0)
            {
                pkrow = ws.plds.ПланыКонтингент.NewПланыКонтингентRow();
                pkrow.КодПлана = ws.PRow.Код;
                if (Profile == 0)
                    pkrow.SetКодООПNull();
                else pkrow.КодООП = Profile;
                pkrow.Курс = (short)c;
                ws.plds.ПланыКонтингент.AddПланыКонтингентRow(pkrow);
            }
            // Zero is shown as an empty cell; filldata keeps this reset from re-entering the
            // change handler.
            if(val == 0)
            {
                filldata = true;
                dgvCont.Rows[type].Cells[c].Value = DBNull.Value;
                filldata = false;
            }
            if (pkrow == null) return;

            // type is the grid row index; ЧислоГрупп is stored as a short.
            if (type == 0)
                pkrow.ЧислоОбучающихся = val;
            else if (type == 1)
                pkrow.ЧислоГрупп = (short)val;
            else if (type == 2)
                pkrow.ЧислоСдающихКандидатскиеЭкзамены = val;
            else if (type == 3)
                pkrow.ЧислоСоискателей = val;
            else if (type == 4)
                pkrow.ЧислоПолучДопКвалификацию = val;

            // Runs after every stored value, with the edited course and the current profile.
            ws.UpdateContKP(c, Profile);
        }

        private void dgvCont_EditingControlShowing(object sender, DataGridViewEditingControlShowingEventArgs e)
        {
            (e.Control as TextBox).KeyPress += new KeyPressEventHandler(tb_KeyPress);
        }

        /// <summary>
        /// обрабатывает нажатие клавиш
        /// </summary>
        void tb_KeyPress(object sender, KeyPressEventArgs e)
        {
            // Accepts digits, backspace (code 8) and other control characters and swallows the
            // rest; with MaxInputLength 3 this limits typed values to 0–999.
            if (!char.IsDigit(e.KeyChar) && e.KeyChar != 8 && !char.IsControl(e.KeyChar))
            {
                e.Handled = true;
            }
        }

        /// <summary>
        /// Берёт данные из деканата, сравнивает их с данными в плане. Если они не совпадают, выводится сравнительная таблица
        /// </summary>
        /// <param name="guimode">если true, то отображается сравнительная таблица</param>
        public void GetDataFromDekanat(bool guimode)
        {
            if (ws == null) return;
            DataTable comparetable = new DataTable();
            // Text mode needs columns for error messages; GUI mode gets one row per category (Type
            // 0–5) for the comparison dialog.
            if (!guimode)
            {
                comparetable.Columns.Add("plan", typeof(string));
                comparetable.Columns.Add("tab", typeof(string));
                comparetable.Columns.Add("errtype", typeof(string));
                comparetable.Columns.Add("errtext", typeof(string));
            }
            else
            {
                comparetable.Columns.Add("Type", typeof(int));
                comparetable.Columns.Add("Name", typeof(string));
                comparetable.Rows.Add(0, "Всего");
                comparetable.Rows.Add(1, "Бюджет");
                comparetable.Rows.Add(2, "Коммерция");
                comparetable.Rows.Add(3, "Иностранцы (бюджет)");
                comparetable.Rows.Add(4, "Иностранцы (коммерц.)");
                comparetable.Rows.Add(5, "Групп");
            }
            var allconting = ws.GetContingentDekanatDict(Profile);
            // IsContEquals fills comparetable by reference in the layout chosen above.
            if (!ws.IsContEquals(allconting, Profile, ref comparetable, guimode))
            {
                // Decides whether the prompt offers a choice between correcting with actual group
                // data and using the enrolment plan only.
                bool hasstudcard = Global.HasStudInYear(ws.PRow["УчебныйГод"].ToString());
                if (guimode)
                {
                    dlgContMaster form = new dlgContMaster(ws, allconting, Profile, comparetable, hasstudcard);
                    form.ShowDialog();
                    // The grid is reloaded only when the dialog reports that it changed data.
                    if (form.HasChange)
                    {
                        Clear();
                        FillData();
                    }
                    return;
                }
                string mismatchText = "Для плана " + ws.PRow.ИмяФайла + " обнаружены следующие несоответствия:";
                foreach (DataRow r in comparetable.Rows)
                {
                    // Each mismatch row contributes one line of errtext.
                    mismatchText += "\r\n" + r["errtext"].ToString();
                }                
                DialogResult answer = XtraMessageBox.Show(mismatchText + "\r\nХотите исправить несоответствия и обновить контингент в плане?\r\n" +
                    (hasstudcard ? "Да - скорректировать план набора и контингент в плане, используя фактический контингент групп\r\nНет - обновить контингент в плане, используя только план набора\r\nОтмена - отменить операцию" : "")
                    , "Результат", hasstudcard ? MessageBoxButtons.YesNoCancel : MessageBoxButtons.YesNo, MessageBoxIcon.Question);
                // Yes always applies; No applies only when hasstudcard gives three buttons.
                // Example: hasstudcard true and No → MakeContEquals(..., false); hasstudcard false
                // and No → nothing happens.
                if (answer == DialogResult.Yes || (hasstudcard && answer == DialogResult.No))
                {
                    ws.MakeContEquals(allconting, Profile, (hasstudcard && answer == DialogResult.Yes));
                    Clear();
                    FillData();
                }

            }
            else
                XtraMessageBox.Show("Текущие данные по контингенту соответствуют данным из Деканата", "Результат", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
        }
    }
}
