/*
 * Helpers for the contingent check dialog that build DataTable.Select filter strings over the
 * workspace's plan dataset (ws.plds). They pick out course-work and course-project rows and
 * practice hours for one program code (prof), and total student numbers per course. Course works
 * are taken from both the split table and the new-hours table using the same exclusion filter. The
 * toolbar Start item hands off to StartOperation, and Cancel closes the form.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using DevExpress.XtraEditors;
using SOLBEFEN;
using System.Data.SqlClient;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Grid;

namespace DRANOLOR
{
    public partial class dlgCheckContingent : DevExpress.XtraEditors.XtraForm
    {
        private DataRow[] GetKPDistr(clsWorkSpace ws, int prof)
        {
            // Matches rows that fail the program filter for prof, so rows of other programs are
            // also excluded below.
            string noVis = " OR (NOT " + ws.DefFilterOOPCode("КодООП", prof) + ")";
            string WhereKPDistr = "";
            // Collects the codes of discipline and block rows, plus rows of other programs, as a
            // comma-separated list such as "5, 7".
            foreach (DataRow r in ws.plds.ПланыСтроки.Select("ТипОбъекта=" + ((int)GlobalEnums.TypePlanObjects.Дисциплины).ToString() + " or ТипОбъекта=" + ((int)GlobalEnums.TypePlanObjects.Блок).ToString() + noVis))
                WhereKPDistr = WhereKPDistr + (WhereKPDistr == "" ? "" : ", ") + r["Код"].ToString();

            // With codes 5 and 7 this becomes "КодОбъекта NOT IN (5, 7)"; with no codes the
            // condition is skipped and only the work type filters.
            if (WhereKPDistr != "") WhereKPDistr = "КодОбъекта NOT IN (" + WhereKPDistr + ")";

            // Returns course works and course projects whose object is not in the excluded list,
            // sorted by КодПланыНовыеЧасы.
            return ws.plds.ПланыРазбиения.Select((WhereKPDistr == "" ?
                "" :
                WhereKPDistr + " and ") +
                "(КодВидаРаботы=" + ((int)GlobalEnums.NameTypeRab.Курсовая).ToString() +
                " or КодВидаРаботы=" + ((int)GlobalEnums.NameTypeRab.Курсовой_проект).ToString() + ")",
                "КодПланыНовыеЧасы");
        }
        /// <summary>
        /// Uses the same exclusion as GetKPDistr but reads ПланыНовыеЧасы and sorts by Код.
        /// </summary>
        private DataRow[] GetKPHoursR(clsWorkSpace ws, int prof)
        {
            string noVis = " OR (NOT " + ws.DefFilterOOPCode("КодООП", prof) + ")";
            string WhereKPDistr = "";
            foreach (DataRow r in ws.plds.ПланыСтроки.Select("ТипОбъекта=" + ((int)GlobalEnums.TypePlanObjects.Дисциплины).ToString() + " or ТипОбъекта=" + ((int)GlobalEnums.TypePlanObjects.Блок).ToString() + noVis))
                WhereKPDistr = WhereKPDistr + (WhereKPDistr == "" ? "" : ", ") + r["Код"].ToString();

            if (WhereKPDistr != "") WhereKPDistr = "КодОбъекта NOT IN (" + WhereKPDistr + ")";

            return ws.plds.ПланыНовыеЧасы.Select((WhereKPDistr == "" ?
                "" :
                WhereKPDistr + " and ") +
                "(КодВидаРаботы=" + ((int)GlobalEnums.NameTypeRab.Курсовая).ToString() +
                " or КодВидаРаботы=" + ((int)GlobalEnums.NameTypeRab.Курсовой_проект).ToString() + ")",
                "Код");
        }
        private string GetNameSpecWork(clsWorkSpace ws, int id, dsSOLBEFEN.ПланыРазбиенияRow dist = null)
        {
            if (ws != null)
            {
                dsSOLBEFEN.СправочникВидыРаботRow r = ws.plds.СправочникВидыРабот.FindByКод(id);
                // Gives the work type name, followed by " / " and the split's name when a split
                // row with a non-empty name is given; returns "" when ws is null or the id is not
                // found.
                if (r != null) return r.Название + (dist != null && dist["Наименование"].ToString() != "" ? " / " + dist.Наименование : "");
            }
            return "";
        }

        /// <summary>
        /// обработка кнопки Отмена
        /// </summary>
        private void bCancel_Click(object sender, EventArgs e)
        {
            Close();
        }
        /// <summary>
        /// Обработка кнопки Выполнить
        /// </summary>
        private void bbiStart_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            StartOperation();
        }
        /// <summary>
        /// Массив практик в плане (в стро и новых часах)
        /// </summary>
        private DataRow[] GetPrHours(clsWorkSpace ws, int prof)
        {
            DataRow[] rrPract = ws.plds.ПланыСтроки.Select("ТипОбъекта=" + ((int)GlobalEnums.TypePlanObjects.База).ToString()
                + " and HideInTabPract <> 1 and (ВидОбъекта=" + ((int)GlobalEnums.ObjectKinds.Агрегат).ToString()
                + " or ВидОбъекта=" + ((int)GlobalEnums.ObjectKinds.Объект).ToString() + ") and " + ws.DefFilterOOPCode("КодООП", prof));
            // The parenthesis is opened only when practice rows exist; otherwise every practice
            // row in ПланыНовыеЧасы matches.
            string where = "КодВидаРаботы=" + ((int)GlobalEnums.NameTypeRab.Практика).ToString() + (rrPract.Length > 0 ? " and (" : "");
            foreach (DataRow rr in rrPract)
                where = where + (where.Substring(where.Length - 1, 1) == "(" ? "КодОбъекта=" : " or КодОбъекта=") + rr["Код"].ToString();
            if (rrPract.Length > 0) where = where + ")";
            return ws.plds.ПланыНовыеЧасы.Select(where);
        }

        /// <summary>
        /// Подсчитывает число обучающихся всего и по указанной специальности
        /// </summary>
        private Dictionary<int, int[]> GetCountStudList(clsWorkSpace ws, int prof)
        {
            Dictionary<int, int[]> kk = new Dictionary<int, int[]>();
            // Courses are keyed from 1 to ws.CountC; each value holds the count for prof first and
            // the plan total second.
            for (int i = 1; i <= ws.CountC; i++)
            {
                // IsNull(КодООП,0) makes prof 0 match rows with no program code; Sum over no
                // matching rows gives DBNull, which goes through Global.GetValueIsDBNull before
                // the int cast.
                kk.Add(i, new int[] { (int)Global.GetValueIsDBNull(ws.plds.ПланыКонтингент.Compute("Sum(ЧислоОбучающихся)",
                        "КодПлана=" + ws.PRow.Код.ToString() + " AND Курс = " + i.ToString() + " and IsNull(КодООП,0)=" + prof.ToString() + " AND ЧислоОбучающихся > 0")),
                        (int)Global.GetValueIsDBNull(ws.plds.ПланыКонтингент.Compute("Sum(ЧислоОбучающихся)", "КодПлана=" + ws.PRow.Код.ToString() + " AND Курс = " + i.ToString() + " AND ЧислоОбучающихся > 0"))});
            }
            return kk;
        }
    }
}
