/*
 * Keeps print settings as string values in rows of plds.rupIncludeParams with type 1, keyed by the
 * plan's Код and a name made of "PrintParam_" and a PrintParameterEnum number. Load fills these
 * rows for one plan, the workspace extension methods read and edit them in memory, and Save passes
 * the table to Global.Save. A second, global set lives in rupParams keyed by ws.EduForm rather
 * than by plan: SaveGlobalPrintParam copies the current plan's rows into it, and the Get methods
 * read it back. Both dictionary readers pass their result through CorrectStructure, so callers see
 * Courses_PrintMode in its newer form.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.Windows.Forms;

namespace SOLBEFEN.Plan
{
  public static class PrintParams
  {
    #region cruid

    /// <summary>
    /// Reads only rows of type 1 for this plan, the same type that every method below filters on.
    /// </summary>
    internal static void Load(dsSOLBEFEN plds, dsSOLBEFEN.ПланыRow parent)
    {
      var cnn = Global.cnn;

      SqlDataAdapter da = new SqlDataAdapter(Global.GetSelectCommand(plds.rupIncludeParams) +
        " WHERE rupId = " + parent.Код.ToString() +
        " AND type = 1", cnn);

      da.Fill(plds.rupIncludeParams);
    }

    /// <summary>
    /// Returns whatever Global.Save returns; tname is passed by reference so Global.Save can change
    /// it for the caller.
    /// </summary>
    internal static bool Save(dsSOLBEFEN plds, 
      ref string tname, bool delete,
      SqlConnection cnn = null, SqlTransaction tnn = null)
    {
      var is_ok = true;

      is_ok = Global.Save(plds.rupIncludeParams, ref tname, delete, cnn, tnn);

      return is_ok;
    }
    #endregion

    /// <summary>
    /// Values are stored as text under their number, so changing a number orphans saved settings.
    /// </summary>
    public enum PrintParameterEnum
    {
      /// <summary>
      /// Zero is also the key that GetPrintParamValues and GetGlobalPrintParamValues give to a row
      /// whose name suffix does not parse as an integer.
      /// </summary>
      unknown = 0,
      TabTitle = 1,
      TabGYP = 2,
      TabPlan = 3,
      TabPlanSvod = 4,
      TabPlanEdu = 5,
      TabPlanNIR = 6,
      TabCmptList = 7,
      TabCmptDistr = 8,
      TabCmptPS = 9,
      TabPrfStd = 10,
      TabSvod = 11,
      TabKP = 12,
      TabPractice = 13,
      TabDiagramm = 14,
      TabGIA = 15,
      TabDepartments = 16,
      TabNorms = 17,
      TabNote = 18,
      TabSpec = 19,
      TabPrPrepare = 20,
      TabCabinets = 21,
      TabOPStructure = 22,
      TabReduced = 23,
      TabCourses = 24,
      GYP_WithHeader = 100,
      PlanEdu_WithHeader = 101,
      PlanNIR_WithHeader = 102,
      Plan_ScaleMode = 103,
      Plan_ScaleModePercent = 104,
      Plan_ScaleModePage = 105,
      Courses_PrintMode = 106,
      Courses_PrintModeArr = 107,
      Courses_PrintModeAll = 108,
      Courses_PrintModeNotEmpty = 109,
      /// <summary>
      /// Declaration order differs from numeric order here and elsewhere; only the numbers reach
      /// the stored names.
      /// </summary>
      Courses_HideDateTime = 168,
      Courses_PrintFIO = 169,
      Plan_ShowFooter = 110,
      Plan_HideInvolvedInCalc = 111,
      Plan_HideEmptyColumn = 112,
      Plan_HideCompetence = 113,
      Plan_HideKafName = 114,
      GYP_HideEmpty = 115,
      GYP_OnlyWithContingent = 116,
      GYP_HideSummary = 117,
      GYP_HideDO = 118,
      GYP_HideProdoljit = 119,
      GYP_HideContingent = 120,
      GYP_HideDays = 121,
      GYP_OnlyActiveCourse = 122,
      GYP_ShowCourseNum = 123,
      GYP_UseLegend = 124,
      GYP_PDFWithFindAndCopy = 147,
      GYP_HideGYPSession = 148,
      GYP_HideSessionWithouDate = 149,
      GYP_Head_Kolontitle = 155,
      GYP_Head_Caption = 156,
      GYP_Head_OOP = 157,
      GYP_Head_Approve = 158,
      GYP_Head_Ministry = 159,
      GYP_Head_EduForm = 160,
      GYP_Head_Profil = 161,
      GYP_Head_ESign = 198,
      /// <summary>
      /// CorrectStructure treats a stored value below 10 as the older format and rewrites it to one
      /// of 107, 108 or 109.
      /// </summary>
      GYP_Head_Org = 162,
      GYP_Head_YearBegin = 163,
      GYP_Head_Years = 164,
      GYP_Head_Signs = 165,
      GYP_Head_Legend = 166,
      GYP_Head_CoursesInPageHeader = 167,
      Title_HideDepartment = 125,
      Title_HideFaculty = 126,
      Title_HideAccYear = 127,
      Title_HidbeginYear = 128,
      Title_HideProgramCode = 129,
      Title_HideQualification = 130,
      Title_HidePS = 131,
      Title_HidePSGroup = 132,
      Title_HideUselectedActivities = 133,
      Title_HideActivityPlusColumn = 134,
      Title_HideUtv = 135,
      Title_HideOdobr = 136,
      Title_HideSoglasov = 137,
      Title_HideOdobrProtocol = 138,
      Title_HideUtvDate = 139,
      Title_UseProfilePrefix = 140,
      Title_PDFWithFindAndCopy = 150,
      SPlan_HideDepartments = 141,
      Plan_NotExpandRows = 142,
      Plan_MarkDiffPr = 143,
      Plan_ShowWeekInPeriods = 144,
      Plan_ShowAsp1_3IfEmpty = 145,
      Plan_ShowAsp2_3IfEmpty = 146,
      Plan_AlignLeft = 151,
      Plan_RepeatIndex = 152,
      Plan_HideDateTime = 153,
      Plan_HideUserName = 154,

      /// <summary>
      /// General options use numbers from 1000 up, apart from the per-tab numbers below 1000.
      /// </summary>
      General_SelectAll = 1000,
      General_WithoutColontitle = 1001,
      General_ElSign = 1002,
      General_SplitOnPage = 1003,
      General_AllProfil = 1004,
      General_SaveParam = 1005,
      General_HidePrintForm = 1006,

      Pivot_Note = 170,
      CmptPS_HideEmpty = 171,
      CmptPS_OnlyVisible = 172,
      Note_HideHeader = 173,
      Reduce_HideOcenki = 174,
      Reduce_HideNotReduce = 175,

      EduPart_Head_Kolontitle = 176,
      EduPart_Head_Caption = 177,
      EduPart_Head_OOP = 178,
      EduPart_Head_Approve = 179,
      EduPart_Head_Ministry = 180,
      EduPart_Head_EduForm = 181,
      EduPart_Head_Profil = 182,
      EduPart_Head_ESign = 183,
      EduPart_Head_Org = 184,
      EduPart_Head_YearBegin = 185,
      EduPart_Head_Signs = 186,

      NIRPart_Head_Kolontitle = 187,
      NIRPart_Head_Caption = 188,
      NIRPart_Head_OOP = 189,
      NIRPart_Head_Approve = 190,
      NIRPart_Head_Ministry = 191,
      NIRPart_Head_EduForm = 192,
      NIRPart_Head_Profil = 193,
      NIRPart_Head_ESign = 194,
      NIRPart_Head_Org = 195,
      NIRPart_Head_YearBegin = 196,
      NIRPart_Head_Signs = 197,
    }

    /// <summary>
    /// With no current plan (PRow null) the call does nothing and the value is lost.
    /// </summary>
    public static void AddPrintParam(this clsWorkSpace ws, int paramId, string value)
    {
      if(ws.PRow == null)
      {
        return;
      }

      var paramName = "PrintParam_" + paramId.ToString();

      // Looks up an existing row by type, plan and name, so a second call with the same paramId
      // overwrites the value instead of adding a duplicate row.
      var row = ws.plds.rupIncludeParams.FirstOrDefault(it => it.type == 1 && it.rupId == ws.PRow.Код && it.name == paramName);
      if (row == null)
      {
        row = ws.plds.rupIncludeParams.NewrupIncludeParamsRow();
        row.name = paramName;
        row.rupId = ws.PRow.Код;
        row.type = 1;
      }
      row.value = value;

      // A new row is still detached and is added to the table here, while an existing row only has
      // its value changed in place.
      if (row.RowState == DataRowState.Detached)
      {
        ws.plds.rupIncludeParams.AddrupIncludeParamsRow(row);
      }
    }

    /// <summary>
    /// Returns an empty string both when no plan is current and when the setting was never stored,
    /// so callers cannot tell these cases apart.
    /// </summary>
    public static string GetPrintParamValue(this clsWorkSpace ws, int paramId)
    {
      if (ws.PRow == null)
      {
        return "";
      }

      var paramName = "PrintParam_" + paramId.ToString();

      var row = ws.plds.rupIncludeParams.FirstOrDefault(it => it.type == 1 && it.rupId == ws.PRow.Код && it.name == paramName);

      return row?.value ?? "";
    }

    public static Dictionary<int, string> GetPrintParamValues(this clsWorkSpace ws)
    {
      var dict = new Dictionary<int, string>();
      if (ws.PRow == null)
      {
        return dict;
      }

      ws.plds.rupIncludeParams
        .Where(row => row.type == 1 && row.rupId == ws.PRow.Код)
        .ToList()
        .ForEach(row =>
        {
          int paramId;
          // A failed parse leaves paramId at 0, so names with a non-numeric suffix all collapse
          // onto key 0.
          int.TryParse(row.name.Replace("PrintParam_", ""), out paramId);
          // If several rows map to the same id, the first one in table order wins and the rest are
          // ignored.
          if (!dict.ContainsKey(paramId))
          {
            dict.Add(paramId, row.value);
          }
        });

      CorrectStructure(dict);

      return dict;
    }

    /*
     * Глобальные параметры печати
     */

    public static void SaveGlobalPrintParam(this clsWorkSpace ws)
    {
      // Needs a current plan only to choose which rupIncludeParams rows to copy; the target rows
      // are keyed by ws.EduForm.
      if (ws.PRow == null)
      {
        return;
      }
      var cnn = Global.cnn;

      // Loads every existing global print setting for this education form so that each plan row
      // below can update a matching row instead of adding a duplicate.
      var paramsDT = new dsLogs.rupParamsDataTable();

      var da = new SqlDataAdapter(Global.GetSelectCommand(paramsDT) +  
        " WHERE type = 1 AND eduLevel = " + ws.EduForm.ToString(), cnn);

      da.Fill(paramsDT);

      ws.plds.rupIncludeParams
        .Where(row => row.type == 1 && row.rupId == ws.PRow.Код)
        .ToList()
        .ForEach(row =>
        {
          // Matches only by type and name, because paramsDT already holds rows for this eduLevel
          // alone.
          var prow = paramsDT.FirstOrDefault(p => p.type == row.type 
            && p.name == row.name
          );

          // Settings that are absent globally are added as new rows; global rows with no
          // counterpart in the plan are left unchanged.
          if (prow == null)
          {
            prow = paramsDT.NewrupParamsRow();
            prow.name = row.name;
            prow.type = row.type;
            prow.eduLevel = ws.EduForm;
          }
          prow.value = row.value;

          if (prow.RowState == DataRowState.Detached)
          {
            paramsDT.AddrupParamsRow(prow);
          }
        });

      // BeginTransaction needs Global.cnn to be open at this point; both Global.Save calls share
      // the transaction, which is committed only after both return.
      using (var tran = cnn.BeginTransaction())
      {
        var tname = "rupParams";
        Global.Save(paramsDT, ref tname, true, cnn, tran);
        Global.Save(paramsDT, ref tname, false, cnn, tran);
        tran.Commit();
      }
    }

    public static string GetGlobalPrintParamValue(this clsWorkSpace ws, int paramId)
    {
      // The query below does not use PRow, but with no current plan nothing is queried and an
      // empty string is returned.
      if (ws.PRow == null)
      {
        return "";
      }

      var paramName = "PrintParam_" + paramId.ToString();

      var val = Global.ExecuteScalar("Select value From rupParams Where name='" + paramName + "' AND eduLevel = " + ws.EduForm.ToString());

      // A null scalar gives an empty string, as for a missing local setting.
      return val?.ToString() ?? "";
    }

    public static Dictionary<int, string> GetGlobalPrintParamValues(this clsWorkSpace ws)
    {
      var dict = new Dictionary<int, string>();
      if (ws.PRow == null)
      {
        return dict;
      }
      var cnn = Global.cnn;

      // Loads all type-1 global rows for ws.EduForm, then turns them into a dictionary in the same
      // way as GetPrintParamValues.
      var paramsDT = new dsLogs.rupParamsDataTable();   
      
      var da = new SqlDataAdapter(Global.GetSelectCommand(paramsDT) +  
        " WHERE type = 1 AND eduLevel = " + ws.EduForm.ToString(), cnn);
      
      da.Fill(paramsDT);

      paramsDT.ToList()
        .ForEach(row =>
        {
          int paramId;
          int.TryParse(row.name.Replace("PrintParam_", ""), out paramId);
          if (!dict.ContainsKey(paramId))
          {
            dict.Add(paramId, row.value);
          }
        });

      CorrectStructure(dict);

      return dict;
    }

    /// <summary>
    /// Условие для корректировки структуры (1 -> 2)
    /// </summary>
    private static void CorrectStructure(Dictionary<int, string> dict)
    {
      // Changes the dictionary in place. Example: {106:"1"} becomes {106:"107"}; {106:"0",
      // 108:"1"} becomes {106:"108"}; {106:"0"} with no 108 becomes {106:"109"}; {106:"107"} is
      // left as it is.
      int paramCourses = (int)PrintParameterEnum.Courses_PrintMode;

      if (!dict.ContainsKey(paramCourses))
      {
        return;
      }

      int intVal;
      // A value that does not parse leaves intVal at 0, so it falls through to the check on 108
      // below.
      int.TryParse(dict[paramCourses], out intVal);

      if (intVal >= 10)
      {
        return;
      }

      if (intVal == 1)
      {
        dict[paramCourses] = ((int)PrintParameterEnum.Courses_PrintModeArr).ToString();
        return;
      }

      int printParam = (int)PrintParameterEnum.Courses_PrintModeAll; // 108
      if (dict.ContainsKey(printParam) && dict[printParam] == "1")
      {
        dict[paramCourses] = printParam.ToString();
      }
      else
      {
        dict[paramCourses] = ((int)PrintParameterEnum.Courses_PrintModeNotEmpty).ToString(); 
      }
    }

  }
}
