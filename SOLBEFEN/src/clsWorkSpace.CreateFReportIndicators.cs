/*
 * Builds a FastReport report of competency achievement indicators for the current plan, and holds
 * helpers that total credits and hours for the plan's blocks. CreateFReportIndicators checks the
 * plan row, loads the template, and sets the header parameters from the plan, organization and OOP
 * rows. It then registers three lists built by GetCmptData, binds them to named data bands, and
 * either shows the result or exports it to docx. The remaining helpers all rely on
 * SearchBlockWithChild to expand a block into its nested blocks. They build DataTable filter
 * strings from those codes and sum columns with Compute or Select over the shared plds dataset.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using FastReport;
using FastReport.Data;
using FastReport.Export.Pdf;
using FastReport.Export.OoXML;
using FastReport.Table;

namespace SOLBEFEN
{
  public partial class clsWorkSpace : IDisposable
	{
    #region Индикаторы достижений (для УК, ОПК, ПК)

    /// <summary>
    /// Построить отчет по индикаторам достижения компетенций с выводом на экран или в файл docx
    /// </summary>
    /// <returns>пустота, если отчет построен, иначе сообщение в виде строки</returns>
    public string CreateFReportIndicators(string save_path = "")
    {
      // With no plan row there is nothing to read, so the method returns an error text instead of
      // throwing; callers treat any non-empty return as failure.
      if (this.PRow == null)
      {
        return "Отсутствует информация об учебном плане! Построение отчета невозможно.";
      }
      string file_name = this.PRow.ИмяФайла;
      if (this.PRow.IsКодООПNull())
      {
        return "В плане " + file_name + " не указан код направления/специальности! Построение отчета невозможно.";
      }

      // The template is looked up one directory above the application location.
      string template_path = Global.GetMyLocation + "\\..\\repIndicators.frx"; // файл шаблона отчета

      if (!File.Exists(template_path))
      {
        return "Не найден шаблон отчета! Путь: " + template_path;
      }
      FastReport.Report report = new FastReport.Report();
      report.Load(template_path);
      if (report == null)
      {
        return "Произошла непредвиденная ошибка при загрузке шаблона отчета! Сообщите разработчику.";
      }

      // BeginInit is paired with EndInit after Prepare, so all parameters and data sources are set
      // before the report is built.
      report.BeginInit();

      dsSOLBEFEN.ООПRow oop_row = null, ActiveOOP_row = null;
      string oop_info = "";
      string profileName = "";
      // Both the base and the active OOP codes are needed; when either is null, SpecName and
      // ProfileName stay empty strings.
      if (!this.PRow.IsКодАктивногоООПNull() && !this.PRow.IsКодООПNull())
      {
        oop_row = plds.ООП.FindByКод(this.PRow.КодООП);
        ActiveOOP_row = plds.ООП.FindByКод(this.PRow.КодАктивногоООП != this.PRow.КодООП ? this.PRow.КодАктивногоООП : this.PRow.КодООП);
        // A profile name is shown only when the active OOP differs from the base one; if they
        // match, the plan has no separate profile.
        if (this.PRow.КодАктивногоООП != this.PRow.КодООП && ActiveOOP_row != null)
        {
          profileName = !ActiveOOP_row.IsНазваниеNull() ? Global.ToFirstUpper(ActiveOOP_row.Название) : "";
        }
        if (oop_row != null)
        {
          // Cipher and name are joined with a space, and either part may be empty, so the result
          // can be just " ".
          oop_info = (!oop_row.IsШифрNull() ? oop_row.Шифр : "") + " " + (!oop_row.IsНазваниеNull() ? Global.ToFirstUpper(oop_row.Название) : "");
        }
      }
      if (!this.PRow.IsКодОрганизацииNull())
      {
        dsSOLBEFEN.ФилиалыRow b = plds.Филиалы.FindByКод_филиала(this.PRow.КодОрганизации);

        report.SetParameterValue("OOName", Global.GetStrValueIsDBNull(b.Полное_название));
      }
      if (!this.PRow.IsКодПодразделенияNull())
      {
        dsSOLBEFEN.ФилиалыRow b = plds.Филиалы.FindByКод_филиала(this.PRow.КодПодразделения);
        report.SetParameterValue("Filial", Global.GetStrValueIsDBNull(b.Полное_название));
      }
      report.SetParameterValue("SpecName", oop_info); // Код и наименование ООП
      report.SetParameterValue("ProfileName", profileName); // Наименование профиля
      // Form code 3 maps to очно-заочная and 2 to заочная; any other value, including 1, is
      // printed as очная.
      report.SetParameterValue("EduForm", this.PRow.КодФормыОбучения == 3 ? "очно-заочная" : this.PRow.КодФормыОбучения == 2 ? "заочная" : "очная");
      report.SetParameterValue("BeginYear", !this.PRow.IsГодНачалаПодготовкиNull() ? this.PRow.ГодНачалаПодготовки.ToString() : "");

      // Получим список проф. стандартов
      List<dsSOLBEFEN.псСтандартыRow> lstPrfStd = new List<dsSOLBEFEN.псСтандартыRow>();
      // ISNULL maps a null type to 0, so this keeps competencies whose type is outside 0–3, such
      // as the type 4 used for PKData below. For each of them, the linked professional standards
      // are collected.
      foreach (dsSOLBEFEN.ПланыКомпетенцииRow row in plds.ПланыКомпетенции.Select("ISNULL(Тип, 0) NOT IN (2, 3, 1, 0) AND " + this.DefFilterOOPCode("КодООП", 0)))
      {
        row.GetПланыКомпетенцииПрофСтандартыRows().Where(l => !l.IsКодПСNull()).ToList()
          .ForEach(l =>
          {
            dsSOLBEFEN.псСтандартыRow ps = plds.псСтандарты.FindByКод(l.КодПС);
            // Contains on the row reference keeps each standard once even when several
            // competencies cite it, and it keeps first-seen order.
            if (ps != null && !lstPrfStd.Contains(ps))
            {
              lstPrfStd.Add(ps);
            }
          });
      }
      // For standards A and B this gives "профессионального стандарта <номер A> <имя A>,
      // профессионального стандарта <номер B> <имя B>", and an empty string when none were found.
      string names_of_ps = string.Join(", ", lstPrfStd.Select(ps => "профессионального стандарта " + ps.НомерВГруппе + " " + ps.НаименованиеСтандарта));
      report.SetParameterValue("PrfStdNames", names_of_ps);


      // Each list holds only top-level competencies (no parent) of one kind, matched either by
      // type code or by cipher prefix, so a row with a null type is still caught by its cipher.
      report.RegisterData(GetCmptData("(ISNULL(Тип, 0) = 2 OR ШифрКомпетенции like 'ук%') AND КодРодителя is null AND " + this.DefFilterOOPCode("КодООП", 0)), "UKData", BOConverterFlags.AllowFields, 4);
      report.RegisterData(GetCmptData("(ISNULL(Тип, 0) = 3 OR ШифрКомпетенции like 'опк%') AND КодРодителя is null AND " + this.DefFilterOOPCode("КодООП", 0)), "OPKData", BOConverterFlags.AllowFields, 4);
      report.RegisterData(GetCmptData("(ISNULL(Тип, 0) = 4 OR ШифрКомпетенции like 'пк%') AND КодРодителя is null AND " + this.DefFilterOOPCode("КодООП", 0)), "PKData", BOConverterFlags.AllowFields, 4);
      // Делаем доступными все поля из источников данных
      for (int i = 0; i < report.Dictionary.DataSources.Count; i++)
        report.Dictionary.DataSources[i].Enabled = true;

      DataBand dt = null;

      // Bands are found by name in the template; if a band is missing, its data is simply not
      // bound and the rest of the report still builds.
      dt = report.FindObject("BandUKData") as DataBand;
      if (dt != null)
      {
        dt.DataSource = report.GetDataSource("UKData");
      }
      dt = report.FindObject("BandOPKData") as DataBand;
      if (dt != null)
      {
        dt.DataSource = report.GetDataSource("OPKData");
      }
      dt = report.FindObject("BandPKData") as DataBand;
      if (dt != null)
      {
        dt.DataSource = report.GetDataSource("PKData");
      }

      // Подготавливаем отчет
      report.Prepare();
      report.EndInit();

      // An empty save_path means preview on screen; otherwise the docx goes into that folder.
      if (save_path != "")
      {
        // The file name combines the plan file name and the active OOP code read through the
        // indexer, so a null code yields an empty pair of parentheses.
        save_path = save_path + "\\" + this.PRow.ИмяФайла + "_Индикаторы достижений (" + this.PRow["КодАктивногоООП"].ToString() + ").docx";
        try
        {
          // MatrixBased export places objects into a table grid, which the Word step below then
          // formats.
          Word2007Export export = new Word2007Export() { Wysiwyg = false, MatrixBased = true };
          export.Export(report, save_path);
          // Откроем файл и выполним форматирование таблицы
          LateBindOffice.WordDoc doc = new LateBindOffice.WordDoc(save_path, false);
          if (doc != null)
          {
            // After export, the file is opened through late-bound Word, its first table is
            // formatted, and the file is saved over itself.
            doc.FormatTable(1, false);
            doc.Save(save_path);
            doc.Close();
          }
        }
        catch (Exception)
        {
          // Any failure in export or in the Word step falls back to the on-screen preview, and the
          // method still returns success.
          report.Show();
        }
      }
      else
      {
        report.Show();
      }

      return "";
    }

    /// <summary>
    /// Returns one anonymous record per indicator (a child row of a competency), carrying category,
    /// competency, indicator, linked disciplines and activity kind, for binding as a FastReport
    /// business object.
    /// </summary>
    ArrayList GetCmptData(string q)
    {
      ArrayList ar = new ArrayList();
      // Получим объекты, обеспечивающие формирование результатов обучения по дисциплине (модулю)
      DataRow[] rows = plds.ПланыКомпетенции.Select(q, "Номер ASC"); // КодРодителя is null
      foreach (dsSOLBEFEN.ПланыКомпетенцииRow cmpRow in rows)
      {
        IEnumerable<dsSOLBEFEN.ПланыКомпетенцииRow> ind_rows = cmpRow.GetПланыКомпетенцииRows();
        foreach (dsSOLBEFEN.ПланыКомпетенцииRow indRow in ind_rows)
        {
          // A discipline link counts when it has a plan row and is either profile-independent or
          // tied to the active OOP. The query is lazy and runs only inside String.Join below.
          IEnumerable<string> discs = indRow.GetПланыКомпетенцииДисциплиныRows().Where(l => !l.IsКодСтрокиNull() && (l.IsКодПрофиляNull() || l["КодПрофиля"].ToString() == this.PRow["КодАктивногоООП"].ToString())).ToList()
            .Select(l =>
            {
              dsSOLBEFEN.ПланыСтрокиRow SpecialityDisc_row = plds.ПланыСтроки.FindByКод(l.КодСтроки);
              // Rows of object type 5 or 1 yield an empty string, which the Where before the join
              // drops, so they never appear in Objects.
              return (SpecialityDisc_row.ТипОбъекта != 5 && SpecialityDisc_row.ТипОбъекта != 1 ? SpecialityDisc_row.Дисциплина : "");
            });

          dsSOLBEFEN.ВидыДеятельностиRow vdRow = cmpRow.IsКодВидаДеятельностиNull() ? null : plds.ВидыДеятельности.FindByКод(cmpRow.КодВидаДеятельности);
          // A competency with an activity kind is skipped, with all its indicators, when that kind
          // is not listed for the active OOP, or for the base OOP when the active code is empty.
          // Competencies without a kind are always kept.
          if (vdRow != null && plds.ПланыВидыДеятельности.Select("КодВидаДеятельности = " + vdRow.Код.ToString() + " AND КодООП = " +
            (this.PRow["КодАктивногоООП"].ToString() == "" ? this.PRow["КодООП"].ToString() : this.PRow["КодАктивногоООП"].ToString())).Length == 0) continue;
          // Disciplines are separated by a blank line (two CRLFs) so each stands as its own
          // paragraph in the table cell.
          ar.Add(new { Category = indRow.Категория, Cmpt = cmpRow.ШифрКомпетенции + " " + cmpRow.Наименование, Indicator = indRow.ШифрКомпетенции + " " + indRow.Наименование, Objects = String.Join("\r\n\r\n", discs.Where(o => o != "")), VD = (vdRow != null ? vdRow.Наименование : "") });
        }
      }
      // A single placeholder record keeps the band and its header printing when nothing matched,
      // instead of leaving the section blank.
      if (ar.Count == 0)
      {
        ar.Add(new { Category = "[данные отсутствуют]", Cmpt = "[данные отсутствуют]", Indicator = "[данные отсутствуют]", Objects = "[данные отсутствуют]", VD = "[данные отсутствуют]" });
      }
      return ar;
    }

    #endregion

    /// <summary>
    /// Sums ТрудоемкостьКредитов for rows counted in the plan that lie in the block whose old code
    /// is old_blk_id or in any of its nested blocks. Only the first matching block is used.
    /// </summary>
    float GetZET(dsSOLBEFEN.ПланыRow p, int old_blk_id)
    {
      if (p == null) return 0;
      DataRow[] folders = plds.ПланыЦиклы.Select("СтарыйКод = " + old_blk_id.ToString() + " AND КодПлана = " + p.Код.ToString());
      if (folders.Length > 0)
      {
        // The filter starts with the block itself; each descendant is then added with OR, e.g.
        // block 10 with children 11 and 12 gives " AND (КодБлока = 10 OR КодБлока = 11 OR КодБлока
        // = 12)".
        string s_folder = " AND (КодБлока = " + folders[0]["Код"].ToString();
        List<int> ids = new List<int>();
        SearchBlockWithChild((int)folders[0]["Код"], ref ids, 0);
        foreach (int id in ids) s_folder = s_folder + " OR КодБлока = " + id.ToString();
        s_folder = s_folder + ")";
        // Rows with no OOP, the base OOP or the active OOP are included, and a null OOP code on
        // the plan is replaced by 0. Object types 1 and 5 and object kind 3 are excluded.
        object rslt = plds.ПланыСтроки.Compute("Sum(ТрудоемкостьКредитов)", "КодПлана = " + p.Код.ToString() +
          " AND (КодООП is NULL OR КодООП = " + (p.IsКодООПNull() ? 0 : p.КодООП).ToString() + " OR КодООП = " + (p.IsКодАктивногоООПNull() ? 0 : p.КодАктивногоООП).ToString().ToString() + ")" +
          " AND СчитатьВПлане = 1 AND ТипОбъекта <> " + 1.ToString() +
          " AND ТипОбъекта <> " + 5.ToString() +
          " AND ВидОбъекта <> " + 3.ToString() +
          s_folder);
        // Compute returns DBNull when no row matches, which is reported as 0.
        if (rslt == DBNull.Value) return 0;
        else return Convert.ToSingle(rslt);
      }
      return 0;
    }

    /// <summary>
    /// Возвращает количество ЗЕТ в части
    /// </summary>
    /// <param name="p">строка учебного плана</param>
    /// <param name="blk_id">код части</param>
    /// <param name="part_type">тип блока, 0 - все</param>
    /// <returns></returns>
    float GetZETPart(dsSOLBEFEN.ПланыRow p, int blk_id, int part_type)
    {
      if (p == null) return 0;
      List<int> ids = new List<int>();
      // Unlike GetZET, every block matching the old code is expanded, and only their descendants
      // (filtered by part_type at the first level) go into ids. The matched blocks themselves are
      // not summed.
      System.Linq.Enumerable.ToList(plds.ПланыЦиклы.Select("СтарыйКод = " + blk_id.ToString() + " AND КодПлана = " + p.Код.ToString()))
        .ForEach(row =>
        {
          // Получим все вложенные разделы/подразделы
          SearchBlockWithChild((int)row["Код"], ref ids, part_type);
        });
      if (ids.Count > 0)
      {
        // Просуммируем значения кол-ва ЗЕТ в Строках, которые расположены в разделах/подразделах из ids
        string s_part = "";
        // Builds "КодБлока = a OR КодБлока = b ..." without a leading OR; the list is already
        // known to be non-empty here.
        ids.ForEach(id => s_part = s_part + (s_part != "" ? " OR " : "") + "КодБлока = " + id.ToString());
        if (s_part != "") s_part = " AND (" + s_part + ")";
        object rslt = plds.ПланыСтроки.Compute("Sum(ТрудоемкостьКредитов)", "КодПлана = " + p.Код.ToString() +
          " AND (КодООП is NULL OR КодООП = " + (p.IsКодООПNull() ? 0 : p.КодООП).ToString() + " OR КодООП = " + (p.IsКодАктивногоООПNull() ? 0 : p.КодАктивногоООП).ToString() + ")" +
          " AND СчитатьВПлане = 1 AND ТипОбъекта <> " + 1.ToString() +
          " AND ТипОбъекта <> " + 5.ToString() +
          " AND ВидОбъекта <> " + 3.ToString() +
          s_part);
        if (rslt == DBNull.Value) return 0;
        else return Convert.ToSingle(rslt);
      }
      return 0;
    }

    /// <summary>
    /// Собирает в список коды всех вложенных блоков
    /// </summary>
    /// <param name="blk_id">код блока для проверки</param>
    /// <param name="list">список найденных кодов блоков</param>
    /// <param name="part_type">тип блока для отбора на первом уровне вложенности, 0 - все</param>
    void SearchBlockWithChild(int blk_id, ref List<int> list, int part_type = 0)
    {
      int id = 0;
      if (list == null) list = new List<int>();

      DataRow[] rows = plds.ПланыЦиклы.Select("КодРодителя = " + blk_id.ToString() + (part_type != 0 ? " AND ТипБлока = " + part_type.ToString() : ""));
      foreach (DataRow row in rows)
      {
        id = (int)row["Код"];
        if (!list.Contains(id) && id != 0)
        {
          list.Add(id);
          SearchBlockWithChild(id, ref list);
        }
      }
    }

    /// <summary>
    /// Количество ЗЕТ по физкультуре
    /// </summary>
    /// <param name="p"></param>
    /// <returns></returns>
    float ZetFizCult(dsSOLBEFEN.ПланыRow p)
    {
      // A null education level is treated as eligible; any level other than 1 or 2 gives 0.
      if (!p.IsКодУровняОбразованияNull() && p.КодУровняОбразования != 2 && p.КодУровняОбразования != 1) return 0;
      object rslt = plds.ПланыСтроки.Compute("Sum(ТрудоемкостьКредитов)", "КодПлана = " + p.Код.ToString() +
        " AND (КодООП is NULL OR КодООП = " + (p.IsКодООПNull() ? 0 : p.КодООП).ToString() + " OR КодООП = " + (p.IsКодАктивногоООПNull() ? 0 : p.КодАктивногоООП).ToString() + ")" +
        " AND СчитатьВПлане = 1 AND ТипОбъекта <> " + 1.ToString() +
        " AND ВидОбъекта <> " + 3.ToString() +
        " AND (Дисциплина like '%Физическая%' AND Дисциплина like '%культур%')");
      if (rslt == DBNull.Value) return 0;
      else return Convert.ToSingle(rslt);
    }

    /// <summary>
    /// Количество часов по физкультуре
    /// </summary>
    float HElectFizCult(dsSOLBEFEN.ПланыRow p)
    {
      // Uses the same education-level rule as ZetFizCult. It sums hours per credit (ЧасовПоЗЕТ)
      // for rows flagged as physical education or as counted without credits.
      if (!p.IsКодУровняОбразованияNull() && p.КодУровняОбразования != 2 && p.КодУровняОбразования != 1) return 0;
      object rslt = plds.ПланыСтроки.Compute("Sum(ЧасовПоЗЕТ)", "КодПлана = " + p.Код.ToString() +
        " AND (КодООП is NULL OR КодООП = " + (p.IsКодООПNull() ? 0 : p.КодООП).ToString() + " OR КодООП = " + (p.IsКодАктивногоООПNull() ? 0 : p.КодАктивногоООП).ToString() + ")" +
        " AND СчитатьВПлане = 1 AND ТипОбъекта <> " + 1.ToString() +
        " AND ВидОбъекта <> " + 3.ToString() +
        " AND (ПризнакФизкультуры = 1 OR СчитатьБезЗЕТ = 1)");
      if (rslt == DBNull.Value) return 0;
      else return Convert.ToSingle(rslt);
    }

    /// <summary>
    /// Расчет количества ЗЕТ в элективных дисциплинах
    /// </summary>
    /// <param name="p"></param>
    /// <returns></returns>
    float ZETElectDisc(dsSOLBEFEN.ПланыRow p, int old_blk_id)
    {
      // Sums ЗЕТфакт for rows of object kind 2 inside the block tree of old_blk_id. A row is
      // skipped when one of its ancestors is also selected, so a group and its options are not
      // counted twice.
      if (p == null) return 0;
      DataRow[] rows = plds.ПланыЦиклы.Select("СтарыйКод = " + old_blk_id.ToString() + " AND КодПлана = " + p.Код.ToString()); // folders
      if (rows.Length > 0)
      {
        string s_folder = " AND (КодБлока = " + rows[0]["Код"].ToString();
        List<int> ids = new List<int>();
        SearchBlockWithChild((int)rows[0]["Код"], ref ids, 0);
        foreach (int id in ids) s_folder = s_folder + " OR КодБлока = " + id.ToString();
        s_folder = s_folder + ")";

        float zet = 0;
        DataRow[] eds_rows = plds.ПланыСтроки.Select("СчитатьВПлане = 1 AND ТипОбъекта<>" + 5.ToString() +
          " and ВидОбъекта=" + 2.ToString() + 
          " AND (КодООП is NULL OR КодООП = " + (p.IsКодООПNull() ? 0 : p.КодООП).ToString() + " OR КодООП = " + (p.IsКодАктивногоООПNull() ? 0 : p.КодАктивногоООП).ToString() + ")" +
          s_folder);
        // Example: a group worth 3 ЗЕТ with two options of 3 ЗЕТ each, all selected, gives 3,
        // because both options have the group as an ancestor in eds_rows.
        foreach (dsSOLBEFEN.ПланыСтрокиRow row in eds_rows)
          if (!WasteRow(row, eds_rows))
            zet = zet + Global.GetValueIsDBNull(row["ЗЕТфакт"]);
        return zet;
      }
      return 0;
    }

    /// <summary>
    /// Walks up the КодРодителя chain and returns true as soon as any ancestor's code is in arr.
    /// The walk continues past ancestors that are not in arr, and stops at a null parent code or a
    /// parent not found.
    /// </summary>
    private bool WasteRow(dsSOLBEFEN.ПланыСтрокиRow row, DataRow[] arr)
    {
      dsSOLBEFEN.ПланыСтрокиRow parent = null;
      if (!row.IsКодРодителяNull())
      {
        parent = plds.ПланыСтроки.FindByКод(row.КодРодителя);
        if (parent != null)
        {
          foreach (DataRow r in arr)
            if (((dsSOLBEFEN.ПланыСтрокиRow)r).Код == parent.Код) return true;
          if (WasteRow(parent, arr)) return true;
        }
      }
      return false;
    }

    /// <summary>
    /// Аудиторные часы
    /// </summary>
    /// <param name="p"></param>
    /// <param name="old_blk_id">старый код блока</param>
    /// <param name="type">код вида работы, 0 - все аудиторные</param>
    /// <returns></returns>
    float GetAudHours(dsSOLBEFEN.ПланыRow p, int old_blk_id, int type)
    {
      if (p == null) return 0;
      DataRow[] rows = plds.ПланыЦиклы.Select("СтарыйКод = " + old_blk_id.ToString() + " AND КодПлана = " + p.Код.ToString());
      if (rows.Length > 0)
      {
        string s_part = " AND (КодБлока = " + rows[0]["Код"].ToString();
        List<int> ids = new List<int>();
        SearchBlockWithChild((int)rows[0]["Код"], ref ids, 0);
        foreach (int id in ids) s_part = s_part + " OR КодБлока = " + id.ToString();
        s_part = s_part + ")";
        string s_plan = "";
        // Only object types 2 and 4 count, and rows flagged as physical education or counted
        // without credits are left out; their codes are joined as a comma list for an IN filter.
        foreach (DataRow row in plds.ПланыСтроки.Select("КодПлана = " + p.Код.ToString() +
          " AND (КодООП is NULL OR КодООП = " + (p.IsКодООПNull() ? 0 : p.КодООП).ToString() + " OR КодООП = " + (p.IsКодАктивногоООПNull() ? 0 : p.КодАктивногоООП).ToString() + ")" +
          " AND СчитатьВПлане = 1 AND (ТипОбъекта = " + 2.ToString() + " OR ТипОбъекта = " + 4.ToString() + ")" +
          " AND ВидОбъекта <> " + 3.ToString() +
          " AND ПризнакФизкультуры = 0 AND СчитатьБезЗЕТ = 0 " +
          s_part))
          s_plan = s_plan + (s_plan != "" ? "," : "") + row["Код"].ToString();
        string s_type = "";
        if (type == 0)  // аудиторные
        {
          // Type 0 expands to every work kind marked Аудиторный in the reference table, e.g. kinds
          // 1,2,3 give " AND КодВидаРаботы IN (1,2,3)".
          foreach (DataRow row in plds.СправочникВидыРабот.Select("Аудиторный = 1"))
            s_type = s_type + (s_type != "" ? "," : "") + row["Код"].ToString();
          s_type = " AND КодВидаРаботы IN (" + s_type + ")";
        }
        else
        {
          s_type = " AND КодВидаРаботы = " + type.ToString();
        }
        // With no eligible rows the IN list would be empty, so the result falls through to 0.
        if (s_plan != "")
        {
          object rslt = plds.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодТипаЧасов = " + 1.ToString() +
          " AND (Сессия is NULL or Сессия = 0) AND КодОбъекта IN (" + s_plan + ")" + s_type);
          if (rslt == DBNull.Value) return 0;
          else return Convert.ToSingle(rslt);
        }
      }
      return 0;
    }

    /// <summary>
    /// Количество часов по виду работы 50 на курсе c
    /// </summary>
    /// <param name="p"></param>
    /// <param name="old_blk_id">старый код блока</param>
    /// <param name="c">курс</param>
    /// <returns></returns>
    float GetZET(dsSOLBEFEN.ПланыRow p, int old_blk_id, int c)
    {
      if (p == null) return 0;
      DataRow[] rows = plds.ПланыЦиклы.Select("СтарыйКод = " + old_blk_id.ToString() + " AND КодПлана = " + p.Код.ToString());
      if (rows.Length > 0)
      {
        string s_part = " AND (КодБлока = " + rows[0]["Код"].ToString();
        List<int> ids = new List<int>();
        SearchBlockWithChild((int)rows[0]["Код"], ref ids, 0);
        foreach (int id in ids) s_part = s_part + " OR КодБлока = " + id.ToString();
        s_part = s_part + ")";
        string s_plan = "";
        foreach (DataRow row in plds.ПланыСтроки.Select("КодПлана = " + p.Код.ToString() +
          " AND (КодООП is NULL OR КодООП = " + (p.IsКодООПNull() ? 0 : p.КодООП).ToString() + " OR КодООП = " + (p.IsКодАктивногоООПNull() ? 0 : p.КодАктивногоООП).ToString() + ")" +
          " AND СчитатьВПлане = 1 AND (ТипОбъекта <> " + 1.ToString() + " AND ТипОбъекта <> " + 5.ToString() + ")" +
          " AND ВидОбъекта <> " + 3.ToString() + s_part))
          s_plan = s_plan + (s_plan != "" ? "," : "") + row["Код"].ToString();
        if (s_plan != "")
        {
          object rslt = plds.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодТипаЧасов = " + 1.ToString() +
            " AND КодОбъекта IN (" + s_plan + ") AND (Сессия is NULL OR Сессия = 0) AND Курс = " + c.ToString() + " AND КодВидаРаботы = " + 50.ToString());
          if (rslt == DBNull.Value) return 0;
          else return Convert.ToSingle(rslt);
        }
      }
      return 0;
    }

    /// <summary>
    /// Finds disciplines whose hours of type 4 match, in total, their hours of type 1, and returns
    /// the credits of those disciplines. has_disth is only ever set to true, so the caller must
    /// initialise it.
    /// </summary>
    float GetZETDistDisc(dsSOLBEFEN.ПланыRow p, ref bool has_disth)
    {
      if (p == null) return 0;
      // Only disciplines with at least one type-4 hour row are candidates; if there are none, the
      // result is 0 and has_disth is left unchanged.
      DataRow[] arr = plds.ПланыНовыеЧасы.Select("КодТипаЧасов = " + 4.ToString());
      if (arr.Length == 0) return 0;
      List<int> cod_disc = new List<int>();
      dsSOLBEFEN.ПланыСтрокиRow disc = null;
      foreach (DataRow row in arr)
      {
        disc = plds.ПланыСтроки.FindByКод(Convert.ToInt32(row["КодОбъекта"]));
        // Candidates must be counted in the plan; Contains keeps each discipline once even though
        // it has many hour rows.
        if (disc != null && disc.СчитатьВПлане && !cod_disc.Contains(disc.Код)) cod_disc.Add(disc.Код);
      }
      string s_type = "";
      foreach (DataRow row in plds.СправочникВидыРабот.Select("HasDistr = 1"))
        s_type = s_type + (s_type != "" ? "," : "") + row["Код"].ToString();
      // Both sums below are limited to work kinds flagged HasDistr; when no kind has that flag, no
      // work-kind filter is added at all.
      if (s_type != "") s_type = " AND КодВидаРаботы IN (" + s_type + ")";
      List<int> ids = new List<int>();
      float aud = 0, dst = 0;
      object rslt = null;
      foreach (int id in cod_disc)
      {
        rslt = plds.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодТипаЧасов = " + 1.ToString() + " AND КодОбъекта = " + id.ToString() + s_type);
        if (rslt == DBNull.Value) aud = 0;
        else aud = Convert.ToSingle(rslt);

        rslt = plds.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодТипаЧасов = " + 4.ToString() + " AND КодОбъекта = " + id.ToString() + s_type);
        if (rslt == DBNull.Value) dst = 0;
        else dst = Convert.ToSingle(rslt);

        if (dst > 0) has_disth = true;
        // Example: a discipline with 36 type-1 and 36 type-4 hours is included; one with 36 and 18
        // is not, though it still sets has_disth.
        if (aud == dst && !ids.Contains(id)) ids.Add(id);
      }
      string s_ids = "";
      if (ids.Count == 0) return 0;
      foreach (int id in ids) s_ids = s_ids + (s_ids != "" ? "," : "") + id.ToString();
      if (s_ids != "") s_ids = " AND Код IN (" + s_ids + ")";
      rslt = plds.ПланыСтроки.Compute("Sum(ТрудоемкостьКредитов)", "КодПлана = " + p.Код.ToString() +
        " AND (КодООП is NULL OR КодООП = " + (p.IsКодООПNull() ? 0 : p.КодООП).ToString() + " OR КодООП = " + (p.IsКодАктивногоООПNull() ? 0 : p.КодАктивногоООП).ToString() + ")" + s_ids);
      if (rslt == DBNull.Value) return 0;
      else return Convert.ToSingle(rslt);
    }

    /// <summary>
    /// Returns the names of the plan's activity kinds, one per line, each prefixed with " - ", or
    /// an empty string when none are found.
    /// </summary>
    private string GetVD(dsSOLBEFEN.ПланыRow p)
    {
      if (p == null) return "";
      string svd = "";
      string v = "";
      string s = "";
      // The IsSelect filter is applied only when the table has that column; the active OOP filter
      // only when the plan has an active OOP.
      if (plds.ПланыВидыДеятельности.Columns["IsSelect"] != null) s = " AND IsSelect = 1";
      if (!p.IsКодАктивногоООПNull()) s = s + " AND КодООП = " + p.КодАктивногоООП.ToString();
      foreach (DataRow row in plds.ПланыВидыДеятельности.Select("КодПлана = " + p.Код.ToString() + s))
      {
        svd = svd + (svd != "" ? "," : "") + row["КодВидаДеятельности"].ToString();
      }
      if (svd != "")
      {
        foreach (dsSOLBEFEN.ВидыДеятельностиRow vdRow in plds.ВидыДеятельности.Select("Код IN (" + svd + ")"))
          v = v + (v != "" ? "\r\n" : "") + " - " + vdRow.Наименование;
      }
      return v;
    }

    /// <summary>
    /// Returns true as soon as any professional standard linked to the plan is marked as no longer
    /// in force (НеДействует). Links to standards that are not found are ignored.
    /// </summary>
    public bool HasDisabledPSInSelect()
    {
      foreach (dsSOLBEFEN.ПланыПрофСтандартыRow row in plds.ПланыПрофСтандарты.Select("КодПС is not null"))
      {
        dsSOLBEFEN.псСтандартыRow psRow = plds.псСтандарты.FindByКод(row.КодПС);
        if (psRow != null && !psRow.IsНеДействуетNull() && psRow.НеДействует) return true;
      }
      return false;
    }
  }
}
