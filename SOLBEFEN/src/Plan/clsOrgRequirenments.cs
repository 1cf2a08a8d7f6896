/*
 * Loads the organisation requirements that apply to a plan into the dataset, along with their
 * functions, skills and organisations. A requirement applies if it is linked either to the plan
 * itself or to one of the OOP codes. Those codes come from the plan's profile rows already in the
 * dataset and from the plan row. Each query's id list is built from rows that earlier fills placed
 * in the dataset, so the steps must run in this order. Saving writes only the plan-to-requirement
 * link table.
 */
using SOLBEFEN.Plan;
using System.Data;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Linq;

namespace SOLBEFEN.Plan {

	/// <summary>
	/// Требования к организации к эпоп
	/// </summary>
	public static class clsOrgRequirenments {
		public static void LoadOrgRequirenments(dsSOLBEFEN plds, dsSOLBEFEN.ПланыRow parent) {
			// A null plan loads nothing, including the OOP links.
			if (parent == null) return;
		    var cnn = Global.cnn;
		    var da = new SqlDataAdapter(Global.GetSelectCommand(plds.plOrgRequirenmentsPlans) + " WHERE PlanId = " + parent.Код.ToString(),cnn);
			da.Fill(plds.plOrgRequirenmentsPlans);
		    
            // Codes come only from ПланыПрофили rows already held in the dataset; if none are
            // loaded, only the plan's own code is used.
            List<int> ooplist = plds.ПланыПрофили.Where(it => it.RowState != DataRowState.Deleted && !it.IsКодООПNull()).Select(it => it.КодООП).ToList();

            // The plan's code may repeat a profile code; duplicates in an IN list do not change
            // the result.
            if (!parent.IsКодООПNull()) ooplist.Add(parent.КодООП);
		    
            // The query is skipped when there are no codes, since "IN ()" is invalid SQL.
            if (ooplist.Count > 0)
            {
                var da1 = new SqlDataAdapter(Global.GetSelectCommand(plds.plOrgRequirenmentOOP) + " WHERE OOPId IN (" + string.Join(",", ooplist) + ")", cnn);
                da1.Fill(plds.plOrgRequirenmentOOP);
            }
            var rlist = new List<int>();
            // Ids are collected from every non-deleted row in both link tables, including rows
            // from earlier loads, so previously loaded plans widen the set.
            rlist.AddRange(plds.plOrgRequirenmentsPlans.Where(it => it.RowState != DataRowState.Deleted && !it.IsRequirenmentIdNull()).Select(it => it.RequirenmentId).ToArray());
            rlist.AddRange(plds.plOrgRequirenmentOOP.Where(it => it.RowState != DataRowState.Deleted && !it.IsRequirenmentIdNull()).Select(it => it.RequirenmentId).ToArray());

            if (rlist.Count>0)
            {
                var da2 = new SqlDataAdapter(Global.GetSelectCommand(plds.plOrgRequirenments) + " WHERE Id IN (" + string.Join(",", rlist) + ")", cnn);
                da2.Fill(plds.plOrgRequirenments);

                var da3 = new SqlDataAdapter(Global.GetSelectCommand(plds.plOrgRequirenmentsFuncs) + " WHERE RequirenmentId IN (" + string.Join(",", rlist) + ")", cnn);
                da3.Fill(plds.plOrgRequirenmentsFuncs);

                var da4 = new SqlDataAdapter(Global.GetSelectCommand(plds.plOrgRequirenmentsSkills) + " WHERE RequirenmentId IN (" + string.Join(",", rlist) + ")", cnn);
                da4.Fill(plds.plOrgRequirenmentsSkills);

                // Organisation ids come from all requirement rows held, not only those fetched
                // just now.
                int[] orgIds = plds.plOrgRequirenments.Where(it => it.RowState != DataRowState.Deleted && !it.IsOrgIdNull()).Select(it => it.OrgId).ToArray();
                if (orgIds.Length > 0)
                {
                    var da5 = new SqlDataAdapter(Global.GetSelectCommand(plds.plOrganisation) + " WHERE Id IN (" + string.Join(",", orgIds) + ")", cnn);
                    da5.Fill(plds.plOrganisation);
                }
            }
		}


		/// <summary>
		/// Only plOrgRequirenmentsPlans is written; requirements, OOP links, functions, skills and
		/// organisations are not saved here. A null connection throws, and a closed one is opened
		/// first.
		/// </summary>
		public static bool Save(dsSOLBEFEN plds, ref string tname, bool delete, SqlConnection cnn = null,
			SqlTransaction tnn = null) {
            if (cnn == null) throw new System.Exception("Строка подключения не определена! Операции с базой не могут быть осуществлены.");
            if (cnn.State != ConnectionState.Open) cnn.Open();
		    try
		    {
                Global.Save(plds.plOrgRequirenmentsPlans, ref tname, delete, cnn, tnn);
		    }
		    catch (System.Exception)
		    {
		        // Errors from Global.Save reach the caller unchanged; on success the result is
		        // always true.
		        throw;
		    }

			return true;
		}

	}

}
