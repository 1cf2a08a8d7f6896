namespace SOLBEFEN
{
    // The part of the typed DataSet kept beside dsSOLBEFEN.xsd; the generated part comes from the .xsd at build time.
    public partial class dsSOLBEFEN
    {
        /// <summary>Codes of ПланыСтроки.ТипОбъекта (СправочникТипОбъекта) that callers name.</summary>
        public enum ТипыОбъектовПлана { Раздел_плана = 1 }

        public partial class ПланыСтрокиRow
        {
            /// <summary>Запреты строки (ПланыСтрокиЗапрет по КодСтроки).</summary>
            public ПланыСтрокиЗапретRow[] ПланыСтрокиЗапретыRows
            {
                get { return GetПланыСтрокиЗапретRows(); }
            }
        }

        public partial class СправочникВидыРаботRow
        {
            /// <summary>Вид работ выбран для плана: колонка IsSelect, которую добавляет редактор планов (скрытая, по умолчанию False).</summary>
            public bool IsSelect
            {
                get { return (bool)this["IsSelect"]; }
                set { this["IsSelect"] = value; }
            }
        }
    }
}
