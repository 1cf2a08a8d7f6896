using System;
using System.IO;
using System.Windows.Forms;
using SOLBEFEN.Plan;
using DB = SOLBEFEN.dsSOLBEFEN;

namespace SOLBEFEN.Nagr
{
    /// <summary>
    /// Класс для работы со структурой ПЛАН. 
    /// Автоматическая загрузка плана и подсчет количества строк работы
    /// </summary>
    public class clsSpecFunction
    {
        /// <summary>
        /// Таблицы данных
        /// </summary>
        public DB plds { get; private set; }

        /// <summary>
        /// Рабоачя область-КОНСТРУКТОР ПЛАНОВ
        /// </summary>
        public clsWorkSpace ws { get; private set; }

        /// <summary>
        /// Конструктор
        /// </summary>
        public clsSpecFunction()
        {
            // The workspace owns the dataset; plds is taken from it afterwards so both refer to
            // the same tables.
            ws = new clsWorkSpace(isWriteToPlx: true);
            plds = ws.plds;
        }

        /// <summary>
        /// Загрузка плана из файла
        /// </summary>
        /// <param name="path">Путь</param>
        public void LoadFromFile(string path)
        {            

            // расширение файла
            if (Path.GetExtension(path).ToLower() == ".plx")
            {
                // The extension test ignores case, so ".PLX" also loads as a plan file; every
                // other extension, including none, goes to the XML import.
                ws.LoadFromFile(path);
            }
            else
            {
                ws.ImportXML_VPO(path);
            }                      
        }

        /// <summary>
        /// Расчет количества строк
        /// </summary>
        /// <returns>Количество строк</returns>
        public int CountI()
        {
            return ws.CountI();
        }

        /// <summary>
        /// Дата первого начала всех мероприятий для 
        /// выбранного курса (может быть не упорядочен)
        /// </summary>
        public DateTime FirstDateIm(int C,  int I, int BeginYear)
        {
            return ws.FirstDateIm(C,I, BeginYear);
        }

        /// <summary>
        /// Дата последнего окончания всех мероприятий для
        /// выбранного курса (может быть не упорядочен)
        /// </summary>
        public DateTime LastDateIm(int C,  int I, int BeginYear)
        {
            return ws.LastDateIm(C,  I, BeginYear);
        }

        /// <summary>
        /// Дата первого начала всех мероприятий для 
        /// выбранного курса (может быть не упорядочен)
        /// </summary>
        public DateTime FirstDateTO(int C, int I, int BeginYear)
        {
            return ws.FirstDateTO(C, I, BeginYear);
        }

        /// <summary>
        /// Дата последнего окончания всех мероприятий для
        /// выбранного курса (может быть не упорядочен)
        /// </summary>
        public DateTime LastDateTO(int C, int I, int BeginYear)
        {
            return ws.LastDateTO(C, I, BeginYear);
        }


        private static void LoadFromFile(string path, clsWorkSpace ws)
        {
            // расширение файла
            if (Path.GetExtension(path).ToLower() == ".plx")
            {
                ws.LoadFromFile(path);
            }
            else
            {
                ws.ImportXML_VPO(path);
            }
        }

        /// <summary>
        /// Any exception during loading is swallowed, so an unreadable or missing file yields an
        /// empty or partly filled workspace rather than an error.
        /// </summary>
        private static clsWorkSpace LoadWS(string path)
        {
            clsWorkSpace ws1 = new clsWorkSpace(isWriteToPlx: true);
            try
            {
                LoadFromFile(path, ws1);                                
            } catch { }
            return ws1;
        }

        /// <summary>
        /// Each static helper builds and loads a fresh workspace per call, so asking for several
        /// dates from one file reads it several times.
        /// </summary>
        public static int CountI(string path)
        {
            clsWorkSpace ws1 = LoadWS(path);            
            return ws1.CountI();
        }

        public static DateTime FirstDateIm(string path, int C, int I, int BeginYear)
        {
            clsWorkSpace ws1 = LoadWS(path);
            return ws1.FirstDateIm(C, I, BeginYear);
        }

        public static DateTime LastDateIm(string path, int C, int I, int BeginYear)
        {
            clsWorkSpace ws1 = LoadWS(path);
            return ws1.LastDateIm(C, I, BeginYear);
        }

        public static DateTime FirstDateTO(string path, int C, int I, int BeginYear)
        {
            clsWorkSpace ws1 = LoadWS(path);
            return ws1.FirstDateTO(C, I, BeginYear);
        }

        public static DateTime LastDateTO(string path, int C, int I, int BeginYear)
        {
            clsWorkSpace ws1 = LoadWS(path);
            return ws1.LastDateTO(C, I, BeginYear);
        }
         
    }
}
