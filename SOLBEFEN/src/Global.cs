using System;
using System.Collections.Generic;
using System.Data;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Text;
using System.Xml;

namespace SOLBEFEN
{
    /// <summary>
    /// Общие функции: значения полей, атрибуты XML, тексты и коды справочников.
    /// Работа с SQL Server - в Global.Sql.cs, перечисления - в Global.Enums.cs.
    /// </summary>
    public partial class Global
    {
        #region Значения полей

        /// <summary>Значение поля; DBNull и null дают 0.</summary>
        public static dynamic GetValueIsDBNull(object value)
        {
            if (value == null || value == DBNull.Value)
                return 0;
            return value;
        }

        /// <summary>Значение поля строкой; DBNull и null дают "".</summary>
        public static string GetStrValueIsDBNull(object value)
        {
            if (value == null || value == DBNull.Value)
                return "";
            return value.ToString();
        }

        /// <summary>Пустое значение (null, 0, "") - DBNull, иначе значение, приведенное к типу type.</summary>
        public static object SetValueIsDBNull(object value, Type type = null)
        {
            if (value == null || value == DBNull.Value || value.ToString() == "")
                return DBNull.Value;
            if (value is IConvertible && !(value is string) && !(value is bool) && Convert.ToDouble(value) == 0)
                return DBNull.Value;
            return type == null ? value : Convert.ChangeType(value, type, CultureInfo.InvariantCulture);
        }

        /// <summary>Число из строки с точкой или запятой; пустая или неверная строка дает 0.</summary>
        public static float CFloat(string value)
        {
            float res;
            if (value == null)
                return 0;
            value = value.Trim().Replace(",", ".");
            return float.TryParse(value, NumberStyles.Float, CultureInfo.InvariantCulture, out res) ? res : 0;
        }

        #endregion

        #region Атрибуты XML

        /// <summary>Числовое значение атрибута; нет атрибута - 0.</summary>
        public static float GetValAttrib(XmlNode node, string name)
        {
            return CFloat(GetStrAttrib(node, name));
        }

        /// <summary>Значение атрибута; нет атрибута - "".</summary>
        public static string GetStrAttrib(XmlNode node, string name)
        {
            XmlAttribute attr = node?.Attributes?[name];
            return attr == null ? "" : attr.Value;
        }

        /// <summary>Дата из атрибута (dd.MM.yyyy или ISO); нет атрибута или не дата - null.</summary>
        public static object GetDateAttrib(XmlNode node, string name)
        {
            DateTime d;
            string s = GetStrAttrib(node, name);
            if (DateTime.TryParse(s, new CultureInfo("ru-RU"), DateTimeStyles.None, out d)
                || DateTime.TryParse(s, CultureInfo.InvariantCulture, DateTimeStyles.None, out d))
                return d;
            return null;
        }

        #endregion

        #region Строки

        /// <summary>Обрезает пробелы по краям и сводит повторные пробелы к одному.</summary>
        public static string STrim(string s)
        {
            if (s == null)
                return "";
            return System.Text.RegularExpressions.Regex.Replace(s.Trim(), " {2,}", " ");
        }

        /// <summary>Первая буква заглавная.</summary>
        public static string ToFirstUpper(string s)
        {
            if (string.IsNullOrEmpty(s))
                return s ?? "";
            return s.Substring(0, 1).ToUpper() + s.Substring(1);
        }

        /// <summary>Есть ли в строке управляющие символы или пробелы по краям.</summary>
        public static bool HasIncorrectSymbol(string s)
        {
            if (string.IsNullOrEmpty(s))
                return false;
            return s.Any(c => char.IsControl(c)) || s != s.Trim();
        }

        /// <summary>
        /// Убирает переводы строк и пробелы по краям; full - еще и управляющие символы внутри
        /// строки заменяет пробелом и сводит повторные пробелы.
        /// </summary>
        public static string TrueStringShort(string s, bool full = false)
        {
            if (s == null)
                return "";
            s = s.Trim(' ', '\r', '\n', '\t');
            if (full)
                s = STrim(new string(s.Select(c => char.IsControl(c) ? ' ' : c).ToArray()));
            return s;
        }

        /// <summary>
        /// Сравнение названий без учета регистра с допуском: не более diff отличающихся символов
        /// (расстояние Левенштейна).
        /// </summary>
        public static bool EqualText(string a, string b, int diff)
        {
            a = (a ?? "").Trim().ToLower();
            b = (b ?? "").Trim().ToLower();
            if (a == b)
                return true;
            if (Math.Abs(a.Length - b.Length) > diff)
                return false;
            int[] prev = new int[b.Length + 1], cur = new int[b.Length + 1];
            for (int j = 0; j <= b.Length; j++)
                prev[j] = j;
            for (int i = 1; i <= a.Length; i++)
            {
                cur[0] = i;
                for (int j = 1; j <= b.Length; j++)
                    cur[j] = Math.Min(Math.Min(cur[j - 1] + 1, prev[j] + 1), prev[j - 1] + (a[i - 1] == b[j - 1] ? 0 : 1));
                int[] t = prev; prev = cur; cur = t;
            }
            return prev[b.Length] <= diff;
        }

        /// <summary>Номер семестра одним символом: 1..9, затем A, B, C...</summary>
        public static string GetStrImestrNum(int num)
        {
            if (num < 10)
                return num.ToString();
            return ((char)('A' + num - 10)).ToString();
        }

        /// <summary>Номер семестра из символа (обратная к GetStrImestrNum); неверный символ - 0.</summary>
        public static int GetNumImestrStr(string s)
        {
            if (string.IsNullOrEmpty(s))
                return 0;
            char c = char.ToUpper(s[0]);
            if (c >= '0' && c <= '9')
                return c - '0';
            if (c >= 'A' && c <= 'Z')
                return c - 'A' + 10;
            return 0;
        }

        #endregion

        #region Коды

        /// <summary>Папка программы.</summary>
        public static string GetMyLocation
        {
            get { return Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location); }
        }

        /// <summary>Папка программы с разделителем на конце.</summary>
        public static string HomeDir
        {
            get { return GetMyLocation + Path.DirectorySeparatorChar; }
        }

        /// <summary>Старый код типа плана (КодТипаПлана) в код уровня образования (коды совпадают; 0 - бакалавриат).</summary>
        public static int EduFormOldToNew(int old)
        {
            return old == 0 ? (int)clsWorkSpace.DataBase.EducationLevel.Бакалавриат : old;
        }

        /// <summary>Ступень образования по уровню: 3 - высшее, 2 - СПО, 1 - НПО, 4 - ДПО и обучение, 5 - общее.</summary>
        public static int GetLevel(int eduLevel)
        {
            switch (eduLevel)
            {
                case (int)clsWorkSpace.DataBase.EducationLevel.СПО: return 2;
                case (int)clsWorkSpace.DataBase.EducationLevel.НПО: return 1;
                case (int)clsWorkSpace.DataBase.EducationLevel.ДПО:
                case (int)clsWorkSpace.DataBase.EducationLevel.Прочее: return 4;
                case 101: case 102: case 103: case 104: return 5;
                default: return 3;
            }
        }

        /// <summary>Наименование уровня образования (КодУровняОбразования).</summary>
        public static string GetEduFormDefName(int code)
        {
            switch (code)
            {
                case 1: return "Специалитет";
                case 2: return "Бакалавриат";
                case 3: return "Магистратура";
                case 4: return "СПО (ППССЗ)";
                case 6: return "СПО (ППКРС)";
                case 7: return "Аспирантура";
                case 8: return "Бакалавриат (стоматология)";
                case 9: return "Магистратура (фармация)";
                case 10: return "Ординатура";
                case 11: return "Ассистентура-стажировка";
                case 12: return "Интернатура";
                case 13: return "Дополнительное профессиональное образование";
                case 101: return "Начальное общее образование";
                case 102: return "Основное общее образование";
                case 103: return "Среднее общее образование";
                case 104: return "Дополнительное образование детей";
                case 105: return "Профессиональное обучение";
                default: return "";
            }
        }

        /// <summary>Наименование вида программы ДПО.</summary>
        public static string GetDPOProgramDefName(int code)
        {
            switch (code)
            {
                case 1: return "Повышение квалификации";
                case 2: return "Профессиональная переподготовка";
                case 3: return "Стажировка";
                case 4: return "Профессиональная подготовка";
                case 5: return "Общеразвивающая программа";
                default: return "";
            }
        }

        /// <summary>
        /// Коды типов ГОС локальной базы (госМетрики.ТипГОС): уровень образования, поколение
        /// стандарта, программа подготовки. Известны коды, которые называет код программы.
        /// </summary>
        static readonly List<Tuple<int, float, int, int>> typesGosLDB = new List<Tuple<int, float, int, int>>
        {
            Tuple.Create(4, 3.5f, 1, 19), Tuple.Create(4, 3.5f, 2, 20), Tuple.Create(4, 3.75f, 1, 37), Tuple.Create(4, 3.75f, 2, 38)
        };

        /// <summary>Тип ГОС локальной базы по уровню, поколению и программе; неизвестный - 0.</summary>
        public static int GetTypeGOS_LDB(int eduform, float ost, int eduprog, bool mil)
        {
            var t = typesGosLDB.FirstOrDefault(x => x.Item1 == eduform && x.Item2 == ost && x.Item3 == eduprog);
            return t == null ? 0 : t.Item4;
        }

        /// <summary>Уровень, поколение и программа по типу ГОС локальной базы.</summary>
        public static void GetParamOOPfromTypeGosLDB(int type, ref int eduform, ref float ost, ref int eduprog, ref int level)
        {
            var t = typesGosLDB.FirstOrDefault(x => x.Item4 == type);
            if (t == null)
                return;
            eduform = t.Item1;
            ost = t.Item2;
            eduprog = t.Item3;
            level = GetLevel(eduform);
        }

        /// <summary>Уровень образования по типу ГОС локальной базы; неизвестный - 0.</summary>
        public static int GetEduFormFromTypeGosLDB(int type)
        {
            var t = typesGosLDB.FirstOrDefault(x => x.Item4 == type);
            return t == null ? 0 : t.Item1;
        }

        /// <summary>Старые коды блоков СПО в новые.</summary>
        public static int BlkSPOtoNew(int c)
        {
            switch (c)
            {
                case 1: return (int)ТипБлока.Цикл;
                case 2: return (int)ТипБлока.Вариативный;
                default: return c;
            }
        }

        /// <summary>Имя атрибута формы контроля в XML плана.</summary>
        public static string ControlPref(int code)
        {
            switch (code)
            {
                case 1: return "Экз";
                case 2: return "Зач";
                case 3: return "ЗачО";
                case 4: return "КП";
                case 5: return "КР";
                case 6: return "Контр";
                case 7: return "ДКР";
                case 8: return "Оц";
                case 9: return "Эссе";
                case 10: return "Реф";
                case 11: return "РГР";
                case 49: return "Др";
                default: return "";
            }
        }

        static readonly Dictionary<int, string> vzCaptions = new Dictionary<int, string>
        {
            {1,"Экзамен"},{2,"Зачет"},{3,"Зачет с оц."},{4,"КП"},{5,"КР"},{6,"Контр."},{7,"ДКР"},{8,"Оценка"},
            {9,"Эссе"},{10,"Реферат"},{11,"РГР"},{49,"Др."},{50,"З.е."},{51,"Недель"},
            {52,"Руководство"},{53,"Рецензирование"},{54,"Внешн. рецензир."},{55,"Консультации"},{56,"Председатель"},
            {57,"Член комиссии"},{58,"Секретарь"},{59,"Лекции"},{60,"Нормоконтроль"},{61,"Дежурство"},
            {101,"Лек"},{102,"Лаб"},{103,"Пр"},{104,"Сем"},{105,"ИЗ"},{106,"КСР"},{107,"СР"},{108,"Контроль"},
            {109,"ГУ"},{110,"ГЗ"},{111,"ТЗ"},{112,"КШУ"},{113,"КоР"},{114,"КРП"},{115,"СРП"},{116,"Кл"},
            {117,"Мет"},{118,"ВИБ"},{119,"Конф"},{139,"КР"},{140,"ИП"},{141,"ПА"},{142,"Ауд"},
            {1000,"Итого"},{1004,"Переатт."}
        };

        /// <summary>Заголовок вида работ по умолчанию.</summary>
        public static string DefVZCaption(int code)
        {
            string s;
            return vzCaptions.TryGetValue(code, out s) ? s : "";
        }

        /// <summary>Добавляет в справочник видов работ вид 139, 140 или 141.</summary>
        public static void SetDefaultWork(dsSOLBEFEN plds, int code)
        {
            if (plds.СправочникВидыРабот.FindByКод(code) != null)
                return;
            string name; int type;
            switch (code)
            {
                case 139: name = "Курсовая работа (проект)"; type = 3; break;
                case 140: name = "Индивидуальный проект"; type = 5; break;
                case 141: name = "Промежуточная аттестация"; type = 9; break;
                default: return;
            }
            plds.СправочникВидыРабот.AddСправочникВидыРаботRow(code, name, plds.СправочникТипаРабот.FindByКод(type), DefVZCaption(code),
                true, true, true, true, true, "", 0, true, DefVZCaption(code));
        }

        /// <summary>Справочник уровней образования (типов плана).</summary>
        public static void FillDirectoryPlanType(DataTable dt)
        {
            foreach (int i in new[] { 1, 2, 3, 4, 6, 7, 8, 9, 10, 11, 12, 13, 101, 102, 103, 104, 105 })
            {
                if (dt.Rows.Find(i) != null)
                    continue;
                DataRow r = dt.NewRow();
                r["Код_записи"] = i;
                r["ВидПлана"] = GetEduFormDefName(i);
                dt.Rows.Add(r);
            }
            dt.AcceptChanges();
        }

        /// <summary>Код вида деятельности графика по символу; "-" и неизвестный символ - -2.</summary>
        public static int GetSymbolsCode(string sym, int eduLevel, bool mil)
        {
            foreach (var kv in graphSymbols)
                if (kv.Value.ToUpper() == (sym ?? "").ToUpper())
                    return kv.Key;
            return -2;
        }

        /// <summary>Символ графика по коду вида деятельности.</summary>
        public static string GetSymbolsStr(int code, int eduform)
        {
            string s;
            return graphSymbols.TryGetValue(code, out s) ? (s == "" ? "Т" : s) : "";
        }

        static readonly Dictionary<int, string> graphSymbols = new Dictionary<int, string>
        {
            {(int)vInfo.vidD.Theory, ""}, {(int)vInfo.vidD.Session, "Э"}, {4, "У"}, {(int)vInfo.vidD.Practic, "П"}, {18, "Н"}, {45, "Пд"}, {49, "ПА"},
            {(int)vInfo.vidD.VUIT, "Д"}, {8, "Дп"}, {(int)vInfo.vidD.GIA, "Г"}, {50, "Гп"}, {43, "С"}, {12, "К"}, {(int)vInfo.vidD.Reserv, "Р"}, {15, "*"}, {13, "="}
        };

        /// <summary>
        /// Поля компетенций, вычисляемые в запросе к локальной базе (Jet, IIf): Тип (ОК 1, УК 2, ОПК 3, ПК 4,
        /// ПСК 5), Вид (обязательная 0, рекомендуемая 1), Источник (ФГОС 1, ПООП 2); иное - null.
        /// </summary>
        public static string CmptValueOverloadStr()
        {
            return ", IIf(НовыйТипКомпетенции = 'ОК', 1, IIf(НовыйТипКомпетенции = 'УК', 2, IIf(НовыйТипКомпетенции = 'ОПК', 3, IIf(НовыйТипКомпетенции = 'ПК', 4, IIf(НовыйТипКомпетенции = 'ПСК', 5, null))))) As Тип, IIf(ВидКомпетенции = 'обязательная', 0, IIf(ВидКомпетенции = 'рекомендуемая', 1, null)) As Вид, IIf(Источник = 'ФГОС', 1, IIf(Источник = 'ПООП', 2, null)) As Источник";
        }

        /// <summary>
        /// Текст компетенций "ОК-1,ОК-2" с полными формулировками из плана ("ОК-1 Наименование").
        /// </summary>
        public static string LongValueCompetence(string list, string name, Plan.clsPlans plan)
        {
            var res = new List<string>();
            foreach (string code in list.Split(new[] { ',', ';' }, StringSplitOptions.RemoveEmptyEntries))
            {
                string c = code.Trim();
                DataRow[] rows = plan.ws.plds.ПланыКомпетенции.Select("ШифрКомпетенции = '" + c.Replace("'", "''") + "'");
                res.Add(rows.Length == 0 ? c : c + " " + rows[0]["Наименование"]);
            }
            return string.Join("; ", res);
        }

        /// <summary>Перенумерация компетенций по порядку внутри каждого родителя.</summary>
        public static void CorrectNumForCmpt(dsSOLBEFEN.ПланыКомпетенцииDataTable dt)
        {
            foreach (var g in dt.Where(r => r.RowState != DataRowState.Deleted).GroupBy(r => GetValueIsDBNull(r["КодРодителя"]).ToString()))
            {
                int n = 1;
                foreach (var r in g.OrderBy(r => (int)GetValueIsDBNull(r["Номер"])))
                    if ((int)GetValueIsDBNull(r["Номер"]) != n++)
                        r["Номер"] = n - 1;
            }
        }

        /// <summary>Список кодов видов работ ГИА "(52,53,...)" для фильтра IN; нет - "".</summary>
        public static string GetINSpecWork(dsSOLBEFEN plds)
        {
            var codes = plds.СправочникВидыРабот.Where(r => r.RowState != DataRowState.Deleted && !r.IsКодТипРаботNull() && r.КодТипРабот == 8)
                .Select(r => r.Код.ToString()).ToList();
            return codes.Count == 0 ? "" : "(" + string.Join(",", codes) + ")";
        }

        /// <summary>Коды ООП профиля oop и его родителя через запятую.</summary>
        public static void GetIN_OOP(dsSOLBEFEN plds, int oop, ref string inoop)
        {
            var ids = new List<string>();
            dsSOLBEFEN.ООПRow r = plds.ООП.FindByКод(oop);
            while (r != null && !ids.Contains(r.Код.ToString()))
            {
                ids.Add(r.Код.ToString());
                r = r.IsКодРодительскогоООПNull() ? null : plds.ООП.FindByКод(r.КодРодительскогоООП);
            }
            inoop = string.Join(",", ids);
        }

        /// <summary>Наименьший код в таблице минус 1, но не больше -1 (код новой локальной записи).</summary>
        public static int MinID(dsSOLBEFEN plds, string table, string column)
        {
            object min = plds.Tables[table].Compute("Min(" + column + ")", "");
            int m = min == DBNull.Value ? 0 : Convert.ToInt32(min);
            return Math.Min(m, 0) - 1;
        }

        #endregion
    }
}
