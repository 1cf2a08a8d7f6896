using System;

namespace SOLBEFEN.WorkData
{
    /// <summary>
    /// Updates the database schema by running a chain of external tools, each awaited before the
    /// next starts, because every step reads the file the previous step wrote.
    /// </summary>
    class UpdateBaseStruct
    {
        /// <summary>
        /// Функция обновления структуры базы данных.
        /// </summary>
        /// <param name="flNm"></param>
        public static void UpdateDataBaseStruct(String flNm)
        {
            string serv = Global.servName;
            string db = Global.dbName;
            string imgFlNm = "curimage.xml";
            string cmdFlNm = "curcommand.xml";
            // Keeps the file name up to and including its last underscore and appends
            // "Tables.xml"; for "dir\plan_v2.xml" this gives "plan_Tables.xml". GetDirectoryName
            // returns no trailing separator, so Path.Combine joins the directory and the name.
            flNm = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(flNm), System.IO.Path.GetFileName(flNm).Substring(0, System.IO.Path.GetFileName(flNm).LastIndexOf("_") + 1) + "Tables.xml");
            

            //Получение информации о текущей базе данных.
            System.Diagnostics.Process process = new System.Diagnostics.Process();
            process.StartInfo.FileName = Global.HomeDir + @"dat\dbClone\dbImage.exe";
            process.StartInfo.Arguments = "\"" + serv + "\" \"" + db + "\" \"" + imgFlNm + "\"";
            // The relative names "curimage.xml" and "curcommand.xml" resolve against the working
            // directory, so all tools must share it for the comparison to find the image.
            process.Start();
            process.WaitForExit();
            process.Dispose();
            process = new System.Diagnostics.Process();

            //Сравнение информации о базах.
            process.StartInfo.FileName = Global.HomeDir + @"dat\dbClone\dbCompare.exe";
            // Compares the bundled description with the image just taken and writes the change
            // commands to cmdFlNm, which dbDeploy then runs.
            process.StartInfo.Arguments = "\"" + flNm + "\" \"" + imgFlNm + "\" \"" + cmdFlNm + "\"";
            process.Start();
            process.WaitForExit();
            process.Dispose();
            process = new System.Diagnostics.Process();

            //Выполнение скрипта на изменение базы данных
            process.StartInfo.FileName = Global.HomeDir + @"dat\dbClone\dbDeploy.exe";
            // Exit codes are never checked, so a failed step still lets the following steps run on
            // stale or missing files.
            process.StartInfo.Arguments = "-E \"" + cmdFlNm + "\" \"" + serv + "\" \"" + db + "\"";
            process.Start();
            process.WaitForExit();
            process.Dispose();

            //Формирование имени файла с объектами базы данных.
            flNm = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(flNm), System.IO.Path.GetFileName(flNm).Substring(0, System.IO.Path.GetFileName(flNm).LastIndexOf("_") + 1) + "Objects.xml");


            //Копирование информации о текущих объектах базы данных.
            process = new System.Diagnostics.Process();
            process.StartInfo.FileName = Global.HomeDir + @"dat\dbObjects\dbCopy.exe";
            // Reuses imgFlNm and cmdFlNm, overwriting the table-stage files; this stage must
            // therefore run after dbDeploy has consumed them.
            process.StartInfo.Arguments = "-S \"" + serv + "\" \"" + db + "\" \"" + imgFlNm + "\"";
            process.Start();
            process.WaitForExit();
            process.Dispose();
            
            //Сравнение информации об объектах базы.
            process = new System.Diagnostics.Process();
            process.StartInfo.FileName = Global.HomeDir + @"dat\dbObjects\dbProcess";
            process.StartInfo.Arguments = "-V \"" + flNm + "\" \"" + imgFlNm + "\" \"" + cmdFlNm + "\"";
            process.Start();
            process.WaitForExit();
            process.Dispose();

            //Выполнение скрипта на изменение базы данных
            process = new System.Diagnostics.Process();
            process.StartInfo.FileName = Global.HomeDir + @"dat\dbObjects\dbPaste";
            process.StartInfo.Arguments = "-S \"" + cmdFlNm + "\" \"" + serv + "\" \"" + db + "\"";
            process.Start();
            process.WaitForExit();
            process.Dispose();

            //Формирование имени файла с мета описанием таблиц базы данных
            string flMeta = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(flNm), System.IO.Path.GetFileName(flNm).Substring(0, System.IO.Path.GetFileName(flNm).LastIndexOf("_") + 1) + "Lists.xml");
            flNm = "";
            foreach (char it in flMeta)
            {
                // Spaces in the path are replaced by '*' before it is passed to UpdateRowsDB.exe.
                if (it == ' ')
                    flNm += "*";
                else
                    flNm += it.ToString();
            }
            process = new System.Diagnostics.Process();
            //Дополнение базы данных информацией о таблицах.
            process.StartInfo.FileName = Global.HomeDir + @"dat\dbLists\UpdateRowsDB.exe";
            string ar = "1" + " \"" + serv + "\" \"" + db + "\" \"" + flNm + "\"";
            process.StartInfo.Arguments = ar;
            process.Start();
            process.WaitForExit();
            process.Dispose();
            // Lets the form repaint after the UI thread has been blocked by all the awaited tool
            // runs.
            System.Windows.Forms.Application.DoEvents();
        }
    }
}
