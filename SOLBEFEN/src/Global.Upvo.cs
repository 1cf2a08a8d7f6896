using System;
using System.Data.SqlClient;
using System.Windows.Forms;

namespace SOLBEFEN
{
    /// <summary>
    /// Перечисления, константы и функции, которые часть 005 (UPVODLL) называет без имени класса
    /// (проектный импорт SOLBEFEN.Global). Значения - коды справочников, как их задают заполнения
    /// по умолчанию (clsWorkSpace.Directories.cs, clsWorkSpace.cs) и сравнения в коде; прочим членам - свои номера.
    /// </summary>
    public partial class Global
    {
        /// <summary>Виды работ (коды СправочникВидыРабот): формы контроля 1-5, 11 РГР, ЗЕТ 50, КСР 106, СР 107, часы на контроль 108, итого 1000; ControlWork/ControlWorkLab - коды типа работ «часы на аттестацию» (КодТипРабот 10, 11); 101 лекции, 102 лабораторные; прочие - коды строк настроек нагрузки.</summary>
        public enum ControlsType { Экзамен = 1, Зачет = 2, Контроль = 108, Лекционные_Нормы_На_Группу2 = 1001, СРС = 107, ЗачетСОценкой = 3, КР = 5, Лекционные_Нормы_На_Поток = 1002, Лекционные_Нормы_На_Группу = 1003, Семинары_Нормы_На_Поток = 1004, Семинары_Нормы_На_Группу = 1005, КП = 4, КСР = 106, ЗачетОЦ = 3, Дифзачет = 3, ВсегоЧасов = 1000, ЭК = 1006, ControlWork = 10, ControlWorkLab = 11, ЗЕТ = 50, Зачет_с_оценкой = 3, РГР = 11, Lect = 101, Lab = 102, ЭК_ДЗ = 1009, КурсПроект = 4, КурсРабота = 5, Centrez = 1010, TestClassic = 1011, Exam = 1, Credit = 2, Лабораторные_Нормы_На_Поток = 1012, ЭкзаменЗаКаждые36часов = 1013, ЗащитаКР = 1014, КПЗащита = 1015 }
        /// <summary>Формы контроля (коды видов работ 1-7).</summary>
        public enum CTypeContr { KR = 5, KP = 4, Ex = 1, Zachet = 2, ZachetOценкой = 3, Контрольная = 6, ДомашТест = 7 }
        /// <summary>Формы контроля (коды видов работ).</summary>
        public enum ControlType { Экзамен = 1, ЗачетССО = 3, Зачет = 2 }
        /// <summary>Уровень образования (КодУровняОбразования, RUPInfo.EduForm).</summary>
        public enum EduForms { NPO = 6, SPO = 4, PhD = 7, ContinuingProfEducation = 13, Specialist = 1, Bachelor = 2, Master = 3, Intern = 11, Ordinator = 10, Not_Defined = 0, Assistant = 12 }
        /// <summary>Уровень образования (КодУровняОбразования).</summary>
        public enum eTypeSpecial { Bacalavr = 2, Magistr = 3, specialist = 1, ordinary = 10 }
        /// <summary>Уровень образования.</summary>
        public enum EduFormType { ASP = 7 }
        /// <summary>Форма обучения (коды ФормаОбучения 1-3).</summary>
        public enum eTypeForm { Ochno = 1, Ochno_Zaoch = 3, Zaochno = 2 }
        /// <summary>Форма обучения (коды ФормаОбучения 1-3); Аспирантура - уровень образования 7 (EduAsp).</summary>
        public enum CNEduForm { Очная = 1, Заочная = 2, ОчноЗаочная = 3, Аспирантура = 7 }
        /// <summary>Форма обучения (коды ФормаОбучения 1-3).</summary>
        public enum enumEduForm { efОчная = 1, efОчноЗаочная = 3, efПростЗаочная = 4, efПростОчно_Заочная = 5, efЗаочная = 2, efЭкстернат = 6 }
        /// <summary>Форма обучения (коды ФормаОбучения).</summary>
        public enum eFormType { Заочная = 2, Перекв = 3 }
        /// <summary>Форма обучения в настройках ОПОП (коды ФормаОбучения 1-3).</summary>
        public enum FormType { ftFullTime = 1, ftPartTime = 3, ftParTime = 2 }
        /// <summary>Тип часов (СправочникТипаЧасов).</summary>
        public enum TimeHoursType { ПланируемыеЧасы = 1 }
        /// <summary>Тип часов (СправочникТипаЧасов).</summary>
        public enum TypeHoursEn { Аудиторные = 1 }
        /// <summary>Тип часов колонок практической подготовки (СправочникТипаЧасов: 2 интерактивные, 4 электронные, 5 практическая подготовка).</summary>
        public enum TypeH { ПрПреп = 5, Интер = 2, Дист = 4 }
        /// <summary>Статус записи журнала изменений (CRUP.AddRowChanges; как Constants.Status части 005).</summary>
        public enum UPVRecordStatus { Modified = 2, Added = 1, Deleted = 3 }
        /// <summary>Статус записи журнала изменений.</summary>
        public enum RowState { Deleted = 3, Added = 1, Modified = 2 }
        /// <summary>Статус записи журнала изменений.</summary>
        public enum StatusEnum { Delete = 3, Add = 1, Change = 2 }
        /// <summary>Статус записи журнала изменений.</summary>
        public enum AddStatus { Add = 1, Change = 2 }
        /// <summary>Статус записи журнала изменений.</summary>
        public enum RowStateExtend { Update = 2, Create = 1 }
        /// <summary>Тип объекта строки плана (ТипОбъекта 1-3); tobjDiscipline и tobjNoSelect - вид объекта (ВидОбъекта 1 обычная дисциплина; без выбора).</summary>
        public enum TypeObjectsEn { tobjPrBlock = 3, tobjDiscipline = 1, tobjBlock = 4, tobjModule = 1, tobjNoSelect = 5 }
        /// <summary>Тип объекта строки плана (ТипОбъекта).</summary>
        public enum TlpTypes { Модуль = 1, Блок = 2 }
        /// <summary>Тип объекта строки плана (ТипОбъекта).</summary>
        public enum ePLObject { GIA = 6, Obs = 7, Disc = 2 }
        /// <summary>Тип объекта строки плана (ТипОбъекта).</summary>
        public enum EnumTypeObjects { Discipline = 2, EduIGA = 6, Praktika = 3 }
        /// <summary>Тип объекта строки плана (ТипОбъекта).</summary>
        public enum eТипОбъекта { ПрактикаКалендарная = 7, ИГА = 6 }
        /// <summary>Тип объекта строки плана (ТипОбъекта).</summary>
        public enum ОбъектРУП { Дисциплина = 2 }
        /// <summary>Тип объекта строки плана (ТипОбъекта).</summary>
        public enum TypeObjectПланыСтроки { Практика = 3 }
        /// <summary>Тип объекта строки плана (ТипОбъекта).</summary>
        public enum TypePractic { GIA = 6 }
        /// <summary>Тип объекта строки плана (ТипОбъекта).</summary>
        public enum TypeLevelPlanStr { Блок = 1, Модуль_по_выбору = 5 }
        /// <summary>Тип блока ординатуры (ТипБлока 1 блок, 2 базовая часть).</summary>
        public enum TypeBlok { Ординатура_Базовая = 2, АттестацияГИА = 1 }
        /// <summary>Тип блока (ТипБлока 1 главный).</summary>
        public enum eТипБлока { Основной = 1, Дополнительный = 2 }
        /// <summary>Тип блока: свои номера вне кодов ТипБлока.</summary>
        public enum СТипБлока { Предэкзаменационная = 500 }
        /// <summary>Часть блока (ТипБлока 2 базовая, 3 вариативная; clsWorkSpace.PartByDefault).</summary>
        public enum TypePart { Base = 2, Variate = 3 }
        /// <summary>Вид объекта (ВидОбъекта 3 факультатив); компонента - свой номер.</summary>
        public enum TypeDiscipline { ФТД = 3, Компонента = 500 }
        /// <summary>Вид объекта подчиненной строки (ВидОбъекта 2 по выбору).</summary>
        public enum TypePodch { По_выбору = 2, Практическое = 3 }
        /// <summary>Программа подготовки (ПрограммаПодготовки).</summary>
        public enum EduProgramm { Basic = 1, Deep = 2, Базовая = 1, Углубленная = 2 }
        /// <summary>Программа подготовки (ПрограммаПодготовки уровня ВО: 3 академ., 4 приклад.).</summary>
        public enum EduProgs { AcademicProg = 3, AppliedProg = 4 }
        /// <summary>Вид работ, чьи столбцы в сетке плана начинаются с "Часов" (107 самостоятельная работа: ЧасовСР, как CPlanModule.ImportInfoInTable).</summary>
        public enum VZTypesList { ВидВЗ_АттестационнаяРабота = 107 }
        /// <summary>Виды работ переаттестации (СправочникВидыРабот: 4 курсовой проект, 7 домашняя контрольная работа).</summary>
        public enum VTypeWork { ВыполнениеИДК = 7, КурсПроект = 4 }
        /// <summary>Виды работ (СправочникВидыРабот): 107 самостоятельная работа.</summary>
        public enum cKeyVidZan { СР = 107 }
        /// <summary>Виды работ.</summary>
        public enum OtherTypeWork { НПД = 1 }
        /// <summary>Виды работ.</summary>
        public enum WorksIDs { ЭкзаменВЭС = 1 }
        /// <summary>Виды работ часов модуля (1000 итого часов, 107 СР).</summary>
        public enum HourTypes { ХорошееБезобразие = 1000, Часов_Ср = 107 }
        /// <summary>Тип часов (СправочникТипаЧасов: 2 интерактивные, 4 электронные).</summary>
        public enum HoursTypes { ИнтеракПрактика = 2, ДистанционнаяРабота = 4 }
        /// <summary>Столбцы итоговых часов в сетке плана (Main.GetColumnVZColl: 1000 итого, 1002 контактные, 1003 аудиторные).</summary>
        public enum VidRabFilters { НеВыбрано = 1000, Аудиторные = 1002, АудиторныеНеОбязательные = 1003 }
        public enum CxCType { Normal = 1, KandEx = 2, GosEx = 3 }
        /// <summary>Типы работ (КодТипРабот): свои номера вне кодов СправочникТипаРабот.</summary>
        public enum TypesWorkShortID { КонтрольWithОтчет = 500, КонтрольWithZachet = 501 }
        /// <summary>Столбцы видов работ в сетке плана (ключи ColumnsVZColl): 1000 итого, 1002 контактные, 1003 аудиторные; 107 СР и 108 часы на контроль, у которых нет столбца HPlan.</summary>
        public enum СтатусыЧасов { КонтактнаяРабота = 1003, СамостоятельнаяРабота = 107, ПрактическаяПодготовка = 108, ГрупповыеКонсультации = 1000, АудиторныеЗанятия = 1002 }
        /// <summary>Тип комплекса.</summary>
        public enum TypeУМК { ДВ = 2 }
        /// <summary>Типы объектов, исключаемые из отбора строк: свои номера вне кодов ТипОбъекта.</summary>
        public enum FormObjectType { ТипОбъекта = 500, Семестр = 501 }
        /// <summary>Тип строки модуля (TypeObject): 2 дисциплина, 36 лекционный поток (как TypeObject).</summary>
        public enum ComDiscHourObjTypes { Discipline = 2, FlowGr = 36 }
        /// <summary>Тип зачета переаттестации (ТипЗачета).</summary>
        public enum ОбъектПерезачисления { Перезачтено = 1 }
        /// <summary>Комиссия ГИА.</summary>
        public enum DIGA_TYPE { ГАК = 1, ГЭК = 2, Вуз = 3 }
        /// <summary>База обучения (КодБазы, СправочникБазы): основное общее 1 (НПО), 3 (СПО); среднее общее 2 (НПО), 4 (СПО).</summary>
        public enum EduBase { ОО = 1, База11 = 3, SO = 2, ELNENO = 4 }
        /// <summary>Период показа.</summary>
        public enum CShowPeriod { Semestr = 1, Session = 2 }
        public enum eVidNagruzka { Audit = 1 }
        /// <summary>Типы циклов: cProfil - вариативные части (ТипБлока 3), строки которых относятся к профилю; cPrakt - свой номер вне кодов ТипБлока.</summary>
        public enum CTypeCycles { cPrakt = 500, cProfil = 3 }
        /// <summary>Строки форм контроля (коды CPlan.ControlsColl): 2 зачет; внешние - свои номера.</summary>
        public enum ActRows { Zachet = 2, ExternalExam = 500, ExternalConsOlimp = 501 }
        /// <summary>Типы объектов, исключаемые из отбора строк плана: свои номера вне кодов ТипОбъекта.</summary>
        public enum ОбъектПлана { ПланКП = 500, ПланПереатт = 501 }
        public enum eTypePractica { Uni = 1, Prod = 2 }
        /// <summary>Вид работ часов преддипломной практики: свой номер вне кодов СправочникВидыРабот.</summary>
        public enum TypeOtherHours { ПреддипломнаяПрактика = 2000 }
        /// <summary>Тип строки модуля (TypeObject) папок: свои номера вне кодов TypeObject.</summary>
        public enum TypeObjectRUP { FolderSVBlock = 500, FolderGYPBlock = 501 }
        /// <summary>Код запрета строки (КодЗапрета; 1 - TypeX.IGSAForCompetitionLinksExist).</summary>
        public enum HourOgranType { NoInput = 2 }
        public enum EnumAction { Cancel = 1 }
        /// <summary>Тип строки модуля (TypeObject): свои номера вне кодов TypeObject.</summary>
        public enum EnTypeObject { toNE = 500, toZE = 501 }
        public enum DocVid { GEK = 1, GIA = 2 }
        /// <summary>Тип блока (ТипБлока 2 базовая, обязательная часть).</summary>
        public enum ТипыЦиклов { Обязательная = 2 }
        /// <summary>Тип объекта строки: свои номера вне кодов ТипОбъекта.</summary>
        public enum ТипыСтрокПлана { Дис_КВ = 500 }
        public enum enumChangeSendGia { IndivPlan = 1 }
        /// <summary>Граница кодов форм контроля: формы контроля - коды видов работ меньше 50 (ЗЕТ).</summary>
        public enum WorkTypes { ControlTypes = 50 }
        /// <summary>Вид деятельности графика (5 практика).</summary>
        public enum VidDeyat { pract = 5 }
        /// <summary>Тип блока: свои номера вне кодов ТипБлока.</summary>
        public enum TypesBlock { Факультатив = 500 }
        public enum TypeProgramm { activeOOP = 1 }
        /// <summary>Вид практики строки модуля (TypePr): свой номер.</summary>
        public enum TypePractika { НИРС = 500 }
        /// <summary>Вид практики (ВидПрактики 16 государственный экзамен, как PracticTypes.ГИА_ГЭ).</summary>
        public enum TypePractice { ГосЭкзамен = 16 }
        public enum TypeObjectUpr { Distipliny = 1 }
        /// <summary>Вид объекта: свои номера вне кодов ВидОбъекта.</summary>
        public enum TypeObjectKind { Предметы = 500 }
        /// <summary>Вид работ итого часов (1000).</summary>
        public enum TypeDiscSem { Сссс = 1000 }
        /// <summary>Вид строки: свой номер вне кодов ВидОбъекта.</summary>
        public enum Row_Type { Details = 500 }
        /// <summary>Вид работ аттестации по практике: свой номер вне кодов СправочникВидыРабот.</summary>
        public enum RegimeWork { planPrakt_Att = 2000 }
        /// <summary>Тип блока (ТипБлока 4 комплексный).</summary>
        public enum PlanBlockType { ComplexSt = 4 }
        public enum IndicatorType { empty = 1 }
        public enum GroupTypeModul { DisciplineModul = 1 }
        public enum FactorLevel { Acad = 1 }
        /// <summary>Тип блока: свои номера вне кодов ТипБлока.</summary>
        public enum BlockTypes { DPP = 500 }
        /// <summary>Вид компетенции (как CmptType: 1 ОК, 3 ПК, 5 УК).</summary>
        public enum eTypeCompetention { universal = 5, General = 1, Professional = 3 }
        /// <summary>Вид сокращения плана (CRups.TypeReduce).</summary>
        public enum TypeReduce { ReduceImestrs = 2, ReduceControls = 1 }
        public enum TableColumn { Консультации = 1, TemplateString = 2, TypePr = 3, Вес_дисциплины = 4 }
        /// <summary>Тип параметра программы (CParamMng: 1 пути к каталогам, 3 титульный лист).</summary>
        public enum PARAM_TYPE { PARAM_TITLE = 3, PARAM_PATH = 1 }
        /// <summary>Вид объекта строк структуры: свои номера вне кодов ВидОбъекта.</summary>
        public enum TypeStructDataView { DepartmentDataView = 500, BlocksDataView = 501 }
        /// <summary>Виды работ ГИА (СправочникВидыРабот 52 руководство, 53 рецензирование).</summary>
        public enum ИГА { рук_работы = 52, реценз_рука_работы = 53 }
        /// <summary>Уровень образования (КодУровняОбразования: 1 специалитет, 2 бакалавриат, 3 магистратура).</summary>
        public enum EduFormEnum { A2 = 2, A3 = 3, A1 = 1 }

        /// <summary>Тип объекта: строк плана (ПланыСтроки) 1 модули, 5 блоки по выбору; частей (ПланыЦиклы) 2 дисциплин (Цикл), 3 практик (Блок); трек - свой номер.</summary>
        public enum TipObj { Модуль = 1, ДВ_ДВ = 5, Трек = 7, Цикл = 2, Блок = 3 }
        /// <summary>Тип блока (ТипБлока): 1 главный, 5 неопределенный (частный).</summary>
        public enum TipCikla { Блок = 1, частный = 5 }
        /// <summary>Символы графика (код вида деятельности: 5 практика).</summary>
        public enum Symbol { Практика = 5 }
        /// <summary>Виды работ (КодВидаРаботы): 5 курсовая работа, 56 государственный экзамен.</summary>
        public enum CWork { Курсовой = 5, ГосЭкз = 56 }
        /// <summary>Уровень таблиц модуля плана (ModulPlan(n)): 1 дисциплины с ЗЕТ и часами.</summary>
        public enum TypeDiscEdIzm { ДиспETЧасы = 1 }
        /// <summary>Вид практики строки модуля (TypePr): онлайн - свой номер.</summary>
        public enum TypePr { vonline = 500 }
        /// <summary>Коды аспирантских планов ФГТ 2022: 20 - старый код образовательного компонента (СтарыйКод).</summary>
        public static class Asp
        {
            public const int CMD_2022 = 20;
        }
        /// <summary>Элементы плана: тип объекта строки (ТипОбъекта 1 модуль, 2 дисциплина, 5 блок по выбору), вид объекта (ВидОбъекта 2 по выбору).</summary>
        public static class ЭлементПлана
        {
            public enum ВидОбъекта { Модуль = 1, Дисциплина = 2, Блок = 5 }
            public enum ВидОбъектаДисциплин { БлокДисциплинПоВыбору = 2 }
        }

        /// <summary>Тип блока (ТипБлока): 1 главный, 2 базовая, 3 вариативная часть.</summary>
        public const int CN_BLOCK_B1 = 1, CN_BLOCK_B2 = 2, CN_BLOCK_INS = 3;
        /// <summary>Старый код блока (СтарыйКод) планов ФГОС 3+ и выше: 1 Б1, 5 Б2 (практики), 9 Б3 (ГИА), 10 ФТД.</summary>
        public const int CN_NS_BASIC = 1, CN_NS_VAR = 2, CN_NS_PRACT = 5, CN_NS_GIA = 9, CN_NS_GIA_BAK = 11, CN_NS_FTD = 10;
        /// <summary>Виды работ (СправочникВидыРабот): 107 самостоятельная работа, 108 часы на контроль, 1000 итого часов.</summary>
        public const int CN_VZ_SRS = 107, CN_VZ_FACTEX = 108, VID_RAB_STUD = 107, VID_RAB_ITOG_HOURS = 1000;
        /// <summary>Тип объекта строк с неделями и днями: 3 практика, 6 ГИА.</summary>
        public const int T_PRAKT_O = 3, T_PRAKT_S = 6;
        /// <summary>Вид объекта (ВидОбъекта): 1 обычная дисциплина, 2 по выбору.</summary>
        public const int OBJ_DISCEX = 1, VidObjectDisc = 1, OBJ_SPECDV3 = 2, vbModul = 2;
        /// <summary>Статус записи журнала изменений (CRUP.AddRowChanges).</summary>
        public const int Status_Add = 1, Status_Update = 2, Status_Del = 3;

        /// <summary>Значение как Boolean; DBNull и null дают False.</summary>
        public static bool CBln(object value)
        {
            return value != null && value != DBNull.Value && Convert.ToBoolean(value);
        }

        /// <summary>Текст из RTF (примечание плана); строка не в RTF возвращается как есть.</summary>
        public static string RtfToText(string rtf)
        {
            if (string.IsNullOrEmpty(rtf) || !rtf.TrimStart().StartsWith(@"{\rtf")) return rtf ?? "";
            using (RichTextBox box = new RichTextBox())
            {
                box.Rtf = rtf;
                return box.Text;
            }
        }

        /// <summary>Примечание о нерабочих праздничных днях к графику (параметр NPDNote таблицы Параметры базы); "" - нет.</summary>
        public static string NPDNote()
        {
            using (var cmd = new SqlCommand("SELECT Значение FROM Параметры WHERE Параметр = @p", Open(null)))
            {
                cmd.Parameters.AddWithValue("@p", "NPDNote");
                return GetStrValueIsDBNull(cmd.ExecuteScalar());
            }
        }

        /// <summary>Записывает в базу примечание о нерабочих праздничных днях, если его там нет.</summary>
        public static void CheckInDBNPDNote(string text)
        {
            using (var cmd = new SqlCommand("IF NOT EXISTS (SELECT * FROM Параметры WHERE Параметр = @p) " +
                "INSERT INTO Параметры (Параметр, Значение) VALUES (@p, @v)", Open(null)))
            {
                cmd.Parameters.AddWithValue("@p", "NPDNote");
                cmd.Parameters.AddWithValue("@v", text);
                cmd.ExecuteNonQuery();
            }
        }

        static readonly string[,] typeWorkWords =
        {
            { "модуль", "модуля", "модулю", "модуль", "модулем", "модуле" },
            { "дисциплина", "дисциплины", "дисциплине", "дисциплину", "дисциплиной", "дисциплине" },
            { "практика", "практики", "практике", "практику", "практикой", "практике" },
            { "контроль", "контроля", "контролю", "контроль", "контролем", "контроле" },
            { "блок по выбору", "блока по выбору", "блоку по выбору", "блок по выбору", "блоком по выбору", "блоке по выбору" },
            { "ГИА", "ГИА", "ГИА", "ГИА", "ГИА", "ГИА" }
        };

        /// <summary>Название типа объекта строки плана (ТипОбъекта 1-6) в падеже wordCase (1 именительный ... 6 предложный).</summary>
        public static string СловарьТипРаботы(int typeObject, int wordCase)
        {
            if (typeObject < 1 || typeObject > 6 || wordCase < 1 || wordCase > 6) return "";
            return typeWorkWords[typeObject - 1, wordCase - 1];
        }
    }

    /// <summary>Старый код блока (СтарыйКод) профессионального цикла планов СПО: 69 профессиональный учебный цикл (до ФГОС 4), 71 профессиональный цикл.</summary>
    public enum ФормаОбучения { Вариативный = 69, ПрактикиПроф = 71 }

    /// <summary>Коды вкладок диалогов практик и ГИА: ТипОбъекта 3 практика, 6 ГИА; символы графика 7 ВКР "Д", 11 ГИА "Г"; виды работ 50 ЗЕТ, 51 недели и дни.</summary>
    public static class Modul2
    {
        public enum ЭДиалог { ПР = 3, ГИА = 6, ДГ = 7, ГО = 11, ПРО = 50, ДНД = 51 }
        /// <summary>Дней в неделе практики (шестидневка).</summary>
        public const int LDays = 6;
    }
}
