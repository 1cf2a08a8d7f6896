namespace DRANOLOR.classes
{
    public class clsVerifyParam
    {
        /// <summary>
        /// Проверять учебные планы
        /// </summary>
        public bool Check_Spec = true;
        /// <summary>
        /// Проверять соотвествие блоков стандарту по профилям
        /// </summary>
        public bool Check_Blocks = true;
        /// <summary>
        /// Проверять график учебного процесса
        /// </summary>
        public bool Check_Graph = true;
        /// <summary>
        /// Проверять компетенции учебного плана
        /// </summary>
        public bool Check_CmptGeneral = true;
        /// <summary>
        /// Проверять есть ли в плане такая дисциплина
        /// </summary>
        public bool Check_DiscExists = true;
        /// <summary>
        /// При проверке дисциплин игнорировать дисциплины по выбору
        /// </summary>
        public bool Check_DiscExists_IgnoreC = true;
        /// <summary>
        /// Проверять блоки дисциплин
        /// </summary>
        public bool Check_DiscPlace = true;
        /// <summary>
        /// Проверять кафедры
        /// </summary>
        public bool Check_DiscKaf = true;
        /// <summary>
        /// Проверять компетенции дисциплин
        /// </summary>
        public bool Check_DiscCmpt = true;
        /// <summary>
        /// Проверять Итого (УИРС и СРС) для дисциплин
        /// </summary>
        public bool Check_DiscHItogo = true;
        /// <summary>
        /// Проверять Часовую нагрузку дисциплин
        /// </summary>
        public bool Check_DiscHours = true;
        /// <summary>
        /// Проверять дисциплины от курса
        /// </summary>
        public int Check_Disc_Course = 20;
    }
}
