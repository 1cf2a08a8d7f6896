namespace DRANOLOR
{
    /// <summary>
    /// Коды справочников плана под именами проверки и распределения контингента
    /// (ТипОбъекта: 2 дисциплина, 3 практика, 5 модуль по выбору; ВидОбъекта: 1 объект, 2 группа по выбору;
    /// коды видов работ СправочникВидыРабот: 4 курсовой проект, 5 курсовая работа, 51 недели практики).
    /// </summary>
    public static class GlobalEnums
    {
        public enum TypePlanObjects { Дисциплины = 2, База = 3, Блок = 5 }
        public enum ObjectKinds { Объект = 1, Агрегат = 2 }
        public enum NameTypeRab { Курсовой_проект = 4, Курсовая = 5, Практика = 51 }
    }

    /// <summary>Тип объекта строки плана - практика</summary>
    public enum TypePR { _prac = 3 }

    /// <summary>Вид объекта строки практики: отдельная практика или группа практик по выбору</summary>
    public enum TypeWork { wrk_Act = 1, wrk_NAct = 2 }

    /// <summary>Вид работ часов практики (недели)</summary>
    public enum RWTypeWork { _practice = 51 }

    /// <summary>
    /// Тип комплексной формы контроля (КомплексныеФК.Тип), которую проверка контингента спец. форм пропускает:
    /// 1 - государственный экзамен, его комиссии и контингент ведутся на вкладке ГИА (см. dlgSpecCtrl части 005).
    /// </summary>
    public enum TypeSpec { _nchasy = 1 }

    /// <summary>Код квалификации ООП, с которым ФГОС 3.75 показывается как ФГТ (как в ucRequirenments)</summary>
    public enum Квалификация { Бакалавр = 7 }
}

namespace DRANOLOR.classes
{
    /// <summary>
    /// Коды справочников плана для проверки преемственности: ТипОбъекта раздела (1) и модуля (5),
    /// тип часов "к всем" (трудоемкость, 1), типы видов работ: форма контроля (7), специальный (8).
    /// </summary>
    public static class clsGlobal
    {
        public enum PlanObjType { Section = 1, Block = 5 }
        public enum HourType { Labour = 1 }
        public enum WorkType { Session = 7, Block = 8 }
    }
}
