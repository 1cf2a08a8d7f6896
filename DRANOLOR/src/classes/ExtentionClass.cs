/*
 * Extension methods that rebuild a requirement row's Functions or Skills text from its child rows,
 * one Name per line, joined with CRLF.
 */
using System.Linq;
using SOLBEFEN;

namespace DRANOLOR.classes
{
    public static class ExtentionClass
    {
        public static void FillReqFunctions(this global::SOLBEFEN.dsSOLBEFEN.plOrgRequirenmentsRow req)
        {
            if (req == null) return;
            // RowState is tested before IsNameNull because deleted rows cannot be read; with no
            // qualifying children the text becomes an empty string.
            var arr = req.GetplOrgRequirenmentsFuncsRows().ToList().Where(dr => dr.RowState != System.Data.DataRowState.Deleted && !dr.IsNameNull()).Select(dr => dr.Name).ToArray();
            req.Functions = string.Join("\r\n", arr);
        }

        /// <summary>
        /// Skills counterpart of FillReqFunctions; a null row is ignored the same way.
        /// </summary>
        public static void FillReqSkills(this global::SOLBEFEN.dsSOLBEFEN.plOrgRequirenmentsRow req)
        {
            if (req == null) return;
            var arr = req.GetplOrgRequirenmentsSkillsRows().ToList().Where(dr => dr.RowState != System.Data.DataRowState.Deleted && !dr.IsNameNull()).Select(dr => dr.Name).ToArray();
            req.Skills = string.Join("\r\n", arr);
        }
    }
}
