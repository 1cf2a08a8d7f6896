using System;
using System.Collections.Generic;
using System.Linq;
using System.Data;
using System.Data.SqlClient;

namespace SOLBEFEN.Plan
{
    #region Виды деятельности.

    /// <summary>
    /// Класс видов деятельности учебного плана.
    /// Внутренние функции доступны только из данной сборки кода.
    /// </summary>
    public static class clsActivity
    {
        /// <summary>
        /// Внутренняя функция доступа к видам деятельности для учебного плана.
        /// </summary>
        /// <param name="plds"></param>
        /// <param name="parent"></param>
        internal static void LoadActivity(dsSOLBEFEN plds, dsSOLBEFEN.ООПRow parent)
        {
            // The parent argument is not used; all activity types with a non-null name are loaded,
            // whatever the programme.
            SqlConnection cnn = Global.cnn;
            SqlDataAdapter da = new SqlDataAdapter(Global.GetSelectCommand(plds.ВидыДеятельности) +
               @" WHERE Наименование is not null", cnn);
            da.Fill(plds.ВидыДеятельности);
        }

        /// <summary>
        /// Внутренняя функция для прочтения видов деятельности для указанной ООП.
        /// </summary>
        /// <param name="plds"></param>
        /// <param name="oop"></param>
        /// <param name="vdt"></param>
        internal static void LoadActivity(dsSOLBEFEN plds, int oop, dsSOLBEFEN.ВидыДеятельностиDataTable vdt = null)
        {
            SqlConnection cnn = Global.cnn;
            SqlDataAdapter da = new SqlDataAdapter(Global.GetSelectCommand(plds.ВидыДеятельности) +
               @" WHERE КодООП = " + oop.ToString(), cnn);
            // If vdt is given, the rows go into that separate table and plds is left untouched.
            if (vdt == null)
                da.Fill(plds.ВидыДеятельности);
            else
                da.Fill(vdt);
        }
        /// <summary>
        /// Внутренняя функция сохранения видов деятельности.
        /// </summary>
        /// <param name="plds"></param>
        /// <param name="tname"></param>
        /// <param name="delete"></param>
        /// <param name="cnn"></param>
        /// <param name="tnn"></param>
        internal static bool Save(dsSOLBEFEN plds, ref string tname, bool delete, SqlConnection cnn = null, SqlTransaction tnn = null)
        {
            return Global.Save(plds.ВидыДеятельности, ref tname, delete, cnn, tnn);
        }
    }

    #endregion

    #region Типы блоков.
    /// <summary>
    /// Класс типов блоков основных модулей ООП.
    /// </summary>
    public static class clsBlockTypes
    {
        internal static void LoadBlockTypes(dsSOLBEFEN plds)
        {
            SqlConnection cnn = Global.cnn;
            SqlDataAdapter da = new SqlDataAdapter(Global.GetSelectCommand(plds.СправочникТипБлока), cnn);
            da.Fill(plds.СправочникТипБлока);
        }

        internal static bool Save(dsSOLBEFEN plds, ref string tname, bool delete, SqlConnection cnn = null, SqlTransaction tnn = null)
        {
            return Global.Save(plds.СправочникТипБлока, ref tname, delete, cnn, tnn);
        }
    }
    #endregion

    #region Компетенции УП
    /// <summary>
    /// Класс компетенций строки учебного плана ООП.
    /// </summary>
    public static class clsCompetences
    {
        /// <summary>
        /// Внутренняя функция загрузки компетенций строки ООП.
        /// </summary>
        /// <param name="plds"></param>
        /// <param name="parent"></param>
        internal static void LoadCompetencesForPlan(dsSOLBEFEN plds, dsSOLBEFEN.ПланыRow parent)
        {
            SqlConnection cnn = Global.cnn;
            SqlDataAdapter da2 = new SqlDataAdapter(Global.GetSelectCommand(plds.ПланыКомпетенции)
                + @" WHERE КодПлана = " + parent.Код.ToString(), cnn);
            da2.Fill(plds.ПланыКомпетенции);
        }

        /// <summary>
        /// Внутренняя функция загрузки компетенций ООП
        /// </summary>
        /// <param name="plds"></param>
        /// <param name="parent"></param>
        internal static void LoadCompetencesForOOP(dsSOLBEFEN plds, dsSOLBEFEN.ООПRow parent)
        {
            SqlConnection cnn = Global.cnn;
            // Only competences of the programme itself are loaded; rows bound to an activity type
            // are excluded and come in through LoadCompetencesForActivity.
            SqlDataAdapter da2 = new SqlDataAdapter(Global.GetSelectCommand(plds.ПланыКомпетенции)
                + @" WHERE КодООП = " + parent.Код.ToString() + @" AND КодВидаДеятельности is null", cnn);
            da2.Fill(plds.ПланыКомпетенции);

        }

        /// <summary>
        /// Внутренняя функция загрузки компетенций вида деятельности
        /// </summary>
        /// <param name="plds"></param>
        /// <param name="parent"></param>
        internal static void LoadCompetencesForActivity(dsSOLBEFEN plds, dsSOLBEFEN.ВидыДеятельностиRow parent)
        {
            SqlConnection cnn = Global.cnn;
            SqlDataAdapter da2 = new SqlDataAdapter(Global.GetSelectCommand(plds.ПланыКомпетенции)
                + @" WHERE КодВидаДеятельности = " + parent.Код.ToString(), cnn);
            da2.Fill(plds.ПланыКомпетенции);
        }

        /// <summary>
        /// Внутренняя функция загрузки списка компетенций ООП.
        /// </summary>
        /// <param name="plds"></param>
        /// <param name="oop"></param>
        /// <param name="cdt"></param>
        internal static void LoadCompetences(dsSOLBEFEN plds, int oop, dsSOLBEFEN.КомпетенцииDataTable cdt = null)
        {
            SqlConnection cnn = Global.cnn;
            SqlDataAdapter da;
            string inoop = "";
            // When GetIN_OOP yields a list, competences of all those programmes are loaded.
            // Otherwise the filter falls back to this single programme.
            Global.GetIN_OOP(plds, oop, ref inoop);
            if (inoop != "")
            {
                inoop = " WHERE КодООП IN (" + inoop + ")";
            }
            else
            {
                inoop = " WHERE КодООП = " + oop.ToString();
            }

            da = new SqlDataAdapter(Global.GetSelectCommand(plds.Компетенции) + inoop, cnn);

            if (cdt == null)
                da.Fill(plds.Компетенции);
            else
                da.Fill(cdt);
        }

        /// <summary>
        /// Внутренняя функция сохранения компетенций.
        /// </summary>
        /// <param name="plds"></param>
        /// <param name="tname"></param>
        /// <param name="delete"></param>
        /// <param name="cnn"></param>
        /// <param name="tnn"></param>
        /// <returns></returns>
        internal static bool Save(dsSOLBEFEN plds, ref string tname, bool delete, SqlConnection cnn = null, SqlTransaction tnn = null)
        {
            if (cnn == null)
            {
                throw new Exception("Строка подключения не определена! Операции с базой не могут быть осуществлены.");
            }
            if (cnn.State != ConnectionState.Open)
            {
                cnn.Open();
            }
            try
            {
                // Deletion goes through Global.Save for the whole table. Insert and update go
                // through SaveRow, one row at a time, which takes "КодРодителя" as its parent key
                // column.
                tname = "ПланыКомпетенции" + (delete ? " (операция удаления)" : "");
                if (delete)
                {
                    Global.Save(plds.ПланыКомпетенции, ref tname, delete, cnn, tnn);
                }
                if (!delete)
                {
                    foreach (dsSOLBEFEN.ПланыКомпетенцииRow crow in plds.ПланыКомпетенции)
                    {
                        Global.SaveRow(crow, cnn, tnn, "КодРодителя", false);
                    }
                }
            }
            catch (Exception) { throw; }
            return true;
        }

        /// <summary>
        /// Функция получения таблицы видов компетенций.
        /// </summary>
        /// <returns></returns>
        public static DataTable GetCmptTypeTbl()
        {
            // Lookup table for binding: Код holds the Global.CmptType value and Значение holds its
            // display abbreviation.
            DataTable dt = new DataTable();
            dt.Columns.Add("Код", typeof(int));
            dt.Columns.Add("Значение", typeof(string));
            dt.Rows.Add(new object[] { Global.CmptType.OK, "ОК" });
            dt.Rows.Add(new object[] { Global.CmptType.UK, "УК" });
            dt.Rows.Add(new object[] { Global.CmptType.OPK, "ОПК" });
            dt.Rows.Add(new object[] { Global.CmptType.PK, "ПК" });
            dt.Rows.Add(new object[] { Global.CmptType.PSK, "ПСК" });
            return dt;
        }

        /// <summary>
        /// Функция получения таблицы обоснований компетенций УК и ОПК.
        /// </summary>
        /// <returns></returns>
        public static DataTable GetCmptSourceTbl()
        {
            // Same Код/Значение shape as GetCmptTypeTbl, built from the Global.CmptSource values.
            DataTable dt = new DataTable();
            dt.Columns.Add("Код", typeof(int));
            dt.Columns.Add("Значение", typeof(string));
            dt.Rows.Add(new object[] { Global.CmptSource.FGOS, "ФГОС" });
            dt.Rows.Add(new object[] { Global.CmptSource.POOP, "ПООП" });
            dt.Rows.Add(new object[] { Global.CmptSource.OOrg, "ОО" });
            return dt;
        }

        /// <summary>
        /// Функция получения таблицы обязательности компетенций.
        /// </summary>
        /// <returns></returns>
        public static DataTable GetCmptVidTbl()
        {
            // Same Код/Значение shape, built from the Global.CmptVid values.
            DataTable dt = new DataTable();
            dt.Columns.Add("Код", typeof(int));
            dt.Columns.Add("Значение", typeof(string));
            dt.Rows.Add(new object[] { Global.CmptVid.Required, "обязательная" });
            dt.Rows.Add(new object[] { Global.CmptVid.Recommend, "рекомендуемая" });
            return dt;
        }
    }
    #endregion

    #region База обучения, уровень и форма образования

    #region База обучения
    /// <summary>
    /// Класс справочника баз обучения.
    /// </summary>
    public static class clsEduBase
    {

        /// <summary>
        /// Внутренняя функция загрузки справочника баз обучения.
        /// </summary>
        /// <param name="plds"></param>
        internal static void LoadEduBase(dsSOLBEFEN plds)
        {
            SqlConnection cnn = Global.cnn;
            SqlDataAdapter da = new SqlDataAdapter(Global.GetSelectCommand(plds.СправочникБазы), cnn);
            da.Fill(plds.СправочникБазы);
        }

        /// <summary>
        /// Внутренняя функция сохранения справочника баз обучения.
        /// </summary>
        /// <param name="plds"></param>
        /// <param name="tname"></param>
        /// <param name="delete"></param>
        /// <param name="cnn"></param>
        /// <param name="tnn"></param>
        /// <returns></returns>
        internal static bool Save(dsSOLBEFEN plds, ref string tname, bool delete, SqlConnection cnn = null, SqlTransaction tnn = null)
        {
            return Global.Save(plds.СправочникБазы, ref tname, delete, cnn, tnn);
        }

    }
    #endregion

    #region Форма образования
    /// <summary>
    /// Класс справочника форм образования.
    /// Внутренние функции доступны только из данной сборки кода.
    /// </summary>
    public static class clsEduForm
    {

        /// <summary>
        /// Внутренняя функция загрузки справочника форм образования.
        /// </summary>
        /// <param name="plds"></param>
        internal static void LoadEduForm(dsSOLBEFEN plds)
        {
            SqlConnection cnn = Global.cnn;
            SqlDataAdapter da = new SqlDataAdapter(Global.GetSelectCommand(plds.ФормаОбучения), cnn);
            da.Fill(plds.ФормаОбучения);
        }

        /// <summary>
        /// Внутренняя функция сохранения справочника форм образования.
        /// </summary>
        /// <param name="plds"></param>
        /// <param name="tname"></param>
        /// <param name="delete"></param>
        /// <param name="cnn"></param>
        /// <param name="tnn"></param>
        /// <returns></returns>
        internal static bool Save(dsSOLBEFEN plds, ref string tname, bool delete, SqlConnection cnn = null, SqlTransaction tnn = null)
        {
            return Global.Save(plds.ФормаОбучения, ref tname, delete, cnn, tnn);
        }
    }
    #endregion

    #region Уровень образования
    /// <summary>
    /// Класс справочника уровней образования.
    /// </summary>
    public static class clsEduLevel
    {

        /// <summary>
        /// Внутренняя функция загрузки справочника уровней образования.
        /// </summary>
        /// <param name="plds"></param>
        internal static void LoadEduLevel(dsSOLBEFEN plds)
        {
            SqlConnection cnn = Global.cnn;
            SqlDataAdapter da = new SqlDataAdapter(Global.GetSelectCommand(plds.УровеньОбразования), cnn);
            da.Fill(plds.УровеньОбразования);
        }

        /// <summary>
        /// Внутренняя функция сохранения справочника уровней образования.
        /// </summary>
        /// <param name="plds"></param>
        /// <param name="tname"></param>
        /// <param name="delete"></param>
        /// <param name="cnn"></param>
        /// <param name="tnn"></param>
        /// <returns></returns>
        internal static bool Save(dsSOLBEFEN plds, ref string tname, bool delete, SqlConnection cnn = null, SqlTransaction tnn = null)
        {
            return Global.Save(plds.УровеньОбразования, ref tname, delete, cnn, tnn);
        }

    }
    #endregion

    #region Образовательная программа
    /// <summary>
    /// Класс справочника ОПОП.
    /// </summary>
    public static class clsEduProgramm
    {

        /// <summary>
        /// Внутренняя функция загрузки справочника ОПОП.
        /// </summary>
        /// <param name="plds"></param>
        internal static void LoadEduProgramm(dsSOLBEFEN plds)
        {
            SqlConnection cnn = Global.cnn;
            SqlDataAdapter da = new SqlDataAdapter(Global.GetSelectCommand(plds.ПрограммаПодготовки), cnn);
            da.Fill(plds.ПрограммаПодготовки);
        }

        /// <summary>
        /// Внутренняя функция сохранения справочника ОПОП.
        /// </summary>
        /// <param name="plds"></param>
        /// <param name="tname"></param>
        /// <param name="delete"></param>
        /// <param name="cnn"></param>
        /// <param name="tnn"></param>
        /// <returns></returns>
        internal static bool Save(dsSOLBEFEN plds, ref string tname, bool delete, SqlConnection cnn = null, SqlTransaction tnn = null)
        {
            return Global.Save(plds.ПрограммаПодготовки, ref tname, delete, cnn, tnn);
        }

    }
    #endregion

    #endregion

    #region Факультеты

    /// <summary>
    /// Класс справочника факультетов.
    /// </summary>
    public static class clsFacultet
    {

        /// <summary>
        /// Внутренняя функция загрузки факультетов.
        /// </summary>
        /// <param name="plds"></param>
        internal static void LoadFacultets(dsSOLBEFEN plds)
        {
            // The overload that takes a table lets a caller fill a table outside plds.
            LoadFacultets(plds.Факультеты);
        }

        /// <summary>
        /// Внутренняя функция загрузки таблицы факультетов.
        /// </summary>
        /// <param name="fdt">Таблица факультетов</param>
        internal static void LoadFacultets(dsSOLBEFEN.ФакультетыDataTable fdt)
        {
            SqlConnection cnn = Global.cnn;
            SqlDataAdapter da = new SqlDataAdapter(Global.GetSelectCommand(fdt), cnn);
            da.Fill(fdt);
        }

        /// <summary>
        /// Внутренняя функция сохранения факультетов.
        /// </summary>
        /// <param name="plds"></param>
        /// <param name="tname"></param>
        /// <param name="delete"></param>
        /// <param name="cnn"></param>
        /// <param name="tnn"></param>
        /// <returns></returns>
        internal static bool Save(dsSOLBEFEN plds, ref string tname, bool delete, SqlConnection cnn = null, SqlTransaction tnn = null)
        {
            return Global.Save(plds.Факультеты, ref tname, delete, cnn, tnn);
        }

    }

    #endregion

    #region Филиалы

    /// <summary>
    /// Класс справочника филиалов.
    /// </summary>
    public static class clsFilial
    {

        /// <summary>
        /// Внутренняя функция загрузки филиалов.
        /// </summary>
        /// <param name="plds"></param>
        internal static void LoadFilials(dsSOLBEFEN plds)
        {
            LoadFilials(plds.Филиалы);
        }

        /// <summary>
        /// Внутренняя функция загрузки таблицы филиалов.
        /// </summary>
        /// <param name="fdt">Таблица филиалов</param>
        internal static void LoadFilials(dsSOLBEFEN.ФилиалыDataTable fdt)
        {
            SqlConnection cnn = Global.cnn;
            SqlDataAdapter da = new SqlDataAdapter(Global.GetSelectCommand(fdt), cnn);
            da.Fill(fdt);
        }

        /// <summary>
        /// Внутренняя функция сохранения филиалов.
        /// </summary>
        /// <param name="plds"></param>
        /// <param name="tname"></param>
        /// <param name="delete"></param>
        /// <param name="cnn"></param>
        /// <param name="tnn"></param>
        /// <returns></returns>
        internal static bool Save(dsSOLBEFEN plds, ref string tname, bool delete, SqlConnection cnn = null, SqlTransaction tnn = null)
        {
            return Global.Save(plds.Филиалы, ref tname, delete, cnn, tnn);
        }

    }

    #endregion

    #region Типы часов.
    /// <summary>
    /// Класс типов часов.
    /// </summary>
    public static class clsHoursTypes
    {
        internal static void LoadHoursTypes(dsSOLBEFEN plds)
        {
            SqlConnection cnn = Global.cnn;
            SqlDataAdapter da = new SqlDataAdapter(Global.GetSelectCommand(plds.СправочникТипаЧасов), cnn);
            da.Fill(plds.СправочникТипаЧасов);
        }

        internal static bool Save(dsSOLBEFEN plds, ref string tname, bool delete, SqlConnection cnn = null, SqlTransaction tnn = null)
        {
            return Global.Save(plds.СправочникТипаЧасов, ref tname, delete, cnn, tnn);
        }
    }
    #endregion

    #region Кафедры

    /// <summary>
    /// Класс справочника кафедр.
    /// Внутренние функции доступны только из данной сборки кода.
    /// </summary>
    public static class clsKafedra
    {

        /// <summary>
        /// Внутренняя функция загрузки справочника кафедр.
        /// </summary>
        /// <param name="plds"></param>
        internal static void LoadKafedry(dsSOLBEFEN plds)
        {
            LoadKafedry(plds.Кафедры);
        }

        /// <summary>
        /// Внутренняя функция загрузки таблицы кафедр.
        /// </summary>
        /// <param name="kdt">Таблица кафедр</param>
        internal static void LoadKafedry(dsSOLBEFEN.КафедрыDataTable kdt)
        {
            SqlConnection cnn = Global.cnn;
            SqlDataAdapter da = new SqlDataAdapter(Global.GetSelectCommand(kdt), cnn);
            da.Fill(kdt);
        }

        /// <summary>
        /// Внутренняя функция сохранения кафедр.
        /// </summary>
        /// <param name="plds"></param>
        /// <param name="tname"></param>
        /// <param name="delete"></param>
        /// <param name="cnn"></param>
        /// <param name="tnn"></param>
        /// <returns></returns>
        internal static bool Save(dsSOLBEFEN plds, ref string tname, bool delete, SqlConnection cnn = null, SqlTransaction tnn = null)
        {
            return Global.Save(plds.Кафедры, ref tname, delete, cnn, tnn);
        }

    }

    #endregion

    #region Кратность часов
    /// <summary>
    /// Класс кратности часов учебного плана.
    /// Внутренние функции доступны только из данной сборки кода.
    /// </summary>
    public static class clsKratn
    {
        /// <summary>
        /// Внутренняя функция загрузки кратностей часов для учебного плана.
        /// </summary>
        /// <param name="plds"></param>
        internal static void LoadKratn(dsSOLBEFEN plds, dsSOLBEFEN.ПланыRow parent)
        {
            SqlConnection cnn = Global.cnn;
            SqlDataAdapter da = new SqlDataAdapter(Global.GetSelectCommand(plds.КратностьЧасов) +
                @" WHERE КодПлана = " + parent.Код.ToString(), cnn);
                // Rows are merged into КратностьЧасов, so loading several plans accumulates their
                // rows in one table.
                da.Fill(plds.КратностьЧасов);
        }

        /// <summary>
        /// Внутренняя функция сохранения кратности часов.
        /// </summary>
        /// <param name="plds"></param>
        /// <param name="tname"></param>
        /// <param name="delete"></param>
        /// <param name="cnn"></param>
        /// <param name="tnn"></param>
        /// <returns></returns>
        internal static bool Save(dsSOLBEFEN plds, ref string tname, bool delete, SqlConnection cnn = null, SqlTransaction tnn = null)
        {
            return Global.Save(plds.КратностьЧасов, ref tname, delete, cnn, tnn);
        }

    }
    #endregion

    #region ООП.

    /// <summary>
    /// Класс образовательной программы.
    /// </summary>
    public static class clsOOP
    {
        /// <summary>
        /// Загрузка образовательных программ.
        /// </summary>
        /// <param name="loadChildren"></param>
        /// <param name="eduform"></param>
        /// <param name="ost"></param>
        internal static void LoadOOP(clsWorkSpace ws, bool loadChildren, int eduform, float ost)
        {
            // Each criterion enters the WHERE clause only if its value is nonzero; with both at 0
            // every programme is loaded. The loadChildren argument is not used.
            string flt = "";

            flt = flt + (eduform != 0 ? "Квалификация = " + eduform.ToString() : "");
            flt = flt + (eduform != 0 && ost != 0 ? " AND " : "");
            // Formatted with the invariant culture so the SQL literal uses a dot: 3.5 becomes
            // "3.5", not "3,5".
            flt = flt + (ost != 0 ? "ТипГОСа = " + ost.ToString(System.Globalization.CultureInfo.InvariantCulture) : "");
            if (flt != "")
                flt = " WHERE " + flt;

            SqlConnection cnn = Global.cnn;
            SqlDataAdapter da = new SqlDataAdapter(Global.GetSelectCommand(ws.plds.ООП) +
            flt, cnn);
            da.Fill(ws.plds.ООП);
        }

        /// <summary>
        /// Сохранение образовательных программ и связанных с ней строк.
        /// </summary>
        public static bool Save(dsSOLBEFEN plds, ref string tname, bool delete, SqlConnection cnn = null, SqlTransaction tnn = null)
        {

            // Unlike the other savers, this one falls back to Global.cnn and opens its own
            // transaction when the caller supplies none.
            if (cnn == null)
            {
                cnn = Global.cnn;
            }
            if (cnn.State != ConnectionState.Open)
            {
                cnn.Open();
            }
            bool bTran = false;
            if (tnn == null)
            {
                tnn = cnn.BeginTransaction();
                bTran = true;
            }

            try
            {
                if (delete)
                {
                    // On delete, competences and activity types go before the programmes; on save,
                    // programmes go first. This keeps the children on the right side of their
                    // parent rows.
                    Global.Save(plds.Компетенции, ref tname, delete, cnn, tnn);
                    Global.Save(plds.ВидыДеятельности, ref tname, delete, cnn, tnn);
                }

                Global.Save(plds.ООП, ref tname, delete, cnn, tnn);

                if (!delete)
                {
                    Global.Save(plds.ВидыДеятельности, ref tname, delete, cnn, tnn);
                    // Competences are saved row by row through SaveRow with the "КодРодителя" key,
                    // just as in clsCompetences.Save.
                    foreach (dsSOLBEFEN.КомпетенцииRow crow in plds.Компетенции)
                    {
                        Global.SaveRow(crow, cnn, tnn, "КодРодителя", false);
                    }
                }

                if (bTran)
                {
                    tnn.Commit();
                }

            }
            catch (Exception)
            {
                // A rollback failure is swallowed so the first exception is the one rethrown.
                try
                {
                    if (bTran)
                    {
                        tnn.Rollback();
                    }
                }
                catch { }
                throw;
            }
            // Only when this method owns the transaction does it close the connection and accept
            // changes on ООП; the other tables are left for the caller to accept.
            if (bTran)
            {
                cnn.Close();
                plds.ООП.AcceptChanges();
            }

            return true;
        }

        public static DataTable GetSourceTbl(int edu_form = 0, float gos = 0)
        {
            // Label sets are chosen by exact float comparison with 3.75. Form 7 gives "ФГТ"/"СУТ",
            // form 11 gives "Треб.2023"/"СУОС", and anything else gives "ФГОС"/"СУОС".
            bool isFGT = edu_form == 7 && gos == (float)3.75,
                isPPO = edu_form == 11 && gos == (float)3.75;
            DataTable dt = new DataTable();
            dt.Columns.Add("Код", typeof(int));
            dt.Columns.Add("Значение", typeof(string));
            dt.Rows.Add(new object[] { 0, isFGT ? "ФГТ" : isPPO ? "Треб.2023" : "ФГОС" });
            dt.Rows.Add(new object[] { 1, isFGT ? "СУТ" : "СУОС" });
            return dt;
        }

    }
    #endregion

    #region Структура ООП
    /// <summary>
    /// Класс структуры учебного плана ООП.
    /// </summary>
    public static class clsOPStruct
    {
        /// <summary>
        /// Внутренняя функция загрузки структуры строки ООП.
        /// </summary>
        /// <param name="plds"></param>
        /// <param name="parent"></param>
        internal static void LoadData(dsSOLBEFEN plds, dsSOLBEFEN.ПланыRow parent)
        {
            SqlConnection cnn = Global.cnn;
            SqlDataAdapter da = new SqlDataAdapter(Global.GetSelectCommand(plds.ПланыСтруктураОП)
                + @" WHERE КодПлана = " + parent.Код.ToString(), cnn);
            da.Fill(plds.ПланыСтруктураОП);
        }

        /// <summary>
        /// Внутренняя функция сохранения структуры ООП.
        /// </summary>
        /// <param name="plds"></param>
        /// <param name="tname"></param>
        /// <param name="delete"></param>
        /// <param name="cnn"></param>
        /// <param name="tnn"></param>
        internal static bool Save(dsSOLBEFEN plds, ref string tname, bool delete, SqlConnection cnn = null, SqlTransaction tnn = null)
        {
            return Global.Save(plds.ПланыСтруктураОП, ref tname, delete, cnn, tnn);
        }
    }
    #endregion

    #region Кафедры - Кафедры, связанные с дисциплинами постоянно (учебным планом)
    /// <summary>
    /// Класс сопряженных с Учебным планом кафедр, ведущих дисциплины из данного плана
    /// </summary>
    public static class clsRUPDepartments
    {
        /// <summary>
        /// Внутренняя функция загрузки списка кафедр, связанных с дисциплинами указанного учебного плана
        /// </summary>
        /// <param name="plds"></param>
        /// <param name="parent"></param>
        internal static void LoadData(dsSOLBEFEN plds, dsSOLBEFEN.ПланыRow parent)
        {
            SqlConnection cnn = Global.cnn;
            SqlDataAdapter da = new SqlDataAdapter(Global.GetSelectCommand(plds.RUPDepartments) + @" WHERE IdRUP = " + parent.Код.ToString(), cnn);
            da.Fill(plds.RUPDepartments);
        }

        /// <summary>
        /// Внутренняя функция сохранения списка кафедр, связанных с дисциплинами указанного учебного плана
        /// </summary>
        /// <param name="plds"></param>
        /// <param name="tname"></param>
        /// <param name="delete"></param>
        /// <param name="cnn"></param>
        /// <param name="tnn"></param>
        internal static bool Save(dsSOLBEFEN plds, ref string tname, bool delete, SqlConnection cnn = null, SqlTransaction tnn = null)
        {
            return Global.Save(plds.RUPDepartments, ref tname, delete, cnn, tnn);
        }
    }
    #endregion


    /// <summary>
    /// Класс согласованного выбора обучающимся дисциплин.
    /// </summary>
    public static class clsStudDesires
    {
        /// <summary>
        /// Внутренняя функция загрузки информации о согласованном выборе дисциплин по данному учебному плану.
        /// </summary>
        /// <param name="plds">Структура данных</param>
        /// <param name="parent">Код Учебного плана.</param>
        public static void Load(dsSOLBEFEN plds, dsSOLBEFEN.ПланыRow parent)
        {
            SqlConnection cnn = Global.cnn;

            // план должен быть указан
            if (parent != null)
            {
                SqlDataAdapter daStudDesPlan = new SqlDataAdapter(Global.GetSelectCommand(plds.plStudentsDesiresPlans) + @" WHERE PlanId = " + parent.Код.ToString(), cnn);
                daStudDesPlan.Fill(plds.plStudentsDesiresPlans);

                // теперь ООП
                var oops2Select = (from oops in plds.ПланыПрофили
                                   where (oops.RowState != DataRowState.Deleted) && (!oops.IsКодООПNull())
                                   select oops.КодООП).ToList(); 
                // + Код основной ООП учебного плана 
                if (!parent.IsКодООПNull())
                    oops2Select.Add(parent.КодООП);

                // Each IN query runs only when its list is non-empty, since "IN ()" is not valid
                // SQL.
                if (oops2Select.Count > 0)
                {
                    SqlDataAdapter daStudDesOOP = new SqlDataAdapter(Global.GetSelectCommand(plds.plStudentsDesiresOOP) + @" WHERE OOPId IN (" + String.Join(",", oops2Select) + ")", cnn);
                    daStudDesOOP.Fill(plds.plStudentsDesiresOOP);
                }

                // теперь вообще все заявки 
                List<Int32> stDsr2sel = new List<int>();
                // Desire ids come from both link tables loaded just above, so those two fills must
                // run first. Duplicates pass into the IN list unchanged.
                stDsr2sel.AddRange((from std in plds.plStudentsDesiresPlans
                       where (std.RowState != DataRowState.Deleted) && (!std.IsDesireIdNull())
                                    select std.DesireId).ToArray()
                        );
                stDsr2sel.AddRange((from sto in plds.plStudentsDesiresOOP
                       where (sto.RowState != DataRowState.Deleted) && (!sto.IsDesireIdNull())
                                    select sto.DesireId).ToArray()
                        );

                if (stDsr2sel.Count > 0)
                {
                    SqlDataAdapter daStudDes = new SqlDataAdapter(Global.GetSelectCommand(plds.plStudentsDesires) + @" WHERE Id IN (" + String.Join(",",stDsr2sel) + ")", cnn);
                    daStudDes.Fill(plds.plStudentsDesires);
                    // и иже с ними
                    Int32[] stud4Select = (from std in plds.plStudentsDesires
                                           where (std.RowState != DataRowState.Deleted) && (!std.IsOrgIdNull())
                                           select std.OrgId).ToArray();
                    if (stud4Select.Length > 0)
                    {
                        SqlDataAdapter daStuds = new SqlDataAdapter(Global.GetSelectCommand(plds.plOrganisation) + @" WHERE Id IN (" + String.Join(",", stud4Select) + ")", cnn);
                        daStuds.Fill(plds.plOrganisation);
                    }

                }
            }
        }

        /// <summary>
        /// Сохранение согласованного с обучающимися выбора дисциплин в БД.
        /// </summary>
        public static bool Save(dsSOLBEFEN plds, ref string tname, bool delete, SqlConnection cnn = null, SqlTransaction tnn = null)
        {
            if (cnn == null)
            {
                throw new Exception("Строка подключения не определена! Операции с базой не могут быть осуществлены.");
            }
            if (cnn.State != ConnectionState.Open)
            {
                cnn.Open();
            }

            try
            {
                // Only the plan links are saved; plStudentsDesiresOOP, plStudentsDesires and
                // plOrganisation are not written here.
                Global.Save(plds.plStudentsDesiresPlans, ref tname, delete, cnn, tnn);
            }
            catch (Exception) { throw; }

            return true;
        }
    }


}
