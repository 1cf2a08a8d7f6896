/*
 * Turns the plan-row elements of an imported XML curriculum into rows of the plan-structure tables
 * in plds, as part of the partial clsWorkSpace class. importUnits walks each Строка element and
 * derives a cycle code from its discipline identifier. It matches that code to a block row of
 * ПланыЦиклы and then to a section row under it. It then hands the element to ReadXMLDiscs with
 * that section, together with either a generated elective-module row, a preceding discipline that
 * owns sections, or no parent. New rows come from AddNewObject, whose plan overload records the
 * Код of the last module, discipline and final-attestation row on the clsPlans object; importUnits
 * reads ID_Module right after creating a module and ID_Disc after ReadXMLDiscs. NewIndexBlock
 * builds index strings for new blocks, and ImportInfoFromMainElectDiscToAltDisc copies credits and
 * hour rows from one discipline row to another.
 */
using System;
using System.Xml;
using System.Data;
using SOLBEFEN.Plan;
using System.Text.RegularExpressions;
using System.Windows.Forms;


namespace SOLBEFEN
{
    public partial class clsWorkSpace : IDisposable
    {
        /// <summary>
        /// Возвращает индекс нового блока: для уровня образования 7 — код раздела по коду объекта,
        /// в остальных случаях строку вида Б1, Б2 и тд
        /// </summary>
        /// <param name="plr">Строка таблицы с планами</param>
        /// <param name="vCode">Код объекта цикла</param>
        /// <returns></returns>
        public string NewIndexBlock(dsSOLBEFEN.ПланыRow plr, int vCode = 0)
        {
            // Without a plan row or an education level code there is no rule to apply, so an empty
            // index is returned instead of a Б index.
            if (plr == null) return "";
            if (plr.IsКодУровняОбразованияNull()) return "";

            // Level 7 plans whose standard type is exactly 3.75 get numeric section codes chosen
            // by the object code vCode, e.g. vCode 79 gives "1.2". Any code not listed, including
            // the default 0, yields an empty string.
            if (plr.КодУровняОбразования == 7 && plr.ТипГОСа == 3.75)
            {
                switch (vCode)
                {
                    case 21:
                        return "1";//блок1
                    case 8:
                        return "1.1"; //Дисциплины (модули)
                    case 79:
                        return "1.2"; //дисциплины (модули) по выбору
                    case 81:
                        return "1.3"; //факультативные дисциплины
                    case 20:
                        return "2";//блок2
                    case 1:
                        return "2.1";
                    case 7:
                        return "2.2";
                    case 80:
                        return "2.3";
                    case 9:
                        return "3";//блок3
                    default:
                        return "";
                }
            }
            else if (plr.КодУровняОбразования == 7 && plr.ТипГОСа < 3.5)
            {
                // Level 7 plans with a standard type below 3.5 use letter codes instead. Level 7
                // plans with a type of 3.5 or more other than 3.75 fall through to the Б numbering
                // below, as do all other levels.
                switch (vCode)
                {
                    case 1: //модуль
                        return "ОД.АС";
                    case 104: //базовая часть
                        return "ОД.БЧ";
                    case 105: //вариативная часть
                        return "ОД.ВЧ";
                    case 7: //практика
                        return "П";
                    case 9: //итоговая аттестация
                        return "ГИА";
                    default:
                        return "";
                }
            }
            //Б1, Б2 и тд
            int cnt = (int)plds.ПланыЦиклы.Compute("Count(Код)", "КодПлана=" + plr.Код + " and IsNull(КодРодителя,0)=0 and Факультативы=false");
            
            // The count covers this plan's top-level blocks (a null parent counts as 0) that are
            // not optional-course blocks. With Б1 and Б2 present, cnt is 2 and the result is "Б3";
            // optional-course blocks are filtered out, so they never raise the number.
            return "Б" + (cnt + 1);
        }

        /// <summary>
        /// Rows are read in document order, and the state carried between iterations (the module
        /// cache arrays and the section-owner pair flagRaz/raz) depends on that order. oldv selects
        /// the older attribute naming of the XML. plux limits the Б4/С4/Б5/С5 checks to exact
        /// matches and is passed on to ReadXMLDiscs. The СтрокиПлана node is expected to exist,
        /// since its children are iterated directly.
        /// </summary>
        private void importUnits(XmlDocument xdoc, clsPlans plan, bool plux, ref bool oldv)
        {
            XmlNode xnlPlanStr = xdoc.SelectSingleNode(@"//Документ/План/СтрокиПлана");
            // arrModules and arrModulesID are parallel arrays that map an elective cycle code
            // (after its last dot was removed) to the Код of the module row created for it, so
            // later rows of the same elective group land in the same module. arrLenght is their
            // shared length.
            string[] arrModules = { };
            int[] arrModulesID = { };
            int arrLenght = 0;

            // flagRaz and raz persist across rows. After a row marked as a discipline with
            // sections, raz holds that discipline's row, and following rows with Раздел=1 are read
            // under it until a row without a section number clears them.
            bool flagRaz = false;
            DataRow raz = null;



            foreach (XmlNode cN in xnlPlanStr.ChildNodes)
            {
                // Only Строка elements are handled, and elements that carry a ТипПрактики
                // attribute are skipped entirely.
                if (cN.Name == "Строка" && cN.Attributes.GetNamedItem("ТипПрактики") == null)
                {
                    #region Цикл и Идентификатор
                    string valueCycle = "";
                    string valueIdentif = "";
                    string valueIdentifA = "";
                    // In the newer format (oldv false) the Нов* attributes take priority and the
                    // plain ones serve as fallback when the Нов* value is missing or empty.
                    if (!oldv)
                    {

                        if (cN.Attributes.GetNamedItem("НовЦикл") != null)
                        {
                            valueCycle = cN.Attributes.GetNamedItem("НовЦикл").Value;
                        }

                        if (valueCycle == "")
                        {
                            if (cN.Attributes.GetNamedItem("Цикл") != null)
                            {
                                valueCycle = cN.Attributes.GetNamedItem("Цикл").Value;
                            }
                        }
                    }
                    else
                    {
                        if (cN.Attributes.GetNamedItem("Цикл") != null)
                        {
                            valueCycle = cN.Attributes.GetNamedItem("Цикл").Value;
                        }
                    }



                    if (!oldv)
                    {

                        if (cN.Attributes.GetNamedItem("НовИдДисциплины") != null)
                        {
                            valueIdentif = cN.Attributes.GetNamedItem("НовИдДисциплины").Value;
                        }

                        if (valueIdentif == "")
                        {
                            if (cN.Attributes.GetNamedItem("ИдДисциплины") != null)
                            {
                                valueIdentif = cN.Attributes.GetNamedItem("ИдДисциплины").Value;
                            }
                        }

                        // An А or О variant of the new identifier, when present and non-empty,
                        // replaces the identifier picked above; the А attribute is checked first
                        // and the О attribute only when А is absent.
                        if (cN.Attributes.GetNamedItem("НовИдДисциплиныА") != null)
                        {
                            valueIdentifA = cN.Attributes.GetNamedItem("НовИдДисциплиныА").Value;
                        }
                        else if (cN.Attributes.GetNamedItem("НовИдДисциплиныО") != null)
                        {
                            valueIdentifA = cN.Attributes.GetNamedItem("НовИдДисциплиныО").Value;
                        }

                        if (valueIdentifA != "")
                        {
                            valueIdentif = valueIdentifA;
                        }
                    }
                    else
                    {
                        // The older format may spell the identifier attribute two ways. The first
                        // spelling wins, and the second is used only when the first is absent or
                        // empty.
                        if (cN.Attributes.GetNamedItem("ИдентификаторДисциплины") != null)
                        {
                            valueIdentif = cN.Attributes.GetNamedItem("ИдентификаторДисциплины").Value;
                        }
                        if (cN.Attributes.GetNamedItem("ИдетификаторДисциплины") != null)
                        {
                            valueIdentifA = cN.Attributes.GetNamedItem("ИдетификаторДисциплины").Value;
                        }

                        if (valueIdentif == "" && valueIdentifA != "")
                        {
                            valueIdentif = valueIdentifA;
                        }

                    }

                    valueCycle = "";


                    // The cycle code is built here from the discipline identifier. An empty
                    // identifier leaves the cycle empty, which only the empty-cycle branch of the
                    // block lookup can use.
                    if (valueIdentif != "")
                    {

                        // Identifiers of the Б4, С4, Б5 and С5 cycles map straight to that cycle.
                        // With plux only an exact match counts; otherwise any identifier
                        // containing the code, e.g. "Б5.01", goes to "Б5". The checks run in this
                        // order, so an identifier containing both Б4 and С4 goes to Б4.
                        if (valueIdentif == "Б4" || (valueIdentif.Contains("Б4") && !plux))
                        {
                            valueCycle = "Б4";
                        }
                        else if (valueIdentif == "С4" || (valueIdentif.Contains("С4") && !plux))
                        {
                            valueCycle = "С4";
                        }
                        else if (valueIdentif == "Б5" || (valueIdentif.Contains("Б5") && !plux))
                        {
                            valueCycle = "Б5";
                        }
                        else if (valueIdentif == "С5" || (valueIdentif.Contains("С5") && !plux))
                        {
                            valueCycle = "С5";
                        }
                        else if (valueIdentif.Length == 1)
                        {
                            valueCycle = valueIdentif;
                        }
                        else
                        {
                            // Otherwise the cycle is everything before the last dot. The loop
                            // tests the character at i-1 for i from Length-1 down to 1, so
                            // "Б1.В.03" gives "Б1.В". A dot in the final position is never
                            // examined, and with no dot the cycle stays empty.
                            for (int i = valueIdentif.Length - 1; i > 0; i--)
                            {
                                if (valueIdentif.Substring(i - 1, 1) == ".")
                                {
                                    valueCycle = valueIdentif.Substring(0, i - 1);
                                    break;
                                }
                            }
                        }
                    }


                    // Раздел marks a row as a section of a discipline; a missing or non-numeric
                    // value leaves numRaz at 0.
                    int numRaz = 0;

                    if (cN.Attributes.GetNamedItem("Раздел") != null)
                    {
                        int.TryParse(cN.Attributes.GetNamedItem("Раздел").Value, out numRaz);
                    }

                    // Sections sit one level below their discipline, so for Раздел=1 one more
                    // trailing segment is cut in the same way. For example, identifier
                    // "Б1.О.05.02" gives cycle "Б1.О.05" and then "Б1.О".
                    if (valueCycle != "" && numRaz == 1)
                    {

                        for (int i = valueCycle.Length - 1; i > 0; i--)
                        {
                            if (valueCycle.Substring(i - 1, 1) == ".")
                            {
                                valueCycle = valueCycle.Substring(0, i - 1);
                                break;
                            }
                        }

                    }

                    string valueIdentifModuleNotElective="";
                    
                    if (!oldv)
                    {                        
                        // In the newer format, a cycle with an inner ".ДВ." keeps its full form in
                        // valueIdentifModuleNotElective, which is later used to name and code the
                        // module row. The cycle itself drops its last dot, e.g. "Б1.В.ДВ.01"
                        // becomes "Б1.В.ДВ01", so the ДВ[0-9]+ patterns below can match it.
                        // IndexOf > 0 leaves a cycle that starts with ".ДВ." unchanged.
                        if (valueCycle.IndexOf(".ДВ.") > 0)
                        {
                            valueIdentifModuleNotElective = valueCycle;
                            for (int i = valueCycle.Length - 1; i >= 0 ; i--)
                            {
                                if (valueCycle.Substring(i, 1) == ".")
                                {
                                    valueCycle = valueCycle.Substring(0, i) + valueCycle.Substring(i+1);
                                    break;
                                }                                                                
                            }
                        }
                    }
                    

                    // blockRow is the matched top-level block and blockCh the section row that new
                    // objects go under. When block matching already fixes blockCh, the section
                    // lookup below is skipped.
                    DataRow blockRow = null;
                    DataRow blockCh = null;
                    DataRow[] blockChs = null;

                    #endregion
                    #region Приведение номера блока к внутреннему
                    // flagOJ is set only when an empty cycle falls back to the first block, and it
                    // is passed on to ReadXMLDiscs.
                    bool flagOJ = false;
                    string vcCode = "";
                    // Type 2 plans match only against blocks with ТипБлока 1. Each block
                    // identifier is inserted into the patterns unescaped, the '.' in a pattern
                    // matches any character, and a match anywhere in valueCycle counts. The first
                    // block in Select order that matches wins.
                    if (plan.dataR.ТипГОСа == 2) //2013
                    {
                        DataRow[] dr = plds.ПланыЦиклы.Select("КодПлана=" + plan.ID + " and ТипБлока=" + 1);
                        for (int i = 0; i < dr.Length; i++)
                        {
                            if (valueCycle == dr[i]["Идентификатор"].ToString() ||
                                Regex.Matches(valueCycle, dr[i]["Идентификатор"] + ".[ФР]").Count > 0 ||
                                Regex.Matches(valueCycle, dr[i]["Идентификатор"] + ".ДВ[0-9]+").Count > 0 ||
                                Regex.Matches(valueCycle, dr[i]["Идентификатор"] + ".[0-9]+").Count > 0)
                            {
                                vcCode = dr[i]["Идентификатор"].ToString();
                                blockRow = dr[i];
                                
                                break;
                            }
                        }
                    }
                    else
                    {
                        // Other types search Block1 rows, plus Block2 rows for the levels Прочее,
                        // СтоматологияБакалавр and ФармацияМагистр. The same three levels also
                        // accept ДВ followed by dots, capitals or digits right after the block
                        // code.
                        DataRow[] dr = plds.ПланыЦиклы.Select("КодПлана=" + plan.ID + " and (ТипБлока="
                            + (int)TypeBlock.Block1 + (plan.dataR.КодУровняОбразования == (int)DataBase.EducationLevel.Прочее /*Колледжи*/
                            || plan.dataR.КодУровняОбразования == (int)DataBase.EducationLevel.СтоматологияБакалавр
                            || plan.dataR.КодУровняОбразования == (int)DataBase.EducationLevel.ФармацияМагистр
                            ? " or ТипБлока=" + (int)TypeBlock.Block2 : "") + ")");

                        foreach (DataRow dRow in dr)
                        {
                            // Blocks are tried in Select order. Within one block the checks run in
                            // this order: a pattern match, then a containment match usable only by
                            // final-attestation blocks, then the empty-cycle fallback.
                            if (valueCycle == dRow["Идентификатор"].ToString()
                                || Regex.Matches(valueCycle, dRow["Идентификатор"] + ".[ФРБВ]").Count > 0
                                || Regex.Matches(valueCycle, dRow["Идентификатор"] + ".В[0-9]+").Count > 0
                                || Regex.Matches(valueCycle, dRow["Идентификатор"] + ".ДВ[0-9]+").Count > 0
                                || Regex.Matches(valueCycle, dRow["Идентификатор"] + ".В.ОД").Count > 0 
                                || Regex.Matches(valueCycle, dRow["Идентификатор"] + ".В.ДВ[.А-Я0-9]+").Count > 0
                                || (Regex.Matches(valueCycle, dRow["Идентификатор"] + ".ДВ[.А-Я0-9]+").Count > 0
                                && (plan.dataR.КодУровняОбразования == (int)DataBase.EducationLevel.Прочее /*Колледжи*/
                                || plan.dataR.КодУровняОбразования == (int)DataBase.EducationLevel.СтоматологияБакалавр
                                || plan.dataR.КодУровняОбразования == (int)DataBase.EducationLevel.ФармацияМагистр))                                
                                    )
                            {
                                // For Бакалавриат and Специалитет plans in the older format, a row
                                // matched to a block flagged Физкультура is also read by
                                // ReadXMLDifFromOldRUP into a fresh ПланыСтрокиRow, which this
                                // method never adds to the table itself. The block is then taken
                                // as for any other match.
                                if ((plan.dataR.КодУровняОбразования == (int)DataBase.EducationLevel.Бакалавриат ||
                                    plan.dataR.КодУровняОбразования == (int)DataBase.EducationLevel.Специалитет)
                                    && oldv && (bool)dRow["Физкультура"])
                                {
                                    dsSOLBEFEN.ПланыСтрокиRow vrDisc = plds.ПланыСтроки.NewПланыСтрокиRow();
                                    vrDisc.ДисциплинаКод = valueIdentif;
                                    vrDisc.РассредПрактика = true;
                                    ReadXMLDifFromOldRUP(plan, vrDisc, cN);


                                }
                                vcCode = dRow["Идентификатор"].ToString();
                                blockRow = dRow;
                                break;
                            }
                            // A cycle that merely contains a block code is accepted only for a
                            // block of type Итоговая_аттестация; other blocks and untyped blocks
                            // move on to the next block. The section is fixed right away: the
                            // first Block2 child if there is one, else the block itself.
                            if (valueCycle.Contains(dRow["Идентификатор"].ToString()))
                            {

                                if (dRow["ТипОбъекта"] == DBNull.Value || (int)dRow["ТипОбъекта"] != (int)TypeObject.Итоговая_аттестация)
                                    continue;
                                vcCode = dRow["Идентификатор"].ToString();
                                blockRow = dRow;
                                blockChs = plds.ПланыЦиклы.Select("КодРодителя=" + blockRow["Код"] + " and ТипБлока=" + (int)TypeBlock.Block2);
                                if (blockChs.Length != 0)
                                {
                                    blockCh = blockChs[0];
                                    break;
                                }
                                else
                                {
                                    blockCh = blockRow;
                                    break;
                                }

                            }
                            // An empty cycle with a standard type above 3 takes the first block
                            // checked, and its first Block3 child as the section when one exists.
                            // Otherwise blockCh stays null and is looked up below.
                            if (valueCycle == "" && plan.dataR.ТипГОСа > 3)
                            {
                                vcCode = dRow["Идентификатор"].ToString();
                                blockRow = dRow;
                                blockChs = plds.ПланыЦиклы.Select("КодРодителя=" + blockRow["Код"] + " and ТипБлока=" + (int)TypeBlock.Block3);
                                if (blockChs.Length > 0)
                                {
                                    blockCh = blockChs[0];
                                }
                                flagOJ = true;
                                break;
                            }
                        }

                    }
                    #endregion Приведение номера блока к внутреннему
                    // Rows whose cycle matched no block are skipped without creating anything.
                    if (blockRow != null)
                    {
                        #region Определение раздела внутри блока 1
                        bool flagModule = false;
                        if (blockCh == null)
                        {
                            string vcTemp = ""; //0.Б.1
                            // vcTemp is the part of the cycle after the block code and one
                            // separator, e.g. block "Б1" with cycle "Б1.В" gives "В". When the
                            // cycle is at most one character longer than the code, vcTemp stays
                            // empty.
                            if (vcCode.Length + 1 < valueCycle.Length) { vcTemp = valueCycle.Substring(vcCode.Length + 1); }

                            if (plan.dataR.ТипГОСа == 2) //2013
                            {
                                // For type 2, Ф goes to the first Block2 child and Р to the first
                                // Block3 child. If that child is missing, blockCh stays null and
                                // the row is not imported.
                                switch (vcTemp)
                                {
                                    case "Ф":
                                        blockChs = plds.ПланыЦиклы.Select("КодРодителя=" + blockRow["Код"] + " and ТипБлока=" + (int)TypeBlock.Block2);
                                        if (blockChs.Length > 0)
                                        {
                                            blockCh = blockChs[0];
                                        }
                                        break;
                                    case "Р":
                                        blockChs = plds.ПланыЦиклы.Select("КодРодителя=" + blockRow["Код"] + " and ТипБлока=" + (int)TypeBlock.Block3);
                                        if (blockChs.Length > 0)
                                        {
                                            blockCh = blockChs[0];
                                        }
                                        break;
                                    default:
                                        if ((bool)blockRow["Факультативы"]) // if факультатив then то вложен под РАБОТУ, 
                                            //т.е часть факультативов могут попадать в ФТД, часть в РАБОТЫ, так было в 2013 году
                                        {
                                            blockChs = plds.ПланыЦиклы.Select("КодРодителя=" + blockRow["Код"] + " and ТипБлока=" + (int)TypeBlock.Block3);
                                            if (blockChs.Length > 0)
                                            {
                                                blockCh = blockChs[0];
                                            }
                                            else
                                            {
                                                blockCh = blockRow; // if ФТД есть факультативы, ДВ, ПРАКТИКИ в план новые будет вставлять в ФТД
                                            }
                                        }
                                        else
                                        {
                                            // A vcTemp that starts with В marks an elective module
                                            // under the Block3 child. An empty vcTemp makes
                                            // Substring throw ArgumentOutOfRangeException, which
                                            // the empty catch swallows, so blockCh stays null and
                                            // the row is not imported.
                                            try
                                            {
                                                if (vcTemp.Substring(0, 1) == "В")
                                                {
                                                    flagModule = true;
                                                    blockChs = plds.ПланыЦиклы.Select("КодРодителя=" + blockRow["Код"] + " and ТипБлока=" + (int)TypeBlock.Block3);
                                                    if (blockChs.Length > 0)
                                                    {
                                                        blockCh = blockChs[0];
                                                    }
                                                }
                                            }
                                            catch
                                            {

                                            }
                                        }
                                        break;
                                }


                            }
                            else if (plan.dataR.ТипГОСа >= 3) //2015  (3++)
                            {
                                // For type 3 and above, the older format uses single-letter
                                // sections: Б or Ф go to the first Block2 child, В or Р to the
                                // first Block3 child. Types other than 2 that are below 3 match
                                // neither branch and keep blockCh null.
                                if (oldv)
                                {
                                    switch (vcTemp)
                                    {
                                        case "Б":
                                        case "Ф":
                                            blockChs = plds.ПланыЦиклы.Select("КодРодителя=" + blockRow["Код"] + " and ТипБлока=" + (int)TypeBlock.Block2);
                                            if (blockChs.Length > 0)
                                            {
                                                blockCh = blockChs[0];
                                            }
                                            break;
                                        case "В":
                                        case "Р":
                                            blockChs = plds.ПланыЦиклы.Select("КодРодителя=" + blockRow["Код"] + " and ТипБлока=" + (int)TypeBlock.Block3);
                                            if (blockChs.Length > 0)
                                            {
                                                blockCh = blockChs[0];
                                            }
                                            break;
                                        default:
                                            // Any other vcTemp containing В or ДВ followed by
                                            // digits, e.g. "В01" or "ДВ02", is an elective module
                                            // under the Block3 child. Anything else leaves blockCh
                                            // null.
                                            if (Regex.Matches(vcTemp, "В[0-9]+").Count > 0 ||
                                                Regex.Matches(vcTemp, "ДВ[0-9]+").Count > 0) //МОДУЛЬ or дисциплина по выбору
                                            {
                                                flagModule = true;
                                                blockChs = plds.ПланыЦиклы.Select("КодРодителя=" + blockRow["Код"] + " and ТипБлока=" + (int)TypeBlock.Block3);
                                                if (blockChs.Length > 0)
                                                {
                                                    blockCh = blockChs[0];
                                                }
                                            }                                            
                                            break;
                                    }
                                }
                                else
                                {
                                    // In the newer format, Б goes to the first Block2 child. An
                                    // empty vcTemp means the row belongs to the block level
                                    // itself.
                                    switch (vcTemp)
                                    {
                                        case "Б": //dis, fizra
                                            blockChs = plds.ПланыЦиклы.Select("КодРодителя=" + blockRow["Код"] + " and ТипБлока=" + (int)TypeBlock.Block2);
                                            if (blockChs.Length > 0)
                                            {
                                                blockCh = blockChs[0];
                                            }
                                            break;
                                        case "":
                                            // With plux and a block whose СтарыйКод equals 13, the
                                            // first Block3 child is used, and blockCh stays null
                                            // if there is none. Every other block takes the block
                                            // row. A final-attestation block then prefers its
                                            // first Block2 child when one exists.
                                            if (plux && Global.GetValueIsDBNull(blockRow["СтарыйКод"]) == 13)
                                            {
                                                blockChs = plds.ПланыЦиклы.Select("КодРодителя=" + blockRow["Код"] + " and ТипБлока=" + (int)TypeBlock.Block3);
                                                if (blockChs.Length > 0)
                                                {
                                                    blockCh = blockChs[0];
                                                }
                                            }
                                            else
                                            {
                                                blockCh = blockRow; // if ФТД есть факультативы, ДВ, ПРАКТИКИ в план новые будет вставлять в ФТД
                                            }
                                            if (blockRow["ТипОбъекта"] != DBNull.Value && (int)blockRow["ТипОбъекта"] == (int)TypeObject.Итоговая_аттестация)
                                            {
                                                blockChs = plds.ПланыЦиклы.Select("КодРодителя=" + blockRow["Код"] + " and ТипБлока=" + (int)TypeBlock.Block2);
                                                if (blockChs.Length > 0)
                                                {
                                                    blockCh = blockChs[0];
                                                }
                                            }
                                            break;
                                        default:
                                            // "В.ОД" anywhere in vcTemp (with any character in
                                            // place of the dot) sends the row to the first Block3
                                            // child as an ordinary row, not as a module.
                                            if (Regex.Matches(vcTemp, "В.ОД").Count > 0) //дисциплина по выбору (ФПМ)
                                            {
                                                blockChs = plds.ПланыЦиклы.Select("КодРодителя=" + blockRow["Код"] + " and ТипБлока=" + (int)TypeBlock.Block3);
                                                if (blockChs.Length > 0)
                                                {
                                                    blockCh = blockChs[0];
                                                }
                                            }
                                            else if (Regex.Matches(vcTemp, "В.ДВ[0-9]+").Count > 0
                                                || Regex.Matches(vcTemp, "В.ДВ").Count > 0
                                                || Regex.Matches(vcTemp, "ДВ[0-9]+").Count > 0
                                                && (plan.dataR.КодУровняОбразования == (int)DataBase.EducationLevel.Прочее /*Колледжи*/
                                                || plan.dataR.КодУровняОбразования == (int)DataBase.EducationLevel.СтоматологияБакалавр
                                                || plan.dataR.КодУровняОбразования == (int)DataBase.EducationLevel.ФармацияМагистр)
                                                ) //модуль по выбору или дисциплина колледжа по выбору
                                                {
                                                    //блок раздел ДВ с под разделом В
                                                    flagModule = true;
                                                    #region ДВ под ФТД
                                                    // In the elective test above, && binds tighter than
                                                    // ||, so the level restriction applies only to the
                                                    // bare ДВ[0-9]+ alternative, and В.ДВ forms qualify
                                                    // at every level. Older Прочее plans put the module
                                                    // under the plan's block whose СтарыйКод is
                                                    // ВыбранныеДисциплины, searched across the whole
                                                    // plan rather than under blockRow.
                                                    if (plan.dataR.КодУровняОбразования == (int)DataBase.EducationLevel.Прочее && plan.dataR.ТипГОСа < 3.5) //college- after 2014
                                                    {
                                                        blockChs = plds.ПланыЦиклы.Select("КодПлана=" + plan.ID + " and СтарыйКод=" + (int)TypeOldBlock.ВыбранныеДисциплины);
                                                        if (blockChs.Length > 0)
                                                        {
                                                            blockCh = blockChs[0];
                                                        }
                                                    }
                                                    else if (plan.dataR.КодУровняОбразования == (int)DataBase.EducationLevel.СтоматологияБакалавр
                                                        || plan.dataR.КодУровняОбразования == (int)DataBase.EducationLevel.ФармацияМагистр)
                                                    {
                                                        //дисциплины по выбору под блок 2 - РАБОТЫ                                                        
                                                        if (plan.dataR.ТипГОСа < 3.5)
                                                        {
                                                            // СтоматологияБакалавр and ФармацияМагистр plans
                                                            // below type 3.5 use the plan's block with СтарыйКод
                                                            // БлокРаботы. From 3.5 on they use the first Block3
                                                            // child of the matched block.
                                                            blockChs = plds.ПланыЦиклы.Select("КодПлана=" + plan.ID + " and СтарыйКод=" + (int)TypeOldBlock.БлокРаботы);
                                                            if (blockChs.Length > 0)
                                                            {
                                                                blockCh = blockChs[0];
                                                            }
                                                        }
                                                        else //ФАРМ только
                                                        {
                                                            blockChs = plds.ПланыЦиклы.Select("КодРодителя=" + blockRow["Код"] + " and ТипБлока=" + (int)TypeBlock.Block3);
                                                            if (blockChs.Length > 0)
                                                            {
                                                                blockCh = blockChs[0];
                                                            }
                                                        }
                                                    }
                                                    #endregion ДВ под ФТД
                                                    else
                                                    {
                                                        // All other levels use the first Block3 child, and
                                                        // blockCh stays null when it is missing.
                                                        blockChs = plds.ПланыЦиклы.Select("КодРодителя=" + blockRow["Код"] + " and ТипБлока=" + (int)TypeBlock.Block3);
                                                        if (blockChs.Length > 0)
                                                        {
                                                            blockCh = blockChs[0];
                                                        }
                                                    }
                                                }
                                            break;
                                    }

                                    // A block whose СтарыйКод is ПрочиеДисциплины overrides the
                                    // switch result: it takes its first Block3 child, or the block
                                    // itself when it has none.
                                    if (blockRow["СтарыйКод"] != DBNull.Value && (int)blockRow["СтарыйКод"] == (int)TypeOldBlock.ПрочиеДисциплины) //ФТД (средн мед прочие дисциплины)
                                    {
                                        blockChs = plds.ПланыЦиклы.Select("КодРодителя=" + blockRow["Код"] + " and ТипБлока=" + (int)TypeBlock.Block3);
                                        if (blockChs.Length > 0)
                                        {
                                            blockCh = blockChs[0];
                                        }
                                        else
                                        {
                                            blockCh = blockRow; // if ФТД есть факультативы, ДВ, ПРАКТИКИ в план новые будет вставлять в ФТД
                                        }
                                    }
                                }

                                // In both formats, a block whose СтарыйКод is ГосЭкзамен or
                                // Практика takes the row directly, replacing any section chosen
                                // earlier in this branch.
                                if (Global.GetValueIsDBNull(blockRow["СтарыйКод"]) == (int)TypeOldBlock.ГосЭкзамен || Global.GetValueIsDBNull(blockRow["СтарыйКод"]) == (int)TypeOldBlock.Практика)
                                {
                                    blockCh = blockRow;
                                }
                            }
                        }

                        #endregion Определение раздела внутри блока 1

                        // A row whose block has no fitting section is dropped here.
                        if (blockCh != null)
                        {
                            #region Создание или выявление строки, куда будет попадать данный раздел
                            // Elective module rows: every row whose dot-stripped cycle code is
                            // already cached shares one module row, and the first occurrence of a
                            // code creates that row.
                            if (flagModule)
                            {
                                #region Создание модуля или выбор в какой модуль попадет данная строка
                                DataRow modRow = null;
                                // The cache is searched linearly by the stripped cycle code, e.g.
                                // "Б1.В.ДВ01".
                                int iRowModule = Array.IndexOf(arrModules, valueCycle);
                                if (iRowModule >= 0)
                                {
                                    modRow = plds.ПланыСтроки.Rows.Find(arrModulesID[iRowModule]);
                                }
                                else
                                {
                                    // A Модуль_ДВ row is created at nesting level 1. At that level
                                    // AddNewObject neither looks up nor sets a parent, so the
                                    // block Код passed as parent has no effect, and only vBlockID
                                    // links the row to its section. Because a name is given, the
                                    // generated numbered name is not used.
                                    AddNewObject(Convert.ToInt64(blockCh["Код"]), (int)blockCh["Код"], (int)Global.GetValueIsDBNull(plan.dataR.КодАктивногоООП),
                                        plan, (int)TypeObject.Модуль_ДВ, (int)VidObject.ДВ, 1, "Дисциплины по выбору " + valueIdentifModuleNotElective);
                                    // The plan overload of AddNewObject stores the new module's
                                    // Код in plan.ID_Module, and that is how the row is found
                                    // again here.
                                    modRow = plds.ПланыСтроки.Rows.Find(plan.ID_Module);

                                    // No Index was passed to AddNewObject, so if the row's code is
                                    // still empty it receives the full elective code, e.g.
                                    // "Б1.В.ДВ.01".
                                    if (modRow["ДисциплинаКод"].ToString() == "")
                                    {
                                        modRow["ДисциплинаКод"] = valueIdentifModuleNotElective;
                                    }

                                    // Both arrays grow by one together, so the cycle code and the
                                    // module Код stay at the same position.
                                    Array.Resize(ref arrModules, arrLenght + 1);
                                    Array.Resize(ref arrModulesID, arrLenght + 1);
                                    arrModules[arrLenght] = valueCycle;
                                    arrModulesID[arrLenght] = (int)modRow["Код"];
                                    arrLenght++;
                                }
                                #endregion
                                if (modRow != null)
                                {
                                    int numberModule = 0;
                                    string strNumberModule = "";

                                    // The alternative's number is the text after the last dot of
                                    // the identifier, e.g. "Б1.В.ДВ.01.02" gives "02" and
                                    // numberModule 2. With no dot the whole identifier is parsed.
                                    // Text that is not a number yields 0, and then nothing is
                                    // read.
                                    for (int i = valueIdentif.Length - 1; i >= 0; i--)
                                    {
                                        if (valueIdentif.Substring(i, 1) == ".") { break; }
                                        strNumberModule = valueIdentif.Substring(i, 1) + strNumberModule;
                                    }
                                    int.TryParse(strNumberModule, out numberModule);
                                    // The first alternative of a module is passed 2 and every
                                    // later one 3 as the sixth argument of ReadXMLDiscs, both with
                                    // modRow and the chosen section.
                                    if (numberModule == 1)
                                    {
                                        ReadXMLDiscs(plan, cN, modRow, blockCh, (int)ViewSubject.Дисциплина, 2, oldv, valueIdentif, flagOJ, plux);
                                    }
                                    else if (numberModule > 1)
                                    {
                                        ReadXMLDiscs(plan, cN, modRow, blockCh, (int)ViewSubject.Дисциплина, 3, oldv, valueIdentif, flagOJ, plux);

                                        // For newer-format plans of type 3 and above whose
                                        // application version is below Ver3_1_5, the row recorded
                                        // in plan.ID_Disc receives credits and hours copied from a
                                        // discipline row under modRow. This happens only when
                                        // modRow has exactly one child of kind Дисциплина.
                                        if (plan.dataR.ТипГОСа >= 3 && !oldv
                                            && plan.dataR.НомерВерсииПриложения < (int)LastChangeStdVersionForImportRUP.Ver3_1_5) //после добавления поля ДВ в необходимые дисциплины (в связи с появлением этих полей в сборке 3.1.5)
                                        {
                                            DataRow drElectDisc = plds.ПланыСтроки.Rows.Find(plan.ID_Disc);
                                            dsSOLBEFEN.ПланыСтрокиDataTable dsPlanovCh = plds.ПланыСтроки;
                                            DataRow[] rws = dsPlanovCh.Select("КодРодителя=" + modRow["Код"] + " and ВидОбъекта=" + (int)ViewSubject.Дисциплина);
                                            if (drElectDisc != null
                                                && rws.Length == 1)
                                            {
                                                ImportInfoFromMainElectDiscToAltDisc(rws[0], drElectDisc);
                                            }
                                        }
                                    }

                                }
                            }
                            else
                            {
                                #region Создание раздела или выбор раздела куда попадет данный объект (строка планов)

                                // For ordinary rows, ДисциплинаДляРазделов=1 marks a discipline
                                // that owns the section rows following it. Both spellings of the
                                // attribute are read, and when both are present the second one's
                                // parse result is kept.
                                int dsRaz = 0;
                                if (cN.Attributes.GetNamedItem("ДисциплинаДляРазделов") != null)
                                {
                                    int.TryParse(cN.Attributes.GetNamedItem("ДисциплинаДляРазделов").Value,out dsRaz);
                                }
                                if (cN.Attributes.GetNamedItem("ДисцплинаДляРазделов") != null)
                                {
                                    int.TryParse(cN.Attributes.GetNamedItem("ДисцплинаДляРазделов").Value, out dsRaz);
                                }

                                int numberRaz = 0;
                                if (cN.Attributes.GetNamedItem("Раздел") != null)
                                {
                                    int.TryParse(cN.Attributes.GetNamedItem("Раздел").Value, out numberRaz);
                                }

                                // A section row (Раздел=1) that follows an owning discipline is
                                // read under raz. Otherwise any row that is not itself an owner is
                                // read with no parent, so a section row with no owner pending is
                                // imported as an ordinary row.
                                if (flagRaz && numberRaz == 1)
                                {
                                    ReadXMLDiscs(plan, cN, raz, blockCh, (int)ViewSubject.Дисциплина, 1, oldv, valueIdentif, flagOJ, plux);
                                }
                                else if (dsRaz == 0)
                                {
                                    ReadXMLDiscs(plan, cN, null, blockCh, (int)ViewSubject.Дисциплина, 1, oldv, valueIdentif, flagOJ, plux);
                                }

                                // A row with a missing or zero Раздел ends the current owner
                                // before the owner check below runs.
                                if (numberRaz == 0)
                                {
                                    flagRaz = false;
                                    raz = null;
                                }

                                // An owning discipline is read as ДисциплинаРаздела and then
                                // becomes raz. raz is taken from plan.ID_Disc, the key that the
                                // plan overload of AddNewObject records for the last non-module
                                // row it creates.
                                if (dsRaz == 1)
                                {
                                    flagRaz = true;
                                    ReadXMLDiscs(plan, cN, null, blockCh, (int)ViewSubject.ДисциплинаРаздела, 1, oldv, valueIdentif, flagOJ, plux);
                                    raz = plds.ПланыСтроки.Rows.Find(plan.ID_Disc);
                                }
                                #endregion
                            }
                            #endregion
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Creates the row through the dataset-level overload and records its key on plan. Модуль
        /// and Модуль_ДВ rows go to ID_Module, every other type to ID_Disc, and a final-attestation
        /// row goes to both ID_Disc and ID_IGA. importUnits reads these fields right after the call
        /// to reach the row just added.
        /// </summary>
        private dsSOLBEFEN.ПланыСтрокиRow AddNewObject(long vParentID, int vBlockID, int vIDProfil, clsPlans plan, int vTypeObject, int vVidObject, int vLevelNum, string vName)
        {
            dsSOLBEFEN.ПланыСтрокиRow pRow = AddNewObject(vParentID, vBlockID, vIDProfil, plan.dataR, vTypeObject, vVidObject, vLevelNum, vName);
            if (pRow != null)
            {
                if (vTypeObject == (int)TypeObject.Модуль || vTypeObject == (int)TypeObject.Модуль_ДВ)//модуль
                {
                    plan.ID_Module = pRow.Код;
                }
                else
                {
                    plan.ID_Disc = pRow.Код; //запоминаем последнюю добавленную дисциплину
                }
                if (vTypeObject == (int)TypeObject.Итоговая_аттестация) //ГЭ
                {
                    plan.ID_IGA = pRow.Код;
                }
            }
            return pRow;
        }
        
        /// <summary>
        /// Вставляет новый элемент в таблицу планов с заданными значениями
        /// </summary>
        /// <param name="vParentID">Код родителя</param>
        /// <param name="vBlockID">Код блока</param>
        /// <param name="vIDProfil">Код ООП</param>
        /// <param name="plr">Строка из таблицы Планы</param>
        /// <param name="vTypeObject">Тип объекта</param>
        /// <param name="vVidObject">Вид объекта</param>
        /// <param name="vLevelNum">Уровень вложенности</param>
        /// <param name="vName">Название</param>
        /// <param name="vIsFakult">Признак факультативности</param>
        /// <param name="Index">Индекс</param>
        /// <returns>Строка добавленного элемента таблицы планов</returns>
        private dsSOLBEFEN.ПланыСтрокиRow AddNewObject(long vParentID, int vBlockID, int vIDProfil, dsSOLBEFEN.ПланыRow plr,
            int vTypeObject, int vVidObject, int vLevelNum, string vName, bool vIsFakult = false, string Index="", bool withoutZE = false, string subject="")
        {
            //------------------------------------------------------
            //определение входных данных
            dsSOLBEFEN.ПланыСтрокиRow nRow = null;
            int count = 0; //для вычисления индекса
            string name = "";
            // The parent is looked up only for nesting levels above 1, so level-1 rows never get
            // КодРодителя even when vParentID is given.
            DataRow drPar = vLevelNum > 1 ? plds.ПланыСтроки.Rows.Find(vParentID) : null;
            DataRow drBlock = plds.ПланыЦиклы.Rows.Find(vBlockID);
            DataRow drOOP = plds.ООП.Rows.Find(vIDProfil);
            
            nRow = plds.ПланыСтроки.NewПланыСтрокиRow();
            // Each key column is set only when the referenced row exists, or, for the plan key,
            // when a plan row is given; otherwise the column keeps its default.
            if(drPar != null) nRow.КодРодителя = (int)Global.SetValueIsDBNull(vParentID, typeof(int));
            if (drBlock!=null) nRow.КодБлока = (int)Global.SetValueIsDBNull(vBlockID, typeof(int));
            if (drOOP != null) nRow.КодООП = (int)Global.SetValueIsDBNull(vIDProfil, typeof(int));
            if (plr != null) nRow.КодПлана = (int)Global.SetValueIsDBNull(plr.Код, typeof(int));
            nRow.УровеньВложения = vLevelNum;
            nRow.ТипОбъекта = vTypeObject;
            nRow.ВидОбъекта = vVidObject;
            nRow.РассредПрактика = false;
            nRow.НестандартНедПрактики = false;
            nRow.ПризнакФизкультуры = false;
            // Rows of kind ДВФТД are left out of plan totals (СчитатьВПлане false) and every other
            // kind is counted. СчитатьБезЗЕТ follows withoutZE.
            nRow.СчитатьВПлане = vVidObject != (int)VidObject.ДВФТД;
            nRow.СчитатьБезЗЕТ = withoutZE;
            nRow.НеСчитатьКонтроль = false;
            nRow.ЗаСчетПолевых = false;
            nRow.Факультатив = vIsFakult;


            // A name is generated only for the two module types when vName is empty. Any other
            // type with an empty vName gets an empty name.
            if (vName == "") //если имя не задано
            {
                switch (vTypeObject)
                {
                    case (int)TypeObject.Модуль:
                        if (vVidObject == (int)VidObject.ДВФТД || vVidObject == (int)VidObject.ДВ)
                        {
                            // Generated numbers count matching rows across the whole ПланыСтроки
                            // table, not only this plan's rows. With two rows of ТипОбъекта 1 and
                            // kind ДВФТД or ДВ already present, the new one is named "Модуль по
                            // выбору 3".
                            count = (int)plds.ПланыСтроки.Compute("Count(Код)", "ТипОбъекта=" + 1 +
                                " and (ВидОбъекта=" + (int)VidObject.ДВФТД + " or ВидОбъекта=" +
                                (int)VidObject.ДВ + ")");
                            name = "Модуль по выбору " + (count + 1);
                        }
                        else
                        {
                            count = (int)plds.ПланыСтроки.Compute("Count(Код)", "ТипОбъекта=" + 1 +
                                " and ВидОбъекта=" + (int)VidObject.ОД + "");
                            name = "Модуль " + (count + 1);
                        }
                        break;
                    case (int)TypeObject.Модуль_ДВ:
                        count = (int)plds.ПланыСтроки.Compute("Count(Код)", "ТипОбъекта=" + (int)TypeObject.Модуль_ДВ);
                        // With two Модуль_ДВ rows already in the table the name is "Дисциплины
                        // (модули) по выбору 3 (ДВ.3)", and the same number appears in both
                        // places.
                        name = "Дисциплины (модули) по выбору " + (count + 1) + " (ДВ." + (count + 1) + ")";
                        // Under a block of type Практика the wording switches to practices. A
                        // missing block row or a null ТипОбъекта makes the access or cast throw,
                        // and the empty catch keeps the disciplines wording.
                        try
                        {
                            if ((int)drBlock["ТипОбъекта"] == (int)TypeObject.Практика)
                            {
                                name = "Практики (модули) по выбору " + (count + 1) + " (ДВ." + (count + 1) + ")";
                            }
                        }
                        catch
                        {

                        }
                        break;
                    default:
                        break;
                }
            }
            else
            {
                name = vName;
            }
            // ДисциплинаКод is the given Index, or empty when none is passed.
            nRow.ДисциплинаКод = Index != "" ? Index : "";
            nRow.Дисциплина = name;
            if (subject != "")
            {
                nRow.ПредметнаяОбласть = subject;
            }
            // SetNumberObject runs on the detached row before it is added to ПланыСтроки, so it
            // sees every field set above.
            SetNumberObject(nRow);			
            plds.ПланыСтроки.AddПланыСтрокиRow(nRow);

            return nRow;
        }

        /// <summary>
        /// Copies credit and hour totals from rElectDisc onto rAltDisc and duplicates each
        /// ПланыНовыеЧасы row of rElectDisc under rAltDisc's Код. Hour rows that rAltDisc already
        /// has are left in place, so each call adds another copy.
        /// </summary>
        private void ImportInfoFromMainElectDiscToAltDisc(DataRow rElectDisc, DataRow rAltDisc)
        {
            int ElectDiscCode = (int)rElectDisc["Код"];
            int AltDiscCode = (int)rAltDisc["Код"];

            // The source rows are fetched into an array up front, so adding rows to the same table
            // inside the loop does not disturb the iteration.
            DataRow[] dr = plds.ПланыНовыеЧасы.Select("КодОбъекта=" + ElectDiscCode);
            DataRow drNewRow = null;
            // Values are copied as stored, so a null total in the source becomes null in the
            // target.
            rAltDisc["ТрудоемкостьКредитов"] = rElectDisc["ТрудоемкостьКредитов"];
            rAltDisc["ЗЕТизучено"] = rElectDisc["ЗЕТизучено"];
            rAltDisc["ПодлежитИзучениюЧасов"] = rElectDisc["ПодлежитИзучениюЧасов"];
            rAltDisc["ЧасовИзучено"] = rElectDisc["ЧасовИзучено"];

            // Each copy keeps the work kind, hour type, course, semester, session, amount and
            // re-certified amount; only КодОбъекта changes.
            foreach (DataRow item in dr)
            {
                drNewRow = plds.ПланыНовыеЧасы.NewПланыНовыеЧасыRow();
                drNewRow["КодОбъекта"] = AltDiscCode; //перенос инф из основного элект в факуль
                drNewRow["КодВидаРаботы"] = item["КодВидаРаботы"];
                drNewRow["КодТипаЧасов"] = item["КодТипаЧасов"];
                drNewRow["Курс"] = item["Курс"];
                drNewRow["Семестр"] = item["Семестр"];
                drNewRow["Сессия"] = item["Сессия"];
                drNewRow["Количество"] = item["Количество"];
                drNewRow["Переаттестовано"] = item["Переаттестовано"];
                plds.ПланыНовыеЧасы.Rows.Add(drNewRow);
            }
        }
    }
}
