using System.Collections.Generic;

namespace PrepsAdding
{
    /// <summary>
    /// Process-wide settings shared by Main, BaseConn and the forms, which Main fills from the
    /// command line before any form opens.
    /// </summary>
    public class Data
    {
        public static string sURL { get; set; }
        public static string sYear { get; set; }
        public static string server { get; set; }
        public static string dataBase { get; set; }
        public static string sUserLogin { get; set; }
        public static string sUserPassw { get; set; }
        /// <summary>
        /// ID добавленного в базу преподавателя
        /// </summary>
        public static int PrepID { get; set; }

        /// <summary>
        /// <para> 1 - Windows аутентификация</para>
        /// <para> 2 - SQL Server Аутентификация через протокол TCP/IP (стандарт)</para>
        /// <para> 3 - Аутентификация через имя пользователя и пароль</para>
        /// </summary>
        public static int nAuth { get; set; }
        /// <summary>
        /// номер основной кафедры преподавателя
        /// </summary>
        public static int nPrepKafEx { get; set; }
        /// <summary>
        /// номер ученой степени
        /// </summary>
        public static int nDegree { get; set; }
        /// <summary>
        /// номер ученого звания
        /// </summary>
        public static int nStat { get; set; }
        /// <summary>
        /// 1 - поставить корневой набор данных для БД
        /// <para> 2 - Поставить основной набор данных для БД</para>
        /// </summary>
        public static int nDev { get; set; }

        #region Делегат для ф-ии PrepProfDev_Main

        /// <summary>
        /// Matches the signature of Program.PrepProfDev_Main.
        /// </summary>
        public delegate List<string> delPrepProfDev(int count);
        #endregion
    }
}
