/*
 * Loads and saves the state-standard tables of the shared dsSOLBEFEN dataset for one ООП row.
 * LoadData first fills госТребования with no filter. Given a parent row, it then fills texts,
 * cycles, professions, areas, normative terms and requirement values by КодГОС equal to the
 * parent's Код, and fills sections, modules and disciplines through a subquery over that
 * standard's cycles. Save writes the same ten tables through Global.Save in one of two passes
 * chosen by the delete flag, and the table order of one pass is the reverse of the other. Loading
 * reads through Global.cnn.
 */
using System;
using SOLBEFEN;
using System.Data.SqlClient;
using System.Data;

namespace SOLBEFEN.Plan
{
    public static class clsFGOSData
    {
        /// <summary>
        /// Fills госТребования from the select text that Global.GetSelectCommand builds, with no
        /// WHERE appended, so the table is not narrowed to any one standard. LoadData calls this
        /// before its null check, so this table is filled even when no parent is given.
        /// </summary>
        internal static void LoadRequirenments(dsSOLBEFEN plds)
        {
            SqlConnection cnn = Global.cnn;
            SqlDataAdapter da = new SqlDataAdapter(Global.GetSelectCommand(plds.госТребования), cnn);
            da.Fill(plds.госТребования);
        }
        internal static void LoadData(dsSOLBEFEN plds, dsSOLBEFEN.ООПRow parent)
        {
            LoadRequirenments(plds);
            // With a null parent only the requirements are loaded, and every КодГОС-filtered table
            // is left as it was.
            if (parent == null) return;
            SqlConnection cnn = Global.cnn;
            // The parent's Код is the value matched against КодГОС. For example, a parent with Код
            // 17 gives the filter WHERE КодГОС = 17 here and in each later КодГОС filter.
            SqlDataAdapter da = new SqlDataAdapter(Global.GetSelectCommand(plds.госТексты) +
                " WHERE КодГОС = " + parent.Код.ToString(), cnn);
            da.Fill(plds.госТексты);
            SqlDataAdapter da1 = new SqlDataAdapter(Global.GetSelectCommand(plds.госЦиклы) +
                " WHERE КодГОС = " + parent.Код.ToString(), cnn);
            da1.Fill(plds.госЦиклы);
            // Sections, modules and disciplines are not filtered by КодГОС here. They are selected
            // through КодЦикла of the cycles whose КодГОС is the parent's Код, and the server
            // resolves that subquery. So these fills do not depend on госЦиклы having been filled
            // in the dataset first.
            SqlDataAdapter da2 = new SqlDataAdapter(Global.GetSelectCommand(plds.госРазделыЦиклов) +
                " WHERE КодЦикла IN (SELECT КодЦикла From госЦиклы Where КодГОС = " + parent.Код.ToString() + ")", cnn);
            da2.Fill(plds.госРазделыЦиклов);
            SqlDataAdapter da4 = new SqlDataAdapter(Global.GetSelectCommand(plds.госМодули) +
                " WHERE КодЦикла IN (SELECT КодЦикла From госЦиклы Where КодГОС = " + parent.Код.ToString() + ")", cnn);
            da4.Fill(plds.госМодули);
            SqlDataAdapter da3 = new SqlDataAdapter(Global.GetSelectCommand(plds.госДисциплины) +
                " WHERE КодЦикла IN (SELECT КодЦикла From госЦиклы Where КодГОС = " + parent.Код.ToString() + ")", cnn);
            da3.Fill(plds.госДисциплины);
            SqlDataAdapter da8 = new SqlDataAdapter(Global.GetSelectCommand(plds.госПереченьПрофессий) +
                " WHERE КодГОС = " + parent.Код.ToString(), cnn);
            da8.Fill(plds.госПереченьПрофессий);
            SqlDataAdapter da6 = new SqlDataAdapter(Global.GetSelectCommand(plds.госОбласти) +
                " WHERE КодГОС = " + parent.Код.ToString(), cnn);
            da6.Fill(plds.госОбласти);
            SqlDataAdapter da7 = new SqlDataAdapter(Global.GetSelectCommand(plds.госНормативныйСрок) +
                " WHERE КодГОС = " + parent.Код.ToString(), cnn);
            da7.Fill(plds.госНормативныйСрок);
            SqlDataAdapter da9 = new SqlDataAdapter(Global.GetSelectCommand(plds.госЗначенияТребований) +
                " WHERE КодГОС = " + parent.Код.ToString(), cnn);
            da9.Fill(plds.госЗначенияТребований);
        }
        /// <summary>
        /// The connection must be given: null throws before any table is touched, and a closed
        /// connection is opened here. tname is passed by reference into every Global.Save call. The
        /// method returns true whenever no exception escapes.
        /// </summary>
        public static bool Save(dsSOLBEFEN plds, ref string tname, bool delete, SqlConnection cnn = null, SqlTransaction tnn = null)
        {
            if (cnn == null)
            {
                throw (new Exception("Строка подключения не определена! Операции с базой не могут быть осуществлены."));                
            }
            if (cnn.State != ConnectionState.Open)
            {
                cnn.Open();
            }
            try
            {
                // The delete pass goes from госЗначенияТребований up to госТексты, and the other
                // pass goes from госТексты down. Sections, modules and disciplines are therefore
                // handled before госЦиклы when deleting and after it otherwise, which matches
                // their КодЦикла link to the cycles seen in LoadData.
                if (delete)
                {
                    Global.Save(plds.госЗначенияТребований, ref tname, true, Global.cnn, tnn);
                    Global.Save(plds.госТребования, ref tname, true, Global.cnn, tnn);
                    Global.Save(plds.госНормативныйСрок, ref tname, true, Global.cnn, tnn);
                    Global.Save(plds.госОбласти, ref tname, true, Global.cnn, tnn);
                    Global.Save(plds.госПереченьПрофессий, ref tname, true, Global.cnn, tnn);
                    Global.Save(plds.госДисциплины, ref tname, true, Global.cnn, tnn);
                    Global.Save(plds.госМодули, ref tname, true, Global.cnn, tnn);                    
                    Global.Save(plds.госРазделыЦиклов, ref tname, true, Global.cnn, tnn);
                    Global.Save(plds.госЦиклы, ref tname, true, Global.cnn, tnn);
                    Global.Save(plds.госТексты, ref tname, true, Global.cnn, tnn);
                }
                else
                {
                    Global.Save(plds.госТексты, ref tname, false, Global.cnn, tnn);
                    Global.Save(plds.госЦиклы, ref tname, false, Global.cnn, tnn);
                    Global.Save(plds.госРазделыЦиклов, ref tname, false, Global.cnn, tnn);
                    Global.Save(plds.госМодули, ref tname, false, Global.cnn, tnn);
                    Global.Save(plds.госДисциплины, ref tname, false, Global.cnn, tnn);
                    Global.Save(plds.госПереченьПрофессий, ref tname, false, Global.cnn, tnn);
                    Global.Save(plds.госОбласти, ref tname, false, Global.cnn, tnn);
                    Global.Save(plds.госНормативныйСрок, ref tname, false, Global.cnn, tnn);
                    Global.Save(plds.госТребования, ref tname, false, Global.cnn, tnn);
                    Global.Save(plds.госЗначенияТребований, ref tname, false, Global.cnn, tnn);
                }
            }
            catch (Exception)
            {
                throw;
            }

            return (true);
        }
    }
}
