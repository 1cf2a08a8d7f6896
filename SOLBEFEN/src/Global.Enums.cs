namespace SOLBEFEN
{
    /// <summary>
    /// Перечисления кодов справочников. Значения - коды базы и файла плана, как их задают
    /// заполнения справочников по умолчанию (clsWorkSpace.Directories.cs) и сравнения в коде:
    /// виды работ (СправочникВидыРабот) 1-11, 49 - формы контроля, 50 ЗЕТ, 51 недели, 52-61 ГИА,
    /// 101-142 - занятия, 1000 итого; тип объекта строки плана (ТипОбъекта) 1 модуль, 2 дисциплина,
    /// 3 практика, 4 контроль, 5 модуль по выбору, 6 ГИА; тип часов 1-6; вид деятельности графика
    /// (vInfo.vidD, символы графика CGYP части 005) 1 теория, 3 сессия "Э", 4 уч. практика "У", 5 практика "П",
    /// 7 ВКР "Д", 11 ГИА "Г", 12 каникулы "К", 13 неделя отсутствует "=", 14 резерв "Р", 18 НИР "Н".
    /// </summary>
    public partial class Global
    {
        public enum SaveStatus { OK = 0, Ok = 0, Saved = 0, hotovo = 0, Yes = 0, Error = 1, Err = 1, NotConnect = 2, NeedSync = 3, Cancel = 4, Warning = 5, Warn = 5, HasNewHbks = 6, Editing = 7, NewVersion = 8 }

        /// <summary>Коды видов работ и видов деятельности практик.</summary>
        public enum ВидРаботы
        {
            ПланЗЭТ = 50, ПланНеделиДни = 51, Самостоятельноечасы = 107, Аудиторныечасы = 142, ВсегоЧасов = 1000,
            ПрактикаСтудентов = 3, ГИАМагистров = 8, УчебПрактика = 15, НИРиДИссертацией = 17, ДиссертацияАспиранты = 7,
            ПодготовкаКЗащитеДиссер = 19, Подготовка_и_защита_итоговой_государственной_аттестации_2_ОДе_на_Д3_Б3 = 26
        }

        /// <summary>Тип объекта строки плана (ТипОбъекта).</summary>
        public enum Граф { Модуль = 1, Дисциплина = 2, Практика = 3, НИР = 4, МодульДВ = 5, ИтоговаяГосА = 6 }
        public enum ОбъектыПлана { Модуль = 1, Дисциплина = 2, Практика = 3, НИР = 4, ВыпускнаяКвалификационнаяРабота = 6 }

        /// <summary>Тип блока (ТипБлока).</summary>
        public enum ТипБлока { Обычный = 1, Цикл = 1, ОсобГруппа = 2, Вариативный = 3, Вариативная_часть_цикла = 3, Блок_уровня_специализации = 5, БлокМ = 6 }

        /// <summary>Вид объекта строки плана (ВидОбъекта).</summary>
        public enum Фолдер { Дисциплина = 1, ДисциплинаПоВыбору = 2, Факультатив = 3 }

        /// <summary>Формы контроля - коды видов работ.</summary>
        public enum Контроль { Экзамен = 1, Зачет = 2, ЗачетСОц = 3, КП = 4, кр = 5 }

        /// <summary>Тип часов (СправочникТипаЧасов).</summary>
        public enum ТипЧасов { КВсем = 1, Интерактивные = 2, ВНеделю = 3, Электронные = 4, ПрактическаяПодготовка = 5, ЗЕТ = 6 }

        public enum ТипыВидаРаботы { Аудиторные = 1, Самостоятельные = 5, Контроль = 7, ГИА = 8, Прочие = 0 }
        public enum ВидыРаботПланов { РасчетноГрафическаяРабота = 11, РасчетноПроектноеЗадание = 49 }
        public enum Блоки { ВаритативнаяПрактика = 2, ПрактикаНИР = 3 }
        public enum TypeComp { TypeScience = 0 }
        public enum TypeX { IGSAForCompetitionLinksExist = 1 }

        /// <summary>Вид компетенции (ПланыКомпетенции.Тип): 2 УК, 3 ОПК, 4 ПК, как отбирает отчет CreateFReportIndicators.</summary>
        public enum CmptType
        {
            OK = 1, ОК = 1, Commonculture = 1, ОбщКультКомп = 1, ОБЩАЯ_КОМПЕТЕНЦИЯ = 1,
            UK = 2, УК = 2, Universal = 2, УнивКомп = 2, УНИВЕРСАЛЬНАЯ_КОМПЕТЕНЦИЯ = 2,
            OPK = 3, ОПК = 3, common_professional = 3, ОбщПрофКомп = 3, ОБЩЕПРОФЕССИОНАЛЬНАЯ_КОМПЕТЕНЦИЯ = 3,
            PK = 4, ПК = 4, Professional = 4, type_Pk = 4, ПрофКомп = 4, ПРОФЕССИОНАЛЬНАЯ_КОМПЕТЕНЦИЯ = 4,
            PSK = 4, ПСК = 4, ProfessionalSped = 4, ПрофСпецКмп = 4, СПЕЦИАЛЬНАЯ_КОМПЕТЕНЦИЯ = 4,
            OKSP = 6, PPK = 7, WorldSkill = 8, ФормаКонтроля = 9
        }
        public enum CmptSource { FGOS = 1, POOP = 2, OOrg = 3, ОО = 3 }
        public enum CmptVid { Required = 1, ОБЯЗАТЕЛЬНАЯ = 1, Recommend = 2, РЕКОМЕНДУЕМАЯ = 2 }
        public enum DataStatus { Unchanged = 0, Added = 1, Modified = 2, Deleted = 3 }
        /// <summary>Коды типов изменений журнала (из таблицы Типы_Изменений, см. clsLogTypes).</summary>
        public static class LogTypes
        {
            static clsLogTypes types;
            static clsLogTypes T { get { return types ?? (types = new clsLogTypes()); } }
            public static int Plan { get { return T.Plan; } }
            public static int Units { get { return T.Units; } }
            public static int Hours { get { return T.Hours; } }
            public static int Cmpt { get { return T.Cmpt; } }
        }
    }

    /// <summary>Коды справочников, которые части рабочей области называют без имени класса.</summary>
    public partial class clsWorkSpace
    {
        /// <summary>Справочники базы.</summary>
        public static class DataBase
        {
            /// <summary>Уровень образования плана (КодУровняОбразования), см. Global.GetEduFormDefName.</summary>
            public enum EducationLevel
            {
                Специалитет = 1, Бакалавриат = 2, Магистратура = 3, СПО = 4, НПО = 6, Аспирантура = 7,
                СтоматологияБакалавр = 8, ФармацияМагистр = 9, Ординатура = 10, Ассистентура = 11, Интернатура = 12, ДПО = 13, Прочее = 105
            }
        }

        public enum Levels { VO = 2, SPOPP = 4, SPOPK = 6 }

        /// <summary>Тип объекта строки плана (ТипОбъекта) под именами разных частей программы.</summary>
        public enum TypeObject { Модуль = 1, Физкультура = 2, Практика = 3, Модуль_ДВ = 5, Итоговая_аттестация = 6 }
        public enum enTypeObject { Theme = 2, Practice = 3, StateExams = 6 }
        public enum TypeObj { ПДисциплина = 2, ПДисциплинаВЧ = 5 }
        public enum TypeModule { PM = 1, Practice = 3 }
        public enum ModuleType { Discipline = 2 }
        public enum TypeWork { Practice = 51 }
        public enum EduFormat { Практика = 3, ПрактикаБезЗЕ = 31, ПрактикаВНедели = 32 }

        /// <summary>Вид объекта (ВидОбъекта).</summary>
        public enum VidObject { ОД = 1, ДВ = 2, ДВФТД = 3 }
        public enum ViewSubject { Дисциплина = 2, ДисциплинаРаздела = 1 }
        public enum TypeView { FaceAndHome = 0, Practice = 5, ResearchWork = 6, AllAttestations = 7 }

        /// <summary>Тип блока (ТипБлока) при импорте.</summary>
        public enum TypeBlock { Block1 = 1, Block2 = 2, Block3 = 3 }
        public enum TypeOldBlock { ПрочиеДисциплины = 0, ВыбранныеДисциплины = 2, Практика = 3, ГосЭкзамен = 6, БлокРаботы = 7 }
        public enum cycleDisciplines { Базовая = 1, Вариативная = 2 }
        public enum typeDiscCycle { Vobor = 2, Fizcult = 4, FVcycle = 5, Gia = 9, VcycleAspir = 7, FVcycleAspir = 8 }
        public enum typeCmpt { All = 0, Common = 1, Professional = 3, UK = 4 }

        /// <summary>Виды работ (коды СправочникВидыРабот) при импорте.</summary>
        public enum enWorkType { Ex = 1, Z = 2, Dz = 3, Practice = 51, GeEx = 56, GePrEx = 55, GeVKR = 52, GePrVKR = 53, PrU = 101, PrP = 103, PrD = 102 }
        public enum enDeyatType { StateExams = 11, PracticeNotUse = 0 }
        public enum enBlockCode { Variant = 2, PracticD = 3, StateExams = 6 }
        public enum enBlockType { Discipline = 0, Variant = 2 }
        public enum enBlockNomer { First = 1 }
        public enum enLineNomer { First = 1, Second = 2 }
        public enum enEducForm { Inter = 2 }
        public enum enDisciplSubType { Qualification = 12 }
        public enum TypeHour { Nagruz = 1 }
        public enum Work { K_Prakt = 103 }
        public enum StudyForm { Ochn = 1, Zaochn = 2, Vechern = 3 }
        public enum StudyTypeHoursIds { Аудиторные = 1 }
        public enum PrefixTypes { LevelView = 1 }

        /// <summary>Виды работ ГИА (коды 52-61 СправочникВидыРабот).</summary>
        public enum TypesWorksPlan
        {
            ГосударственнаяАтестация = 52, ПодготовкаКГИА = 53, ПроведениеINIICyda = 54, МеждисциплинарныйИГОСЭКFinalЭкзамен = 55,
            ЭкзаменINIVCyda = 56, ЭкзаменVCyda = 57, МеждисциплинарныйСПОFinalЭкзамен = 58, ЭкзаменVICyda = 59,
            ЭкзаменVIICyda = 60, ОсновнойГосударственныйЭкзамен = 61
        }

        /// <summary>Коды файлов планов старого формата (XML ELTARIO).</summary>
        public static class ELTARIO_Types
        {
            /// <summary>Тип часов / вид работ.</summary>
            public enum wtType { mizclassroomLessons = 1, mizTrainingLessons = 1, mizIntLessons = 2, mizDistanse = 4, mizPracticHours = 1, mizCredits = 50 }
            /// <summary>Формы контроля (коды видов работ).</summary>
            public enum otContrl { mizExam = 1, mizCredit = 2, mizCreditWMark = 3, mizKPExam = 4, mizKRExam = 5, mizControlHours = 6, mizTakeHome = 7, mizMark = 8, mizEssay = 9, mizRefer = 10 }
            public enum loadType { mizLoad = 1, mizPlan = 6 }
            public enum PlanForm { plan_Day = 1, plan_Distance = 2, plan_Evening = 3 }
            /// <summary>Вид объекта (ВидОбъекта).</summary>
            public enum oType { mizLinearDis = 2, mizCourses = 4 }
            /// <summary>Тип объекта (ТипОбъекта).</summary>
            public enum otType { mizBlock = 1, mizBlockPractic = 3, mizBlockCompDiscs = 5 }
            public enum lType { Take = 1 }
        }

        /// <summary>Константы видов блоков файлов ELTARIO (ТипБлока, КодУровняОбразования).</summary>
        public static class clsELTARIO
        {
            public const int nKindCycle = 1;
            public const int nKindPart = 2;
            public const int nKindDiscGsek = 3;
            public const int nKindDiscProf = 4;
            public const int nKindFacult = 5;
            public const int nKindCharateristikFizkult = 6;
            public const int nEDU_LEV_BSRB = 2;
        }
    }

    /// <summary>Коды справочников под именами модуля графика и нагрузки.</summary>
    public static class vInfo
    {
        /// <summary>Вид деятельности графика (КодВидаДеятельности).</summary>
        public enum vidD { Theory = 1, Session = 3, Practic = 5, Consult = 4, GIA = 11, VUIT = 7, Reserv = 14 }
        public enum vidWork { vrSt = 49, Practic = 50, PracticRassred = 51, Consult = 55 }
        public enum vidType { Hours = 100, Days = 1000 }
        public enum hourType { Auditory = 1, Lections = 2, DistrStudy = 4, Preparing_labwork = 5 }
        public enum typeWork { Lection = 1, Term = 7, Stream = 2, vrPr = 3 }
        public enum objType { Practice = 3 }
        public enum Period { ПСМАПрактики = 5 }
        public enum EduForm { eduForm_bak = 2 }
        /// <summary>Часов в неделе и в дне (академических).</summary>
        public enum VuzConst { Academhours = 54, DayAcademhours = 9 }
    }
}
