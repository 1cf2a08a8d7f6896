/*
 * Keeps rows of the госТребования table consistent. LoadRequirenments fetches the table through
 * Global.LoadHandbookFromServer and normalises every row. AddRowGosTrebovania inserts or
 * overwrites a row by code and then normalises it. UpdateRowGosTrebovania is the shared step: it
 * copies form flags into ВПО, СПОО and СПОЗ and fills null columns with defaults.
 */
using System;
using System.Data;

namespace SOLBEFEN.Plan
{
    /// <summary>
    /// Классы работы со справочником требований дополнительных работ
    /// </summary>
    [Obsolete("Устарел. Необходимо использовать класс Requirenments")]
    public class clsFGOSData
    {
        /// <summary>
        /// Sets TableName, then normalises each row when a table comes back; the loop casts every
        /// row to госТребованияRow.
        /// </summary>
        public static DataTable LoadRequirenments(dsSOLBEFEN plds)
        {
            DataTable dt = Global.LoadHandbookFromServer("госТребования", plds);
            dt.TableName = "госТребования";
            if (dt != null)
                foreach (dsSOLBEFEN.госТребованияRow rw in dt.Rows)
                    UpdateRowGosTrebovania(rw);
            return dt;
        }

        public static dsSOLBEFEN.госТребованияRow AddRowGosTrebovania(dsSOLBEFEN plds, string prefix,  string suff, string name, 
            string code_tn, float gos_factor_v, float id, float gos_factor_z,
            byte vpo, byte spoz, byte spoo, byte fillingch, byte zetch, 
            bool isdefault, byte fvpo, byte fspo, byte fspz, byte fnpo, byte fped, byte fop, byte fspe)
        {
            // Upsert by code: an existing row is overwritten in place, otherwise a new row is
            // added to the table first and then filled.
            dsSOLBEFEN.госТребованияRow rw = plds.госТребования.FindByKod(id);
            if (rw == null)
            {
                rw = plds.госТребования.NewгосТребованияRow();
                plds.госТребования.AddгосТребованияRow(rw);
            }
            // Kod gets id cast to int, so a fractional id such as 3.7 is stored as 3.
            rw.Kod = (int)id;
            rw.ПрефиксИдентификатора = prefix;
            rw.СуффиксИдентификатора = suff;
            rw.Название = name;
            rw.КодТН = code_tn;
            rw.КоэфГОСаV = gos_factor_v;
            rw.КоэфГОСаZ = gos_factor_z;
            rw.fllingChasov = fillingch;
            rw.Зет = zetch;
            rw.Default = isdefault;
            rw.ВПО = vpo;
            rw.СПОЗ = spoz;
            rw.СПОО = spoo;
            rw.fFVPO = fvpo;
            rw.fFSPO = fspo;
            rw.fFSPZ = fspz;
            rw.fFNPO = fnpo;
            rw.fFPED = fped;
            rw.fFOP = fop;
            rw.fFSPE = fspe;
            // Runs after all fields are set, so its copy step overwrites ВПО, СПОО and СПОЗ with
            // fvpo, fspo and fspz: vpo 1 with fvpo 0 ends as ВПО 0.
            UpdateRowGosTrebovania(rw);
            return rw;
        }
        /// <summary>
        /// Fills defaults only where columns are DBNull, so values already present survive; the
        /// three discipline flags default to true, true and false.
        /// </summary>
        public static void UpdateRowGosTrebovania(dsSOLBEFEN.госТребованияRow rw)
        {
            // The copies run before the defaults below, so a row with null fFVPO keeps its ВПО on
            // this pass, while a later call copies the 0 or Ffvpo written here.
            if (rw["fFVPO"] != System.DBNull.Value)
                rw["ВПО"] = rw["fFVPO"];
            if (rw["fFSPO"] != System.DBNull.Value)
                rw["СПОО"] = rw["fFSPO"];
            if (rw["fFSPZ"] != System.DBNull.Value)
                rw["СПОЗ"] = rw["fFSPZ"];
            //по ед объема
            if (rw["Зет"] == System.DBNull.Value)
                rw["Зет"] = rw.IszetNull() ? clsWorkSpace.Plan.isZet : rw.zet;
            //Формы Обучения
            if (rw["fFVPO"] == System.DBNull.Value)
                rw["fFVPO"] = rw.IsFfvpoNull() ? (object)0 : rw.Ffvpo;
            if (rw["fFSPO"] == System.DBNull.Value)
                rw["fFSPO"] = rw.IsFfspoNull() ? (object)0 : rw.Ffspo;
            if (rw["fFSPZ"] == System.DBNull.Value)
                rw["fFSPZ"] = rw.IsFfspzNull() ? (object)0 : rw.Ffspz;
            if (rw["fFNPO"] == System.DBNull.Value)
                rw["fFNPO"] = rw.IsFfnpoNull() ? (object)0 : rw.Ffnpo;
            if (rw["fFPED"] == System.DBNull.Value)
                rw["fFPED"] = (rw.IsFfpedNull()) ? (object)0 : rw.Ffped;
            if (rw["fFOP"] == System.DBNull.Value)
                rw["fFOP"] = rw.IsFfopNull() ? (object)0 : rw.Ffop;
            if (rw["fFSPE"] == System.DBNull.Value)
                rw["fFSPE"] = rw.IsFfspeNull() ? (object)0 : rw.Ffspe;
            //учитывать Часы Факультативных дисциплин
            if (rw.IsИтогиФакДисциплиныNull())
                rw.ИтогиФакДисциплины = true;
            //учитывать Часы Факультативных дисциплин
            if (rw.IsОбязатИтогиФаксДисциплиныNull())
                rw.ОбязатИтогиФаксДисциплины = true;
            //учитывать  разделении на обязат и вариатив
            if (rw.IsСлитДопРабNull())
                rw.СлитДопРаб = false;
        }
    }
}
