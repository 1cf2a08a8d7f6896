/*
 * Compares the plan's per-course contingent (student and group counts) with dean's-office figures,
 * and either reports mismatches or writes those figures back into the plan and the group table. It
 * also checks that a plan hours row's weeks and days equal the sum of its split rows, and builds
 * DataTable filter strings for a fixed set of attestation work types. The contingent work runs
 * course by course over plds.ПланыКонтингент for PRow and an OOP code. Group rows carried in the
 * input array are both checked and updated. The filter built by GetGIAFilter is limited to the
 * split-row codes that GetПланыРазбиенияForProf collects for a profile.
 */
using System;
using System.Collections.Generic;
using System.Data;
using RepDesigner = FastReport.Design.StandardDesigner.Designer;
using FastReport.Controls;
using FastReport;
using System.Windows.Forms;
using System.Security.Cryptography;
using System.Xml.XPath;
using System.Xml.Serialization;
using System.Data.Common;


namespace SOLBEFEN
{
    public partial class clsWorkSpace : IDisposable
    {
        /// <summary>
        /// Each cnt_dek value, keyed by course, holds [0] the students summed over groups, [1] the
        /// group count, [2] the admission plan and, optionally, [3] a List&lt;DataRow&gt; of
        /// groups. When is_check is true, it only compares and reports through res. When is_check
        /// is false, it synchronizes the plan rows with cnt_dek, and the group data too when
        /// from_real_stud is set.
        /// </summary>
        private bool ContEquals(Dictionary<int, object[]> cnt_dek, int prof, bool is_check, ref DataTable res, string plan_name = "", string tab_name = "", string err_name = "", bool from_real_stud = true, bool tbl_with_data = false)
        {
            // A zero profile is replaced by the plan's active OOP code, so the select below
            // filters on that code.
            if (prof == 0)
            {
                prof = (int)Global.GetValueIsDBNull(PRow["КодАктивногоООП"]);
            }

            int[] cnt14 = null;
            object[] cnt11 = null;
            DataRow[] drs = null;
            bool is_changed = false;

            // This flag decides whether element [0] and the per-group columns take part in the
            // check and the synchronization.
            bool is_stud_year = Global.HasStudInYear(PRow["УчебныйГод"].ToString());

            bool isvalid = true;
            bool is_all_valid = true;
            // Courses run from 1 to CountC. A course missing from cnt_dek gives a null cnt11,
            // which every comparison below treats as zero students and zero groups.
            for (int i = 1; i <= CountC; i++)
            {
                cnt11 = cnt_dek.ContainsKey(i) ? cnt_dek[i] : null;
                // IsNull(КодООП,0) lets a profile of 0 match plan rows whose КодООП is null.
                drs = plds.ПланыКонтингент.Select("КодПлана=" + PRow.Код.ToString() + " AND Курс = " + i.ToString() + " and IsNull(КодООП,0)=" + prof.ToString());

                // cnt14 holds the plan side as [0] students and [1] groups. A missing row, or a
                // null student count, gives {0,0}.
                if (drs.Length > 0 && !drs[0].IsNull("ЧислоОбучающихся"))
                {
                    cnt14 = new int[] { (int)Global.GetValueIsDBNull(drs[0]["ЧислоОбучающихся"]), (int)Global.GetValueIsDBNull(drs[0]["ЧислоГрупп"]) };
                }
                else
                {
                    cnt14 = new int[2];
                }

                if (is_check)
                {
                    // isvalid is reset for each course, so the Fact/Plan/RUP filling below is
                    // triggered only by a failure in this course.
                    isvalid = true;
                    // Plan students are compared with the dean's admission plan [2], and plan
                    // groups with [1]. The group-sum [0] is compared only when is_stud_year is
                    // set. Example: plan 50 students in 2 groups against dean [48, 2, 50] fails
                    // only in a year with students.
                    if ((is_stud_year && cnt14[0] != (cnt11 == null ? 0 : (int)cnt11[0])) || cnt14[1] != (cnt11 == null ? 0 : (int)cnt11[1]) || cnt14[0] != (cnt11 == null ? 0 : (int)cnt11[2]))
                    {
                        // A mismatch is handled in one of three ways: with res and no
                        // tbl_with_data, a readable text row is added per mismatch; with
                        // tbl_with_data, the course is marked invalid; with res null, the method
                        // returns false at the first mismatch.
                        if (res != null && !tbl_with_data)
                            res.Rows.Add(new object[] { plan_name, tab_name, err_name, "Курс " + i.ToString() + ": Обучающихся в плане " + cnt14[0] + ", " + (is_stud_year ? "в Деканате (сумма обучающихся по группам) - " + (cnt11 == null ? "0" : Convert.ToString(cnt11[0])) + ", " : "") + "в Деканате (план набора) - " + (cnt11 == null ? "0" : Convert.ToString(cnt11[2])) + " / Групп в плане " + cnt14[1] + ", в Деканате - " + (cnt11 == null ? "0" : Convert.ToString(cnt11[1])) });
                        else if (res != null & tbl_with_data)
                            isvalid = false;
                        else
                            return false;
                    }

                    // Element [3], when present, must be non-null, because GetType is called on
                    // it.
                    if (is_stud_year && cnt11 != null && cnt11.Length > 3 && cnt11[3].GetType() == typeof(List<DataRow>))
                    {
                        foreach (DataRow dr in cnt11[3] as List<DataRow>)
                        {
                            // Each group's plan columns are tested in five pairs against their
                            // fact counterparts. Each failing pair is handled the same three ways
                            // as the course-level check.
                            if (Global.GetValueIsDBNull(dr["ПланНабора"]) != Global.GetValueIsDBNull(dr["Учащихся"]))
                            {
                                if (res != null && !tbl_with_data)
                                    res.Rows.Add(new object[] { plan_name, tab_name, err_name, "Группа " + dr["Название"].ToString() + ": План набора не соответствует числу обучающихся в группе (" + Global.GetValueIsDBNull(dr["ПланНабора"]).ToString() + " <> " + Global.GetValueIsDBNull(dr["Учащихся"]).ToString() + ")" });
                                else if (res != null & tbl_with_data)
                                    isvalid = false;
                                else
                                    return false;
                            }
                            if (Global.GetValueIsDBNull(dr["ПланНабораБ"]) != Global.GetValueIsDBNull(dr["ПланНабораБФакт"]))
                            {
                                if (res != null && !tbl_with_data)
                                    res.Rows.Add(new object[] { plan_name, tab_name, err_name, "Группа " + dr["Название"].ToString() + ": План набора на бюджет не соответствует числу обучающихся в группе (" + Global.GetValueIsDBNull(dr["ПланНабораБ"]).ToString() + " <> " + Global.GetValueIsDBNull(dr["ПланНабораБФакт"]).ToString() + ")" });
                                else if (res != null & tbl_with_data)
                                    isvalid = false;
                                else
                                    return false;
                            }
                            if (Global.GetValueIsDBNull(dr["ПланНабораКом"]) != Global.GetValueIsDBNull(dr["ПланНабораКомФакт"]))
                            {
                                if (res != null && !tbl_with_data)
                                    res.Rows.Add(new object[] { plan_name, tab_name, err_name, "Группа " + dr["Название"].ToString() + ": План набора на коммерческой основе не соответствует числу обучающихся в группе (" + Global.GetValueIsDBNull(dr["ПланНабораКом"]).ToString() + " <> " + Global.GetValueIsDBNull(dr["ПланНабораКомФакт"]).ToString() + ")" });
                                else if (res != null & tbl_with_data)
                                    isvalid = false;
                                else
                                    return false;
                            }
                            if (Global.GetValueIsDBNull(dr["ПланНабораИностранцы"]) != Global.GetValueIsDBNull(dr["ПланНабораИностранцыФакт"]))
                            {
                                if (res != null && !tbl_with_data)
                                    res.Rows.Add(new object[] { plan_name, tab_name, err_name, "Группа " + dr["Название"].ToString() + ": План набора иностранцев на бюджетной основе не соответствует числу обучающихся в группе (" + Global.GetValueIsDBNull(dr["ПланНабораИностранцы"]).ToString() + " <> " + Global.GetValueIsDBNull(dr["ПланНабораИностранцыФакт"]).ToString() + ")" });
                                else if (res != null & tbl_with_data)
                                    isvalid = false;
                                else
                                    return false;
                            }
                            if (Global.GetValueIsDBNull(dr["ПланНабораИнДог"]) != Global.GetValueIsDBNull(dr["ПланНабораИнДогФакт"]))
                            {
                                if (res != null && !tbl_with_data)
                                    res.Rows.Add(new object[] { plan_name, tab_name, err_name, "Группа " + dr["Название"].ToString() + ": План набора иностранцев на коммерческой основе не соответствует числу обучающихся в группе (" + Global.GetValueIsDBNull(dr["ПланНабораИнДог"]).ToString() + " <> " + Global.GetValueIsDBNull(dr["ПланНабораИнДогФакт"]).ToString() + ")" });
                                else if (res != null & tbl_with_data)
                                    isvalid = false;
                                else
                                    return false;
                            }
                        }
                    }

                    // This runs for a course that failed, or when a FactN column for this course
                    // already exists in res. It adds FactN, PlanN and RUPN columns named by the
                    // course number, such as Fact2, Plan2 and RUP2.
                    if (tbl_with_data && (!isvalid || res.Columns["Fact" + i.ToString()] != null))
                    {
                        if (res.Columns["Fact" + i.ToString()] == null) res.Columns.Add(new DataColumn("Fact" + i.ToString(), typeof(int)));
                        if (res.Columns["Plan" + i.ToString()] == null) res.Columns.Add(new DataColumn("Plan" + i.ToString(), typeof(int)));
                        if (res.Columns["RUP" + i.ToString()] == null) res.Columns.Add(new DataColumn("RUP" + i.ToString(), typeof(int)));

                        // The Type column tells each res row what it stands for: 0 is students, 5
                        // is groups, and 1 to 4 are per-category sums over the groups.
                        if (res.Columns["Type"] != null)
                        {
                            foreach (DataRow dr in res.Rows)
                            {
                                if ((int)Global.GetValueIsDBNull(dr["Type"]) == 0)
                                {
                                    // Fact comes from the dean's group sum [0], Plan from the
                                    // admission plan [2], and RUP from the plan contingent. A null
                                    // element is written as 0.
                                    dr["Fact" + i.ToString()] = cnt11 == null ? 0 : (cnt11[0] ?? 0);
                                    dr["Plan" + i.ToString()] = cnt11 == null ? 0 : (cnt11[2] ?? 0);
                                    dr["RUP" + i.ToString()] = cnt14[0];
                                }
                                else if ((int)Global.GetValueIsDBNull(dr["Type"]) == 5)
                                {
                                    // Both Fact and Plan take the dean's group count, because
                                    // cnt11 has only one group figure.
                                    dr["Fact" + i.ToString()] = cnt11 == null ? 0 : (cnt11[1] ?? 0);
                                    dr["Plan" + i.ToString()] = cnt11 == null ? 0 : (cnt11[1] ?? 0);
                                    dr["RUP" + i.ToString()] = cnt14[1];
                                }
                                else if (is_stud_year && cnt11 != null && cnt11.Length > 3 && cnt11[3].GetType() == typeof(List<DataRow>))
                                {
                                    int fsum = 0, psum = 0;
                                    foreach (DataRow dr8 in cnt11[3] as List<DataRow>)
                                    {
                                        if ((int)Global.GetValueIsDBNull(dr["Type"]) == 1)
                                        {
                                            // Each pass writes the running total, so after the
                                            // loop the cell holds the full sum. Example: two
                                            // groups with ПланНабораБФакт 10 and 15 give 10, then
                                            // 25. RUP stays DBNull because the plan has no
                                            // per-category figure.
                                            dr["Fact" + i.ToString()] = fsum += (int)Global.GetValueIsDBNull(dr8["ПланНабораБФакт"]);
                                            dr["Plan" + i.ToString()] = psum += (int)Global.GetValueIsDBNull(dr8["ПланНабораБ"]);
                                            dr["RUP" + i.ToString()] = DBNull.Value;
                                        }
                                        else if ((int)Global.GetValueIsDBNull(dr["Type"]) == 2)
                                        {
                                            dr["Fact" + i.ToString()] = fsum += (int)Global.GetValueIsDBNull(dr8["ПланНабораКомФакт"]);
                                            dr["Plan" + i.ToString()] = psum += (int)Global.GetValueIsDBNull(dr8["ПланНабораКом"]);
                                            dr["RUP" + i.ToString()] = DBNull.Value;
                                        }
                                        else if ((int)Global.GetValueIsDBNull(dr["Type"]) == 3)
                                        {
                                            dr["Fact" + i.ToString()] = fsum += (int)Global.GetValueIsDBNull(dr8["ПланНабораИностранцыФакт"]);
                                            dr["Plan" + i.ToString()] = psum += (int)Global.GetValueIsDBNull(dr8["ПланНабораИностранцы"]);
                                            dr["RUP" + i.ToString()] = DBNull.Value;
                                        }
                                        else if ((int)Global.GetValueIsDBNull(dr["Type"]) == 4)
                                        {
                                            dr["Fact" + i.ToString()] = fsum += (int)Global.GetValueIsDBNull(dr8["ПланНабораИнДогФакт"]);
                                            dr["Plan" + i.ToString()] = psum += (int)Global.GetValueIsDBNull(dr8["ПланНабораИнДог"]);
                                            dr["RUP" + i.ToString()] = DBNull.Value;
                                        }
                                    }

                                }

                            }
                        }
                        // The overall result is cleared whenever this block runs, including when
                        // it ran only because the column already existed.
                        is_all_valid = false;
                    }
                }
                else
                {
                    // Synchronization mode writes dean's figures into the plan instead of
                    // reporting.
                    is_changed = false;
                    // Group data is touched only for a year with students, when the caller asked
                    // for actual figures and the group list is present.
                    if (is_stud_year && from_real_stud && cnt11 != null && cnt11.Length > 3 && cnt11[3].GetType() == typeof(List<DataRow>))
                    {
                        // The admission plan in the caller's array is replaced by the actual
                        // student sum. The array is shared through the dictionary, so the caller
                        // sees the change, and the course comparison below uses the new value.
                        cnt11[2] = (int)cnt11[0];
                        foreach (DataRow dr in cnt11[3] as List<DataRow>)
                        {
                            // Each plan column of the in-memory group row is overwritten with its
                            // fact counterpart.
                            if (Global.GetValueIsDBNull(dr["ПланНабора"]) != Global.GetValueIsDBNull(dr["Учащихся"]))
                            {
                                dr["ПланНабора"] = (int)Global.GetValueIsDBNull(dr["Учащихся"]);
                                is_changed = true;
                            }
                            if (Global.GetValueIsDBNull(dr["ПланНабораБ"]) != Global.GetValueIsDBNull(dr["ПланНабораБФакт"]))
                            {
                                dr["ПланНабораБ"] = (int)Global.GetValueIsDBNull(dr["ПланНабораБФакт"]);
                                is_changed = true;
                            }
                            if (Global.GetValueIsDBNull(dr["ПланНабораКом"]) != Global.GetValueIsDBNull(dr["ПланНабораКомФакт"]))
                            {
                                dr["ПланНабораКом"] = (int)Global.GetValueIsDBNull(dr["ПланНабораКомФакт"]);
                                is_changed = true;
                            }
                            if (Global.GetValueIsDBNull(dr["ПланНабораИностранцы"]) != Global.GetValueIsDBNull(dr["ПланНабораИностранцыФакт"]))
                            {
                                dr["ПланНабораИностранцы"] = (int)Global.GetValueIsDBNull(dr["ПланНабораИностранцыФакт"]);
                                is_changed = true;
                            }
                            if (Global.GetValueIsDBNull(dr["ПланНабораИнДог"]) != Global.GetValueIsDBNull(dr["ПланНабораИнДогФакт"]))
                            {
                                dr["ПланНабораИнДог"] = (int)Global.GetValueIsDBNull(dr["ПланНабораИнДогФакт"]);
                                is_changed = true;
                            }

                            // The update writes all five fact values to the group's Все_Группы
                            // record by Код, not only the columns that differed.
                            if (is_changed) Global.ExecuteNonQuery("Update Все_Группы Set ПланНабора = " + Global.GetValueIsDBNull(dr["Учащихся"]).ToString() +
                                                                                            ", ПланНабораБ = " + Global.GetValueIsDBNull(dr["ПланНабораБФакт"]).ToString() +
                                                                                            ", ПланНабораКом = " + Global.GetValueIsDBNull(dr["ПланНабораКомФакт"]).ToString() +
                                                                                            ", ПланНабораИностранцы = " + Global.GetValueIsDBNull(dr["ПланНабораИностранцыФакт"]).ToString() +
                                                                                            ", ПланНабораИнДог = " + Global.GetValueIsDBNull(dr["ПланНабораИнДогФакт"]).ToString() +
                                                                                            " Where Код = " + Convert.ToInt32(dr["Код"]).ToString(), null);
                        }
                    }

                    // Nothing is written when the plan already matches. When cnt11 is null and the
                    // plan has no row or zeros, this also continues, so the new-row branch below
                    // is reached only with a non-null cnt11.
                    if (cnt14[1] == (cnt11 == null ? 0 : (int)cnt11[1]) && cnt14[0] == (cnt11 == null ? 0 : (int)cnt11[2])) continue;
                    else
                    {
                        dsSOLBEFEN.ПланыКонтингентRow pcrow = null;
                        if (drs.Length > 0)
                        {
                            // Every plan row matching this course and OOP gets the same treatment.
                            for (int j = drs.Length - 1; j >= 0; j--)
                            {
                                pcrow = drs[j] as dsSOLBEFEN.ПланыКонтингентRow;
                                if (cnt11 != null)
                                {
                                    pcrow.ЧислоОбучающихся = (int)cnt11[2];
                                    // cnt11[1] must hold a boxed int. It is unboxed as int and
                                    // then narrowed to short.
                                    pcrow.ЧислоГрупп = (short)(int)cnt11[1];
                                }
                                else if (pcrow.IsЧислоПолучДопКвалификациюNull() && pcrow.IsЧислоСдающихКандидатскиеЭкзаменыNull() && pcrow.IsЧислоСоискателейNull())
                                    pcrow.Delete();
                                else
                                {
                                    pcrow.ЧислоОбучающихся = 0;
                                    pcrow.ЧислоГрупп = 0;
                                }
                            }
                        }
                        else
                        {
                            // cnt11 is non-null here: drs is empty, so cnt14 is {0,0}, and a null
                            // cnt11 would have matched and continued above.
                            pcrow = plds.ПланыКонтингент.NewПланыКонтингентRow();
                            pcrow.КодПлана = PRow.Код;
                            pcrow.Курс = (short)i;
                            pcrow["КодООП"] = Global.SetValueIsDBNull(prof, typeof(int));
                            pcrow.ЧислоОбучающихся = (int)cnt11[2];
                            pcrow.ЧислоГрупп = (short)(int)cnt11[1];
                            // The extra count columns start at 0 rather than null.
                            pcrow.ЧислоПолучДопКвалификацию = 0;
                            pcrow.ЧислоСдающихКандидатскиеЭкзамены = 0;
                            pcrow.ЧислоСоискателей = 0;

                            plds.ПланыКонтингент.AddПланыКонтингентRow(pcrow);
                        }
                    }


                }
            }

            // In table mode the result is is_all_valid alone, which stays true when is_check is
            // false.
            if (tbl_with_data) return is_all_valid;
            // Any row in res counts, including rows that were there before the call, so a
            // pre-filled table also gives false.
            if (is_check && res != null && res.Rows.Count > 0) return false;

            return true;
        }

        /// <summary>
        /// Returns true only when ph's weeks and days equal the total of its split rows marked
        /// Суммировать. A null ph gives false.
        /// </summary>
        public bool IsEqual(dsSOLBEFEN.ПланыНовыеЧасыRow ph)
        {
            if (ph != null)
            {
                // Weeks and days are summed separately and combined below.
                int nd = (int)Global.GetValueIsDBNull(plds.ПланыРазбиения.Compute("Sum(Недель)", "КодПланыНовыеЧасы=" + ph.Код.ToString() + " and Суммировать=true"));
                int dd = (int)Global.GetValueIsDBNull(plds.ПланыРазбиения.Compute("Sum(Дней)", "КодПланыНовыеЧасы=" + ph.Код.ToString() + " and Суммировать=true"));
                int dtemp = 0;
                // A week counts as 6 days. Example: ph at 3 weeks 2 days is 20 days, and splits of
                // 2 weeks 1 day plus 1 week 1 day also total 20, so the result is true.
                dtemp += nd * 6 + dd;
                if ((int)Global.GetValueIsDBNull(ph["Недель"]) * 6 + (int)Global.GetValueIsDBNull(ph["Дней"]) == dtemp) return true;
            }
            return false;
        }

        /// <summary>
        /// Returns a DataTable filter that selects rows whose clname column holds one of ten
        /// TypesWorksPlan values, prefixed by the profile's split-row code restriction when there
        /// is one.
        /// </summary>
        public string GetGIAFilter(string clname = "КодВидаРабот", int profile = 0)
        {
            // Example result: "Код IN (7, 9) AND (КодВидаРабот = a or КодВидаРабот = b …)". With
            // an empty prefix, only the work-type condition remains.
            return GetПланыРазбиенияForProf(profile) + "(" + clname + " = " + ((int)TypesWorksPlan.ГосударственнаяАтестация).ToString() +
                          " or " + clname + " = " + ((int)TypesWorksPlan.ПодготовкаКГИА).ToString() +
                          " or " + clname + " = " + ((int)TypesWorksPlan.ПроведениеINIICyda).ToString() +
                          " or " + clname + " = " + ((int)TypesWorksPlan.МеждисциплинарныйИГОСЭКFinalЭкзамен).ToString() +
                          " or " + clname + " = " + ((int)TypesWorksPlan.ЭкзаменINIVCyda).ToString() +
                          " or " + clname + " = " + ((int)TypesWorksPlan.ЭкзаменVCyda).ToString() +
                          " or " + clname + " = " + ((int)TypesWorksPlan.МеждисциплинарныйСПОFinalЭкзамен).ToString() +
                          " or " + clname + " = " + ((int)TypesWorksPlan.ЭкзаменVICyda).ToString() +
                          " or " + clname + " = " + ((int)TypesWorksPlan.ЭкзаменVIICyda).ToString() +
                          " or " + clname + " = " + ((int)TypesWorksPlan.ОсновнойГосударственныйЭкзамен).ToString() +
                          ")";
        }

        /// <summary>
        /// Collects the Код of every ПланыРазбиения row reachable from the plan lines of a profile,
        /// through their ПланыНовыеЧасы rows, and returns them as an IN clause ending in " AND ".
        /// </summary>
        private string GetПланыРазбиенияForProf(int profile = 0)
        {
            string pr_filt = "";
            // Plan lines with ТипОбъекта 1 or 5 are skipped. DefFilterOOPCode supplies the profile
            // condition on КодООП.
            foreach (DataRow drow in plds.ПланыСтроки.Select("ТипОбъекта <>" + "1" + " AND ТипОбъекта<>" + "5" + " AND " + DefFilterOOPCode("КодООП", profile)))
            {
                foreach (dsSOLBEFEN.ПланыНовыеЧасыRow ph in (drow as dsSOLBEFEN.ПланыСтрокиRow).GetПланыНовыеЧасыRows())
                {
                    foreach (dsSOLBEFEN.ПланыРазбиенияRow pdrw in ph.GetПланыРазбиенияRows())
                    {
                        // Codes are joined with ", ". The first one gets no separator.
                        pr_filt += (pr_filt != "" ? ", " : "") + pdrw.Код.ToString();
                    }
                }
            }
            // With no codes the prefix stays empty, so a filter built on it places no limit on
            // Код.
            if (pr_filt != "")
                pr_filt = "Код IN (" + pr_filt + ") AND ";
            return pr_filt;
        }


        /// <summary>
        /// Формирует объект отчета о учебном плане.
        /// </summary>
        public void CreateFReportOOP()
        {
            // Delegates to the one-argument overload, passing true.
            CreateFReportOOP(true);
        }
    }

}
