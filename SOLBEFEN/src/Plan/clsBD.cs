/*
 * Loads and saves single tables of the dsSOLBEFEN data set, one static class per table. Each
 * loader creates a SqlDataAdapter from the select text that Global.GetSelectCommand returns for
 * its table and fills that table over the shared Global.cnn connection. Each Save passes the same
 * table to Global.Save, along with the caller's tname reference, the delete flag, and an optional
 * connection and transaction. None of this code opens, closes or disposes the connection or the
 * adapter.
 */
using System.Data.SqlClient;

namespace SOLBEFEN.Plan
{
    public static class clsStructUnits
    {
        /// <summary>Загрузка таблицы СтруктурныеЕдиницы из БД </summary>
        internal static void LoadAllStructUnits(clsWorkSpace ws)
        {
            // This loader reaches the data set through ws.plds, while the other loaders take the
            // data set directly.
            SqlConnection connection = Global.cnn;
            SqlDataAdapter da = new SqlDataAdapter(Global.GetSelectCommand(ws.plds.СтруктурныеЕдиницы), connection);
            // If Global.cnn is closed, Fill opens it for this call and closes it afterwards; if it
            // is already open, it stays open.
            da.Fill(ws.plds.СтруктурныеЕдиницы);
        }
                                       
        /// <summary>Запись таблицы СтруктурныеЕдиницы в БД</summary>
        internal static bool Save(dsSOLBEFEN plds, ref string tname, bool delete, SqlConnection cnn = null, SqlTransaction tnn = null)
        {            
            // cnn and tnn default to null and go to Global.Save unchanged. The bool result and any
            // value written back into tname come from Global.Save.
            return Global.Save(plds.СтруктурныеЕдиницы, ref tname, delete, cnn, tnn);
        }
    }

    public static class clsStructUnitsType
    {
        /// <summary>for query</summary>
        internal static void LoadStructUnitsType(dsSOLBEFEN plds)
        {
            SqlConnection connection = Global.cnn;
            SqlDataAdapter da = new SqlDataAdapter(Global.GetSelectCommand(plds.ТипыСтрЕд), connection);
            da.Fill(plds.ТипыСтрЕд);
        }
                       
        /// <summary>Запись таблицы ТипыСтрЕд в БД</summary>
        internal static bool Save(dsSOLBEFEN plds, ref string tname, bool delete, SqlConnection cnn = null, SqlTransaction tnn = null)
        {
            return Global.Save(plds.ТипыСтрЕд, ref tname, delete, cnn, tnn);
        }
    }

    public static class clsUnitsCmpt
    {                                                                                     
        /// <summary>for query</summary>
        internal static void LoadUnitsCmpt(dsSOLBEFEN plds, dsSOLBEFEN.ПланыСтрокиRow parent)
        {
            SqlConnection connection = Global.cnn;

            // Only the competence rows of one plan line are loaded: the parent's Код is appended
            // as a number, e.g. Код 42 gives "... WHERE КодСтроки = 42". Rows that earlier calls
            // loaded for other lines stay in the table.
            SqlDataAdapter da = new SqlDataAdapter(Global.GetSelectCommand(plds.ПланыКомпетенцииДисциплины)
                + " WHERE КодСтроки = " + parent.Код.ToString(), connection);
            // Fill adds to the rows already in the table, and rows whose primary key matches an
            // existing row update that row instead of duplicating it.
            da.Fill(plds.ПланыКомпетенцииДисциплины);
        }
                                       
        /// <summary>Запись таблицы ПланыКомпетенцииДисциплины в БД</summary>
        internal static bool Save(dsSOLBEFEN plds, ref string tname, bool delete, SqlConnection cnn = null, SqlTransaction tnn = null)
        {                                                
            return Global.Save(plds.ПланыКомпетенцииДисциплины, ref tname, delete, cnn, tnn);

        }
    }

    public static class clsUnitsType
    {
        /// <summary>for query</summary>
        internal static void LoadUnitsType(dsSOLBEFEN plds)
        {
            SqlConnection connection = Global.cnn;
            SqlDataAdapter da = new SqlDataAdapter(Global.GetSelectCommand(plds.СправочникТипОбъекта), connection);
            da.Fill(plds.СправочникТипОбъекта);
        }
                      
        /// <summary>Запись таблицы СправочникТипОбъекта в БД</summary>
        internal static bool Save(dsSOLBEFEN plds, ref string tname, bool delete, SqlConnection cnn = null, SqlTransaction tnn = null)
        {
            return Global.Save(plds.СправочникТипОбъекта, ref tname, delete, cnn, tnn);
        }
    }

    public static class clsUnitsVid
    {
        /// <summary>for query</summary>
        internal static void LoadUnitsVid(dsSOLBEFEN plds)
        {
            SqlConnection connection = Global.cnn;
            SqlDataAdapter da = new SqlDataAdapter(Global.GetSelectCommand(plds.СправочникВидОбъекта), connection);
            da.Fill(plds.СправочникВидОбъекта);
        }
                       
        /// <summary>Запись таблицы СправочникВидОбъекта в БД</summary>
        internal static bool Save(dsSOLBEFEN plds, ref string tname, bool delete, SqlConnection cnn = null, SqlTransaction tnn = null)
        {
            return Global.Save(plds.СправочникВидОбъекта, ref tname, delete, cnn, tnn);
        }
    }

    public static class clsWorkTypes
    {
        /// <summary>for query</summary>
        internal static void LoadWorkTypes(dsSOLBEFEN plds)
        {
            SqlConnection connection = Global.cnn;
            SqlDataAdapter da = new SqlDataAdapter(Global.GetSelectCommand(plds.СправочникТипаРабот), connection);
            da.Fill(plds.СправочникТипаРабот);
        }
                      
        /// <summary>Запись таблицы СправочникТипаРабот в БД</summary>
        internal static bool Save(dsSOLBEFEN plds, ref string tname, bool delete, SqlConnection cnn = null, SqlTransaction tnn = null)
        {
            return Global.Save(plds.СправочникТипаРабот, ref tname, delete, cnn, tnn);  
        }
    }

    public static class clsWorkVid
    {
        /// <summary>for query</summary>
        internal static void LoadWorkVid(dsSOLBEFEN plds)
        {
            // Fills the data set's own table; the overload below accepts any table of this type.
            LoadWorkVid(plds.СправочникВидыРабот);
        }

        /// <summary>for query</summary>
        internal static void LoadWorkVid(dsSOLBEFEN.СправочникВидыРаботDataTable works)
        {
            SqlConnection connection = Global.cnn;
            // The select text is built from the table that is passed in, so a standalone table is
            // filled the same way as one inside a data set.
            SqlDataAdapter da = new SqlDataAdapter(Global.GetSelectCommand(works), connection);
            da.Fill(works);
        }

        /// <summary>Запись таблицы СправочникВидыРабот в БД</summary>
        internal static bool Save(dsSOLBEFEN plds, ref string tname, bool delete, SqlConnection cnn = null, SqlTransaction tnn = null)
        {
            return Global.Save(plds.СправочникВидыРабот, ref tname, delete, cnn, tnn);
        }
    }
}
