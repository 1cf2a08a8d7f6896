using System;
using System.Data;
using System.Data.SqlClient;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Text;
using System.Windows.Forms;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraEditors.Repository;
using DevExpress.XtraGrid.Views.Grid;
using SOLBEFEN;

namespace DRANOLOR
{
    /// <summary>
    /// Общие функции библиотеки DRANOLOR; всё из SOLBEFEN.Global доступно через наследование.
    /// </summary>
    public class Global : SOLBEFEN.Global
    {
        /// <summary>Цветовая схема UpVO (1 - синяя, 2 - вторая палитра, иначе стандартная)</summary>
        public static int UpVOColorStyle = 0;

        private static DataTable planStatusDT;

        /// <summary>
        /// Статусы плана в нагрузке: Код, Значение (имя статуса), Image (значок 16x16).
        /// </summary>
        public static DataTable PlanStatusDT
        {
            get
            {
                if (planStatusDT == null)
                {
                    DataTable dt = new DataTable("PlanStatus");
                    dt.Columns.Add("Код", typeof(int));
                    dt.Columns.Add("Значение", typeof(string));
                    dt.Columns.Add("Image", typeof(Image));
                    Color[] colors = { Color.Gray, Color.White, Color.Gold, Color.Green };
                    int[] codes = { -7, 0, 1, 2 };
                    for (int i = 0; i < codes.Length; i++)
                    {
                        Bitmap bmp = new Bitmap(16, 16);
                        using (Graphics g = Graphics.FromImage(bmp))
                        {
                            g.FillEllipse(new SolidBrush(colors[i]), 2, 2, 12, 12);
                            g.DrawEllipse(Pens.DimGray, 2, 2, 12, 12);
                        }
                        dt.Rows.Add(codes[i], GetPlanStatusName(codes[i]), bmp);
                    }
                    planStatusDT = dt;
                }
                return planStatusDT;
            }
        }

        /// <summary>
        /// Выпадающий список для столбца сетки: источник, поле значения, поле отображения
        /// и (при необходимости) колонки выпадающего списка; edit - уже созданный редактор.
        /// </summary>
        public static RepositoryItemLookUpEdit GetBaseLookUp(object dataSource, string valueMember, string displayMember, LookUpColumnInfo[] columns = null, RepositoryItemLookUpEdit edit = null)
        {
            RepositoryItemLookUpEdit ri = edit ?? new RepositoryItemLookUpEdit();
            ri.DataSource = dataSource;
            ri.ValueMember = valueMember;
            ri.DisplayMember = displayMember;
            ri.NullText = "";
            ri.Columns.Clear();
            if (columns != null)
            {
                ri.Columns.AddRange(columns);
            }
            else
            {
                ri.Columns.Add(new LookUpColumnInfo(displayMember));
            }
            return ri;
        }

        /// <summary>
        /// Сохраняет видимые строки сетки в текстовый файл (столбцы через табуляцию) по выбору пользователя.
        /// </summary>
        public static void SaveLog(GridView view)
        {
            SaveFileDialog sfd = new SaveFileDialog();
            sfd.Filter = "Текстовый файл (*.txt)|*.txt";
            sfd.FileName = "Журнал.txt";
            if (sfd.ShowDialog() != DialogResult.OK) return;
            File.WriteAllText(sfd.FileName, GridText(view), Encoding.UTF8);
        }

        /// <summary>Текст видимых столбцов и строк сетки: заголовки, затем строки данных</summary>
        public static string GridText(GridView view)
        {
            var cols = view.Columns.Cast<DevExpress.XtraGrid.Columns.GridColumn>().Where(c => c.Visible).OrderBy(c => c.VisibleIndex).ToArray();
            StringBuilder sb = new StringBuilder();
            sb.AppendLine(string.Join("\t", cols.Select(c => c.Caption != "" ? c.Caption : c.FieldName)));
            for (int i = 0; i < view.DataRowCount; i++)
            {
                DataRow row = view.GetDataRow(i);
                if (row == null) continue;
                sb.AppendLine(string.Join("\t", cols.Select(c => row.Table.Columns.Contains(c.FieldName) ? row[c.FieldName].ToString() : "")));
            }
            return sb.ToString();
        }

        /// <summary>
        /// Разбор нарушения ограничений набора данных. Возвращает true, если найдены строки с ошибками.
        /// mode 1 - показать ошибки пользователю; mode 2 - удалить строки с ошибками.
        /// </summary>
        public static bool CheckConstrains(DataSet ds, int mode)
        {
            DataTable res = new DataTable();
            res.Columns.Add("Таблица", typeof(string));
            res.Columns.Add("Ошибка", typeof(string));
            foreach (DataTable t in ds.Tables)
            {
                if (!t.HasErrors) continue;
                foreach (DataRow r in t.GetErrors())
                {
                    res.Rows.Add(t.TableName, r.RowError);
                    if (mode == 2) r.Delete();
                }
            }
            if (mode == 2) ds.AcceptChanges();
            if (res.Rows.Count == 0) return false;
            if (mode == 1) new frmLog(res, "Нарушения ограничений данных", false).ShowDialog();
            return true;
        }

        /// <summary>Параметры электронной подписи из таблицы Параметры базы данных</summary>
        public static dsLogs.ПараметрыDataTable LoadSignParam()
        {
            dsLogs.ПараметрыDataTable dt = new dsLogs.ПараметрыDataTable();
            if (!ChkConnect()) return dt;
            SqlDataAdapter da = new SqlDataAdapter("SELECT * FROM Параметры WHERE Параметр LIKE 'ElectSign%'", cnn);
            da.Fill(dt);
            return dt;
        }

        private static string GetParam(DataTable dt, string name)
        {
            DataRow[] r = dt.Select("Параметр = '" + name + "'");
            return r.Length == 0 ? "" : r[0]["Значение"].ToString();
        }

        public static string GetSignFIOParam(DataTable dt) { return GetParam(dt, "ElectSignFIO"); }
        public static string GetSignPostParam(DataTable dt) { return GetParam(dt, "ElectSignDolg"); }
        public static string GetSignKeyParam(DataTable dt) { return GetParam(dt, "ElectSignKey"); }

        /// <summary>
        /// Может ли текущий пользователь добавить (Added) или изменить план в базе; при отказе причина в sErr.
        /// </summary>
        public static bool ChkAccessPlanEx(dsSOLBEFEN.ПланыRow plan, DataRowState state, ref string sErr, bool show_kaf)
        {
            sErr = "";
            if (ContainsRole("Администратор-Планы")) return true;
            if (!HasPlansRole())
            {
                sErr = "Вы не обладаете необходимыми правами для " + (state == DataRowState.Added ? "добавления" : "изменения") + " планов в базе данных.";
                return false;
            }
            return true;
        }

        /// <summary>
        /// Проверяет, что в базе есть все таблицы набора dsSOLBEFEN. show_mess != 0 - сообщить об отсутствующих;
        /// kill_err - не показывать ошибку подключения.
        /// </summary>
        public static bool CheckDBTable(int show_mess, bool kill_err)
        {
            try
            {
                DataTable dbt = new DataTable();
                new SqlDataAdapter("SELECT TABLE_NAME FROM INFORMATION_SCHEMA.TABLES", cnn).Fill(dbt);
                var names = dbt.Rows.Cast<DataRow>().Select(r => r[0].ToString().ToLower()).ToList();
                var missing = new dsSOLBEFEN().Tables.Cast<DataTable>().Select(t => t.TableName).Where(n => !names.Contains(n.ToLower())).ToList();
                if (missing.Count > 0 && show_mess != 0)
                {
                    MessageBox.Show("В базе данных отсутствуют таблицы:\r\n" + string.Join("\r\n", missing), "Проверка базы данных", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                }
                return missing.Count == 0;
            }
            catch (Exception ex)
            {
                if (!kill_err && show_mess != 0)
                {
                    MessageBox.Show(ex.Message, "Проверка базы данных", MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
                return false;
            }
        }

        /// <summary>Показывать скрытые дисциплины в справочнике дисциплин (ucHBDiscs)</summary>
        public static bool ShowHiddenDisc = false;

        /// <summary>Следующий учебный год: "2023-2024" -> "2024-2025"</summary>
        public static string YearNext(string year)
        {
            int y = Convert.ToInt32(year.Substring(0, 4)) + 1;
            return y.ToString() + "-" + (y + 1).ToString();
        }

        /// <summary>Предыдущий учебный год: "2023-2024" -> "2022-2023"</summary>
        public static string YearPrev(string year)
        {
            int y = Convert.ToInt32(year.Substring(0, 4)) - 1;
            return y.ToString() + "-" + (y + 1).ToString();
        }

        /// <summary>Учебный год, предшествующий году по умолчанию</summary>
        public static string YearDefaultPrev { get { return YearPrev(YearDefault); } }

        /// <summary>Название стандарта по его типу (ТипГОСа); для аспирантуры (уровень 7) 3.75 - ФГТ</summary>
        public static string OSTText(float ost, int level)
        {
            if (ost == 3f) return "ФГОС-3";
            if (ost == 3.5f) return "ФГОС-3+";
            if (ost == 3.75f) return level == 7 ? "ФГТ (2022)" : "ФГОС-3++";
            if (ost == 4f) return "ФГОС-4";
            if (ost == 4.5f) return "ФГОС-5";
            return "ФГОС-" + ost.ToString();
        }

        public static string GetOSTText(float ost)
        {
            return OSTText(ost, 0);
        }

        /// <summary>Типы стандартов (Код - ТипГОСа, Значение - название) для уровня образования edu_form</summary>
        public static DataTable GetOSTDT(int edu_form)
        {
            DataTable dt = new DataTable();
            dt.Columns.Add("Код", typeof(float));
            dt.Columns.Add("Значение", typeof(string));
            foreach (float ost in new float[] { 3f, 3.5f, 3.75f, 4f, 4.5f })
                dt.Rows.Add(ost, OSTText(ost, edu_form));
            return dt;
        }

        public static RepositoryItemLookUpEdit LookUpEditGOS()
        {
            return GetBaseLookUp(GetOSTDT(0), "Код", "Значение");
        }

        /// <summary>Уровни образования (Квалификация ООП): из набора plds или справочник по умолчанию</summary>
        public static RepositoryItemLookUpEdit LookUpEditKval(dsSOLBEFEN plds = null)
        {
            DataTable dt = plds != null ? (DataTable)plds.Уровень_образования : null;
            if (dt == null || dt.Rows.Count == 0)
            {
                dt = new dsSOLBEFEN.Уровень_образованияDataTable();
                FillDirectoryPlanType(dt);
            }
            return GetBaseLookUp(dt, "Код_записи", "ВидПлана");
        }

        /// <summary>Виды деятельности ООП oop</summary>
        public static RepositoryItemLookUpEdit LookUpVD(clsWorkSpace ws, dsSOLBEFEN.ООПRow oop)
        {
            return GetBaseLookUp(new DataView(ws.plds.ВидыДеятельности, "КодООП = " + (oop == null ? 0 : oop.Код).ToString(), "Наименование", DataViewRowState.CurrentRows), "Код", "Наименование");
        }

        public static RepositoryItemLookUpEdit LookUpCmptSource() { return GetBaseLookUp(SOLBEFEN.Plan.clsCompetences.GetCmptSourceTbl(), "Код", "Значение"); }
        public static RepositoryItemLookUpEdit LookUpCmptType() { return GetBaseLookUp(SOLBEFEN.Plan.clsCompetences.GetCmptTypeTbl(), "Код", "Значение"); }
        public static RepositoryItemLookUpEdit LookUpCmptVid() { return GetBaseLookUp(SOLBEFEN.Plan.clsCompetences.GetCmptVidTbl(), "Код", "Значение"); }

        /// <summary>
        /// Запускает программы комплекса: каждая строка - имя exe (в папке установки) и параметры.
        /// Отсутствующая программа называется в сообщении.
        /// </summary>
        public static void RunProcess(string[] commands)
        {
            foreach (string cmd in commands)
            {
                int i = cmd.IndexOf(".exe", StringComparison.OrdinalIgnoreCase);
                string exe = i < 0 ? cmd : cmd.Substring(0, i + 4);
                string args = i < 0 ? "" : cmd.Substring(i + 4).Trim();
                string path = Path.IsPathRooted(exe) ? exe : Path.Combine(GetInstallPath(), exe.Replace('\\', Path.DirectorySeparatorChar));
                if (!File.Exists(path))
                {
                    MessageBox.Show("Не найдена программа " + path, "Внимание!", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                    continue;
                }
                System.Diagnostics.Process.Start(path, args);
            }
        }

        /// <summary>Номер зарегистрированного пользователя (организации) пакета (HKLM ...\Setup\User, UserNumber); "" - нет регистрации</summary>
        public static string GetIndividualNumber()
        {
            using (Microsoft.Win32.RegistryKey key = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(@"Software\MM&IS Laboratory\Setup\User"))
            {
                return key == null ? "" : Convert.ToString(key.GetValue("UserNumber", ""));
            }
        }

        /// <summary>Установлен ли справочник компонентов освоения компетенций (вместо индикаторов) - пакет ZENNORIO</summary>
        public static bool IsZENNORIO()
        {
            return Main.PackType.IndexOf("ZENNORIO", StringComparison.OrdinalIgnoreCase) >= 0;
        }

        /// <summary>Условие отбора уровней образования по умолчанию: строки с названием вида плана</summary>
        public static string DefFilterУровень_Образования()
        {
            return "ВидПлана is not null AND ВидПлана <> ''";
        }

        /// <summary>
        /// Регистрационные данные пакета (UsНомер.rar) создаёт служба лицензирования; в этой сборке она
        /// представлена заглушкой, которая всегда отказывает.
        /// </summary>
        public static void RegistrationPacket()
        {
            MessageBox.Show("Служба регистрации недоступна: регистрационные данные не созданы.", "Регистрация", MessageBoxButtons.OK, MessageBoxIcon.Warning);
        }
    }
}
