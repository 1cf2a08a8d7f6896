using System.Security.Permissions;
using System.ComponentModel;
using System.Windows.Forms;
using System.Drawing;
using System.Diagnostics;
using SOLBEFEN;
using DRANOLOR.forms;
using System;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.IO;

namespace DRANOLOR
{
    public partial class ucPlans : UserControl
    {
        #region Автоматически созданный код

        /// <summary> 
        /// Освободить все используемые ресурсы.
        /// </summary>
        /// <param name="disposing">истинно, если управляемый ресурс должен быть удален; иначе ложно.</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #endregion

        /// <summary>
        /// Перенос всех часов дисциплины Гос на Дипломное проетирование или магистерскую диссертацию
        /// </summary>
        /// <param name="tws">Рабочее пространство плана</param>
        /// <param name="Gos">Объект типа Госы</param>
        /// <param name="VKR">Объект типа Дипломное проетирование или магистерская диссертацию</param>
        /// <param name="res">Таблица ошибок</param>
        private void MoveGosToVKR(clsWorkSpace tws, dsSOLBEFEN.ПланыСтрокиRow Gos, dsSOLBEFEN.ПланыСтрокиRow VKR, ref DataTable res)
        {
            //1. Переконвертируем часы между строками проекта

            //Часы по графе "трудоемкость в ЗЕТ"
            VKR.ТрудоемкостьКредитов += Global.GetValueIsDBNull(Gos["ТрудоемкостьКредитов"]);

            //Время изучения в ЗЕТ
            VKR.ЗЕТфакт += Global.GetValueIsDBNull(Gos["ЗЕТфакт"]);

            //Общее время по плану в часах
            VKR.ЗЕТизучено += Global.GetValueIsDBNull(Gos["ЗЕТизучено"]);

            //Часов по ЗЕТ
            VKR.ЧасовПоЗЕТ += Global.GetValueIsDBNull(Gos["ЧасовПоЗЕТ"]);

            //Часов по плану
            VKR.ЧасовПоПлану += Global.GetValueIsDBNull(Gos["ЧасовПоПлану"]);

            //Время изучения в часах
            VKR.ЧасовИзучено += Global.GetValueIsDBNull(Gos["ЧасовИзучено"]);

            //Подлежит изучение
            VKR.ПодлежитИзучениюЧасов += Global.GetValueIsDBNull(Gos["ПодлежитИзучениюЧасов"]);

            //2. Переносим часы по нагрузке

            //Находим все активные строки плана нагрузки для дисциплины Гос
            DataRow[] drs = tws.plds.ПланыНовыеЧасы.Select("КодОбъекта = " + Gos.Код + " AND КодТипаЧасов = 1 AND (КодВидаРаботы = 50 OR КодВидаРаботы = 1000)");
            DataRow[] drsDest = null;
            dsSOLBEFEN.ПланыНовыеЧасыRow newvykodn = null;
            int inedel = 0;
            int indney = 0;
            foreach (dsSOLBEFEN.ПланыНовыеЧасыRow nr in drs)
            {
                //ищем такой же вид работы для объекта VKR и с такими же номерами курса, семестра и сессии
                drsDest = tws.plds.ПланыНовыеЧасы.Select("КодОбъекта = " + VKR.Код +
                    " AND КодТипаЧасов = 1 AND КодВидаРаботы = " + nr.КодВидаРаботы +
                    " AND ISNULL(Курс,0) = " + (int)Global.GetValueIsDBNull(nr["Курс"]) +
                    " AND ISNULL(Семестр,0) = " + (int)Global.GetValueIsDBNull(nr["Семестр"]) +
                    " AND ISNULL(Сессия,0) = " + (int)Global.GetValueIsDBNull(nr["Сессия"]));

                if (drsDest.Length == 0)
                {
                    //если не нашли, то создаем новую строку назначения
                    newvykodn = tws.plds.ПланыНовыеЧасы.NewПланыНовыеЧасыRow();
                    newvykodn.КодОбъекта = VKR.Код;
                    newvykodn.КодТипаЧасов = 1;
                    newvykodn.КодВидаРаботы = nr.КодВидаРаботы;
                    newvykodn.Количество = Global.GetValueIsDBNull(nr["Количество"]);
                    newvykodn["Курс"] = nr["Курс"];
                    newvykodn["Семестр"] = nr["Семестр"];
                    newvykodn["Сессия"] = nr["Сессия"];
                    newvykodn["Недель"] = nr["Недель"];
                    newvykodn["Дней"] = nr["Дней"];
                    newvykodn.Переаттестовано = false;

                    tws.plds.ПланыНовыеЧасы.AddПланыНовыеЧасыRow(newvykodn);
                }
                else
                {
                    //если нашли, то перемещаем часы
                    drsDest[0]["Количество"] = (decimal)Global.GetValueIsDBNull(drsDest[0]["Количество"]) + (decimal)Global.GetValueIsDBNull(nr["Количество"]);
                }

                //дополнительно переносим недели/дни
                if (nr.КодВидаРаботы == 1000)
                {
                    if (nr.IsСессияNull() || nr.Сессия == 0)
                    {
                        //если Госы где-то зашиты в сессии, то не переносим
                        inedel = (int)(Global.GetValueIsDBNull(nr["Количество"]) / 54);
                        indney = (int)Global.GetValueIsDBNull(nr["Количество"]) - inedel * 54;

                        drsDest = tws.plds.ПланыНовыеЧасы.Select("КодОбъекта = " + VKR.Код +
                            " AND КодТипаЧасов = 1 AND КодВидаРаботы = " + 51 +
                            " AND ISNULL(Курс,0) = " + (int)Global.GetValueIsDBNull(nr["Курс"]) +
                            " AND ISNULL(Семестр,0) = " + (int)Global.GetValueIsDBNull(nr["Семестр"]) +
                            " AND ISNULL(Сессия,0) = " + (int)Global.GetValueIsDBNull(nr["Сессия"]));

                        if (drsDest.Length == 0)
                        {
                            //если не нашли, то создаем новую строку назначения
                            newvykodn = tws.plds.ПланыНовыеЧасы.NewПланыНовыеЧасыRow();
                            newvykodn.КодОбъекта = VKR.Код;
                            newvykodn.КодТипаЧасов = 1;
                            newvykodn.КодВидаРаботы = 51;
                            newvykodn.Количество = 0;
                            newvykodn["Курс"] = nr["Курс"];
                            newvykodn["Семестр"] = nr["Семестр"];
                            newvykodn["Сессия"] = nr["Сессия"];
                            newvykodn["Недель"] = inedel;
                            newvykodn["Дней"] = indney;
                            newvykodn.Переаттестовано = false;

                            tws.plds.ПланыНовыеЧасы.AddПланыНовыеЧасыRow(newvykodn);
                        }
                        else
                        {
                            //если нашли, то перемещаем
                            drsDest[0]["Недель"] = (decimal)Global.GetValueIsDBNull(drsDest[0]["Недель"]) + (decimal)inedel;
                            drsDest[0]["Дней"] = (decimal)Global.GetValueIsDBNull(drsDest[0]["Дней"]) + (decimal)indney;
                        }
                    }

                    //работа в ГАК на дипломной защите
                    drsDest = tws.plds.ПланыНовыеЧасы.Select("КодОбъекта = " + VKR.Код +
                    " AND КодТипаЧасов = 1 AND КодВидаРаботы = " + 107 +
                    " AND ISNULL(Курс,0) = " + (int)Global.GetValueIsDBNull(nr["Курс"]) +
                    " AND ISNULL(Семестр,0) = " + (int)Global.GetValueIsDBNull(nr["Семестр"]) +
                    " AND ISNULL(Сессия,0) = " + (int)Global.GetValueIsDBNull(nr["Сессия"]));

                    if (drsDest.Length == 0)
                    {
                        //если не нашли, то создаем новую строку назначения
                        newvykodn = tws.plds.ПланыНовыеЧасы.NewПланыНовыеЧасыRow();
                        newvykodn.КодОбъекта = VKR.Код;
                        newvykodn.КодТипаЧасов = 1;
                        newvykodn.КодВидаРаботы = 107;
                        newvykodn.Количество = Global.GetValueIsDBNull(nr["Количество"]);
                        newvykodn["Курс"] = nr["Курс"];
                        newvykodn["Семестр"] = nr["Семестр"];
                        newvykodn["Сессия"] = nr["Сессия"];
                        newvykodn["Недель"] = nr["Недель"];
                        newvykodn["Дней"] = nr["Дней"];
                        newvykodn.Переаттестовано = false;

                        tws.plds.ПланыНовыеЧасы.AddПланыНовыеЧасыRow(newvykodn);
                    }
                    else
                    {
                        //если нашли, то перемещаем часы
                        drsDest[0]["Количество"] = (decimal)Global.GetValueIsDBNull(drsDest[0]["Количество"]) + (decimal)Global.GetValueIsDBNull(nr["Количество"]);
                    }
                }
            }

            //Формируем строку с результатом
            res.Rows.Add(new object[] { tws.PRow.ИмяФайла,
                    "В ВКР перенесены часы из '" + Gos.Дисциплина + "'"});

            //3. Перенесем компетенции
            string complist = "";
            dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow newplankompetencii = null;

            foreach (dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow krm in tws.plds.ПланыКомпетенцииДисциплины.Select("КодСтроки = " + Gos.Код))
            {
                //проверяем, что такой компетенции еще нет у VKR
                if (tws.plds.ПланыКомпетенцииДисциплины.Select("КодСтроки = " + VKR.Код + " AND КодКомпетенции = " + krm.КодКомпетенции).Length == 0)
                {
                    //создаем строку
                    newplankompetencii = tws.plds.ПланыКомпетенцииДисциплины.NewПланыКомпетенцииДисциплиныRow();
                    newplankompetencii.КодСтроки = VKR.Код;
                    newplankompetencii.КодКомпетенции = krm.КодКомпетенции;
                    newplankompetencii["КодПрофиля"] = krm["КодПрофиля"];

                    tws.plds.ПланыКомпетенцииДисциплины.AddПланыКомпетенцииДисциплиныRow(newplankompetencii);

                    //Формируем строку с информацией
                    complist = complist + (complist != "" ? ", " : "") +
                        tws.plds.ПланыКомпетенции.FindByКод(krm.КодКомпетенции).ШифрКомпетенции;
                }
            }

            if (complist != "")
            {
                //Формируем строку с результатом
                res.Rows.Add(new object[] { tws.PRow.ИмяФайла, "В ВКР добавлены компетенции " + complist });
            }

            res.Rows.Add(new object[] { tws.PRow.ИмяФайла, "Строка '" + Gos.Дисциплина + "' удалена из плана" });
            Gos.Delete();
        }

        /// <summary>
        /// Установка фокуса на таблицу планов при движении мыши
        /// </summary>
        /// <param name="sender">объект</param>
        /// <param name="e">событие</param>
        private void gcPlan_MouseMove(object sender, MouseEventArgs e)
        {
            if (!gcPlan.IsFocused)
            {
                gcPlan.Focus();
            }
        }

        /// <summary>
        /// Обновление данных старой структуры плана
        /// </summary>
        private void tsmiUpdateOldStruct_Click(object sender, EventArgs e)
        {
            //проверяем обладает ли пользователь необходимыми правами для выполнения операции
            if (!Global.ContainsRole(new string[] { "Администратор-Планы" }))
            {
                DevExpress.XtraEditors.XtraMessageBox.Show("Вы не обладаете необходимыми правами для совершения операции. По вопросам выделения необходимых прав обращайтесь к администратору системы.", "Отказ", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }

            DataRow[] drs = GetPlans();

            if (drs == null)
            {
                return;
            }

            if (drs.Length == 0)
            {
                DevExpress.XtraEditors.XtraMessageBox.Show("Выберите планы, для которых необходимо выполнить операцию", "Отмена операции", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }

            if (DevExpress.XtraEditors.XtraMessageBox.Show("Вы действительно хотите обновить данные старой структуры для выбранных планов (" + drs.Length + " шт.)?",
                "Подтвердите операцию", MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
            {
                //изменяем курсор
                Cursor current = this.Cursor;
                this.Cursor = Cursors.WaitCursor;

                //отображаем progress-bar
                tsProgress.Visible = true;

                //запускаем цикл для всех выделенных планов
                int num = 0;
                foreach (DataRow dr in drs)
                {
                    //показываем уровень процесса
                    UdtProgress(++num * 100 / drs.Length);

                    if (dr != null)
                    {
                        clsWorkSpace tws = new clsWorkSpace(((dsSOLBEFEN.ПланыRow)dr).Код, null);
                        tws.DeleteOldRow(tws.PRow.Код);

                        tws.ConvertToOldStruct();

                        Application.DoEvents();
                    }
                }

                DevExpress.XtraEditors.XtraMessageBox.Show("Операция завершена", "Результат", MessageBoxButtons.OK, MessageBoxIcon.Information);
                tsProgress.Visible = false;
                this.Cursor = current;
            }
        }

        /// <summary>
        /// Установка запретов редактирования объектов в плане
        /// </summary>
        /// <param name="sender">объект</param>
        /// <param name="e">событие</param>
        private void tsmiSetLockInPlan_Click(object sender, EventArgs e)
        {
            //проверяем обладает ли пользователь необходимыми правами для выполнения операции
            if (!Global.ContainsRole(new string[] { "Администратор-Планы" }))
            {
                DevExpress.XtraEditors.XtraMessageBox.Show("Вы не обладаете необходимыми правами для совершения операции. По вопросам выделения необходимых прав обращайтесь к администратору системы.", "Отказ", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }

            DataRow[] drs = GetPlans();

            if (drs == null)
            {
                return;
            }

            if (drs.Length == 0)
            {
                DevExpress.XtraEditors.XtraMessageBox.Show("Выберите план, в котором хотите установить запреты редактирования объектов", "Отмена операции", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }

            clsWorkSpace tws = new clsWorkSpace(((dsSOLBEFEN.ПланыRow)drs[0]).Код, null);
            if (tws == null || tws.PRow == null)
            {
                return;
            }

            dlgDiscLockInPlan dlg = new dlgDiscLockInPlan();
            dlg.Init(tws);
            dlg.Text += tws.PRow.ИмяФайла + " [" + tws.PRow.УчебныйГод + "]";
            dlg.ShowDialog();
        }

        /// <summary>
        /// Выгрузка отчетов по показателям ФГОС
        /// </summary>
        private void tsmiRepIndicatorsOBSARO_Click(object sender, EventArgs e)
        {
            DataRow[] drs = GetPlans();

            if (drs == null || drs.Length == 0)
            {
                DevExpress.XtraEditors.XtraMessageBox.Show("Выберите план, для которого необходимо выполнить операцию", "Отмена операции", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }

            //создаем диалог выбора папки
            FolderBrowserDialog res = new FolderBrowserDialog();
            res.Description = "Укажите папку, в которую хотите выгрузить поученные отчеты";
            res.SelectedPath = Environment.GetFolderPath(Environment.SpecialFolder.Personal) + "\\ELTARIOLab\\Reports";
            string savepath = "";

            if (res.ShowDialog() == DialogResult.OK)
            {
                savepath = res.SelectedPath;

                //перебираем планы
                string FilesList = "";
                drs.ToList().ForEach(r =>
                {
                    clsWorkSpace tws = new clsWorkSpace(((dsSOLBEFEN.ПланыRow)r).Код, null);
                    if (tws != null)
                    {
                        FilesList += tws.CreateFReportIndicators(savepath) + "\r\n";
                    }
                });

                if (MessageBox.Show("Сохранение сведений завершено.\r\nОткрыть папку с результатами?", "Лаборатория ММИС", MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
                {
                    //откроем выбранную папку
                    Process explorer = new Process();
                    ProcessStartInfo explorerinfo = new ProcessStartInfo();   //explorer.exe
                    explorerinfo.CreateNoWindow = true;
                    explorerinfo.WindowStyle = ProcessWindowStyle.Normal;
                    explorerinfo.FileName = "explorer";
                    explorerinfo.Arguments = "/n, /open, " + savepath;
                    explorer.StartInfo = explorerinfo;
                    explorer.Start();
                }
            }
        }

        /// <summary>
        /// Выгрузка PDF-копий рабочих программ дисциплин
        /// </summary>
        /// <param name="sender">объект</param>
        /// <param name="e">событие</param>
        private void tsmiGetRPD_Click(object sender, EventArgs e)
        {
            //проверяем обладает ли пользователь необходимыми правами для выполнения операции
            if (!Global.ContainsRole(new string[] { "Администратор-Планы" }) && !Global.ContainsRole(new string[] { "Администратор-РПД" }))
            {
                DevExpress.XtraEditors.XtraMessageBox.Show("Вы не обладаете необходимыми правами для совершения операции. По вопросам выделения необходимых прав обращайтесь к администратору системы.", "Отказ", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }

            string errText = "";
            System.Reflection.Assembly assembly = null;
            object createdObject = null;
            System.Reflection.MethodInfo method = null;
            object[] InputParameters = null;
            object FaultData = null;

            string path = Global.GetInstallPath() + "\\Dat\\Bin\\MMISRP.dll";
            if (System.IO.File.Exists(path))
            {
                assembly = System.Reflection.Assembly.LoadFrom(path);
            }

            try
            {
                Type type = assembly.GetType("ELTARIOLab.RPD.ExportManager");
                System.Reflection.ConstructorInfo ctor = type.GetConstructor(new Type[] { typeof(int), typeof(System.Configuration.ConnectionStringSettings), typeof(string).MakeByRefType() });
                InputParameters = new object[] {
                        Global.UserId, new System.Configuration.ConnectionStringSettings("SqlConnect", Global.ConnectionString(), "System.Data.SqlClient"),
                        errText };

                createdObject = ctor.Invoke(InputParameters);
                method = type.GetMethod("ExportRPByRows", new Type[] { typeof(int[]), typeof(string), typeof(string).MakeByRefType() });
            }
            catch (Exception) { }

            if (createdObject == null || method == null)
            {
                DevExpress.XtraEditors.XtraMessageBox.Show("Выгрузка PDF-копий рабочих программ не возможна, т.к. недоступен соответствующий модуль. Обновите программу 'Рабочие программы дисциплин'", "Отмена операции", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }

            DataRow[] drs = GetPlans();

            if (drs == null || drs.Length == 0)
            {
                DevExpress.XtraEditors.XtraMessageBox.Show("Выберите планы, для которых необходимо выполнить операцию", "Отмена операции", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }

            //открываем форму выбора папки и дополнительных параметров
            forms.Report.dlgRPDCopy dlg = new DRANOLOR.forms.Report.dlgRPDCopy();
            if (dlg.ShowDialog() == DialogResult.OK)
            {
                //изменяем курсор
                Cursor current = this.Cursor;
                this.Cursor = Cursors.WaitCursor;

                //показываем индикатор загрузки
                pLoading.Location = new Point(gcPlan.Location.X + gcPlan.Width / 2 - pLoading.Width / 2, gcPlan.Location.Y + gcPlan.Height / 2 - pLoading.Height / 2);
                pLoading.Visible = true;
                pLoading.Refresh();

                Stopwatch swTimer = new Stopwatch();
                swTimer.Start();

                //отображаем progress-bar
                tsProgress.Visible = true;

                //запускаем цикл для всех выделенных планов
                int num = 0;
                clsWorkSpace tws = null;
                DataTable dataErrors = new DataTable();
                dataErrors.Columns.Add("Объект");
                dataErrors.Columns.Add("Ошибка");
                if (createdObject != null && method != null)
                {
                    foreach (DataRow dr in drs)
                    {
                        //показываем уровень процесса
                        UdtProgress(++num * 100 / drs.Length);

                        if (dr != null)
                        {
                            tws = new clsWorkSpace(((dsSOLBEFEN.ПланыRow)dr).Код, null);
                            string path_plan = dlg.SavePath + "\\" + tws.PRow.ИмяФайла;
                            Directory.CreateDirectory(path_plan);

                            InputParameters = new object[] { GetRPArray(tws, dlg.GetDiscRPD, dlg.GetPractRPD, dlg.GetGIARPD), path_plan, "" };

                            FaultData = method.Invoke(createdObject, InputParameters);

                            #region for_log
                            if (InputParameters[2] != null)
                            {
                                dataErrors.Rows.Add(new object[] { tws.PRow.ИмяФайла, InputParameters[2].ToString() });
                            }

                            if (FaultData is DataTable)
                            {
                                System.Data.DataRow[] dr_res = (FaultData as DataTable).Select("ISNULL(log, '') <> ''");
                                if (dr_res.Length > 0)
                                {
                                    foreach (DataRow d in dr_res)
                                    {
                                        dataErrors.Rows.Add(new object[] { tws.PRow.ИмяФайла + " / " + d["showDiscName"].ToString(), d["log"].ToString() });
                                    }
                                }
                            }
                            #endregion

                            Application.DoEvents();
                        }
                    }

                    assembly = null;
                    createdObject = null;
                    method = null;
                }

                swTimer.Stop();
                int TotalMins = (int)(swTimer.Elapsed.TotalSeconds / 60);
                int TotalSec = (int)(swTimer.Elapsed.TotalSeconds - TotalMins * 60);

                if (DevExpress.XtraEditors.XtraMessageBox.Show("Операция завершена. Время выполнения: " + (TotalMins > 0 ? TotalMins.ToString() + " мин " : "") + TotalSec.ToString() + " сек." + errText +
                    "\r\nХотите открыть папку с сохраненными PDF-копиями?", "Результат", MessageBoxButtons.YesNo, MessageBoxIcon.Information) == DialogResult.Yes)
                {
                    //откроем выбранную папку
                    Process explorer = new Process();
                    ProcessStartInfo explorerinfo = new ProcessStartInfo();   //explorer.exe
                    explorerinfo.CreateNoWindow = true;
                    explorerinfo.WindowStyle = ProcessWindowStyle.Normal;
                    explorerinfo.FileName = "explorer";
                    explorerinfo.Arguments = "/n, /open, " + dlg.SavePath;
                    explorer.StartInfo = explorerinfo;
                    explorer.Start();
                }

                if (dataErrors.Rows.Count > 0)
                {
                    frmLog log = new frmLog(dataErrors, "Результат выполнения операции", false);
                    log.ShowDialog();
                }

                pLoading.Visible = false;

                tsProgress.Visible = false;
                this.Cursor = current;
            }
        }

        /// <summary>
        /// Массив кодов строк плана
        /// </summary>
        /// <param name="sws">план</param>
        /// <param name="disc">дисцилины</param>
        /// <param name="pract">практики</param>
        /// <param name="gia">гиа</param>
        /// <returns>массив кодов</returns>
        private int[] GetRPArray(clsWorkSpace sws, bool disc, bool pract, bool gia)
        {
            if (sws != null && sws.plds != null && (disc || pract || gia))
            {
                string res = "";
                if (disc) res += "2";
                if (pract) res += (res != "" ? ", " : "") + "3";
                if (gia) res += (res != "" ? ", " : "") + "6";

                System.Data.DataRow[] drs = sws.plds.ПланыСтроки.Select("ТипОбъекта IN (" + res + ")");
                int[] arr = new int[drs.Length];
                int i = -1;

                foreach (dsSOLBEFEN.ПланыСтрокиRow pr in drs)
                {
                    arr[++i] = pr.Код;
                }

                return arr;
            }

            return new int[0];
        }

        /// <summary>
        /// Снятие запретов редактирования объектов
        /// </summary>
        /// <param name="sender">объект</param>
        /// <param name="e">событие</param>
        private void tsbUnlockPlans_Click(object sender, EventArgs e)
        {
            //проверяем обладает ли пользователь необходимыми правами для выполнения операции
            if (!Global.ContainsRole(new string[] { "Администратор-Планы" }))
            {
                DevExpress.XtraEditors.XtraMessageBox.Show("Вы не обладаете необходимыми правами для совершения операции. По вопросам выделения необходимых прав обращайтесь к администратору системы.", "Отказ", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }

            DataRow[] drs = GetPlans();

            if (drs == null)
            {
                return;
            }

            if (drs.Length == 0)
            {
                DevExpress.XtraEditors.XtraMessageBox.Show("Выберите планы, у которых хотите снять все запреты редактирования объектов", "Отмена операции", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }

            if (DevExpress.XtraEditors.XtraMessageBox.Show("Вы действительно хотите снять запреты редактирования объектов у выбранных планов (" + drs.Length + " шт.)?",
                "Подтвердите операцию", MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
            {
                Stopwatch SW = new Stopwatch();
                SW.Start();

                //изменяем курсор
                Cursor current = this.Cursor;
                this.Cursor = Cursors.WaitCursor;

                dsSOLBEFEN.ПланыRow mr = null;

                //отображаем progress-bar
                tsProgress.Visible = true;

                //запускаем цикл для всех выделенных планов
                int num = 0;
                DataTable dt = new DataTable();
                dt.Columns.Add("plan");
                dt.Columns.Add("errtext");
                foreach (DataRow dr in drs)
                {
                    //показываем уровень процесса
                    UdtProgress(++num * 100 / drs.Length);

                    clsWorkSpace tws = null;
                    if (dr != null)
                    {
                        mr = dr as dsSOLBEFEN.ПланыRow;
                        //загружаем план
                        tws = new clsWorkSpace(mr.Код, null);

                        if (tws != null)
                        {
                            //удаляем все запреты
                            foreach (DataRow d in tws.plds.ПланыСтрокиЗапрет.Select())
                            {
                                d.Delete();
                            }

                            foreach (DataRow d in tws.plds.ПланыСтроки.Select())
                            {
                                (d as dsSOLBEFEN.ПланыСтрокиRow).ReadOnly = false;
                            }

                            //сохраняем план
                            string errText = "";
                            if (tws.SaveToDB(true, ref errText, true) != Global.SaveStatus.Yes)
                            {
                                dt.Rows.Add(new object[] { tws.PRow.ИмяФайла, "Во время сохранения плана произошла ошибка: " + errText });
                            }
                            else
                            {
                                dt.Rows.Add(new object[] { tws.PRow.ИмяФайла, "План успешно обработан" });

                                Global.AddLog(new clsLogData(mr.Код, Global.LogTypes.Plan, mr.ИмяФайла + "[" + mr.УчебныйГод + "] / Сняты все запреты редактирования объектов", "", 0, null));
                            }
                        }
                    }

                }

                tsProgress.Visible = false;
                this.Cursor = current;

                SW.Stop();
                int TotalMins = (int)(SW.Elapsed.TotalSeconds / 60);
                int TotalSec = (int)(SW.Elapsed.TotalSeconds - TotalMins * 60);

                dlgCheckResults frmRes = new dlgCheckResults(dt, true, "По указанным критериям несоответствий не обнаружено");
                frmRes.Text = "Операция завершена. Время выполнения: " + (TotalMins > 0 ? TotalMins.ToString() + " мин " : "") + TotalSec.ToString() + " сек.";
                frmRes.ShowDialog();
            }
        }

        /// <summary>
        /// Управление отображением формы после изменения
        /// размещения элементов
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void gvPlan_Layout(object sender, EventArgs e)
        {
            try
            {
                if (this.Visible && !loaddata &&
                    !for_contingent)
                {
                    gvPlan.SaveLayoutToRegistry(sRegPath);
                }
            }
            catch (Exception er)
            {
                MessageBox.Show(er.Message, "Ошибка",
                    MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// Восстановление формы
        /// </summary>
        private void SetLayout()
        {
            gvPlan.RestoreLayoutFromRegistry(sRegPath);
        }
    }
}
