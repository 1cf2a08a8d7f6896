/*
 * Loads the tracks a plan can refer to, and then their filters, into the shared dataset.
 */
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Linq;

namespace SOLBEFEN.Plan
{
  public static class clsTracks
  {
    public static void LoadTracks(dsSOLBEFEN plds, dsSOLBEFEN.ПланыRow parent)
    {
      if(parent == null)
      {
        return;
      }
      var cnn = Global.cnn;

      // Takes ООП codes from non-deleted profile rows and adds the plan's own КодООП when it has
      // one.
      var opIs = plds.ПланыПрофили
        .Where(it => it.RowState != DataRowState.Deleted && !it.IsКодООПNull())
        .Select(it => it.КодООП)
        .ToList();
      if(!parent.IsКодООПNull())
      {
        opIs.Add(parent.КодООП);
      }

      var trackIs = new List<int>();
      trackIs.AddRange(plds.ПланыСтроки_Треки.Where(it => it.RowState != DataRowState.Deleted && !it.IsКодТрекаNull()).Select(it => it.КодТрека).ToArray());

      // With neither ООП codes nor track ids there is nothing to match, so no query runs. Example:
      // opIs [5] and trackIs [7,9] give WHERE КодООП IN (5) OR Код IN (7,9).
      if(opIs.Count > 0 || trackIs.Count > 0)
      {
        SqlDataAdapter da = new SqlDataAdapter(Global.GetSelectCommand(plds.Треки) +  
          " WHERE " + 
            (opIs.Count > 0 ? " КодООП IN (" + string.Join(",", opIs) + ")" : "") +
            (trackIs.Count > 0 ? ((opIs.Count > 0 ? " OR " : "") + " Код IN (" + string.Join(",", trackIs) + ")") : ""), 
          cnn);
        da.Fill(plds.Треки);

        // Collects every non-deleted row now in Треки, including rows present before this call, so
        // their filters are requested again.
        var ops = plds.Треки.Where(it => it.RowState != DataRowState.Deleted).Select(it => it.Код).ToArray();
        if(ops.Length > 0)
        {
          SqlDataAdapter da2 = new SqlDataAdapter(Global.GetSelectCommand(plds.plTrackFilter) + " WHERE TrackId IN (" + string.Join(",", ops) + ")", cnn);
          da2.Fill(plds.plTrackFilter);
        }
      }
    }
  }
}
