/*
 * Exercises PrepImpExp's import of the teacher and ДПО sheets from an .xlsx workbook, its report
 * of a missing column and its parsing of experience text. It also checks PrepToExcel's export of a
 * teacher table. Sheet and Workbook build workbooks with ClosedXML in the temp folder under a Guid
 * name. The code under test then reads those files back. Temp files are never deleted. The tests
 * share only the two header arrays.
 */
using System;
using System.Data;
using System.IO;
using System.Linq;
using ClosedXML.Excel;
using PrepsAdding;
using Xunit;

public class ExcelTests
{
    /// <summary>
    /// The heads are in the same order as the values in Workbook's rows. Dropping one, as
    /// MissingRequiredColumnIsReported does, shifts every later value under the wrong head. That
    /// test only expects the load to throw.
    /// </summary>
    static readonly string[] PrepHeads = { "Фамилия", "Имя", "Отчество", "ДатаРождения", "Пол", "Стаж общий", "Стаж научно-педагогический",
        "Условия привлечения", "Должность", "Подразделение", "Ставок", "Вид образования", "Специальность", "Квалификация",
        "Организация", "ОбрДата", "ОбрНомер" };
    /// <summary>
    /// Same positional rule as PrepHeads, for the rows of the ДПО sheet.
    /// </summary>
    static readonly string[] DpoHeads = { "Фамилия", "Имя", "Отчество", "ДатаРождения", "Тема", "Вид образования", "Дата выдачи",
        "Часов", "Номер документа", "Учреждение", "Вид документа" };

    // Row 1 names the columns, row 2 is the second header row the import deletes, then the data.
    static void Sheet(XLWorkbook wb, string name, string[] heads, params object[][] rows)
    {
        IXLWorksheet ws = wb.Worksheets.Add(name);
        for (int c = 0; c < heads.Length; c++)
        {
            ws.Cell(1, c + 1).Value = heads[c];
            // The second header row holds the column numbers 1 to n; it stays in the loaded table
            // as its first row.
            ws.Cell(2, c + 1).Value = c + 1;
        }
        for (int r = 0; r < rows.Length; r++)
            for (int c = 0; c < rows[r].Length; c++)
                ws.Cell(r + 3, c + 1).Value = XLCellValue.FromObject(rows[r][c]);
    }

    static string Workbook(string[] prepHeads)
    {
        // A Guid name keeps each call's workbook apart from any other run's file.
        string path = Path.Combine(Path.GetTempPath(), Guid.NewGuid() + ".xlsx");
        using (XLWorkbook wb = new XLWorkbook())
        {
            // The same two people appear on both sheets, with matching name and birth date.
            Sheet(wb, "Преподаватели", prepHeads,
                new object[] { "Иванов", "Иван", "Иванович", new DateTime(1970, 5, 1), "мужской", "30 лет 2 мес.", "25 лет 1 мес.", "Основное место работы",
                    "Профессор", "Кафедра математики", "1", "Высшее", "Математика", "Математик", "МГУ", new DateTime(1992, 6, 30), "ДВС 123" },
                new object[] { "Петрова", "Анна", "Сергеевна", new DateTime(1985, 11, 20), "женский", "12 лет 5 мес.", "10 лет 0 мес.", "Внешнее совместительство",
                    "Доцент", "Кафедра экономики", "0.5", "Высшее", "Экономика", "Экономист", "РЭУ", new DateTime(2007, 6, 25), "ВСГ 456" });
            Sheet(wb, "ДПО", DpoHeads,
                new object[] { "Иванов", "Иван", "Иванович", new DateTime(1970, 5, 1), "Цифровые технологии", "Повышение квалификации", new DateTime(2021, 3, 1), "72", "ПК-1", "ИДПО", "Удостоверение" },
                new object[] { "Петрова", "Анна", "Сергеевна", new DateTime(1985, 11, 20), "Финансы", "Повышение квалификации", new DateTime(2022, 4, 2), "36", "ПК-2", "ИДПО", "Удостоверение" });
            // The workbook is saved before the using block disposes it, and only the path is
            // returned.
            wb.SaveAs(path);
        }
        return path;
    }

    [Fact]
    public void LoadsTeachersAndDpoSheets()
    {
        string path = Workbook(PrepHeads);
        DataTable preps = PrepImpExp.LoadEDUFromExcel(path);
        // Both loads read the same file. Each table's first row is the second header row from
        // Sheet.
        DataTable dpo = PrepImpExp.LoadDPOFromExcel(path);

        // The caller drops the second header row, as PrepFromExcel does.
        preps.Rows[0].Delete();
        // Delete only marks the row as deleted. Select() with no arguments returns current rows
        // only, so p and d hold just the two data rows.
        dpo.Rows[0].Delete();
        DataRow[] p = preps.Select();
        DataRow[] d = dpo.Select();
        Assert.Equal(new[] { "Иванов", "Петрова" }, p.Select(r => r["Фамилия"].ToString()));
        // Convert.ToDateTime accepts the cell whether the loader kept it as a DateTime or as a
        // string.
        Assert.Equal(new DateTime(1985, 11, 20), Convert.ToDateTime(p[1]["ДатаРождения"]));
        Assert.Equal("Внешнее совместительство", p[1]["Условия привлечения"].ToString());
        Assert.Equal("0.5", p[1]["Ставок"].ToString());
        Assert.Equal("мужской", p[0]["Пол"].ToString());
        Assert.Equal(new[] { "Цифровые технологии", "Финансы" }, d.Select(r => r["Тема"].ToString()));
        Assert.Equal(new DateTime(2022, 4, 2), Convert.ToDateTime(d[1]["Дата выдачи"]));
        Assert.Equal("36", d[1]["Часов"].ToString());
    }

    [Fact]
    public void MissingRequiredColumnIsReported()
    {
        // Removing "Имя" from the headers must make the load throw with the column name in quotes.
        string path = Workbook(PrepHeads.Where(h => h != "Имя").ToArray());
        // ThrowsAny accepts an exception of any type, so only the message is checked.
        Exception ex = Assert.ThrowsAny<Exception>(() => PrepImpExp.LoadEDUFromExcel(path));
        Assert.Contains("\"Имя\"", ex.Message);
    }

    [Fact]
    public void ExportWritesEveryTeacherRow()
    {
        DataTable preps = new DataTable();
        preps.Columns.Add("ФИО");
        preps.Columns.Add("ДатаРождения", typeof(DateTime));
        preps.Columns.Add("КодКафедры", typeof(int));
        preps.Columns.Add("Ставок", typeof(decimal));
        preps.Rows.Add("Иванов Иван Иванович", new DateTime(1970, 5, 1), 5, 1m);
        // The null КодКафедры becomes DBNull in the table, which must be written as an empty cell.
        preps.Rows.Add("Петрова Анна Сергеевна", new DateTime(1985, 11, 20), null, 0.5m);
        string path = Path.Combine(Path.GetTempPath(), Guid.NewGuid() + ".xlsx");

        PrepToExcel.ExportPreps(preps, path);

        using (XLWorkbook wb = new XLWorkbook(path))
        {
            IXLWorksheet ws = wb.Worksheet(1);
            // Row 1 holds the column names in table order, and data starts on row 2, so the second
            // person is on row 3.
            Assert.Equal(new[] { "ФИО", "ДатаРождения", "КодКафедры", "Ставок" }, ws.Row(1).Cells(1, 4).Select(c => c.GetString()));
            Assert.Equal("Петрова Анна Сергеевна", ws.Cell(3, 1).GetString());
            Assert.Equal(new DateTime(1985, 11, 20), ws.Cell(3, 2).GetDateTime());
            // The int 5 must be written as a number, because GetDouble reads a numeric cell.
            Assert.Equal(5, ws.Cell(2, 3).GetDouble());
            Assert.True(ws.Cell(3, 3).IsEmpty());
            Assert.Equal(0.5, ws.Cell(3, 4).GetDouble());
        }
    }

    [Fact]
    public void ExperienceFromTheSheetGoesToItsColumns()
    {
        // Unlike the first test, this one keeps the second header row, so Rows[1] is Иванов, the
        // first data row.
        DataTable preps = PrepImpExp.LoadEDUFromExcel(Workbook(PrepHeads));

        // The import's update of a found teacher: years in ОбщийСтаж, months in МесяцевРаботы.
        Assert.Equal(" МесяцевРаботы = '2' , ОбщийСтаж = '30' ", PrepImpExp.SetExp(preps.Rows[1]["Стаж общий"].ToString())[1]);
        // A text with only months gives '0' for the missing years part, and element [0] holds the
        // values as a quoted list.
        Assert.Equal("'0', '3'", PrepImpExp.SetExp("3 мес.")[0]);
    }
}
