/*
 * Builds the default tree of curriculum blocks for a plan as rows of the ПланыЦиклы table in plds,
 * and supplies the default index strings and display names for those blocks. The builder decides
 * which blocks exist from the plan's level code, its ТипГОСа value and the Военные, ДвИГА, ГвИГА
 * and MagM3 flags. It creates every row through one helper, which resolves lookup codes, links a
 * child to its parent and, for some plan kinds, returns an already stored row instead of adding a
 * duplicate. Indexes and names come from two lookups keyed on a block number n plus the plan's
 * level and ТипГОСа, and a combination they do not cover yields an empty string. A third lookup
 * names block parts by type code. The dataset is the only shared state, and a parent row must be
 * added before its children because they read its Код.
 */
using System;
using System.Linq;
using System.Data;
using System.Windows.Forms;
using System.Drawing.Design;
using System.Security.Cryptography;
using FastReport;


namespace SOLBEFEN
{
    public partial class clsWorkSpace : IDisposable
    {
        /// <summary>
        /// Creates the default top-level blocks and their parts for plan plr. It does nothing for a
        /// null plan or for level codes other than 1, 2, 3, 7, 10 and 11. Each top-level
        /// AddNewBlock result is kept in pcr, and the following part calls pass pcr.Код as their
        /// parent, so pcr must be reassigned before a new group of parts starts. Wherever index and
        /// name come from the lookups, the same n is also passed as the last number, which
        /// AddNewBlock stores as СтарыйКод.
        /// </summary>
        public void FillTableBlocksForFGOS3(dsSOLBEFEN.ПланыRow plr, bool vIsNew, bool MagM3)
        {
            // Holds the most recently created top-level block; the part calls that follow read its
            // Код and Идентификатор.
            dsSOLBEFEN.ПланыЦиклыRow pcr = null;
            if (plr == null) return;
            // Only the listed level codes get blocks; any other code leaves the plan with no block
            // rows from this method.
            switch (plr.КодУровняОбразования)
            {
                // Levels 1, 2 and 3 share the layout below. Further checks on the level and on the
                // plan's flags add or drop single blocks inside it.
                case 1:
                case 2:
                case 3:
                    //Общие для вузов блоки
                    //Блок Б1
                    pcr = AddNewBlock(0, plr.Код, 0, 1, 2, false, 1000, BlockIndexByDefault(1, plr, MagM3), BlockByDefault(1, plr, MagM3), 1);
                    // The part's index is the parent's index with ".Б" appended. For example, with
                    // ТипГОСа 3 and level 2 the parent is Б1 and this part becomes Б1.Б. With
                    // ТипГОСа 3.5 or higher the index lookup returns empty for these levels, so
                    // the part is just ".Б". The old codes 104 and 105 are the part numbers
                    // BlockByDefault names for ТипГОСа 3.5 and above.
                    AddNewBlock(pcr.Код, plr.Код, 0, 2, 2, false, 1001, string.Concat(pcr.Идентификатор, ".Б"), "Базовая часть", 104);
                    AddNewBlock(pcr.Код, plr.Код, 0, 3, 2, false, 1002, string.Concat(pcr.Идентификатор, ".В"), "Вариативная часть", 105);
                    //Блок Б2
                    pcr = AddNewBlock(0, plr.Код, 0, 1, 2, false, 2000, BlockIndexByDefault(2, plr, MagM3), BlockByDefault(2, plr, MagM3), 2);
                    // The second block repeats the pattern with numbers 2000–2002 and old codes
                    // 204 and 205, so its parts sort after block 1's.
                    AddNewBlock(pcr.Код, plr.Код, 0, 2, 2, false, 2001, string.Concat(pcr.Идентификатор, ".Б"), "Базовая часть", 204);
                    AddNewBlock(pcr.Код, plr.Код, 0, 3, 2, false, 2002, string.Concat(pcr.Идентификатор, ".В"), "Вариативная часть", 205);
                    //Блок БЗ
                    if (plr.КодУровняОбразования != 3 || (plr.КодУровняОбразования == 3 && MagM3))
                    {
                        // Block 3 is created for levels 1 and 2 every time, and for level 3 only
                        // when MagM3 is set. A level-3 plan without MagM3 therefore ends up with
                        // blocks 1 and 2 only. The index lookup for n 3 gives "М3" or an empty
                        // string on the same flag.
                        pcr = AddNewBlock(0, plr.Код, 0, 1, 2, false, 3000, BlockIndexByDefault(3, plr, MagM3), BlockByDefault(3, plr, MagM3), 3);
                        AddNewBlock(pcr.Код, plr.Код, 0, 2, 2, false, 3001, string.Concat(pcr.Идентификатор, ".Б"), "Базовая часть", 304);
                        // A level-1 plan marked Военные gets block 3 without its variative part.
                        // Every other plan that reaches this line gets both parts.
                        if (plr.КодУровняОбразования != 1 ||
                           (plr.КодУровняОбразования == 1 && !plr.Военные))
                            AddNewBlock(pcr.Код, plr.Код, 0, 3, 2, false, 3002, string.Concat(pcr.Идентификатор, ".В"), "Вариативная часть", 305);
                    }

                    // Military level-1 plans get an extra top-level block (n 13, index С4 under
                    // ТипГОСа 3) that holds only a variative part. Because С4 is taken, the index
                    // lookup shifts the later С numbers up by one when Военные is set.
                    if (plr.КодУровняОбразования == 1 && plr.Военные)
                    {
                        pcr = AddNewBlock(0, plr.Код, 0, 1, 2, false, 4000, BlockIndexByDefault(13, plr, MagM3), BlockByDefault(13, plr, MagM3), 13);
                        AddNewBlock(pcr.Код, plr.Код, 0, 3, 2, false, 4002, string.Concat(pcr.Идентификатор, ".В"), "Вариативная часть", 135);
                    }

                    // Only levels 1 and 2 get the physical-culture block. It has no parts and is
                    // the only block created with vIsPhizk true, which sets the Физкультура
                    // column.
                    if (plr.КодУровняОбразования == 2 || plr.КодУровняОбразования == 1)
                    {
                        //Блок ФК
                        pcr = AddNewBlock(0, plr.Код, 0, 1, 2, false, 5000, BlockIndexByDefault(4, plr, MagM3), BlockByDefault(4, plr, MagM3), 4, true);

                    }
                    //Блок П
                    pcr = AddNewBlock(0, plr.Код, 0, 1, 3, false, 6000, BlockIndexByDefault(5, plr, MagM3), BlockByDefault(5, plr, MagM3), 5);
                    // The practice parts are added as учебная (n 6), НИР (n 8) and
                    // производственная (n 7), numbered 6001–6003 in that order. Their display
                    // order therefore follows the number, not n.
                    AddNewBlock(pcr.Код, plr.Код, 0, 2, 3, false, 6001, BlockIndexByDefault(6, plr, MagM3), BlockByDefault(6, plr, MagM3), 6);
                    AddNewBlock(pcr.Код, plr.Код, 0, 2, 3, false, 6002, BlockIndexByDefault(8, plr, MagM3), BlockByDefault(8, plr, MagM3), 8);
                    AddNewBlock(pcr.Код, plr.Код, 0, 2, 3, false, 6003, BlockIndexByDefault(7, plr, MagM3), BlockByDefault(7, plr, MagM3), 7);
                    // A magistracy plan also gets a thesis part (n 15) unless ДвИГА is set, and a
                    // state-exam part (n 16) unless ГвИГА is set. Either flag suppresses only its
                    // own part.
                    if (plr.КодУровняОбразования == 3)
                    {
                        if (!plr.ДвИГА)
                            AddNewBlock(pcr.Код, plr.Код, 0, 2, 3, false, 6004, BlockIndexByDefault(15, plr, MagM3), BlockByDefault(15, plr, MagM3), 15);
                        if (!plr.ГвИГА)
                            AddNewBlock(pcr.Код, plr.Код, 0, 2, 3, false, 6005, BlockIndexByDefault(16, plr, MagM3), BlockByDefault(16, plr, MagM3), 16);
                    }
                    //Блок ИГА
                    pcr = AddNewBlock(0, plr.Код, 0, 1, 6, false, 7000, BlockIndexByDefault(9, plr, MagM3), BlockByDefault(9, plr, MagM3), 9);
                    //Блок Факультативных занятий
                    pcr = AddNewBlock(0, plr.Код, 0, 1, 2, true, 8000, BlockIndexByDefault(10, plr, MagM3), BlockByDefault(10, plr, MagM3), 10);
                    break;
                // Level 7 builds two components: an educational one with five parts and a research
                // one with three. Numbers restart at 1 inside each parent. With ТипГОСа 3.75 every
                // call here can return a stored row instead, because AddNewBlock reuses rows by
                // old code for that case. For ТипГОСа 3.5 and above, the index lookup gives empty
                // strings at this level.
                case 7:
                    //Блок 1 - "Образовательная составляющая"
                    pcr = AddNewBlock(0, plr.Код, 0, 1, 2, false, 1, BlockIndexByDefault(20, plr, MagM3), BlockByDefault(20, plr, MagM3), 20);
                    AddNewBlock(pcr.Код, plr.Код, 0, 2, 2, false, 1, BlockIndexByDefault(30, plr, MagM3), BlockByDefault(30, plr, MagM3), 30);
                    AddNewBlock(pcr.Код, plr.Код, 0, 2, 2, false, 2, BlockIndexByDefault(27, plr, MagM3), BlockByDefault(27, plr, MagM3), 27);
                    AddNewBlock(pcr.Код, plr.Код, 0, 2, 2, false, 3, BlockIndexByDefault(28, plr, MagM3), BlockByDefault(28, plr, MagM3), 28);
                    // The optional-disciplines part (n 29) and the practice part (n 7) below are
                    // both created with the Факультативы flag set. The practice part also uses
                    // object type 3, like the practice rows of the other levels.
                    AddNewBlock(pcr.Код, plr.Код, 0, 2, 2, true, 4, BlockIndexByDefault(29, plr, MagM3), BlockByDefault(29, plr, MagM3), 29);
                    AddNewBlock(pcr.Код, plr.Код, 0, 2, 3, true, 5, BlockIndexByDefault(7, plr, MagM3), BlockByDefault(7, plr, MagM3), 7);

                    //Блок 2 - "Исследовательская составляющая"
                    pcr = AddNewBlock(0, plr.Код, 0, 1, 0, false, 4, BlockIndexByDefault(21, plr, MagM3), BlockByDefault(21, plr, MagM3), 21);
                    // The research component above was created with object type 0. ТипОбъекта is
                    // set only if the object-type lookup table holds a row with Код 0.
                    AddNewBlock(pcr.Код, plr.Код, 0, 2, 3, false, 1, BlockIndexByDefault(8, plr, MagM3), BlockByDefault(8, plr, MagM3), 8);
                    // The candidate-exam part is the only row in this method created with object
                    // type 4.
                    AddNewBlock(pcr.Код, plr.Код, 0, 2, 4, false, 2, BlockIndexByDefault(31, plr, MagM3), BlockByDefault(31, plr, MagM3), 31);
                    AddNewBlock(pcr.Код, plr.Код, 0, 2, 3, false, 3, BlockIndexByDefault(15, plr, MagM3), BlockByDefault(15, plr, MagM3), 15);
                    break;
                // Levels 10 and 11 share five top-level blocks numbered 1–5, and only the first
                // has parts (n 42–45). The level decides the index suffix, О or И, and the trainee
                // wording in the names, both supplied by the lookups.
                case 10:
                case 11:
                    //Блок 1 - "Обязательные дисциплины"
                    pcr = AddNewBlock(0, plr.Код, 0, 1, 2, false, 1, BlockIndexByDefault(41, plr, MagM3), BlockByDefault(41, plr, MagM3), 41);
                    AddNewBlock(pcr.Код, plr.Код, 0, 2, 2, false, 1, BlockIndexByDefault(42, plr, MagM3), BlockByDefault(42, plr, MagM3), 42);
                    AddNewBlock(pcr.Код, plr.Код, 0, 2, 2, false, 2, BlockIndexByDefault(43, plr, MagM3), BlockByDefault(43, plr, MagM3), 43);
                    AddNewBlock(pcr.Код, plr.Код, 0, 2, 2, false, 3, BlockIndexByDefault(44, plr, MagM3), BlockByDefault(44, plr, MagM3), 44);
                    AddNewBlock(pcr.Код, plr.Код, 0, 2, 2, false, 4, BlockIndexByDefault(45, plr, MagM3), BlockByDefault(45, plr, MagM3), 45);

                    //Блок 2 - "Факультативные дисциплины"
                    pcr = AddNewBlock(0, plr.Код, 0, 1, 2, true, 2, BlockIndexByDefault(46, plr, MagM3), BlockByDefault(46, plr, MagM3), 46);

                    //Блок 3 - "Обучающий симуляционный курс"
                    pcr = AddNewBlock(0, plr.Код, 0, 1, 3, false, 3, BlockIndexByDefault(22, plr, MagM3), BlockByDefault(22, plr, MagM3), 22);

                    //Блок 4 - "Практика"
                    pcr = AddNewBlock(0, plr.Код, 0, 1, 3, false, 4, BlockIndexByDefault(7, plr, MagM3), BlockByDefault(7, plr, MagM3), 7);

                    //Блок 5 - "ИГА"
                    pcr = AddNewBlock(0, plr.Код, 0, 1, 6, false, 5, BlockIndexByDefault(49, plr, MagM3), BlockByDefault(49, plr, MagM3), 49);
                    break;
            }
        }

        /// <summary>
        /// Adds one ПланыЦиклы row to plds and returns it, or returns an existing row in the reuse
        /// case. Callers pass 0 as vIDParent for a top-level block. Any id with no matching row
        /// leaves the corresponding column at its default; this holds for the parent, plan, ООП,
        /// block-type and object-type codes. vNumber and vOldCode are stored only when they are
        /// positive.
        /// </summary>
        public dsSOLBEFEN.ПланыЦиклыRow AddNewBlock(int vIDParent, int vIDPlan, int vIDoop, int vTypeBlock, int vTypeObject, bool vIsFacult, int vNumber, string vIndex, string vName, int vOldCode = 0, bool vIsPhizk = false)
        {
            // The plan row serves two purposes: it decides whether reuse applies, and it supplies
            // КодПлана. A missing plan disables reuse and leaves КодПлана unset.
            dsSOLBEFEN.ПланыRow plr = plds.Планы.FindByКод(vIDPlan);
            // is46 covers level codes 4 and 6. is37AsIntern covers level 7 only when ТипГОСа is
            // exactly 3.75.
            Boolean is46 = plr != null && (plr.КодУровняОбразования == 4 || plr.КодУровняОбразования == 6);
            Boolean is37AsIntern = plr != null && plr.КодУровняОбразования == 7 && plr.ТипГОСа == 3.75;

            // For these plan kinds a nonzero old code acts as a key. If the plan already has a row
            // with that СтарыйКод, the first match is returned and nothing is added, so calling
            // the builder again does not duplicate those blocks. Plans of any other kind get a new
            // row on every call.
            if (vOldCode != 0 && (is46 || is37AsIntern))
            {
                // Both values are integers, so the filter text holds only digits, for example
                // "КодПлана = 12 AND СтарыйКод = 104".
                DataRow[] dr = plds.ПланыЦиклы.Select("КодПлана = " + vIDPlan.ToString() + " AND СтарыйКод = " + vOldCode.ToString());
                if (dr.Length > 0)
                {
                    // The stored row is returned as it is. The parent, index, name and flag
                    // arguments of this call are not applied to it.
                    return dr[0] as dsSOLBEFEN.ПланыЦиклыRow;
                }
            }

            // NewПланыЦиклыRow gives a detached row. It joins the table only at the
            // AddПланыЦиклыRow call below, after all fields are filled.
            dsSOLBEFEN.ПланыЦиклыRow pcr = plds.ПланыЦиклы.NewПланыЦиклыRow();
            // Each FindByКод returns null when no row has that key. Each null leaves the matching
            // column unset instead of failing.
            dsSOLBEFEN.ПланыЦиклыRow parent = plds.ПланыЦиклы.FindByКод(vIDParent);
            dsSOLBEFEN.ООПRow oop = plds.ООП.FindByКод(vIDoop);
            dsSOLBEFEN.СправочникТипБлокаRow tblock = plds.СправочникТипБлока.FindByКод(vTypeBlock);
            dsSOLBEFEN.СправочникТипОбъектаRow tobject = plds.СправочникТипОбъекта.FindByКод(vTypeObject);
            // When the parent is missing, as with vIDParent 0 in the shown calls unless a row with
            // Код 0 exists, КодРодителя stays unset and the row is a top-level block.
            if (parent != null) pcr.КодРодителя = parent.Код;
            if (plr != null) pcr.КодПлана = plr.Код;
            if (oop != null) pcr.КодООП = oop.Код;
            if (tblock != null) pcr.ТипБлока = tblock.Код;
            if (tobject != null) pcr.ТипОбъекта = tobject.Код;
            pcr.Факультативы = vIsFacult;
            pcr.Физкультура = vIsPhizk;
            // A number of 0 or below leaves Номер at its default.
            if (vNumber > 0) pcr.Номер = (int)Global.SetValueIsDBNull(vNumber, typeof(int));
            pcr.Идентификатор = vIndex;
            pcr.Цикл = vName;
            // Only a positive old code is stored. That stored value is what a later call matches
            // on in the reuse branch above.
            if (vOldCode > 0) pcr.СтарыйКод = (int)Global.SetValueIsDBNull(vOldCode, typeof(int));
            // After this the row is in the table. The caller reads its Код to parent the parts
            // added next.
            plds.ПланыЦиклы.AddПланыЦиклыRow(pcr);
            return pcr;
        }

        /// <summary>
        /// Maps block number n to a short index string for the plan's ТипГОСа and level. Three
        /// separate checks on ТипГОСа are tried in turn: equal to 2, equal to 3, and 3.5 or higher.
        /// A break inside one falls through to the next check, so any n or level left uncovered
        /// ends with an empty string. MagM3 matters only at level 3 under ТипГОСа 3.
        /// </summary>
        public string BlockIndexByDefault(int n, dsSOLBEFEN.ПланыRow plr, bool MagM3)
        {
            // The null checks come before any read of ТипГОСа or the level code. A typed row
            // throws when a DBNull column is read through its property.
            if (plr == null) return "";
            if (plr.IsТипГОСаNull() || plr.IsКодУровняОбразованияNull()) return "";
            // Under ТипГОСа 2, level 1 differs from levels 2 and 3 only at n 3 (ОПД vs ДН) and n 5
            // (ДС vs НИР).
            if (plr.ТипГОСа == 2f)
                switch (plr.КодУровняОбразования)
                {
                    case 1:
                        //Специалист
                        switch (n)
                        {
                            case 1://ОГСЭ
                                return "ГСЭ";
                            case 2://ОЕН
                                return "ЕН";
                            case 3://ОПД
                                return "ОПД";
                            case 4://СД
                                return "СД";
                            case 5://ДС
                                return "ДС";
                            case 6://ФТД
                                return "ФТД";
                            case 7://Резерв
                                return "РЕЗ";
                        }
                        break;
                    case 2:
                    case 3:
                        //Бакалавр/Магистр
                        switch (n)
                        {
                            case 1://ОГСЭ
                                return "ГСЭ";
                            case 2://ОЕН
                                return "ЕН";
                            case 3://ОПД
                                return "ДН";
                            case 4://СД
                                return "СД";
                            case 5://ДС
                                return "НИР";
                            case 6://ФТД
                                return "ФТД";
                            case 7://Резерв
                                return "РЕЗ";
                        }
                        break;
                }
            // Under ТипГОСа 3, indexes are numbered codes built from a level prefix plus a
            // position.
            if (plr.ТипГОСа == 3f)
                switch (plr.КодУровняОбразования)
                {
                    case 1:
                    case 2:
                        //Специалист/Бакалавр
                        switch (n)
                        {
                            case 1:
                                // The prefix is Б for level 2 and С for level 1, so n 2 gives Б2
                                // or С2.
                                return string.Concat(plr.КодУровняОбразования == 2 ? "Б" : "С", "1");//-ГСЭ-
                            case 2:
                                return string.Concat(plr.КодУровняОбразования == 2 ? "Б" : "С", "2");//-ЕН-
                            case 3:
                                return string.Concat(plr.КодУровняОбразования == 2 ? "Б" : "С", "3");//-ОПД-
                            case 13:
                                return string.Concat(plr.КодУровняОбразования == 2 ? "Б" : "С", "4");//-"СПЕЦИАЛИЗАЦИЯ"
                            case 4:
                                // With Военные set, position 4 is held by the specialization block
                                // (n 13), so every later block moves up one. n 4 gives С5 instead
                                // of С4, n 7 gives С6.П instead of С5.П, and n 9 gives С7 instead
                                // of С6. The shift is keyed only on the flag, so a level-2 plan
                                // with Военные gets Б5 for n 4.
                                return string.Concat(plr.КодУровняОбразования == 2 ? "Б" : "С", plr.Военные ? "5" : "4");//-"Физкультура"
                            case 5:
                                return string.Concat(plr.КодУровняОбразования == 2 ? "Б" : "С", plr.Военные ? "6" : "5");//-"ПРАКТИКА"
                            case 6:
                                return string.Concat(plr.КодУровняОбразования == 2 ? "Б" : "С", plr.Военные ? "6.У" : "5.У");//-"Учебная практика"
                            case 8:
                                return string.Concat(plr.КодУровняОбразования == 2 ? "Б" : "С", plr.Военные ? "6.Н" : "5.Н");//-"Научные исследования"
                            case 7:
                                return string.Concat(plr.КодУровняОбразования == 2 ? "Б" : "С", plr.Военные ? "6.П" : "5.П");//-"Производственная практика"
                            case 9:
                                return string.Concat(plr.КодУровняОбразования == 2 ? "Б" : "С", plr.Военные ? "7" : "6");//-"ИГА"
                            case 10:
                                // Optional classes get ФТД at both levels, with no prefix or
                                // shift.
                                return string.Concat("ФТД");//-"Факультативные занятия"
                        }
                        break;
                    case 3:
                        //Магистратура
                        switch (n)
                        {
                            // At level 3, n 3 gives М3 only with MagM3 and an empty index
                            // otherwise. The practice and ИГА numbers follow: with MagM3 practice
                            // is М4 and ИГА is М5, without it М3 and М4.
                            case 3:
                                return string.Concat(MagM3 ? "М3" : "");//-ОПД-
                            case 1:
                                return string.Concat("М1");//-ГСЭ-
                            case 2:
                                return string.Concat("М2");//-ЕН-
                            case 5:
                                return string.Concat(MagM3 ? "М4" : "М3");//-"ПРАКТИКА"
                            case 6:
                                return string.Concat(MagM3 ? "М4.У" : "М3.У");//-"Учебная практика"
                            case 8:
                                return string.Concat(MagM3 ? "М4.Н" : "М3.Н");//-"Научные исследования"
                            case 7:
                                return string.Concat(MagM3 ? "М4.П" : "М3.П");//-"Производственная практика"
                            case 15:
                                return string.Concat(MagM3 ? "М4.Д" : "М3.Д");//-"Диссертация"
                            case 16:
                                return string.Concat(MagM3 ? "М4.Г" : "М3.Г");//-"Гос.экзамен"
                            case 9:
                                return string.Concat(MagM3 ? "М5" : "М4");//-"ИГА"
                            case 10:
                                return string.Concat("ФТД");//-"Факультативные занятия"

                        }
                        break;
                    // At level 7 under ТипГОСа 3, the two components (n 20, 21) get empty indexes,
                    // and their parts end in ".А".
                    case 7:
                        //Аспирантура
                        switch (n)
                        {
                            case 20://-"Образовательная составляющая"
                                return string.Concat("");
                            case 21://-"Исследоательская составляющая"
                                return string.Concat("");
                            case 7://-"Практика"
                                return string.Concat("П.А");
                            case 8://-"НИР"
                                return string.Concat("НИР.А");
                            case 15://-"Подготовка к защите диссертации"
                                return string.Concat("ПД.А");
                            case 27://-"Спец. дисциплины"
                                return string.Concat("ОД.А.СД");
                            case 28://-"Дисциплины по выбору"
                                return string.Concat("ОД.А.ДВ");
                            case 29://-"Факультативные дисциплины"
                                return string.Concat("ФД.А");
                            case 30://-"Обязательные дисциплины"
                                return string.Concat("ОД.А");
                            case 31://-"Кондидатские экзамены"
                                return string.Concat("КЭ.А");
                        }
                        break;
                    // Levels 10 and 11 use the same n keys. Their indexes differ only in the
                    // letter, О for level 10 and И for level 11, and the totals and theory rows (n
                    // 11, 40) get empty indexes.
                    case 10:
                        //Ординатура
                        switch (n)
                        {
                            case 11://Итого на подготовку
                                return string.Concat("");
                            case 40://Теореография
                                return string.Concat("");
                            case 49://ИГА
                                return string.Concat("ИГА.О");
                            case 7://Практика
                                return string.Concat("П.О");
                            case 42://Спец. дисциплины
                                return string.Concat("ОД.О.01");
                            case 43://+
                                return string.Concat("ОД.О.02");
                            case 22://+
                                return string.Concat("ОСК.О");
                            case 44://+
                                return string.Concat("ОД.О.03");
                            case 45://Дисциплины по выбору
                                return string.Concat("ОД.О.ДВ");
                            case 46://Факультативные дисциплины
                                return string.Concat("ФД.О");
                            case 41://Обязательные дисциплины
                                return string.Concat("ОД.О");
                        }
                        break;
                    case 11:
                        //Интернатура
                        switch (n)
                        {
                            case 11://Итого на подготовку интерн
                                return string.Concat("");
                            case 40://Теореография
                                return string.Concat("");
                            case 49://ИГА
                                return string.Concat("ИГА.И");
                            case 7://Практика
                                return string.Concat("П.И");
                            case 42://Спец. дисциплины
                                return string.Concat("ОД.И.01");
                            case 43://+
                                return string.Concat("ОД.И.02");
                            case 22://+
                                return string.Concat("ОСК.И");
                            case 44://+
                                return string.Concat("ОД.И.03");
                            case 45://Дисциплины по выбору
                                return string.Concat("ОД.И.ДВ");
                            case 46://Факультативные дисциплины
                                return string.Concat("ФД.И");
                            case 41://Обязательные дисциплины
                                return string.Concat("ОД.И");
                        }
                        break;
                }
            // From ТипГОСа 3.5 upward only levels 4 and 6 have indexes. Every other level,
            // including 1–3 and 7, reaches the final empty return.
            if (plr.ТипГОСа >= 3.5)
            {
                switch (plr.КодУровняОбразования)
                {
                    case 4:
                    case 6:
                        //СОО/НПО
                        switch (n)
                        {
                            // Where levels 4 and 6 differ, level 4 takes the first form, for
                            // example ОП vs ОД for n 60 and БД vs ОБД for n 64.
                            case 60: return (plr.КодУровняОбразования == 4) ? "ОП" : "ОД"; //Общеобразовательный цикл
                            case 61: return "НОО"; //Начальное общее образование
                            case 62: return "ООО"; //Основное общее образование
                            case 63: return "СОО"; //Среднее общее образование
                            case 64: return (plr.КодУровняОбразования == 4) ? "БД" : "ОБД"; //Базовые дисциплины
                            case 65: return (plr.КодУровняОбразования == 4) ? "ПД" : "ОДП"; //Профильные дисциплины
                            case 77: return "ПОО"; //Предлагаемые ОО
                            case 66: return "ПП"; //Профессиональная подготовка
                            // СГ is returned only for ТипГОСа exactly 4.5; any other value gives
                            // ОГСЭ.
                            case 67: return (plr.ТипГОСа == 4.5) ? "СГ" : "ОГСЭ"; //Общий гуманитарный и социально-экономический учебный цикл
                            case 68: return "ЕН"; //Математический и общий естественнонаучный учебный цикл
                            case 69: return "П"; //Профессиональный учебный цикл
                            // For example, 3.5 or 3.75 gives ОП, 4.5 gives ОП, and 4.0 gives ОПЦ.
                            case 70: return (plr.ТипГОСа <= 3.75) ? "ОП" : ((plr.ТипГОСа == 4.5) ? "ОП" : "ОПЦ"); //Общепрофессиональный цикл
                            // For example, 3.75 gives ПМ, 4.5 gives П, and 4.0 gives ПЦ.
                            case 71: return (plr.ТипГОСа <= 3.75) ? "ПМ" : ((plr.ТипГОСа == 4.5) ? "П" : "ПЦ"); //Профессиональный цикл
                            case 72: return "ПДП"; //Производственная практика (преддипломная)
                            case 4://Физкультура
                                return "ФК".ToUpper();
                            case 9://ИГА
                                return "ГИА";
                            case 5://Практика
                                return "Пр";
                            case 6://Уч.практика
                                return "У";
                            case 7://Пр.практика
                                return "П";
                            // Any n not listed gives an empty index for levels 4 and 6.
                            default:
                                return "";
                        }
                }
            }
            return "";
        }

        /// <summary>
        /// Maps block number n to a full display name, using the same three ТипГОСа checks as
        /// BlockIndexByDefault. Besides blocks, it also names total rows: n 11 and 12 and, at some
        /// levels, 1000 and 1001. A break inside a level's switch leaves the name empty, which is
        /// how several n values are left unnamed at some levels.
        /// </summary>
        public string BlockByDefault(int n, dsSOLBEFEN.ПланыRow plr, bool MagM3)
        {
            if (plr == null) return "";
            if (plr.IsТипГОСаNull() || plr.IsКодУровняОбразованияNull()) return "";
            // ТипГОСа 2 names mirror the index table. Levels 2 and 3 differ from level 1 only at n
            // 3 and n 5.
            if (plr.ТипГОСа == 2f)
                switch (plr.КодУровняОбразования)
                {
                    case 1:
                        //Специалист
                        switch (n)
                        {
                            case 1://ОГСЭ
                                return "Цикл общих гуманитарных и социально-экономических дисциплин";
                            case 2://ОЕН
                                return "Цикл общих математических и естественнонаучных дисциплин";
                            case 3://ОПД
                                return "Цикл общепрофессиональных дисциплин";
                            case 4://СД
                                return "Цикл специальных дисциплин";
                            case 5://ДС
                                return "Дисциплины специализации";
                            case 6://ФТД
                                return "Факультативы";
                            case 7://Резерв
                                return "Резерв";
                        }
                        break;
                    case 2:
                    case 3:
                        //Бакалавр/Магистр
                        switch (n)
                        {
                            case 1://ОГСЭ
                                return "Цикл общих гуманитарных и социально-экономических дисциплин";
                            case 2://ОЕН
                                return "Цикл общих математических и естественнонаучных дисциплин";
                            case 3://ОПД
                                return "Цикл дисциплин направления";
                            case 4://СД
                                return "Цикл специальных дисциплин";
                            case 5://ДС
                                return "Научно-исследовательская работа";
                            case 6://ФТД
                                return "Факультативы";
                            case 7://Резерв
                                return "Резерв";
                        }
                        break;
                }
            if (plr.ТипГОСа == 3f)
                switch (plr.КодУровняОбразования)
                {
                    case 1:
                    case 2:
                        //Специалист/Бакалавр
                        switch (n)
                        {
                            case 1:
                                // Military plans use their own wording for this block, for
                                // physical culture (n 4) and for practice (n 5).
                                return plr.Военные ? "Гуманитарный и социально-экономический цикл" : "Гуманитарный, социальный и экономический цикл";//-ГСЭ-
                            case 2:
                                return "Математический и естественнонаучный цикл";//-ЕН-
                            case 3:
                                return "Профессиональный цикл";//-ОПД-
                            case 13:
                                return "Дисциплины (модули) специализации";//-"СПЕЦИАЛИЗАЦИЯ"
                            case 4:
                                return plr.Военные ? "Физическая подготовка" : "Физическая культура";//-"Физкультура"
                            case 5:
                                return plr.Военные ? "Практики (в том числе научно-исследовательская работа)" : "Практики, НИР";//-"ПРАКТИКА"
                            case 6:
                                return "Учебная практика";//-"Учебная практика"
                            case 8:
                                return "Научно-исследовательская работа";//-"Научные исследования"
                            case 7:
                                return "Производственная практика";//-"Производственная практика"
                            case 9://ИГА
                                return plr.ТипГОСа == 3.5 ? "Государственная итоговая аттестация" : "Итоговая государственная аттестация";
                            case 10:
                                return "Факультативы";//-"Факультативные занятия"
                            case 1000://Суммарно
                                // For example, a non-military level-2 plan gives "Итого по циклам
                                // Б1 - Б3", and a military level-1 plan gives "Итого по циклам С1
                                // - С4".
                                return string.Concat("Итого по циклам ", (plr.КодУровняОбразования == 2 ? "Б" : "С"), "1 - ", (plr.КодУровняОбразования == 2 ? "Б" : "С"), plr.Военные ? "4" : "3");
                            case 11:
                                return "Итого по ООП (без факультативов)";
                            case 12:
                                return "Итого (с факультативами)";
                        }
                        break;
                    case 3:
                        //Магистратура
                        switch (n)
                        {
                            // At level 3, n 3, 13, 14 and 4 end in break. The later ТипГОСа 3.5
                            // check fails for ТипГОСа 3, so these blocks get an empty name.
                            case 3://-ОПД-
                                break;
                            case 13://-"СПЕЦИАЛИЗАЦИЯ"
                                break;
                            case 14://Диссертация
                                break;
                            case 1:
                                return "Общенаучный цикл";//-ГСЭ-
                            case 2:
                                return "Профессиональный цикл";//-ЕН-
                            case 4:
                                break;//-"Физкультура"
                            case 5:
                                return "Практики, НИР";//-"ПРАКТИКА"
                            case 6:
                                return "Учебная практика";//-"Учебная практика"
                            case 8:
                                return "Научно-исследовательская работа";//-"Научные исследования"
                            case 7:
                                return "Производственная практика";//-"Производственная практика"
                            case 15:
                                return "Диссертация";//-"Диссертация"
                            case 16:
                                return "Гос. экзамены и защита";//-"Гос.экзамен"
                            case 9:
                                return "Итоговая государственная аттестация";//-"ИГА"
                            case 10:
                                return "Факультативы";//-"Факультативные занятия"
                            case 1000://Суммарно
                                // With MagM3 this gives "Итого по циклам М1, М2, М3", otherwise it
                                // stops at М2.
                                return "Итого по циклам М1, М2" + (MagM3 ? ", М3" : "");
                            case 11:
                                return "Итого по ООП (без факультативов)";
                            case 12:
                                return "Итого (с факультативами)";
                        }
                        break;
                    case 7:
                        //Аспирантура
                        switch (n)
                        {
                            // These n values end in break and so get an empty name at level 7
                            // under ТипГОСа 3.
                            case 9://0
                                break;
                            case 10://0
                                break;
                            case 13://-0
                                break;
                            case 14://-0
                                break;
                            case 22:
                            case 23:
                            case 24:
                            case 25:
                            case 26:
                                break;
                            case 12://-"Итого по программе"
                                return "Итого c факультативами";
                            case 11://-"Итого по программе"
                                return "Итого на подготовку аспиранта";
                            case 1001://-"Итого по программе"
                                // n 1001 names a combined total of the practice block and the
                                // research block.
                                return "Суммарно Блок 2 \"Практика\" и Блок 3 \"Научно-исследовательская работа\"";
                            case 20://-"Образовательная составляющая"
                                return "Образовательная составляющая";
                            case 21://-"Исследоательская составляющая"
                                return "Исследовательская составляющая";
                            case 7://-"Практика"
                                return "Практика";
                            case 8://-"НИР"
                                return "Научно-исследовательская работа аспиранта и выполнение диссертации на соискание ученой степени кандидата наук";
                            case 15://-"Подготовка к защите диссертации"
                                return "Подготовка к защите диссертации на соискание ученой степени кандидата";
                            case 27://-"Спец. дисциплины"
                                return "Специальные дисциплины отрасли науки и научной специальности";
                            case 28://-"Дисциплины по выбору"
                                return "Дисциплины по выбору аспиранта";
                            case 29://-"Факультативные дисциплины"
                                return "Факультативные дисциплины";
                            case 30://-"Обязательные дисциплины"
                                return "Обязательные дисциплины";
                            case 31://-"Кондидатские экзамены"
                                return "Кандидатские экзамены";
                        }
                        break;
                    case 10:
                        //Ординатура
                        switch (n)
                        {
                            // Levels 10 and 11 share names except for the total (n 11) and the
                            // electives (n 45), which name ординатор or интерн.
                            case 12://-"Итого по программе"
                                return "Итого c факультативами";
                            case 11://-"Итого по программе"
                                return "Итого на подготовку ординатора";
                            case 40://Теореография
                                return "Теоретическое обучение";
                            case 49://ИГА
                                return "Итоговая государственная аттестация";//-"Итоговая государственная аттестация"
                            case 7://Практика
                                return "Практика";
                            case 42://Спец. дисциплины
                                return "Специальные дисциплины";
                            case 43://+
                                return "Смежные дисциплины";
                            case 22://+
                                return "Обучающий симуляционный курс";
                            case 44://+
                                return "Фундаментальные дисциплины";
                            case 45://Дисциплины по выбору
                                return "Дисциплины по выбору ординатора";
                            case 46://Факультативные дисциплины
                                return "Факультативные дисциплины";
                            case 41://Обязательные дисциплины
                                return "Обязательные дисциплины";
                        }
                        break;
                    case 11:
                        //Интернатура
                        switch (n)
                        {
                            case 12://-"Итого по программе"
                                return "Итого c факультативами";
                            case 11://-"Итого по программе"
                                return "Итого на подготовку интерна";
                            case 40://Теореография
                                return "Теоретическое обучение";
                            case 49://ИГА
                                return "Итоговая государственная аттестация";//-"Итоговая государственная аттестация"
                            case 7://Практика
                                return "Практика";
                            case 42://Спец. дисциплины
                                return "Специальные дисциплины";
                            case 43://+
                                return "Смежные дисциплины";
                            case 22://+
                                return "Обучающий симуляционный курс";
                            case 44://+
                                return "Фундаментальные дисциплины";
                            case 45://Дисциплины по выбору
                                return "Дисциплины по выбору интерна";
                            case 46://Факультативные дисциплины
                                return "Факультативные дисциплины";
                            case 41://Обязательные дисциплины
                                return "Обязательные дисциплины";
                        }
                        break;
                }
            // From ТипГОСа 3.5 upward the university levels 1, 2, 3 and the levels 10–12 share one
            // table of names.
            if (plr.ТипГОСа >= 3.5)
            {
                switch (plr.КодУровняОбразования)
                {
                    case 1:
                    case 2:
                    case 3:
                    case 10:
                    case 11:
                    case 12:
                        switch (n)
                        {
                            case 12: return "Итого (с факультативами)";
                            case 11: return "Итого по ОП (без факультативов)";
                            case 1: return "Дисциплины (модули)";
                            case 104: return "Базовая часть";
                            case 105: return "Вариативная часть";
                            // The wording depends on both values. ТипГОСа above 3.5 gives
                            // "Практика" for levels 1, 2, 3 and 10, and plain "Практики" for 11
                            // and 12. At exactly 3.5 it gives "Практики", with the НИР clause
                            // added for levels 1 and 3. For example, 3.5 at level 1 gives the long
                            // form, and 3.75 at level 2 gives "Практика".
                            case 5: return plr.ТипГОСа > 3.5 ? (plr.КодУровняОбразования == 2 || plr.КодУровняОбразования == 3 || plr.КодУровняОбразования == 1 || plr.КодУровняОбразования == 10 ? "Практика" : "Практики" + (plr.КодУровняОбразования == 3 || plr.КодУровняОбразования == 1 ? ", в том числе научно-исследовательская работа (НИР)" : "")) : "Практики" + (plr.КодУровняОбразования == 3 || plr.КодУровняОбразования == 1 ? ", в том числе научно-исследовательская работа (НИР)" : "");
                            case 504: return "Базовая часть";
                            case 505: return "Вариативная часть";
                            case 8: return "Научно-исследовательская работа";
                            case 9: return "Государственная итоговая аттестация";
                            // For example, 3.5 gives "Факультативы" and 3.75 gives "Факультативные
                            // дисциплины".
                            case 10: return plr.ТипГОСа >= 3.75 ? "Факультативные дисциплины" : "Факультативы";
                        }
                        break;
                    case 7:
                        // Level 7 has two layouts. Below 3.75 it keeps the
                        // disciplines/practice/research blocks. At 3.75 and above it uses the
                        // scientific and educational components (n 21, 20) and the
                        // interim-attestation rows 79–81.
                        if (plr.ТипГОСа < 3.75)
                            switch (n)
                            {
                                case 12: return "Итого (с факультативами)";
                                case 11: return "Итого на подготовку аспиранта";
                                case 1: return "Дисциплины (модули)";
                                case 104: return "Базовая часть";
                                case 105: return "Вариативная часть";
                                case 1001: return "Суммарно Блок 2 \"Практики\" и Блок 3 \"Научные исследования\"";
                                case 7: return "Практики";
                                case 504: return "Базовая часть";
                                case 505: return "Вариативная часть";
                                case 8: return "Научные исследования";
                                case 9: return "Государственная итоговая аттестация";
                                case 10: return plr.ТипГОСа >= 3.75 ? "Факультативные дисциплины" : "Факультативы"; ;
                            }
                        else
                            switch (n)
                            {
                                case 12: return "Итого (с факультативами)";
                                case 11: return "Итого по ОП (без факультативов)";
                                case 21: return "Научный компонент";
                                case 8: return "Научная деятельность, направленная на подготовку диссертации к защите";
                                case 79: return "Подготовка публикаций и(или) заявок на патенты";
                                case 81: return "Промежуточная аттестация по этапам выполнения научного исследования";
                                case 20: return "Образовательный компонент";
                                case 1: return "Дисциплины (модули)";
                                case 7: return "Практика";
                                case 80: return "Промежуточная аттестация по дисциплинам (модулям) и практике";
                                case 9: return "Итоговая аттестация";
                            }
                        break;
                    // Level 13 names only n 1; any other n gives an empty name.
                    case 13:
                        switch (n)
                        {
                            case 1: return "Дисциплины (модули)";
                        }
                        break;
                    case 4:
                    case 6:
                        //СОО/НПО
                        switch (n)
                        {
                            // For levels 4 and 6, optional blocks (n 10) and n 73–76 get an empty
                            // name.
                            case 10:
                            case 73:
                            case 74:
                            case 75:
                            case 76: break;
                            // Level 4 uses "подготовка" and level 6 uses "цикл", both in upper
                            // case like the other top-level blocks of these levels.
                            case 60: return plr.КодУровняОбразования != 4 ? "Общеобразовательный цикл".ToUpper() : "Общеобразовательная подготовка".ToUpper(); //Общеобразовательный цикл
                            case 61: return "Начальное общее образование"; //Начальное общее образование
                            case 62: return "Основное общее образование"; //Основное общее образование
                            case 63: return "Среднее общее образование"; //Среднее общее образование
                            case 64: return "Базовые дисциплины"; //Базовые дисциплины
                            case 65: return "Профильные дисциплины"; //Профильные дисциплины
                            case 77: return "Предлагаемые ОО"; //Предлагаемые ОО
                            case 66: return "Профессиональная подготовка".ToUpper(); //Профессиональная подготовка
                            case 67: return (plr.ТипГОСа == 4.5) ? "Социально-гуманитарный цикл" : "Общий гуманитарный и социально-экономический учебный цикл"; //Общий гуманитарный и социально-экономический учебный цикл
                            case 68: return "Математический и общий естественнонаучный учебный цикл"; //Математический и общий естественнонаучный учебный цикл
                            case 69: return "Профессиональный учебный цикл"; //Профессиональный учебный цикл
                            case 70: //ОП
                                // For example, level 4 at ТипГОСа 3.5 gives "Общепрофессиональные
                                // дисциплины", while level 6 at 3.5, or level 4 at 4.0, gives
                                // "Общепрофессиональный цикл".
                                if (plr.ТипГОСа <= 3.75 && plr.КодУровняОбразования == 4) return "Общепрофессиональные дисциплины";
                                else return "Общепрофессиональный цикл";
                            case 71: //П
                                // For example, 3.75 gives "Профессиональные модули" and 4.0 gives
                                // "Профессиональный цикл".
                                if (plr.ТипГОСа <= 3.75) return "Профессиональные модули";
                                else return "Профессиональный цикл";
                            case 72: return "Производственная практика (преддипломная)".ToUpper(); //Производственная практика (преддипломная)
                            case 4: return "Физическая культура".ToUpper(); //Физкультура
                            case 9: return "Государственная итоговая аттестация"; //ИГА
                            case 12: return "Итого (с факультативами)";
                            case 11: return "Итого по ОП";
                        }
                        break;
                }
                // This line is reached only when the level switch above did not return. Level
                // codes 102–104 match no case there, so for them n 1 gives "Предметы" and every
                // other n gives an empty name.
                if (n == 1 && plr.КодУровняОбразования >= 102 && plr.КодУровняОбразования <= 104) return "Предметы";
            }
            return "";
        }
        /// <summary>
        /// Names a block part by type t, matching the codes the builder passes for parts (2 for the
        /// basic part, 3 for the variative part). Returns empty for a null plan or null columns.
        /// For t 2 and 3 the wording changes at ТипГОСа 3.5: values up to 3.5 use the older names
        /// that the builder writes directly, and higher values use the newer ones. t 4 gives
        /// "Комплексная часть" for any ТипГОСа, and any other t gives an empty string.
        /// </summary>
        public string PartByDefault(int t, dsSOLBEFEN.ПланыRow plr)
        {
            if (plr == null) return "";
            if (plr.IsТипГОСаNull() || plr.IsКодУровняОбразованияNull()) return "";

            switch (t)
            {
                case 2:
                    // 3.5 itself still gets the older name: t 2 gives "Базовая часть" at 3.5 and
                    // "Обязательная часть" at 3.75.
                    if (plr.ТипГОСа <= 3.5) return "Базовая часть";
                    if (plr.ТипГОСа > 3.5) return "Обязательная часть";
                    break;
                case 3:
                    if (plr.ТипГОСа <= 3.5) return "Вариативная часть";
                    if (plr.ТипГОСа > 3.5) return "Часть, формируемая участниками образовательных отношений";
                    break;
                case 4:
                    return "Комплексная часть";
            }

            return "";
        }
    }
}
