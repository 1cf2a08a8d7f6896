/*
 * Calls Global's value helpers directly on small hand-made inputs, with no workspace or file. The
 * helpers cover null and DBNull conversion, XML attribute parsing, semester symbols, text trimming
 * and comparison, building a SELECT from a DataTable, and importing a row.
 */
using System;
using System.Data;
using System.Xml;
using SOLBEFEN;
using Xunit;

namespace SOLBEFEN.Tests
{
    /// <summary>Value helpers of SOLBEFEN.Global that plan reading, import and checks rest on.</summary>
    public class GlobalTests
    {
        [Fact]
        public void GetValueIsDBNull_GivesZeroForNullAndComparesValues()
        {
            // Both DBNull and a plain null come back as 0.
            Assert.Equal(0, (int)Global.GetValueIsDBNull(DBNull.Value));
            Assert.Equal(0, (int)Global.GetValueIsDBNull(null));
            // Callers compare two field values with == / != (clsWorkSpace.ContEquals.cs): boxed equals must compare values.
            object a = 5, b = 5;
            // a and b are two separate boxes, so a reference comparison would give false; true
            // means the values themselves are compared.
            Assert.True(Global.GetValueIsDBNull(a) == Global.GetValueIsDBNull(b));
            // A float sum cast to double (clsWorkSpace.Reports.cs) works through the same call.
            Assert.Equal(2.5, (double)Global.GetValueIsDBNull(2.5f));
        }

        [Fact]
        public void SetValueIsDBNull_EmptyBecomesDBNull()
        {
            // For an int column, 0 counts as empty and is stored as DBNull.
            Assert.Equal(DBNull.Value, Global.SetValueIsDBNull(0, typeof(int)));
            Assert.Equal(DBNull.Value, Global.SetValueIsDBNull(""));
            // The long 7 comes back as an int 7: Assert.Equal compares as object here, and a boxed
            // long would not equal the boxed int.
            Assert.Equal(7, Global.SetValueIsDBNull(7L, typeof(int)));
        }

        [Fact]
        public void XmlAttributes_ParseCommaOrDotAndMissing()
        {
            var doc = new XmlDocument();
            doc.LoadXml("<План ЗЕТ=\"1,5\" Часов=\"36.25\" Имя=\"Тест\" Дата=\"01.09.2024\"/>");
            XmlNode n = doc.DocumentElement;
            // Comma and dot decimals both parse, giving 1.5 and 36.25.
            Assert.Equal(1.5f, Global.GetValAttrib(n, "ЗЕТ"));
            Assert.Equal(36.25f, Global.GetValAttrib(n, "Часов"));
            // A missing attribute gives 0, and GetStrAttrib gives "" for one.
            Assert.Equal(0f, Global.GetValAttrib(n, "Нет"));
            Assert.Equal("Тест", Global.GetStrAttrib(n, "Имя"));
            Assert.Equal("", Global.GetStrAttrib(n, "Нет"));
            // "01.09.2024" is read day first, as 1 September.
            Assert.Equal(new DateTime(2024, 9, 1), Convert.ToDateTime(Global.GetDateAttrib(n, "Дата")));
            // Text that is no number gives 0 rather than an exception.
            Assert.Equal(0f, Global.CFloat("abc"));
        }

        [Fact]
        public void SemesterSymbols_RoundTripPastNine()
        {
            Assert.Equal("3", Global.GetStrImestrNum(3));
            // From 10 up, the semester is written as a letter.
            Assert.Equal("A", Global.GetStrImestrNum(10));
            // Every number from 1 to 12 reads back to itself, including the lettered 10 to 12.
            for (int i = 1; i <= 12; i++)
                Assert.Equal(i, Global.GetNumImestrStr(Global.GetStrImestrNum(i)));
            Assert.Equal(0, Global.GetNumImestrStr(""));
        }

        [Fact]
        public void TextHelpers_TrimAndCompare()
        {
            // Inner runs of spaces shrink to one, and both ends are trimmed.
            Assert.Equal("Математика и логика", Global.STrim("  Математика   и логика "));
            Assert.Equal("Физика", Global.TrueStringShort("Физика\r\n"));
            // With true, the tab becomes a space and the newline is dropped.
            Assert.Equal("ОК 1 Способен", Global.TrueStringShort("ОК 1\tСпособен\n", true));
            Assert.True(Global.HasIncorrectSymbol("Способен\n"));
            Assert.False(Global.HasIncorrectSymbol("Способен"));
            // Case is ignored; with a tolerance of 2 a one-letter difference still matches, while
            // a different word does not.
            Assert.True(Global.EqualText("Математика", "математика", 0));
            Assert.True(Global.EqualText("Математика", "Матиматика", 2));
            Assert.False(Global.EqualText("Математика", "Физика", 2));
        }

        [Fact]
        public void GetSelectCommand_ListsStoredColumnsOnly()
        {
            var dt = new DataTable("Кафедры");
            dt.Columns.Add("Код", typeof(int));
            dt.Columns.Add("Название", typeof(string));
            dt.Columns.Add("Полное", typeof(string), "Название + '!'");
            dt.Columns.Add("Скрыто", typeof(int)).ColumnMapping = MappingType.Hidden;
            // The expression column and the Hidden one are left out, so only stored columns are
            // selected, each name in brackets; with true, only the column list comes back, without
            // SELECT and FROM.
            Assert.Equal("SELECT [Код], [Название] FROM [Кафедры]", Global.GetSelectCommand(dt));
            Assert.Equal("[Код], [Название]", Global.GetSelectCommand(dt, true));
        }

        [Fact]
        public void ImportRow_CopiesExceptSkippedAndKey()
        {
            var src = new DataTable("T");
            src.Columns.Add("Код", typeof(int));
            src.Columns.Add("КодПлана", typeof(int));
            src.Columns.Add("Название", typeof(string));
            src.PrimaryKey = new[] { src.Columns[0] };
            var dst = src.Clone();
            dst.Columns[0].AutoIncrement = true;
            dst.Columns[0].AutoIncrementSeed = -1;
            dst.Columns[0].AutoIncrementStep = -1;
            DataRow s = src.Rows.Add(10, 5, "Аудитория");
            // The destination key counts down from -1, so the new row gets -1 instead of the
            // source's 10; the skipped КодПлана stays DBNull.
            DataRow n = Global.ImportRow(s, dst, new[] { "КодПлана" }, false);
            Assert.Equal(-1, n["Код"]);
            Assert.Equal(DBNull.Value, n["КодПлана"]);
            Assert.Equal("Аудитория", n["Название"]);
        }
    }
}
