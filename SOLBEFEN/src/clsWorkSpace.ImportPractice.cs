using System;
using System.Data;
using System.Linq;
using System.Xml;
using SOLBEFEN.Plan;

namespace SOLBEFEN
{
    public partial class clsWorkSpace : IDisposable
    {
        /// <summary>
        /// Reads the special work kinds section for the plan's level and dispatches each node it
        /// finds. It always returns true, so a missing node or a false result from a reader is not
        /// reported to the caller. Every call below passes Details as true.
        /// </summary>
        private bool importPractice(clsPlans plan, XmlDocument doc, bool oldv)
        {
            // The newer section name is tried first; a slash is appended in both branches, so each
            // later lookup is just the base path plus a child name.
            string xPath = "//Документ/План/СпецВидыРаботНов";
            XmlNode xn = null;
            if (doc.SelectSingleNode(xPath) == null)
            {
                // Fallback for documents without the newer section; if neither section exists,
                // every SelectSingleNode below returns null and nothing is imported.
                xPath = "//Документ/План/СпецВидыРабот/";
            }
            else
            {
                xPath += "/";
            }

            // Level code 7 reads three kinds: practice, research with dissertation, and
            // dissertation defence preparation; the old format takes them from the schedule
            // instead of from XML.
            if (plan.dataR.КодУровняОбразования == 7)// ASP
            {
                if (oldv)
                {
                    // The old format needs the fact schedule's data row; without it no rows are
                    // created at all.
                    if (plan.GraphFact.dataR != null)
                    {
                        // Each kind is imported only when the fact schedule has at least one cell
                        // with the matching activity code (5, 18 or ДиссертацияАспиранты), and the
                        // name passed along becomes the discipline name of the new row.
                        if (plds.ПланыГрафикиЯчейки.Select("КодГрафика=" + plan.GraphFact.ID + " AND КодВидаДеятельности=" + 5).Length != 0)
                        {
                            ReadOldXMLAPractice((int)Global.ВидРаботы.ПрактикаСтудентов, 5, "Практика", true, plan, oldv);
                        }
                        if (plds.ПланыГрафикиЯчейки.Select("КодГрафика=" + plan.GraphFact.ID + " AND КодВидаДеятельности=" + 18).Length != 0)
                        {
                            ReadOldXMLAPractice((int)Global.ВидРаботы.НИРиДИссертацией, 18, "Научно-исследовательская работа аспиранта и выполнение диссертации на соискание ученой степени кандидата наук", true, plan, oldv);
                        }
                        if (plds.ПланыГрафикиЯчейки.Select("КодГрафика=" + plan.GraphFact.ID + " AND КодВидаДеятельности=" + (int)Global.ВидРаботы.ДиссертацияАспиранты).Length != 0)
                        {
                            ReadOldXMLAPractice((int)Global.ВидРаботы.ПодготовкаКЗащитеДиссер, (int)Global.ВидРаботы.ДиссертацияАспиранты, "Подготовка к защите диссертации на соискание ученой степени кандидата", true, plan, oldv);
                        }
                    }
                }
                else
                {
                    // The new format names the nodes directly; a missing node is simply skipped.
                    xn = doc.SelectSingleNode(xPath + "Практика");
                    if (xn != null)
                    {
                        ReadXMLPractice(xn, (int)Global.ВидРаботы.ПрактикаСтудентов, true, plan, oldv);
                    }
                    xn = doc.SelectSingleNode(xPath + "НИРДиссер");
                    if (xn != null)
                    {
                        ReadXMLPractice(xn, (int)Global.ВидРаботы.НИРиДИссертацией, true, plan, oldv);
                    }
                    xn = doc.SelectSingleNode(xPath + "ДиссерПодготовка");
                    if (xn != null)
                    {
                        ReadXMLPractice(xn, (int)Global.ВидРаботы.ПодготовкаКЗащитеДиссер, true, plan, oldv);
                    }
                }
            }
            else if (plan.dataR.КодУровняОбразования == 11|| plan.dataR.КодУровняОбразования == 10)// Sim (Ord)	
            {
                // Levels 10 and 11 read practice, the simulation course and dissertation
                // preparation; the simulation course is passed the literal practice kind 22.
                xn = doc.SelectSingleNode(xPath + "Практика");
                if (xn != null)
                {
                    ReadXMLPractice(xn, (int)Global.ВидРаботы.ПрактикаСтудентов, true, plan, oldv);
                }
                xn = doc.SelectSingleNode(xPath + "СимуляционныйКурс");
                if (xn != null)
                {
                    ReadXMLPractice(xn, 22, true, plan, oldv);
                }
                xn = doc.SelectSingleNode(xPath + "ДиссерПодготовка");
                if (xn != null)
                {
                    ReadXMLPractice(xn, (int)Global.ВидРаботы.ПодготовкаКЗащитеДиссер, true, plan, oldv);
                }
            }
            else
            {
                // All other levels: УчебПрактики maps to УчебПрактика, while ПрочиеПрактики,
                // ПрочаяПрактика and ПреддипломныеПрактики all map to ПрактикаСтудентов.
                xn = doc.SelectSingleNode(xPath + "УчебПрактики");
                if (xn != null)
                {
                    ReadXMLPractice(xn, (int)Global.ВидРаботы.УчебПрактика, true, plan, oldv);
                }
                xn = doc.SelectSingleNode(xPath + "НИР");
                if (xn != null)
                {
                    ReadXMLPractice(xn, (int)Global.ВидРаботы.НИРиДИссертацией, true, plan, oldv);
                }
                xn = doc.SelectSingleNode(xPath + "ПрочиеПрактики");
                if (xn != null)
                {
                    ReadXMLPractice(xn, (int)Global.ВидРаботы.ПрактикаСтудентов, true, plan, oldv);
                }
                // ПрочаяПрактика is read only for level 12; for any other level such a node is
                // ignored.
                if (plan.dataR.КодУровняОбразования == 12)// Медпросвещение
                {
                    xn = doc.SelectSingleNode(xPath + "ПрочаяПрактика");
                    if (xn != null)
                    {
                        ReadXMLPractice(xn, (int)Global.ВидРаботы.ПрактикаСтудентов, true, plan, oldv);
                    }
                }
                xn = doc.SelectSingleNode(xPath + "ПреддипломныеПрактики");
                if (xn != null)
                {
                    ReadXMLPractice(xn, (int)Global.ВидРаботы.ПрактикаСтудентов, true, plan, oldv);
                }
                // ДиссертацияМагистров and ДиссерПодготовка both map to ПодготовкаКЗащитеДиссер,
                // so a document containing both gets two rows of that kind.
                xn = doc.SelectSingleNode(xPath + "ДиссертацияМагистров");
                if (xn != null)
                {
                    ReadXMLPractice(xn, (int)Global.ВидРаботы.ПодготовкаКЗащитеДиссер, true, plan, oldv);
                }
                // State exams for the master's level are stored as practice rows of kind
                // ГИАМагистров.
                xn = doc.SelectSingleNode(xPath + "ГосЭкзаменыМагистров");
                if (xn != null)
                {
                    ReadXMLPractice(xn, (int)Global.ВидРаботы.ГИАМагистров, true, plan, oldv);
                }
                xn = doc.SelectSingleNode(xPath + "ДиссерПодготовка");
                if (xn != null)
                {
                    ReadXMLPractice(xn, (int)Global.ВидРаботы.ПодготовкаКЗащитеДиссер, true, plan, oldv);
                }
            }
            return true;
        }

        //191015+
        private bool ReadXMLPractice(XmlNode main_node, int vVidPr, bool Details, clsPlans plan, bool oldv)
        {
            // Turns each child of main_node into one practice row of kind vVidPr. It returns false
            // only when a required ИГА block can be neither found nor created, which stops
            // processing at that child; rows from earlier children stay in the dataset, and the
            // row made for the current child is never added.
            dsSOLBEFEN.ПланыСтрокиRow drw = null;
            DataRow[] drC = null;
            // ZETinWeek lives outside the child loop, so a child without a positive ЗЕТвНеделе
            // inherits the value read for an earlier child, or 0 for the first one.
            float ZETinWeek = 0;
            // Num holds the Код of the latest weeks/days hour row, which is the key the split rows
            // attach to.
            int Num = 0;

            #region Считывавем ЗЕТвНеделе для практик не имеющих деталей
            // Without details nothing is written: the attribute is read and the method returns
            // true.
            if (!Details)
            {
                float zetw = Global.GetValAttrib(main_node, "ЗЕТвНеделе");
                if (zetw > 0 && !Details)
                {
                    ZETinWeek = zetw;
                }
                return true;
            }
            #endregion

            //Отсекаем тех у кого вложенных тегов нет (думать о том, что на них не должно было быть ссылок)
            if (main_node.ChildNodes == null)
            {
                return true;
            }

            // Each child is one practice discipline; its own children are semester entries, and
            // theirs are splits.
            foreach (XmlNode Node in main_node.ChildNodes)
            {
                // The row is created here but added to the table only further down, once its block
                // is resolved.
                drw = plds.ПланыСтроки.NewПланыСтрокиRow();
                // Вариативная = 1 selects the variative block; any other value selects the special
                // group block.
                var OPD = (int)Global.GetValAttrib(Node, "Вариативная") == 1;
                float ZET;

                // Standard type 3.5 places rows into sub-blocks of a parent block and creates the
                // sub-block when it is missing.
                if (plan.dataR.ТипГОСа == 3.5)
                {
                    if (vVidPr == (int)Global.ВидРаботы.ПодготовкаКЗащитеДиссер)
                    {
                        // For dissertation preparation the target is an ИГА cycle whose ТипБлока
                        // is the literal 3 for variative or 2 otherwise.
                        drC = plds.ПланыЦиклы.Select("КодПлана=" + plan.ID + " and ТипОбъекта=" + (int)Global.Граф.ИтоговаяГосА + " and ТипБлока=" + (OPD == true ? 3 : 2));
                        
                        if (drC.Length == 0)
                        {
                            //Создать блок Б3 или Б2, если его нет
                            var ListDrC = plds.ПланыЦиклы.Select(string.Concat("КодПлана=", plan.ID, " and ТипОбъекта=", (int)Global.Граф.ИтоговаяГосА, " and ТипБлока=", (int)Global.ТипБлока.Обычный));
                            if (ListDrC.Length != 0)
                            {
                                // A new sub-block is created under the first ordinary ИГА block;
                                // its identifier is the parent's plus .В or .Б, and it is named as
                                // the variative or basic part. Without any ordinary ИГА block the
                                // method returns false.
                                drC = new DataRow[1] { AddNewBlock((int)ListDrC[0]["Код"], plan.ID, 0, OPD == true ? (int)Global.ТипБлока.Вариативный : (int)Global.ТипБлока.ОсобГруппа, (int)Global.Граф.ИтоговаяГосА, false, 0, string.Concat(ListDrC[0]["Идентификатор"], ".", OPD == true ? "В" : "Б"), string.Concat(OPD == true ? "Вариативная" : "Базовая", " часть"), (int)Global.ТипыВидаРаботы.Прочие, false) };
                            }
                            else return false;
                        }
                    }
                    else
                    {
                        // Practice kinds look first for a sub-block of the right part tagged with
                        // old code vVidPr, then for any practice sub-block of that part, and
                        // finally create one under the ordinary practice block.
                        drC = plds.ПланыЦиклы.Select(string.Concat("КодПлана=", plan.ID, " and ТипБлока=", (OPD == true ? (int)Global.ТипБлока.Вариативный : (int)Global.ТипБлока.ОсобГруппа), " and ТипОбъекта=", (int)Global.Граф.Практика, " and СтарыйКод=", vVidPr));
                        if (drC.Length == 0)
                        {
                            drC = plds.ПланыЦиклы.Select(string.Concat("КодПлана=", plan.ID, " and ТипБлока=", (OPD == true ? (int)Global.ТипБлока.Вариативный : (int)Global.ТипБлока.ОсобГруппа), " and ТипОбъекта=", (int)Global.Граф.Практика));
                        }
                        if (drC.Length == 0)
                        {
                            var ListDrC = plds.ПланыЦиклы.Select(string.Concat("КодПлана=", plan.ID, " and ТипБлока=", (int)Global.ТипБлока.Обычный, " and ТипОбъекта=", (int)Global.Граф.Практика));
                            if (ListDrC.Length != 0)
                            {
                                // The sub-block name comes from BlockByDefault; if no ordinary
                                // practice block exists either, drC stays empty and the row is
                                // added without a block.
                                drC = new DataRow[1] { AddNewBlock((int)ListDrC[0]["Код"], plan.ID, 0, OPD == true ? (int)Global.ТипБлока.Вариативный : (int)Global.ТипБлока.ОсобГруппа, (int)Global.Граф.Практика, false, 0, string.Concat(ListDrC[0]["Идентификатор"]?.ToString(), ".", OPD == true ? "В" : "Б"), BlockByDefault(OPD == true ? (int)Global.Блоки.ВаритативнаяПрактика : (int)Global.Блоки.ПрактикаНИР, plan.dataR, false), OPD == true ? (int)Global.Блоки.ВаритативнаяПрактика : (int)Global.Блоки.ПрактикаНИР, false) };
                            }
                        }
                    }
                }
                else if (vVidPr == (int)Global.ВидРаботы.ПодготовкаКЗащитеДиссер && plan.dataR.ДвИГА == true)
                {
                    //по умолчанию вставляем дисс подготовку в основной блок ИГА
                    drC = plds.ПланыЦиклы.Select(string.Concat("КодПлана=", plan.ID, " and ТипОбъекта=", (int)Global.Граф.ИтоговаяГосА, " and ТипБлока=", (int)Global.ТипБлока.Обычный));
                    // For other standards with ДвИГА set, dissertation preparation goes into the
                    // ordinary ИГА block, and its absence ends the method with false.
                    if (drC.Length == 0)
                    {
                        return false;
                    }
                }
                else
                {
                    // Otherwise the block is matched only by its old code; if no block is found,
                    // the row gets no КодБлока or ДисциплинаКод.
                    drC = plds.ПланыЦиклы.Select(string.Concat("КодПлана=", plan.ID, " and СтарыйКод=", vVidPr));
                }

                if (drC.Length != 0)
                {
                    drw.КодБлока = (int)drC[0]["Код"];
                    // The code is the block identifier plus the next ordinal among rows already in
                    // that block: a block identified as P that holds three rows gives P.4.
                    drw.ДисциплинаКод = drC[0]["Идентификатор"]?.ToString() + "." + (plds.ПланыСтроки.Select("КодБлока = " + drw.КодБлока).Length + 1).ToString();
                }
                drw.КодПлана = plan.ID;
                try
                {
                    // If the plan row is not found, the resulting exception is swallowed and
                    // КодООП stays unset.
                    drw.КодООП = plds.Планы.FindByКод(plan.ID).КодООП;
                }
                catch { }
                drw.УровеньВложения = 1;
                // With ДвИГА, dissertation preparation is stored as an ИГА object rather than as
                // practice, matching the block chosen above.
                if (vVidPr == (int)Global.ВидРаботы.ПодготовкаКЗащитеДиссер && plan.dataR.ДвИГА == true)
                {
                    drw.ТипОбъекта = (int)Global.Граф.ИтоговаяГосА; //Дисс.подготовки не существует в виде вида работ
                }
                else
                {
                    drw.ТипОбъекта = (int)Global.Граф.Практика;
                }
                drw.ВидОбъекта = (int)Global.Фолдер.Дисциплина;
                drw.ВидПрактики = vVidPr;
                // Тип = 2 marks dispersed practice, which switches the hour calculation below to
                // explicit hour attributes.
                drw.РассредПрактика = (int)Global.GetValAttrib(Node, "Тип") == 2;
                drw.СчитатьВПлане = true;
                // The row is added before the remaining fields are set; from here on its Код is
                // what the hour, control and competence rows refer to.
                plds.ПланыСтроки.AddПланыСтрокиRow(drw);

                var Oid = drw.Код;
                drw.Дисциплина = Global.GetStrAttrib(Node, "Наименование");

                #region Поля (количество ЗЕТ, часов в ЗЕТ, кафедра, перезачет)

                #region Поля (количество ЗЕТ, часов в ЗЕТ, перезачет)
                // A ZET value of 0 is still stored; only negative results are ignored.
                ZET = Global.GetValAttrib(Node, "ЗЕТэкспертное");
                if (ZET >= 0)
                {
                    drw.ТрудоемкостьКредитов = ZET;
                }
                var ChasVZet = Global.GetValAttrib(Node, "ЧасовВЗЕТ");
                // A non-positive ЧасовВЗЕТ falls back to the plan's hours per credit, rounded by
                // Convert.ToInt32.
                if (ChasVZet > 0)
                {
                    drw.ЧасовВЗЕТ = (int)ChasVZet;
                }
                else
                {
                    drw.ЧасовВЗЕТ = Convert.ToInt32(plan.dataR.ЧасовВКредите);
                }

                var FactZETW = Global.GetValAttrib(Node, "ЗЕТвНеделе");
                if (FactZETW > 0)
                {
                    ZETinWeek = FactZETW;
                }
                // Non-standard weeks are flagged only for Тип = 1 when the effective ZET per week
                // differs from the plan's; with the plan at 1.5 and the node at 1 the flag is
                // true, and a node without the attribute is compared using the carried-over value.
                drw.НестандартНедПрактики = (int)Global.GetValAttrib(Node, "Тип") == 1 && ZETinWeek != plan.dataR.ЗЕТвНеделю;


                // ПерезачетЧасов of 0 is stored as well; only negative values are skipped.
                int Pereset = (int)Global.GetValAttrib(Node, "ПерезачетЧасов");
                if (Pereset >= 0)
                {
                    drw.ЧасовИзучено = Pereset;
                }


                // Each studied-control attribute with a positive value adds one control with
                // course, semester and the third argument at 0. The literal codes 1 to 4 follow
                // the order of the attributes read, and Контроль.кр is used for the last one.
                var Ekz = (int)Global.GetValAttrib(Node, "ИзученоЭкз");
                if (Ekz > 0)
                {
                    AddContrl(drw.Код, 0, 0, 0, 1, 1, true);
                }

                var Zac = (int)Global.GetValAttrib(Node, "ИзученоЗач");
                if (Zac > 0)
                {
                    AddContrl(drw.Код, 0, 0, 0, 2, 1, true);
                }

                var Zaco = (int)Global.GetValAttrib(Node, "ИзученоЗачО");
                if (Zaco > 0)
                {
                    AddContrl(drw.Код, 0, 0, 0, 3, 1, true);
                }

                var KP = (int)Global.GetValAttrib(Node, "ИзученоКП");
                if (KP > 0)
                {
                    AddContrl(drw.Код, 0, 0, 0, 4, 1, true);
                }

                var kr = (int)Global.GetValAttrib(Node, "ИзученоКР");
                if (kr > 0)
                {
                    AddContrl(drw.Код, 0, 0, 0, (int)Global.Контроль.кр, 1, true);
                }

                // The department is set only if it exists in Кафедры, so 0 or an unknown code
                // leaves it unset.
                int Kaf = (int)Global.GetValAttrib(Node, "Кафедра");
                if (plds.Кафедры.FindByКод(Kaf) != null)
                {
                    drw.КодКафедры = Kaf;
                }


                // Competences come as numbers joined by '&'; if Компетенции is empty, the
                // КомпетенцииКоды attribute is used instead.
                string CmpS = Global.GetStrAttrib(Node, "Компетенции");
                if (CmpS == "")
                {
                    CmpS = Global.GetStrAttrib(Node, "КомпетенцииКоды");
                }

                var Cmp = CmpS.Split(new[] { '&' }, StringSplitOptions.RemoveEmptyEntries);
                DataRow[] drr = null;
                for (var q = 0; q < Cmp.Length; q++)
                {
                    // Each number is matched by Номер within this plan and linked through
                    // UpdateInfoCmpt; numbers without a match are skipped. The value goes into the
                    // filter unquoted.
                    drr = plds.ПланыКомпетенции.Select("Номер=" + Cmp[q] + " AND КодПлана = " + plan.ID); //ищем код компетенции по номеру компетенции
                    if (drr.Length != 0)
                    {
                        UpdateInfoCmpt(drw.Код, (int)drr[0]["Код"]);
                    }
                }
                #endregion
                #endregion

                //дочерние узлы
                dsSOLBEFEN.ПланыНовыеЧасыRow drwNC = null;

                // Each child is one semester entry, and it contributes only when Ном maps to a
                // positive course and semester.
                foreach (XmlNode ChildrenNode in Node.ChildNodes)
                {

                    #region Создание уз.ла "Данные о строке" для записи часов, чтобы узел был только один на строку
                    int Kurs = (int)Global.GetValAttrib(ChildrenNode, "Ном");
                    int K = 0; //курс
                    int S = 0; //семестр
                    float ChasInZet;
                    int Hour; //первоначальные часы: кол-во ЗЕТ * часов на ЗЕТ
                    int HourAud; //часов аудиторных
                    //из 10 в ном курса и сем
                    K = (Kurs - 1) / (int)plan.dataR.СеместровНаКурсе + 1;
                    // Ном is a running semester number: with two semesters per course, Ном 5 gives
                    // K = 4/2 + 1 = 3 and S = 5 − 4 = 1. Ном 0 gives K = 1 but S = 0, so that
                    // entry is skipped.
                    S = Kurs - (K - 1) * (int)plan.dataR.СеместровНаКурсе;
                    if (K > 0 && S > 0)
                    {
                        // ChasInZet receives the semester's ПланЗЕТ, which feeds AddZET and, for
                        // non-dispersed practice, the hours below.
                        ChasInZet = Global.GetValAttrib(ChildrenNode, "ПланЗЕТ");
                        AddZET(drw.Код, K, S, (int)Global.ВидРаботы.ПланЗЭТ, 1, ChasInZet);

                        //данные о строке (отдельный узел "Часы" на каждый ном. строчка)
                        drwNC = plds.ПланыНовыеЧасы.NewПланыНовыеЧасыRow();
                        drwNC.КодОбъекта = drw.Код;
                        drwNC.КодВидаРаботы = (int)Global.ВидРаботы.ПланНеделиДни;
                        drwNC.КодТипаЧасов = (int)Global.ТипЧасов.КВсем;

                        drwNC.Курс = (short)K;
                        drwNC.Семестр = (byte)S;

                        var Неделей = (int)Global.GetValAttrib(ChildrenNode, "ПланНед");
                        var Дней = (int)Global.GetValAttrib(ChildrenNode, "ПланДней");
                        
                        if (Неделей > 0)
                            drwNC.Недель = Неделей;
                        if (Дней > 0)
                            drwNC.Дней = Дней;
                        plds.ПланыНовыеЧасы.AddПланыНовыеЧасыRow(drwNC);

                        // Num links the split rows below to this hour row.
                        Num = drwNC.Код;
                        #endregion

                        #region Добавление часов, на основании данных из отдельного узла "Часы"
                        // Dispersed practice uses explicit totals: ПланЧасов 108 with ПланЧасовАуд
                        // 36 adds 108 total, 36 classroom and 72 self-study hours; a zero or
                        // negative difference adds no self-study hours.
                        if (drw.РассредПрактика)
                        {
                            Hour = (int)Global.GetValAttrib(ChildrenNode, "ПланЧасов");
                            HourAud = (int)Global.GetValAttrib(ChildrenNode, "ПланЧасовАуд");
                            if (Hour > 0)
                            {
                                AddHours(plan, Oid, K, S, 0, (int)Global.ВидРаботы.ВсегоЧасов, (int)Global.TypeComp.TypeScience, Hour, false, 0);
                            }
                            if (HourAud > 0)
                            {
                                AddHours(plan, Oid, K, S, 0, (int)Global.ВидРаботы.Аудиторныечасы, (int)Global.TypeComp.TypeScience, HourAud, false, 0);
                            }
                            if (Hour - HourAud > 0)
                            {
                                AddHours(plan, Oid, K, S, 0, (int)Global.ВидРаботы.Самостоятельноечасы, (int)Global.TypeComp.TypeScience, Hour - HourAud, false, 0);
                            }
                        }
                        else
                        {
                            // Otherwise hours are ZET times hours per ZET, all counted as
                            // self-study: 3 ZET at 36 hours gives 108 total and 108 self-study.
                            // Convert.ToInt32 rounds halves to even, so 2.5 becomes 2.
                            Hour = Convert.ToInt32(ChasInZet * (drw.IsЧасовВЗЕТNull() ? 0 : drw.ЧасовВЗЕТ));
                            if (Hour > 0)
                            {
                                AddHours(plan, Oid, K, S, 0, (int)Global.ВидРаботы.ВсегоЧасов, (int)Global.TypeComp.TypeScience, Hour, false, 0);
                                AddHours(plan, Oid, K, S, 0, (int)Global.ВидРаботы.Самостоятельноечасы, (int)Global.TypeComp.TypeScience, Hour, false, 0);
                            }
                        }


                        #region РАЗБИЕНИЯ в которых нет РАССРЕДЕЛЕНИЯ ЧАСОВ
                        dsSOLBEFEN.ПланыРазбиенияRow drR = null;
                        // Each grandchild node becomes one split row for this semester; apart from
                        // the link and Суммировать, every field is set only when positive and
                        // otherwise stays null.
                        if (ChildrenNode.ChildNodes.Count > 0)
                        {
                            foreach (XmlNode secondNode in ChildrenNode.ChildNodes)
                            {
                                drR = plds.ПланыРазбиения.NewПланыРазбиенияRow();
                                drR.КодПланыНовыеЧасы = Num; //"Уникальное" (!) значение, чтобы правильно восстановить

                                //считываем данные из xml
                                int Izn = (int)Global.GetValAttrib(secondNode, "Код"); //Место проведения


                                //непустое место проведения - добавляем его в базу, пустое - будет записано как NULL
                                if (Izn > 0 && plds.Кафедры.FindByКод(Izn) != null)
                                {
                                    // The place is kept only when it names a known department.
                                    drR.КодКафедры = Izn;
                                }

                                Izn = (int)Global.GetValAttrib(secondNode, "Студентов"); //количество студентов
                                if (Izn > 0)
                                {
                                    drR.КоличествоСтудентов = Izn;
                                }

                                Izn = (int)Global.GetValAttrib(secondNode, "Нед");
                                if (Izn > 0)
                                {
                                    drR.Недель = Izn;
                                }

                                Izn = (int)Global.GetValAttrib(secondNode, "Дней");
                                if (Izn > 0)
                                {
                                    drR.Дней = Izn;
                                }

                                // Normatives are read as float and converted through decimal to
                                // double; non-positive values are left unset.
                                decimal DecimalNum = (decimal)Global.GetValAttrib(secondNode, "НормативНаСтуд");
                                if (DecimalNum > 0)
                                {
                                    drR.НормативНаСтуд = (double)DecimalNum;
                                }

                                DecimalNum = (decimal)Global.GetValAttrib(secondNode, "НормативНаСтудВНед");
                                if (DecimalNum > 0)
                                {
                                    drR.НормативНаСтудВНед = (double)DecimalNum;
                                }

                                DecimalNum = (decimal)Global.GetValAttrib(secondNode, "НормативНаПодгр");
                                if (DecimalNum > 0)
                                {
                                    drR.НормативНаПодгр = (double)DecimalNum;
                                }

                                DecimalNum = (decimal)Global.GetValAttrib(secondNode, "НормативНаПодгрВНед");
                                if (DecimalNum > 0)
                                {
                                    drR.НормативНаПодгрВНед = (double)DecimalNum;
                                }

                                //соммировать
                                drR.Суммировать = (int)Global.GetValAttrib(secondNode, "Суммировать") == 1;

                                plds.ПланыРазбиения.AddПланыРазбиенияRow(drR);
                            }
                        }
                        #endregion

                        #region РАССРЕДЕЛЕНИЯ на Экз и Зач УС
                        // Per-semester controls take their count from the attribute value and pass
                        // false as the last argument, unlike the studied controls above, which
                        // pass count 1 and true.
                        if ((int)Global.GetValAttrib(ChildrenNode, "Экз") > 0)
                            AddContrl(Oid, K, S, 0, (int)Global.Контроль.Экзамен, (int)Global.GetValAttrib(ChildrenNode, "Экз"), false);
                        if ((int)Global.GetValAttrib(ChildrenNode, "Зач") > 0)
                            AddContrl(Oid, K, S, 0, (int)Global.Контроль.Зачет, (int)Global.GetValAttrib(ChildrenNode, "Зач"), false);
                        if ((int)Global.GetValAttrib(ChildrenNode, "ЗачО") > 0)
                            AddContrl(Oid, K, S, 0, (int)Global.Контроль.ЗачетСОц, (int)Global.GetValAttrib(ChildrenNode, "ЗачО"), false);
                        #endregion

                        //посчитаем итоги для строки
                        #endregion
                    }
                }
                // Totals are computed once per row, after all of its semester entries have been
                // added.
                calcItog(drw);
            }
            return true;
        }

        //150430+
        private bool ReadOldXMLAPractice(int vVidPr, int vGYPSymbPr, string vName, bool Details, clsPlans plan, bool oldv)//old
        {
            // Builds one practice row named vName from the fact schedule instead of from XML. For
            // each course and semester it converts schedule cells with activity code vGYPSymbPr
            // into ZET and self-study hour rows, then stores the ZET total on the row.
            var drw = plds.ПланыСтроки.NewПланыСтрокиRow();
            DataRow[] drr;
            // The cycle tagged with old code vVidPr serves as both parent and block; without it,
            // both stay unset.
            drr = plds.ПланыЦиклы.Select("КодПлана=" + plan.ID + " and СтарыйКод=" + vVidPr);
            if (drr.Length != 0)
            {
                drw.КодРодителя = (int)drr[0]["Код"];
                drw.КодБлока = (int)drr[0]["Код"];
            }
            drw.КодПлана = plan.ID;
            drw.УровеньВложения = 1;
            drw.ТипОбъекта = (int)Global.Граф.Практика;
            drw.ВидОбъекта = (int)Global.Фолдер.Дисциплина;
            drw.СчитатьВПлане = true;
            plds.ПланыСтроки.AddПланыСтрокиRow(drw);
            drw.Дисциплина = vName;
            // Hours per ZET always come from the plan's hours per credit here.
            drw.ЧасовВЗЕТ = Convert.ToInt32(plan.dataR.ЧасовВКредите);

            float Period = 0;
            float Zet = 0;
            float ChasvZet = 0;
            DataRow[] drrr = null;

            // Every course and semester slot of the plan is queried separately, so a plan with 4
            // courses of 2 semesters runs 8 queries.
            for (var K = 1; K <= plan.dataR.ЧислоКурсов; K++)
            {
                for (var S = 1; S <= plan.dataR.СеместровНаКурсе; S++)
                {
                    drrr = plds.ПланыГрафикиЯчейки.Select("КодГрафика=" + plan.GraphFact.ID + " AND КодВидаДеятельности=" + vGYPSymbPr + " AND Курс=" + K + " AND Семестр=" + S);
                    if (drrr.Length != 0)
                    {
                        var drwP = plds.ПланыНовыеЧасы.NewПланыНовыеЧасыRow();
                        // These hour rows are keyed to the row just created above.
                        drwP.КодОбъекта = drw.Код;
                        drwP.КодВидаРаботы = (int)Global.ВидРаботы.ПланЗЭТ;
                        drwP.Курс = (short)K;
                        drwP.Семестр = (byte)S;
                        Period = 0;
                        foreach (dsSOLBEFEN.ПланыГрафикиЯчейкиRow cell in drrr)
                        {
                            // Each cell counts as its share of a week times the plan's ZET per
                            // week: at 1.5 ZET per week, a cell split into 6 parts adds 0.25, and
                            // six such cells add a full 1.5.
                            Period += 1f / cell.КоличествоЧастейВНеделе * plan.dataR.ЗЕТвНеделю;
                        }
                        drwP.Количество = Period;
                        // Zet accumulates across all semesters and becomes the row's total credits
                        // at the end.
                        Zet += Period;
                        plds.ПланыНовыеЧасы.AddПланыНовыеЧасыRow(drwP);
                        // Self-study hours are the semester's ZET times hours per ZET, for example
                        // 1.5 × 36 = 54; a zero result writes no hour row.
                        ChasvZet = Period * (drw.IsЧасовВЗЕТNull() ? 0 : drw.ЧасовВЗЕТ);
                        if (ChasvZet > 0)
                        {
                            drwP = plds.ПланыНовыеЧасы.NewПланыНовыеЧасыRow();
                            drwP.КодОбъекта = drw.Код;
                            drwP.КодВидаРаботы = (int)Global.ВидРаботы.Самостоятельноечасы;
                            drwP.Курс = (short)K;
                            drwP.Семестр = (byte)S;
                            drwP.Количество = ChasvZet;
                            plds.ПланыНовыеЧасы.AddПланыНовыеЧасыRow(drwP);
                        }
                    }

                }
            }
            //пересчет ЗЕТ
            drw.ТрудоемкостьКредитов = Zet;
            return true;
        }

        /// <summary>
        /// Sets up the ИГА discipline row with schedule-derived ZET and weeks when the plan has no
        /// detailed ИГА, then picks an ИГА row and reads the special work sections into it. It
        /// returns false only when the Титул node is missing; other shortfalls return true early.
        /// </summary>
        private bool importIGA(clsPlans plan, XmlDocument doc, bool oldv)
        {
            XmlNode xn = null;
            dsSOLBEFEN.ПланыСтрокиRow drw = null;
            //соберем часы на заданную дисциплину
            #region Блок дисциплиныны ИГА в таблице ПланыСтроки

            if (!plan.DetailIGA)
            {
                // These are the ИГА cycles of this plan, used to choose the row's block.
                DataRow[] drC = plds.ПланыЦиклы.Select("КодПлана=" + plan.ID + " and ТипОбъекта=" + (int)Global.Граф.ИтоговаяГосА);
                dsSOLBEFEN.ПланыНовыеЧасыRow drwC = null;
                //находим существующую строчку ИГА
                bool NewIGA = false;
                // Титул holds the ИГА hours per ZET, ZET per week and department; without it the
                // import stops with false.
                xn = doc.SelectSingleNode("//Документ/План/Титул");
                if (xn == null)
                    return false;
                //у нас могло остаться что-то из прошлого заполнения - возьмем код строки, но обновим данные (всю трудоемкость все равно считаем заново)
                DataRow[] drr = plds.ПланыСтроки.Select("КодПлана=" + plan.ID + " and ТипОбъекта=" + (int)Global.Граф.ИтоговаяГосА + " and ВидОбъекта=" + (int)Global.Фолдер.Дисциплина);
                // An existing ИГА discipline row is reused and keeps its Код; otherwise a new row
                // is made and added only after its fields are set.
                if (drr.Length != 0)
                {
                    drw = (dsSOLBEFEN.ПланыСтрокиRow)drr[0];
                }
                else
                {
                    drw = plds.ПланыСтроки.NewПланыСтрокиRow();
                    NewIGA = true;
                }
                // ID_IGA is set only while it is still 0, taking the chosen row's Код before a new
                // row has been added to the table.
                if (plan.ID_IGA == 0)
                    plan.ID_IGA = drw.Код;
                if (drC.Length != 0)
                {
                    // A cycle of type ОсобГруппа wins, and the last one wins if there are several.
                    // The first cycle is used only when КодБлока is still null, so a reused row
                    // with no ОсобГруппа cycle keeps its previous block.
                    foreach (dsSOLBEFEN.ПланыЦиклыRow r in drC)
                        if (r.ТипБлока == (int)Global.ТипБлока.ОсобГруппа) drw.КодБлока = r.Код;
                    if (drw.IsКодБлокаNull()) drw.КодБлока = (int)drC[0]["Код"];
                }
                drw.КодПлана = plan.ID;
                try
                {
                    drw.КодООП = plds.Планы.FindByКод(plan.ID).КодООП;
                }
                catch { }
                drw.УровеньВложения = 1;
                drw.ТипОбъекта = (int)Global.Граф.ИтоговаяГосА;
                drw.ВидОбъекта = (int)Global.Фолдер.Дисциплина;
                drw.СчитатьВПлане = true;
                if (NewIGA)
                    plds.ПланыСтроки.AddПланыСтрокиRow(drw);

                // An existing name is kept; an empty one gets the 3.5-standard wording or, for
                // other standards, the older wording.
                if (drw["Дисциплина"].ToString() == "")
                    drw.Дисциплина = plan.dataR.ТипГОСа == 3.5f ? "Государственная итоговая аттестация" : /*old*/ "Итоговая государственная аттестация";

                var ChasVZet = Global.GetValAttrib(xn, "ИГА_ЧасовВЗЕТ");
                // Hours per ZET come from ИГА_ЧасовВЗЕТ when positive, otherwise from the plan.
                drw.ЧасовВЗЕТ = ChasVZet > 0 ? (int)ChasVZet : Convert.ToInt32(plan.dataR.ЧасовВКредите);

                var Zet = Global.GetValAttrib(xn, "ИГА_ЗЕТвНеделе");
                // ZET per week defaults to 1.5 when the attribute is missing or non-positive.
                Zet = Zet > 0 ? Zet : 1.5f;

                var ChRTU = (int)Global.GetValAttrib(xn, "ИГА_Кафедра");
                if (plds.Кафедры.FindByКод(ChRTU) != null)
                {
                    drw.КодКафедры = ChRTU;
                }
                //соберем часы на заданную дисциплину
                int Period = 0;
                var DE = 0;
                var OED = 0;
                // DE and OED are fixed non-zero activity codes, so the check below reduces to
                // ДвИГА or ГвИГА being set.
                DE = (int)Global.ВидРаботы.Подготовка_и_защита_итоговой_государственной_аттестации_2_ОДе_на_Д3_Б3; //за предыдущие (заранее определенные) года
                OED = 11; //для ФГОС
                DataRow[] drrr = null;
                // Credits are reset to 0, so a plan with neither flag set ends with zero ZET.
                drw.ТрудоемкостьКредитов = 0;
                if ((DE != 0 && plan.dataR.ДвИГА == true) || (OED != 0 && plan.dataR.ГвИГА == true))
                {
                    // Both codes go into the filter whichever flag is set, and the cells are taken
                    // from the graph named by the plan's КодГрафика.
                    drrr = plds.ПланыГрафикиЯчейки.Select("(" + (DE > 0 ? "КодВидаДеятельности = " + DE + (OED > 0 ? " OR " : "") : "") + (OED > 0 ? "КодВидаДеятельности = " + OED : "") + ") AND КодГрафика = " + plan.dataR.КодГрафика);
                    foreach (dsSOLBEFEN.ПланыГрафикиЯчейкиRow cell in drrr)
                    {
                        // Period counts week parts of the fact graph. Each cell adds the graph's
                        // parts per week divided by the cell's own parts in integer arithmetic, so
                        // with 6 parts a whole-week cell adds 6 and a one-sixth cell adds 1.
                        Period = Period + plan.GraphFact.dataR.КоличествоЧастейВНеделе / cell.КоличествоЧастейВНеделе;
                    }
                    // Credits turn the parts back into weeks and multiply by ZET per week: 14
                    // parts at 6 per week and 1.5 ZET per week give 14 × 1.5 / 6 = 3.5.
                    drw.ТрудоемкостьКредитов = Period * Zet / plan.GraphFact.dataR.КоличествоЧастейВНеделе;
                    //с курсом и семестром - разбиение ИГА по семестрам
                    for (short k = 1; k <= plan.dataR.ЧислоКурсов; k++)
                    {
                        for (byte s = 1; s <= plan.dataR.СеместровНаКурсе; s++)
                        {
                            // The same count is repeated per course and semester to write
                            // per-semester rows; semesters with no matching cell get none.
                            Period = 0;
                            foreach (dsSOLBEFEN.ПланыГрафикиЯчейкиRow cell in drrr)
                            {
                                if (cell.Курс == k && cell.Семестр == s)
                                {
                                    Period = Period + plan.GraphFact.dataR.КоличествоЧастейВНеделе / cell.КоличествоЧастейВНеделе;
                                }
                            }
                            if (Period > 0)
                            {
                                // Each semester with cells gets one ZET row and one weeks/days
                                // row.
                                drwC = plds.ПланыНовыеЧасы.NewПланыНовыеЧасыRow();
                                drwC.КодОбъекта = drw.Код;
                                drwC.КодВидаРаботы = (int)Global.ВидРаботы.ПланЗЭТ;
                                drwC.КодТипаЧасов = (int)Global.ТипЧасов.КВсем;
                                drwC.Курс = k;
                                drwC.Семестр = s;
                                drwC.Количество = Period * Zet / plan.GraphFact.dataR.КоличествоЧастейВНеделе;
                                plds.ПланыНовыеЧасы.AddПланыНовыеЧасыRow(drwC);

                                drwC = plds.ПланыНовыеЧасы.NewПланыНовыеЧасыRow();
                                drwC.КодОбъекта = drw.Код;
                                drwC.КодВидаРаботы = (int)Global.ВидРаботы.ПланНеделиДни;
                                drwC.КодТипаЧасов = (int)Global.ТипЧасов.КВсем;
                                drwC.Курс = k;
                                drwC.Семестр = s;
                                // Weeks are whole weeks by integer division and days are the
                                // leftover parts: 14 parts at 6 per week give 2 weeks and 2 days.
                                drwC.Недель = Period / plan.GraphFact.dataR.КоличествоЧастейВНеделе;
                                drwC.Дней = Period - drwC.Недель * plan.GraphFact.dataR.КоличествоЧастейВНеделе;
                                plds.ПланыНовыеЧасы.AddПланыНовыеЧасыRow(drwC);
                            }
                        }
                    }
                }
                //читаем доп.компетенции
                xn = doc.SelectSingleNode("//Документ/План/ДопКомпетенции");
                if (xn != null)
                {
                    // Only an attribute named ИГА is used; its '&'-joined competence numbers are
                    // matched by Номер within this plan, and unmatched numbers are skipped.
                    foreach (XmlAttribute n in xn.Attributes)
                        if (n.Name == "ИГА")
                        {
                            var Cmp = n.Value.Split(new[] { '&' }, StringSplitOptions.RemoveEmptyEntries);
                            DataRow[] drr_cmp = null;
                            for (var q = 0; q < Cmp.Length; q++)
                            {
                                drr_cmp = plds.ПланыКомпетенции.Select("Номер=" + Cmp[q] + " AND КодПлана = " + plan.ID); //но теперь ищем по номеру компетенции
                                if (drr_cmp.Length != 0)
                                {
                                    UpdateInfoCmpt(drw.Код, (int)drr_cmp[0]["Код"]); //сохраняем код компетенции
                                }
                            }
                        }
                }
            }

            #endregion

            #region УГНС
            // Candidate ИГА rows must have a non-empty name and a КодООП that is null or equal to
            // the plan's.
            var FilterU = "(КодООП is null or КодООП = " + Global.GetValueIsDBNull(plan.dataR["КодООП"]) + ")";
            var dr = plds.ПланыСтроки.Select("ТипОбъекта = " + (int)Global.Граф.ИтоговаяГосА + " AND Дисциплина <> '' AND " + FilterU);
            // No candidate means there is no row to attach special work to, and the method still
            // returns true.
            if (dr.Length == 0)
            {
                return true;
            }

            // The first candidate is the default; the loop below switches to the first candidate
            // that already has hours of any kind listed in i_arr.
            drw = (dsSOLBEFEN.ПланыСтрокиRow)dr[0];
            // i_arr is the IN list of special work kinds; if it is empty, the import ends here.
            var i_arr = Global.GetINSpecWork(plds);
            if (i_arr == "")
            {
                return true;
            }
            //Для всех УГНС ищем индикатор - специальные виды работ, находим привязанную дисциплину ИГА
            foreach (var dr1 in dr)
                if (plds.ПланыНовыеЧасы.Select("КодОбъекта = " + dr1["Код"] + " AND КодВидаРаботы IN " + i_arr).Length != 0)
                {
                    drw = (dsSOLBEFEN.ПланыСтрокиRow)dr1;
                    break;
                }
            if (drw == null)
            {
                return true;
            }
            // The new-format section, where the final qualification work belongs to ИГА, is read
            // into the chosen row only when oldv is false.
            if (!oldv)
            {
                //читаем новый формат записи ИГА (ВКР входит в ИГА)
                xn = doc.SelectSingleNode("//Документ/План/СпецВидыРаботНов");
                if (xn != null)
                {
                    ReadXML_IGA(drw, xn, plan);
                }
            }
            else
            {
                xn = doc.SelectSingleNode("//Документ/План/СпецВидыРабот");
            }

            // For level 7, ReadXML_SpecAsp reads the old-format СпецВидыРабот section whether or
            // not oldv is set.
            if (plan.dataR.КодУровняОбразования == 7)// ASP
            {
                //читаем дисс.подготовку аспиранта по старому формату записей
                xn = doc.SelectSingleNode("//Документ/План/СпецВидыРабот");
                if (xn != null)
                {
                    ReadXML_SpecAsp(xn, plan);
                }
            }
            #endregion

            return true;
        }
    }
}
