/*
 * Builds a FastReport report for the current curriculum plan (PRow and plds) from the
 * OOPReport2020.frx template. First it checks the plan. It then fills template parameters and
 * registers data for the template's parameter dialog, prepares the report and shows that dialog.
 * The dialog's answers are read back into rep_param. They decide which bands are visible and how
 * the staffing, supervisor, practice and equipment tables are filled, row by row, from plan rows,
 * from load data queried through Global when not offline, and from rpMTOD data. The report is then
 * prepared a second time and either exported to a .docx file at the chosen path or shown as a
 * preview. The call order matters: data is registered before the first Prepare, dialog parameters
 * are read only after ShowDialog, and table rows are added before the final Prepare.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using System.Data.SqlClient;
using System.Diagnostics;
using FastReport;
using FastReport.Export.RichText;
using FastReport.Export.Html;
using FastReport.Export.OoXML;
using FastReport.Data;
using FastReport.Dialog;
using LateBindOffice;
using FastReport.Table;
using FastReport.Export;

namespace SOLBEFEN
{
    public partial class clsWorkSpace : IDisposable
    {
        #region Графика УП_2020
        /// <summary>
        /// idKS picks one load set (a НагрузкаКС row) of the plan. With 0, the dialog's idKS
        /// parameter chooses it, or else the load set with the highest Код is used. rep_param may
        /// be null, and the dialog's answers are written into it.
        /// </summary>
        public void CreateFReportOOP2020(ReportsParam rep_param, int idKS)
        {
            // Each check below stops the method with a message box, so nothing is built without a
            // plan, its direction code and its education level.
            if (PRow == null)
            {
                MsgBox?.Invoke("Ошибка", "Отсутствует информация об учебном плане! Построение отчета невозможно.", MessageBoxButtons.OK, MessageBoxIcon.Error); return;
            }

            if (PRow.IsКодООПNull())
            {
                MsgBox?.Invoke("Ошибка", "В плане не указан код направления/специальности! Построение отчета невозможно.", MessageBoxButtons.OK, MessageBoxIcon.Error); return;
            }

            if (PRow.IsКодУровняОбразованияNull())
            {
                MsgBox?.Invoke("Ошибка", "В плане не указан уровень образования! Построение отчета невозможно.", MessageBoxButtons.OK, MessageBoxIcon.Error); return;
            }

            // The template is looked up one folder above Global.GetMyLocation. A missing file
            // stops the method before any report object is created.
            string sRepName = Global.GetMyLocation + @"\.." + "\\OOPReport2020.frx";
            if (!File.Exists(sRepName))
            {
                MsgBox?.Invoke("Ошибка", "Не найден шаблон отчета! Путь: " + sRepName, MessageBoxButtons.OK, MessageBoxIcon.Error); return;
            }
            FastReport.Report rep = null;
            try { rep = new FastReport.Report(); } catch (Exception e) { MessageBox.Show("new Report()", e.Message, MessageBoxButtons.OK, MessageBoxIcon.Error); return; }
            try { rep.Load(sRepName); } catch (Exception e) { MessageBox.Show("rep.Load(fr);", e.Message, MessageBoxButtons.OK, MessageBoxIcon.Error); return; }
            if (rep == null) { MsgBox?.Invoke("Ошибка", "Произошла непредвиденная ошибка при загрузке шаблона отчета! Сообщите разработчику.", MessageBoxButtons.OK, MessageBoxIcon.Error); return; }

            // Matched by rep.EndInit after the second Prepare. Every parameter, band and table
            // change in between happens inside this init block.
            rep.BeginInit();

            // A fresh ReportsParam gives default values. The dialog results below are written into
            // whichever object is used here.
            if (rep_param == null) rep_param = new ReportsParam();

            rep.SetParameterValue("iTypeRep", rep_param.ReportType);

            string str_eduLevel = "";
            bool spo = false, org = false;
            // Maps the level code to the genitive noun used in the OOPName title. Codes 4 and 6
            // set spo, and codes 102–104 set org; both leave str_eduLevel empty, as does any code
            // not listed.
            switch (PRow.КодУровняОбразования)
            {
                case 1: str_eduLevel = "специалитета"; break;
                case 2: str_eduLevel = "бакалавриата"; break;
                case 3: str_eduLevel = "магистратуры"; break;
                case 4: case 6: spo = true; break;
                case 7: str_eduLevel = "подготовки научно-педагогических кадров в аспирантуре (адъюнктуре)"; break;
                case 10: str_eduLevel = "ординатуры"; break;
                case 102: case 103: case 104: org = true; break;
                case 12: str_eduLevel = "ассистентуры-стажировки"; break;
            }
            dsSOLBEFEN.ООПRow drOOPElement = null, drActiveOOP = null;
            string sOOPName = "", sActivOOPName = "";

            // The base direction row gives sOOPName as "Шифр Название". The active profile's name
            // is kept only when its code differs from the base code, so a plan whose active code
            // equals its base gets an empty ActivOOPName.
            if (!PRow.IsКодАктивногоООПNull() && !PRow.IsКодООПNull())
            {
                drOOPElement = plds.ООП.FindByКод(PRow.КодООП);
                drActiveOOP = plds.ООП.FindByКод(PRow.КодАктивногоООП == PRow.КодООП ? PRow.КодООП : PRow.КодАктивногоООП);
                if (PRow.КодАктивногоООП != PRow.КодООП && drActiveOOP != null)
                    sActivOOPName = drActiveOOP.IsНазваниеNull() ? "" : Global.ToFirstUpper(drActiveOOP.Название);

                if (drOOPElement != null)
                {
                    sOOPName = (drOOPElement.IsШифрNull() ? "" : drOOPElement.Шифр) + " " +
                         (drOOPElement.IsНазваниеNull() ? "" : Global.ToFirstUpper(drOOPElement.Название));
                    SetCellValue(rep, "txtOOP", sOOPName);
                }
            }

            if (!PRow.IsКвалификацияNull())
                SetCellValue(rep, "txtQualif", PRow.Квалификация);

            if (!PRow.IsКодОрганизацииNull())
            {
                // The organisation's full name is taken from the Филиалы row whose Код_филиала
                // equals КодОрганизации.
                string sOOName = Global.GetStrValueIsDBNull(plds.Филиалы.FindByКод_филиала(PRow.КодОрганизации).Полное_название);
                rep.SetParameterValue("OOName", sOOName);
            }

            // Without a subdivision, the two template rows that carry the subdivision are hidden
            // rather than left blank.
            if (!PRow.IsКодПодразделенияNull())
            {
                SetCellValue(rep, "txtFilial", Global.GetStrValueIsDBNull(plds.Филиалы.FindByКод_филиала(PRow.КодПодразделения).Полное_название));
            }
            else
            {
                RowVisibility(rep, "Row108", false);
                RowVisibility(rep, "Row109", false);
            }

            // For example, level code 2 gives "программы бакалавриата " followed by sOOPName. For
            // spo or org plans the level word is empty.
            rep.SetParameterValue("OOPName", "программы " + str_eduLevel + " " + sOOPName);

            // Works on a copy so that renaming the child rows below does not change plds.ООП. The
            // view lists the direction's child rows, and it narrows to Используется = 1 only when
            // at least one child has that flag.
            dsSOLBEFEN.ООПDataTable dtOOP = plds.ООП.Copy() as dsSOLBEFEN.ООПDataTable;
            DataView dInfo = new DataView(dtOOP, "КодРодительскогоООП = " + PRow.КодООП +
                (plds.ООП.Select("КодРодительскогоООП = " + PRow.КодООП + " AND Используется = 1").Length > 0 ? " AND Используется = 1" : ""),
                "", DataViewRowState.CurrentRows);
            // Ends every child name with ";" except the last, which gets ".". With three children
            // the names read "A;", "B;", "C." after Global.ToFirstUpper.
            for (int j = 0; j < dInfo.Count; j++)
                dInfo[j].Row["Название"] = Global.ToFirstUpper(dInfo[j].Row["Название"].ToString()) + (j == (dInfo.Count - 1) ? "." : ";");

            rep.RegisterData(dInfo, "ООП");

            rep.SetParameterValue("RUPName", PRow.IsИмяФайлаNull() ? "Без имени" : PRow.ИмяФайла);
            // EduLevel is 2 for spo plans, 5 for org plans and 3 for all others. EduLevelStr
            // follows the same split.
            rep.SetParameterValue("EduLevel", spo ? 2 : org ? 5 : 3); 
            rep.SetParameterValue("EduLevelStr", spo ? " среднего профессионального образования" : org ? "" : " высшего образования");
            rep.SetParameterValue("BaseOOPName", sOOPName);
            rep.SetParameterValue("ActivOOPName", sActivOOPName);
            // Default values for the dialog's inputs. They are read back after ShowDialog, so each
            // name must exist as a parameter in the template.
            rep.SetParameterValue("bNetForm", false);
            rep.SetParameterValue("IsDist", false);
            rep.SetParameterValue("sNetForm_Org", "");
            rep.SetParameterValue("bPOOP", false);
            rep.SetParameterValue("sPOOP", "");
            rep.SetParameterValue("bCheck", false);
            rep.SetParameterValue("sCheck_Org", "");
            rep.SetParameterValue("sCheck_RefOrd", "");
            rep.SetParameterValue("sCheck_RefRes", "");
            rep.SetParameterValue("bCheckUsl", false);
            rep.SetParameterValue("sCheckUsl_Org", "");
            rep.SetParameterValue("sCheckUsl_RefOrd", "");
            rep.SetParameterValue("bAkkredProf", false);
            rep.SetParameterValue("sAkkredProf_Org", "");
            rep.SetParameterValue("sAkkredProf_RefOrd", "");
            rep.SetParameterValue("bAkkred", false);
            rep.SetParameterValue("sAkkred_Org", "");
            rep.SetParameterValue("sAkkred_RefOrd", "");
            rep.SetParameterValue("bHasEIOS", false);
            rep.SetParameterValue("sEIOSLink", "");
            rep.SetParameterValue("bHasQualitySys", false);
            rep.SetParameterValue("sQualitySysLink", "");
            rep.SetParameterValue("idKS", idKS);

            DataTable dtKS = null;
            // Lists the plan's load sets for the dialog's choice, newest Код first, narrowed to
            // idKS when one was passed. When offline no query runs.
            if (!offline) dtKS = Global.FillDT(@"SELECT НагрузкаКС.Код, НагрузкаКС.Название, '[' + НагрузкаКС.УчебныйГод + '] ' + НагрузкаКС.ИмяФайла AS План, 
НагрузкаКС.КодБазовогоПлана, НагрузкаКС.КодООП, НагрузкаКС.КодПрофиль, НагрузкаКС.КодУровняОбразования, НагрузкаКС.КодФормыОбучения, НагрузкаКС.Курс, 
ООП.Шифр + ' ' + ООП.Название AS Направление, ООП_1.Название AS Профиль FROM НагрузкаКС LEFT OUTER JOIN ООП AS ООП_1 ON НагрузкаКС.КодПрофиль = ООП_1.Код LEFT 
OUTER JOIN ООП ON НагрузкаКС.КодООП = ООП.Код WHERE КодБазовогоПлана = " + PRow.Код + (idKS == 0 ? "" : " AND НагрузкаКС.Код = " + idKS) + " ORDER BY НагрузкаКС.Код DESC");
            // When no table came back, a table with the three columns the dialog uses is built
            // instead.
            if (dtKS == null)
            {
                dtKS = new DataTable();
                dtKS.Columns.Add("Код", typeof(int));
                dtKS.Columns.Add("Название", typeof(string));
                dtKS.Columns.Add("План", typeof(string));
            }
            // With no load sets, a single "Данные отсутствуют" row with Код 0 is added, labelled
            // "[year] file" from the plan, so the dialog still has one entry.
            if (dtKS.Rows.Count == 0)
            {
                DataRow dr = dtKS.NewRow();
                dr["Код"] = 0;
                dr["Название"] = "Данные отсутствуют";
                dr["План"] = (PRow.IsУчебныйГодNull() ? "" : "[" + PRow.УчебныйГод + "] ") + (PRow.IsИмяФайлаNull() ? "Без имени" : PRow.ИмяФайла);
                dtKS.Rows.Add(dr);
            }
            rep.RegisterData(dtKS, "dtKS");

            // First preparation, with only the dialog data registered. The report is prepared
            // again after all tables are filled.
            rep.Prepare();

            // The template must contain the dialog page dlgReportParam. Older templates without it
            // stop the method here.
            DialogPage dlgPage = rep.FindObject("dlgReportParam") as DialogPage;
            if (dlgPage == null)
            {
                MsgBox?.Invoke("Ошибка", "Построение отчета невозможно, т.к. не обновлен шаблон отчета! Обновите пакет Планы. ", MessageBoxButtons.OK, MessageBoxIcon.Error); return;
            }

            // Cancel ends the method with no report produced.
            if (dlgPage.ShowDialog() == DialogResult.Cancel) return;

            bool bSaveToWord = (bool)rep.GetParameterValue("bSaveToWord");

            // AutoSavePath stays empty unless the dialog asked for a save. The empty value later
            // selects the preview instead of export.
            rep_param.AutoSavePath = bSaveToWord ? rep.GetParameterValue("sSavePath").ToString() : "";

            bool bNetForm = (bool)rep.GetParameterValue("bNetForm");
            // An unticked network-form box gives NetForm_Org the text "нет".
            rep_param.NetForm_Org = bNetForm ? rep.GetParameterValue("sNetForm_Org").ToString() : "нет";
            if (!bNetForm) bNetForm = true;

            bool bPOOP = (bool)rep.GetParameterValue("bPOOP");
            rep_param.POOPInfo = bPOOP ? rep.GetParameterValue("sPOOP").ToString() : "";
            rep_param.SortByPrep = (bool)rep.GetParameterValue("bSortByPrep");
            rep_param.DetailHours = (bool)rep.GetParameterValue("bDetailHours");
            rep_param.OnlyWithPrep = (bool)rep.GetParameterValue("bHideEmptyDisc");

            bool bCheck = (bool)rep.GetParameterValue("bCheck");
            // The three check fields are copied only when bCheck is set; otherwise they become
            // empty strings. They are written into report cells near the end.
            rep_param.Check_Org = bCheck ? rep.GetParameterValue("sCheck_Org").ToString() : "";
            rep_param.Check_OrderLink = bCheck ? rep.GetParameterValue("sCheck_RefOrd").ToString() : "";
            rep_param.Check_ResultLink = bCheck ? rep.GetParameterValue("sCheck_RefRes").ToString() : "";

            // An idKS passed by the caller takes precedence over the dialog's choice.
            if (idKS == 0) idKS = (int)rep.GetParameterValue("idKS");

            // Hidden so that the dialog page does not take part in the final Prepare.
            dlgPage.Visible = false;

            // Turns on every registered data source so that bands bound to ООП and dtKS receive
            // rows.
            for (int i =0; i < rep.Dictionary.DataSources.Count; i++)  rep.Dictionary.DataSources[i].Enabled = true;

            DataBand dbDataOP = null;
            // org plans use the "OO" variants of the programme bands and others use "VO". The
            // second band is bound to the ООП view registered above.
            dbDataOP = rep.FindObject("DataOP_" + (org ? "OO" : "VO")) as DataBand;
            if (dbDataOP != null) dbDataOP.Visible = true;
            dbDataOP = rep.FindObject("DataOP_" + (org ? "OO" : "VO") + "2") as DataBand;
            if (dbDataOP != null)
            {
                dbDataOP.Visible = true;
                dbDataOP.DataSource = rep.GetDataSource("ООП");
            }

            // KadrView 1 selects the 2020 layout of table 2.1. That choice decides both the data
            // band shown and the table filled below.
            bool bKadrView2020 = ((int)rep.GetParameterValue("KadrView") == 1);
            // Report types 1–4 each show only one section's header, data and footer bands.
            // Kadr_Data2020, Kadr_DataSPO or Kadr_Data is chosen for type 1.
            switch (rep_param.ReportType)
            {
                case 1: SetVisibilityBands(rep, new string[] { "Kadr_HeaderN", (bKadrView2020 ? "Kadr_Data2020" : spo ? "Kadr_DataSPO" : "Kadr_Data"), "Kadr_Footer" }, true); break;
                case 2: SetVisibilityBands(rep, new string[] { "NRuk_HeaderN", "NRuk_Data", "NRuk_Footer" }, true); break;
                case 3: SetVisibilityBands(rep, new string[] { "Practice_HeaderN", "Practice_Data", "Practice_Footer" }, true); break;
                case 4: SetVisibilityBands(rep, new string[] { "MTOD_HeaderN", "MTOD_Data", "MTOD_Footer" }, true); break;
                default:
                    // Any other type lists the bands of every section, plus the band variants that
                    // do not match spo and org, without a visibility flag. The next call then
                    // passes true, false for the staffing data band (and its _F band) of the
                    // chosen layout.
                    SetVisibilityBands(rep, new string[] { (spo ? "Part1_3": ""), (spo ?  "Practice_Header_VO": "Practice_Header_SPO"),"Kadr_HeaderN", "Kadr_Data2020", "Kadr_DataSPO", "Kadr_Data", "Kadr_Footer", "NRuk_Header", "NRuk_HeaderN", 
                "NRuk_Data", "NRuk_Footer", "Practice_HeaderN", "Practice_Footer", "MTOD_Header", "MTOD_HeaderN", "MTOD_Data", "MTOD_Footer", 
                "DataOP_" + (org ? "VO" : "OO"), "DataOP_" + (org ? "VO" : "OO") + "2", "Part4"});
                    if(bKadrView2020) SetVisibilityBands(rep, new string[] { "Kadr_Data2020" }, true, false);
                    else SetVisibilityBands(rep, new string[] { (spo ? "Kadr_DataSPO" : "Kadr_Data"), (spo ? "Kadr_DataSPO_F" : "Kadr_Data_F") }, true, false);
                    break;
            }
               
            if (drActiveOOP != null)
            {
                // Splits the active profile name into words and sends each word, with a leading
                // space, to cellProf1 until the running letter count passes 37, then to cellProf2.
                // Spaces are not counted. "Информационные системы и технологии" sums to 14, 21,
                // 22, 32, so every word goes to cellProf1 and Row132 is hidden because 32 is under
                // 37.
                string[] ar = Global.ToFirstUpper(drActiveOOP.IsНазваниеNull() ? "" : drActiveOOP.Название).Split(new char[] { ' ' }, StringSplitOptions.RemoveEmptyEntries);
                int iStr = 0;
                for (int z = 0; z < ar.Length; z++)
                {
                    iStr += ar[z].Length;
                    if (iStr > 37) SetCellValue(rep, "cellProf2", " " + ar[z], true);
                    else SetCellValue(rep, "cellProf1", " " + ar[z], true);
                }
                if (iStr < 37) RowVisibility(rep, "Row132", false);
            }

            // Hides the band named "Part1_1", with the suffix "Empty" added when bNetForm is set.
            dbDataOP = rep.FindObject("Part1_1" + (bNetForm ? "Empty": "")) as DataBand;
            if (dbDataOP != null) dbDataOP.Visible = false;

            #region Таблица 2.1 Кадровое обеспечение

            dsSOLBEFEN.ООПRow drOPElement;
            drOPElement = null;
            if (!PRow.IsКодООПNull())
                drOPElement = plds.ООП.FindByКод(PRow.КодООП);

            if (drOPElement != null)
            {
                // With no Источник (null or 0), the direction's document date and number fill
                // FGOSDate and FGOSNum, and SUOS is "нет". Otherwise those two get blanks, and
                // SUOS becomes "акт № N от date" only when both the number and the date are
                // present.
                if (drOPElement.IsИсточникNull() || drOPElement.Источник == 0)
                {
                    rep.SetParameterValue("FGOSDate", drOPElement.IsДатаДокументаNull() ? "__________" : drOPElement.ДатаДокумента.ToShortDateString());
                    rep.SetParameterValue("FGOSNum", drOPElement.IsНомерДокументаNull() ? "__________" : drOPElement.НомерДокумента);
                    rep.SetParameterValue("SUOS", "нет");
                }
                else
                {
                    rep.SetParameterValue("FGOSDate", "__________");
                    rep.SetParameterValue("FGOSNum", "__________");
                    if (!drOPElement.IsДатаДокументаNull() && !drOPElement.IsНомерДокументаNull())
                        rep.SetParameterValue("SUOS", " акт № " + drOPElement.НомерДокумента + " от " + drOPElement.ДатаДокумента.ToShortDateString());
                    else rep.SetParameterValue("SUOS", "нет");
                }
            }

            bool bUnionHoursByPrep = (bool)rep.GetParameterValue("bUnionHoursByPrep");

            // The table name follows the layout: Table2_1_2020, Table2_1SPO for spo, or Table2_1.
            TableObject tbl21 = rep.FindObject("Table2_1" + (bKadrView2020 ? "_2020" : spo ? "SPO" : "")) as TableObject;

            DataTable dt = null;
            TableCell tc1 = null, tc2 = null, tc3 = null, tc4 = null;
            string in_contactR = "", sFilter = "";
            DataRow[] drsKadr = null;

            // With bDetailHours, each work kind marked Контактный = 1 later gets its own line of
            // hours. Otherwise GetINContactR gives a single filter string that is passed to
            // GetKontactR.
            if ((bool)rep.GetParameterValue("bDetailHours"))
                drsKadr = plds.СправочникВидыРабот.Select("Контактный = 1");
            else
                in_contactR = GetINContactR();

            // Plan rows are ordered by Порядок only when every row has it; a single null makes the
            // code fall back to plan, discipline code and direction order.
            string sSortOOP = plds.ПланыСтроки.Select("Порядок is null").Length > 0 ? "КодПлана, ДисциплинаКод, КодООП ASC" : "Порядок ASC";

            #region 1 таблица
            DataRow[] drs;
            int idPrep = -1, idDol = -1;
            float sum = 0, sum2 = 0;
            int iC = 0, count = 0;

            // When no load set was chosen, the plan's load set with the highest Код becomes idKS.
            if (!offline & idKS == 0)
            {
                dt = Global.FillDT("SELECT * From НагрузкаКС WHERE КодБазовогоПлана = " + PRow.Код + " ORDER BY Код DESC");
                if (dt.Rows.Count > 0) idKS = (int)dt.Rows[0]["Код"];
            }

            // offKS is true when load-set discipline rows exist for this plan (and for idKS when
            // set) within the direction filter. Only then are teacher rows built from load data.
            bool offKS = offline ? false : Global.GetValueIsDBNull(Global.ExecuteScalar("Select Count([Код_записи]) From [НагрузкаКСДисциплины] Where " +
                (idKS == 0 ? "" : "КодКС = " + idKS + " AND ") + " [КодПлана] = " + PRow.Код + " AND " + DefFilterOOPCode("КодООП", 0))) > 0;

            if (!offline & offKS)
            {
                // Loads only object types 2, 3, 4 and 6 of the plan's load set. The same dt is
                // reused later for tables 2.2 and 2.3.
                dt = Global.FillDT("SELECT * From НагрузкаКСДисциплины Where " + (idKS == 0 ? "" : "КодКС = " + idKS + " AND ") + " КодПлана = " +
                     PRow.Код + " AND ТипОбъекта IN (2, 3, 4, 6)  ORDER BY Код");
                List<int> lDoublePrep = new List<int>();

                // With SortByPrep, one numbered block is first added per distinct included
                // teacher, in teacher-code order. lDoublePrep is passed by ref into that call and
                // consulted later to skip load rows.
                if (rep_param.SortByPrep && dt != null && dt.Rows.Count > 0) 
                    foreach (DataRow dr in new DataView(dt, "Включить = 1 AND КодПреподавателя is not null", 
                        "КодПреподавателя ASC", DataViewRowState.CurrentRows).ToTable(true, new string[] {"КодПреподавателя"}).Rows)
                        AddKadrRow(tbl21, ++iC, dr, dt, ref lDoublePrep, bKadrView2020, bUnionHoursByPrep);

                // The per-discipline listing runs unless SortByPrep and OnlyWithPrep are both set.
                // It walks programme blocks by Номер and, inside each block, the named disciplines
                // of this plan.
                if (!rep_param.SortByPrep || !rep_param.OnlyWithPrep)
                    foreach (dsSOLBEFEN.ПланыЦиклыRow drC in plds.ПланыЦиклы.Select("ТипОбъекта IN (2, 3, 6)" + (spo ? " OR ТипБлока = 4" : ""), "Номер ASC")) // Программа
                        foreach (dsSOLBEFEN.ПланыСтрокиRow drRow in plds.ПланыСтроки.Select("КодПлана = " + PRow.Код + " AND КодБлока = " + drC.Код + " AND ТипОбъекта <> 1 AND ТипОбъекта <> 5 AND Дисциплина <> '' AND " +
                            DefFilterOOPCode("КодООП", 0), sSortOOP)) //Дисциплина
                        {
                            ++iC;
                            // An empty filter means the discipline has no load rows, so it falls
                            // through to hours taken from the plan. Found rows are ordered by
                            // КодДолжности descending so that equal positions come one after
                            // another.
                            sFilter = GetKSRowsFilterByUnit(dt, drRow.Код);
                            if (sFilter == "") drs = new DataRow[] { };
                            else drs = dt.Select("Включить = 1 AND КонтактнаяРабота > 0 " + sFilter, "КодДолжности DESC");

                            if (drs.Length == 0)
                            {
                                // One line per contact work kind with nonzero hours. For example,
                                // 16 lecture hours, 0 practice and 8 lab give two lines, and the
                                // first line's two cells then span 2 rows.
                                if (rep_param.DetailHours && drsKadr != null && drsKadr.Length > 0)
                                {
                                    count = 0; sum = 0;
                                    foreach (DataRow drK in drsKadr)
                                    {
                                        sum = (float)GetKontactR(drRow.Код, " AND КодВидаРаботы IN (" + drK["Код"].ToString() + ")");
                                        if (sum == 0) continue;
                                        ++count;
                                        if (bKadrView2020) AddKadrRow(tbl21, iC, drRow.Дисциплина, "", "", "", "", "", sum.ToString(), "", "", "", out tc1, out tc2);
                                        else AddKadrRow(tbl21, iC, drRow.Дисциплина, "", "", "", sum.ToString(), "", out tc1, out tc2);
                                        if (count == 1) { tc3 = tc1; tc4 = tc2; }
                                    }
                                    if (count > 1 && tc3 != null && tc4 != null) { tc3.RowSpan = count; tc4.RowSpan = count; }
                                }
                                else if (bKadrView2020) AddKadrRow(tbl21, iC, drRow.Дисциплина, "", "", "", "", "", GetKontactR(drRow.Код, in_contactR).ToString(), "", "", "", out tc1, out tc2);
                                else AddKadrRow(tbl21, iC, drRow.Дисциплина, "", "", "", GetKontactR(drRow.Код, in_contactR).ToString(), "", out tc1, out tc2);
                            }
                            else
                            {
                                // count -1 means no group is open yet. The first usable row seeds
                                // the teacher, position and degree flag.
                                count = -1; sum = 0; sum2 = 0;
                                bool bOstep = false;
                                foreach (DataRow dr in drs)
                                {
                                    // Rows whose Код is in lDoublePrep are skipped.
                                    if (lDoublePrep != null && lDoublePrep.Contains((int)dr["Код"])) continue;
                                    if (count == -1)
                                    {
                                        idPrep = (int)Global.GetValueIsDBNull(dr["КодПреподавателя"]);
                                        idDol = (int)Global.GetValueIsDBNull(dr["КодДолжности"]);
                                        if (!bOstep) bOstep = !dr.IsNull("Остепенённый") && (bool)dr["Остепенённый"];
                                        count = 0;
                                    }
                                    // Consecutive rows with the same position add their hours and
                                    // rate share into one line. The exception is DetailHours with
                                    // position 0 once hours have started: there each row closes
                                    // the line.
                                    if (idDol == (int)Global.GetValueIsDBNull(dr["КодДолжности"]))
                                    {
                                        if (!rep_param.DetailHours || idDol != 0 || sum == 0)
                                        {
                                            sum += Global.GetValueIsDBNull(dr["КонтактнаяРабота"]);
                                            sum2 += Global.GetValueIsDBNull(dr["ДоляСтавки"]);
                                            if (bOstep) continue;
                                            bOstep = !dr.IsNull("Остепенённый") && (bool)dr["Остепенённый"];
                                            continue;
                                        }
                                    }
                                    // A position change writes the finished group and starts a new
                                    // one from the current row. With positions 5, 5, 3, the two
                                    // 5-rows become one line (teacher from its first row) and the
                                    // 3-row is written after the loop, giving count 2 and a
                                    // RowSpan of 2.
                                    AddKadrRow(tbl21, iC, drRow.Дисциплина, idPrep, idDol, sum, sum2, out tc1, out tc2, bOstep, bKadrView2020);

                                    ++count;
                                    idPrep = (int)Global.GetValueIsDBNull(dr["КодПреподавателя"]);
                                    idDol = (int)Global.GetValueIsDBNull(dr["КодДолжности"]);
                                    bOstep = !dr.IsNull("Остепенённый") && (bool)dr["Остепенённый"];
                                    if (count == 1) { tc3 = tc1; tc4 = tc2; }
                                    sum = 0; sum2 = 0;
                                    sum += Global.GetValueIsDBNull(dr["КонтактнаяРабота"]);
                                    sum2 += Global.GetValueIsDBNull(dr["ДоляСтавки"]);
                                }

                                // Every row in drs has КонтактнаяРабота above 0, so sum is 0 here
                                // only when all rows were skipped. In that case iC is stepped back
                                // so the numbering has no gap.
                                if (sum > 0)
                                {
                                    ++count;
                                    AddKadrRow(tbl21, iC, drRow.Дисциплина, idPrep, idDol, sum, sum2, out tc1, out tc2, bOstep, bKadrView2020);
                                    if (count > 1 && tc3 != null && tc4 != null) { tc3.RowSpan = count; tc4.RowSpan = count; }
                                }
                                else --iC;
                            }
                        }


                // CountNPR counts distinct teacher codes, and CountStav sums ДоляСтавки rounded to
                // 4 places, over every loaded row that has a teacher code.
                DataView dv = new DataView(dt, "КодПреподавателя is not null", "", DataViewRowState.CurrentRows);
                rep.SetParameterValue("CountNPR", dv.ToTable(true, new string[] { "КодПреподавателя" }).Rows.Count + " чел.");
                rep.SetParameterValue("CountStav", Math.Round((double)Global.GetValueIsDBNull(dt.Compute("Sum(ДоляСтавки)", "КодПреподавателя is not null")), 4).ToString());
            }
            else
            {
                // Without load data, each discipline gets only its contact hours from the plan,
                // either split by work kind or as one total.
                foreach (dsSOLBEFEN.ПланыЦиклыRow drC in plds.ПланыЦиклы.Select("ТипОбъекта IN (2, 3, 6)" + (spo ? " OR ТипБлока = 4" : ""), "Номер ASC")) // Программа
                    foreach (dsSOLBEFEN.ПланыСтрокиRow drRow in plds.ПланыСтроки.Select("КодПлана = " + PRow.Код + " AND КодБлока = " + drC.Код + " AND ТипОбъекта <> 1 AND ТипОбъекта <> 5 AND Дисциплина <> '' AND " +
                        DefFilterOOPCode("КодООП", 0), sSortOOP)) //Дисциплина
                    {
                        ++iC;
                        if (rep_param.DetailHours && drsKadr != null && drsKadr.Length > 0)
                        {
                            count = 0; sum = 0;
                            foreach (DataRow drK in drsKadr)
                            {
                                sum = (float)GetKontactR(drRow.Код, " AND КодВидаРаботы IN (" + drK["Код"].ToString() + ")");
                                if (sum == 0) continue;
                                ++count;
                                if (bKadrView2020) AddKadrRow(tbl21, iC, drRow.Дисциплина, "", "", "", "", "", sum.ToString(), "", "", "", out tc1, out tc2);
                                else AddKadrRow(tbl21, iC, drRow.Дисциплина, "", "", "", sum.ToString(), "", out tc1, out tc2);
                                if (count == 1) { tc3 = tc1; tc4 = tc2; }
                            }
                            if (count > 1 && tc3 != null && tc4 != null) { tc3.RowSpan = count; tc4.RowSpan = count; }
                        }
                        else if (bKadrView2020) AddKadrRow(tbl21, iC, drRow.Дисциплина, "", "", "", "", "", GetKontactR(drRow.Код, in_contactR).ToString(), "", "", "", out tc1, out tc2);
                        else AddKadrRow(tbl21, iC, drRow.Дисциплина, "", "", "", GetKontactR(drRow.Код, in_contactR).ToString(), "", out tc1, out tc2);
                    }
            }

            #endregion

            #endregion

            #region Таблица 2.3. Научные руководители (Таблица 10 / 13 / 17)
            TableObject tbl23 = rep.FindObject("Table2_2") as TableObject;
            // The scientific supervisors table is filled only for report type 2 when online and
            // load data was read.
            if (!offline && dt != null && rep_param.ReportType == 2)
            {
                DataTable dtNPR = Global.FillDT("Select * From НагрузкаКСРуководитель Where КодПлана = " + PRow.Код);
                iC = 0;
                foreach (DataRow drNPR in dtNPR.Rows)
                {
                    DataTable dtArticle = Global.FillDT("Select * From НагрузкаКСРуководительСтатьи Where КодКСРуководитель = " + drNPR["Код"].ToString());
                    string sPub = "";
                    string sPat = "";
                    foreach (DataRow drArticle in dtArticle.Rows)
                    {
                        // Each article becomes "Название, Наименование, Год". ТипСтатьи 1 goes to
                        // the publications cell and any other type to the patents cell, one entry
                        // per line.
                        string str = drArticle["Название"].ToString() + ", " + drArticle["Наименование"].ToString() + ", " + drArticle["Год"].ToString();
                        if (Global.GetValueIsDBNull(drArticle["ТипСтатьи"]) == 1)
                            sPub = sPub + (sPub == "" ? "" : "\r\n") + str;
                        else sPat = sPat + (sPat == "" ? "" : "\r\n") + str;
                    }

                    // When the template has no Table2_2, the articles are still queried but no
                    // rows are added.
                    if (tbl23 != null) AddNRukRow(tbl23, ++iC, drNPR["ФИО"].ToString(), drNPR["Штатность"].ToString(), drNPR["Степень"].ToString(),
                     drNPR["Тематика"].ToString(), sPub, sPat, " ", out tc1, out tc2);
                }
            }
            #endregion
            
            #region Таблица 2.4. Практика
            TableObject tbl24 = rep.FindObject("Table2_3") as TableObject;
            DataTable dtRDP = null;
            string in_workDP = "";
            if (!offline && dt != null)
            {
                // Collects teachers of load rows flagged Работодатель into a comma list for the IN
                // clause. A teacher appearing twice is listed twice, which IN tolerates.
                foreach (DataRow dr in dt.Select("ISNULL(Работодатель, 0) = 1")) //Ищем строки помеченные как ДП
                    if (!dr.IsNull("КодПреподавателя")) in_workDP = in_workDP + (in_workDP == "" ? "" : ", ") + dr["КодПреподавателя"].ToString();
                if (in_workDP != "") dtRDP = Global.FillDT(@"Select НагрузкаПреподРаботодатель.Код,НагрузкаПреподРаботодатель.Наименование,НагрузкаПреподРаботодатель.Должность,НагрузкаПреподРаботодатель.ДатаВступления,НагрузкаПреподРаботодатель.ДатаОкончания,НагрузкаПреподРаботодатель.КодПреподавателя,Преподаватели.Фамилия, Преподаватели.Имя,Преподаватели.Отчество
From НагрузкаПреподРаботодатель INNER JOIN Преподаватели ON Преподаватели.Код = НагрузкаПреподРаботодатель.КодПреподавателя Where НагрузкаПреподРаботодатель.КодПреподавателя IN (" + in_workDP + ") Order by КодПреподавателя");
                if (dtRDP != null && dtRDP.Rows.Count > 0)
                {
                    // Rows come ordered by teacher, so all employers of one teacher share one
                    // number. When the teacher changes, the previous group's first-line cells are
                    // spanned. A teacher 7 with two employers followed by teacher 9 with one gives
                    // numbers 1, 1, 2 and a span of 2.
                    iC = 1; count = 0; idPrep = (int)Global.GetValueIsDBNull(dtRDP.Rows[0]["КодПреподавателя"]);
                    foreach (DataRow dr in dtRDP.Rows)
                    {
                        if (idPrep == (int)Global.GetValueIsDBNull(dr["КодПреподавателя"])) { ++count;}
                        else
                        {
                            if (count > 1 && tc3 != null && tc4 != null) { tc3.RowSpan = count; tc4.RowSpan = count; }
                            count = 1; ++iC; idPrep = (int)Global.GetValueIsDBNull(dr["КодПреподавателя"]);
                        }
                        AddPOrgRow(tbl24, iC, dr["Фамилия"].ToString() + " " + dr["Имя"].ToString() + " " + dr["Отчество"].ToString(),
                            dr["Наименование"].ToString(), dr["Должность"].ToString(), "", out tc1, out tc2);
                        if (count == 1) { tc3 = tc1; tc4 = tc2; }
                    }
                    if (count > 1 && tc3 != null && tc4 != null) { tc3.RowSpan = count; tc4.RowSpan = count; }
                }
            }
            #endregion

            #region МТУ

            bool bHideSoftwareDoc = (bool)rep.GetParameterValue("bHideSoftwareDoc"); //Скрыть лицензию
            bool bHideSoftwareFull = false; //Скрыть полный блок ПО
            // The parameter is read through GetParameter so that a template without
            // bHideSoftwareFull leaves the flag false instead of failing.
            FastReport.Data.Parameter prmHS = rep.GetParameter("bHideSoftwareFull");
            if (prmHS != null && prmHS.Value != null) bHideSoftwareFull = (bool)prmHS.Value;

            TableObject tblMTU = rep.FindObject("tblMTU") as TableObject;
            DataTable dtMTOD = null;
            string s1 = "", s2 = "";
            iC = 0;
            if (rep_param.ReportType == 4)
            {
                if (!offline)
                {
                    // The rpMTOD directory is used only when rpParams has
                    // ИспользоватьСправочникМТОД = 1 and ИСОиП is not 1.
                    bool useMTOD = Global.GetValueIsDBNull(Global.ExecuteScalar("Select value From rpParams Where name = 'ИспользоватьСправочникМТОД'")) == 1;
                    if (useMTOD && Global.GetValueIsDBNull(Global.ExecuteScalar("Select value From rpParams Where name = 'ИСОиП'")) == 1) useMTOD = false;

                    if (useMTOD)
                    {
                        foreach (dsSOLBEFEN.ПланыЦиклыRow drC in plds.ПланыЦиклы.Select("ТипОбъекта IN (2, 3, 6)" + (spo ? " OR ТипБлока = 4" : ""), "Номер ASC")) // Программа
                            foreach (dsSOLBEFEN.ПланыСтрокиRow drRow in plds.ПланыСтроки.Select("КодПлана = " + PRow.Код + " AND КодБлока = " + drC.Код + " AND ТипОбъекта <> 1 AND ТипОбъекта <> 5 AND Дисциплина <> '' AND " +
                                DefFilterOOPCode("КодООП", 0), sSortOOP)) //Дисциплина
                            {
                                // This query returns no rows and is read only for its columns. It
                                // tells whether rpMTOD has rupWorkTypeId, which decides grouping
                                // and ordering.
                                dtMTOD = Global.FillDT("Select * From rpMTOD Where id = 0");
                                bool rupWorkType = dtMTOD.Columns["rupWorkTypeId"] != null;

                                // Takes the equipment rows of the first non-hidden title linked to
                                // this discipline row, ordered by work type when that column
                                // exists.
                                dtMTOD = Global.FillDT(@"Select * From rpMTOD Where titleId in (Select TOP(1) titleId From rpTitle Where rupRowID = " + drRow.Код +
                                    " AND ISNULL(hide, 0) = 0) " + (rupWorkType ? " Order by rupWorkTypeId ASC" : ""));
                                if (dtMTOD.Rows.Count == 0)
                                    AddMTURow(tblMTU, ++iC, drRow.Дисциплина, " ", " ");
                                else
                                {
                                    ++iC; count = 0; s1 = ""; s2 = "";
                                    if (rupWorkType)
                                    {
                                        // rwt starts at 0, so rows whose work type reads as 0 get
                                        // no heading. Each new work type adds a "Название:"
                                        // heading line with a top border, and count includes these
                                        // headings so the discipline cells span every line.
                                        int rwt = 0; tc3 = null; tc4 = null;
                                        foreach (DataRow dr in dtMTOD.Rows)
                                        {
                                            if (rwt != (int)Global.GetValueIsDBNull(dr["rupWorkTypeId"]))
                                            {
                                                rwt = (int)Global.GetValueIsDBNull(dr["rupWorkTypeId"]);
                                                AddMTURow(tblMTU, iC, drRow.Дисциплина, Global.ExecuteScalar("Select Название From СправочникВидыРабот Where Код = " + rwt).ToString() + ":", "", out tc1, out tc2, BorderLines.Left | BorderLines.Right | BorderLines.Top);
                                                count++;
                                                if (count == 1 && tc3 == null && tc4 == null) { tc3 = tc1; tc4 = tc2; }
                                            }
                                            count++;
                                            GetMTODData(dr, bHideSoftwareFull, bHideSoftwareDoc, out s1, out s2);
                                            // Only the discipline's first line gets a top border,
                                            // so the lines of one discipline look like a single
                                            // cell.
                                            AddMTURow(tblMTU, iC, drRow.Дисциплина, s1, s2, out tc1, out tc2, (count == 1 ? BorderLines.Left | BorderLines.Right | BorderLines.Top : BorderLines.Left | BorderLines.Right));
                                            if (count == 1 && tc3 == null && tc4 == null) { tc3 = tc1; tc4 = tc2; }
                                        }

                                        if (count > 1 && tc3 != null && tc4 != null) { tc3.RowSpan = count; tc4.RowSpan = count; }
                                    }
                                    else
                                    {
                                        foreach (DataRow dr in dtMTOD.Rows)
                                        {
                                            // Builds "audNum, description, equipment", adding a
                                            // comma only after a non-empty start, so an empty
                                            // audNum yields just "description, equipment". s2
                                            // keeps its previous value here.
                                            s1 = dr["audNum"].ToString(); s1 = s1 + (s1 != "" ? ", " : "") + dr["description"];
                                            s1 = s1 + (s1 != "" ? ", " : "") + dr["equipment"];
                                            AddMTURow(tblMTU, iC, drRow.Дисциплина, s1, s2, out tc1, out tc2, BorderLines.All);
                                            if (++count == 1) { tc3 = tc1; tc4 = tc2; }
                                        }
                                        if (count > 1 && tc3 != null && tc4 != null) { tc3.RowSpan = count; tc4.RowSpan = count; }
                                    }
                                }
                            }
                    }
                    else
                    {
                        // One query fetches all plan rows with their linked content. GetMTUInfo
                        // then takes each discipline's part by its Код. The file name has single
                        // quotes doubled inside the literal.
                        dtMTOD = Global.FillDT("SELECT Планы.Код As PlanID, ПланыСтроки.Код As DiscID, ПланыСтроки.ДисциплинаКод, ПланыСтроки.Дисциплина, rpTitle.titleId, rpContent.rpMTOD, rpContent.rpSoftware " +
                                "FROM rpTitle INNER JOIN rpContent ON rpTitle.rpdId = rpContent.rpdId RIGHT OUTER JOIN Планы INNER JOIN ПланыСтроки ON Планы.Код = ПланыСтроки.КодПлана ON rpTitle.rupRowID = ПланыСтроки.Код " +
                                "WHERE Планы.Код = " + PRow.Код + (PRow.IsИмяФайлаNull() ? " AND Планы.ИмяФайла IS NULL" : " AND Планы.ИмяФайла = '" + PRow.ИмяФайла.Replace("'", "''") + "'") + " AND (ПланыСтроки.ТипОбъекта IN(2, 3, 4, 6)) AND ISNULL(rpTitle.hide, 0) = 0" +
                                "ORDER BY ПланыСтроки.ДисциплинаКод");
                        foreach (dsSOLBEFEN.ПланыЦиклыRow drC in plds.ПланыЦиклы.Select("ТипОбъекта IN (2, 3, 6)" + (spo ? " OR ТипБлока = 4" : ""), "Номер ASC")) // Программа
                            foreach (dsSOLBEFEN.ПланыСтрокиRow drRow in plds.ПланыСтроки.Select("КодПлана = " + PRow.Код + " AND КодБлока = " + drC.Код + " AND ТипОбъекта <> 1 AND ТипОбъекта <> 5 AND Дисциплина <> '' AND " +
                                DefFilterOOPCode("КодООП", 0), sSortOOP)) //Дисциплина
                            {
                                AddMTURow(tblMTU, ++iC, drRow.Дисциплина, GetMTUInfo(dtMTOD, drRow.Код), " ");
                            }
                    }
                }
                else
                {
                    // Offline, the equipment table lists the disciplines with blank cells.
                    foreach (dsSOLBEFEN.ПланыЦиклыRow drC in plds.ПланыЦиклы.Select("ТипОбъекта IN (2, 3, 6)" + (spo ? " OR ТипБлока = 4" : ""), "Номер ASC")) // Программа
                        foreach (dsSOLBEFEN.ПланыСтрокиRow drRow in plds.ПланыСтроки.Select("КодПлана = " + PRow.Код + " AND КодБлока = " + drC.Код + " AND ТипОбъекта <> 1 AND ТипОбъекта <> 5 AND Дисциплина <> '' AND " +
                            DefFilterOOPCode("КодООП", 0), sSortOOP)) //Дисциплина
                        {
                            AddMTURow(tblMTU, ++iC, drRow.Дисциплина, " ", " ");
                        }
                }

            }
            #endregion


            #region Итоги
            // The check values from the dialog, empty when bCheck was off, go into their report
            // cells.
            SetCellValue(rep, "Check_Org", rep_param.Check_Org);
            SetCellValue(rep, "Check_OrderLink", rep_param.Check_OrderLink);
            SetCellValue(rep, "Check_ResultLink", rep_param.Check_ResultLink);
            #endregion

            // The second preparation builds the pages with all the rows added above.
            rep.Prepare();

            rep.EndInit();

            // A non-empty AutoSavePath exports to an OOXML .docx file without WYSIWYG and with
            // matrix layout. The file is then reopened through WordDoc, its first table is
            // formatted, and it is saved and closed. Any exception in this block falls back to
            // showing the preview.
            if (rep_param.AutoSavePath != "")
            {
                try
                {
                    // Экспорт результата в формат Word 2007
                    Word2007Export exp_to_word = new Word2007Export() { Wysiwyg = false, MatrixBased = true };
                    rep.Export(exp_to_word, rep_param.AutoSavePath);
                    WordDoc doc = new WordDoc(rep_param.AutoSavePath, false);
                    if (doc != null)
                    {
                        doc.FormatTable(1, false);
                        doc.Save(rep_param.AutoSavePath);
                        doc.Close();
                    }

                    if (MessageBox.Show("Сохранение сведений успешно выполнено." + (char)13 + (char)10 + "Файл: " + rep_param.AutoSavePath + (char)13 + (char)10 + "Открыть папку с файлом?",
                    "Лаборатория DRASAVIA", MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
                    {
                        System.Diagnostics.Process prc = new System.Diagnostics.Process();
                        System.Diagnostics.ProcessStartInfo si = new System.Diagnostics.ProcessStartInfo();
                        si.CreateNoWindow = true; si.WindowStyle = System.Diagnostics.ProcessWindowStyle.Normal;
                        si.FileName = "explorer";
                        // The "/n, /select," arguments open a new Explorer window with the saved
                        // file selected.
                        si.Arguments = "/n, /select, " + rep_param.AutoSavePath;
                        prc.StartInfo = si;
                        prc.Start();
                    }

                }
                catch { rep.Show(); }
            }
            else
                rep.Show();


        }

        #endregion
    }
}
