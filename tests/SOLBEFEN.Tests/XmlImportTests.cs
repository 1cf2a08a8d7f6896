/*
 * Writes a small XML plan to a temporary file and opens it the way the program does, checking the
 * title, blocks, hours, competences and schedule that ImportXML_VPO fills in. Other tests check
 * that a document without a title is refused and that RUPInfo's mini read gets the form of study.
 * The plan text is internal so that ReportTests can open the same plan.
 */
using System;
using System.IO;
using System.Linq;
using SOLBEFEN;
using Xunit;

namespace SOLBEFEN.Tests
{
    /// <summary>An XML plan (//Документ/План) is imported through the workspace as the program opens it.</summary>
    public class XmlImportTests
    {
        /// <summary>
        /// One title with a six-element schedule for two terms, one competence, and two disciplines
        /// in cycle Б1 with the ids Б1.Б.01 and Б1.В.ОД.1; only Математика is linked to УК-1.
        /// </summary>
        internal const string Plan = @"<?xml version=""1.0"" encoding=""utf-8""?>
<Документ Тип=""рабочий учебный план"">
  <План ФормаОбучения=""очная"">
    <Титул КодУровня=""B"" ГодНачалаПодготовки=""2024"" ВерсияПриложения=""40367"" Приложение=""ПланыВО"" ДатаПриложения=""21.02.2025""
           ТипГОСа=""4"" СеместровНаКурсе=""2"" ЭлементовВНеделе=""6"" ИО_СрокОбучения=""4г"" КодКафедры=""2"">
      <ГрафикУчПроцесса>
        <Курс Ном=""1"">
          <Семестр Ном=""1"" График=""ТТТТЭЭ"" НомерПервойНедели=""1"" />
          <Семестр Ном=""2"" График=""ТТТЭПК"" НомерПервойНедели=""7"" />
        </Курс>
      </ГрафикУчПроцесса>
    </Титул>
    <Компетенции>
      <Строка Код=""1"" Индекс=""УК-1"" Содержание=""Способен осуществлять поиск и анализ информации"" />
    </Компетенции>
    <СтрокиПлана>
      <Строка Дис=""Математика"" НовИдДисциплины=""Б1.Б.01"" НовЦикл=""Б1"" Компетенции=""УК-1"">
        <Сем Ном=""1"" Лек=""18"" Пр=""18"" СРС=""36"" Экз=""1"" ЗЕТ=""2"" />
      </Строка>
      <Строка Дис=""Физика"" НовИдДисциплины=""Б1.В.ОД.1"" НовЦикл=""Б1"">
        <Сем Ном=""2"" Лек=""18"" Лаб=""18"" СРС=""36"" Зач=""1"" ЗЕТ=""2"" />
      </Строка>
    </СтрокиПлана>
  </План>
</Документ>";

        [Fact]
        public void ImportXML_VPO_ReadsTitleBlocksHoursGraphAndCompetences()
        {
            string file = Path.Combine(Path.GetTempPath(), "solbefen_test_" + Guid.NewGuid().ToString("N") + ".xml");
            File.WriteAllText(file, Plan);
            // The offline department list: fixed 100-byte cp1251 records, numbered from 1.
            string deps = Path.ChangeExtension(file, ".dat");
            // cp1251 is single-byte, so each name padded to 100 characters becomes exactly one
            // 100-byte record.
            var cp1251 = System.Text.Encoding.GetEncoding(1251);
            File.WriteAllBytes(deps, cp1251.GetBytes("Кафедра математики".PadRight(100) + "Кафедра физики".PadRight(100)));
            try
            {
                // The program opens a non-.plx file through this constructor: RUPInfo, handbooks, ImportXML_VPO.
                var ws = new clsWorkSpace(file, true, "", deps, "", true);
                // КодКафедры="2" in the title picks the second record, since records are numbered
                // from 1.
                Assert.Equal("Кафедра физики", ws.plds.Кафедры.FindByКод(ws.PRow.КодПрофКафедры).Название);
                // КодУровня "B" is stored as level 2.
                Assert.Equal(2, ws.PRow.КодУровняОбразования);
                Assert.Equal(4f, ws.PRow.ТипГОСа);
                Assert.Equal(2024, ws.PRow.ГодНачалаПодготовки);
                // Single also shows that each discipline was imported only once.
                var math = ws.plds.ПланыСтроки.Single(r => r.Дисциплина == "Математика");
                var phys = ws.plds.ПланыСтроки.Single(r => r.Дисциплина == "Физика");
                // Б1.Б goes to the base part (ТипБлока 2), Б1.В.ОД to the variable part (3); both are disciplines (ТипОбъекта 2).
                Assert.Equal("Б1.О", ws.plds.ПланыЦиклы.FindByКод(math.КодБлока).Идентификатор);
                Assert.Equal("Б1.В", ws.plds.ПланыЦиклы.FindByКод(phys.КодБлока).Идентификатор);
                Assert.Equal(2, math.ТипОбъекта);
                // Lists a row's hours as semester:work-kind=amount, sorted by work kind, so one
                // string comparison checks them all.
                string Hours(int obj) => string.Join(" ", ws.plds.ПланыНовыеЧасы.Where(h => h.КодОбъекта == obj)
                    .OrderBy(h => h.КодВидаРаботы).Select(h => h.Семестр + ":" + h.КодВидаРаботы + "=" + h.Количество));
                // Each Сем's values land in the semester given by its Ном, and ЗЕТ 2 appears as an
                // amount of 2 beside the 18- and 36-hour entries.
                Assert.Equal("1:1=1 1:50=2 1:101=18 1:103=18 1:107=36", Hours(math.Код));
                Assert.Equal("2:2=1 2:50=2 2:101=18 2:102=18 2:107=36", Hours(phys.Код));
                Assert.Equal("УК-1", ws.plds.ПланыКомпетенции.Single()["ШифрКомпетенции"]);
                // Graph symbols: Т theory 1, Э session 3, П practice 5, К holidays 12 (CGYP's codes).
                Assert.Equal(new[] { 1, 1, 1, 3, 5, 12 }, ws.plds.ПланыГрафикиЯчейки.Where(c => c.Семестр == 2)
                    .OrderBy(c => c.НомерНедели).Select(c => c.КодВидаДеятельности).ToArray());
            }
            finally
            {
                // Both the plan and the department list are removed even when an assert fails.
                File.Delete(file);
                File.Delete(deps);
            }
        }

        [Fact]
        public void ImportXML_VPO_FileWithoutTitleReturnsFalse()
        {
            var doc = new System.Xml.XmlDocument();
            doc.LoadXml("<Документ><План><СтрокиПлана /></План></Документ>");
            var ws = new clsWorkSpace(false, 2, 4f, "", "", "", true, null);
            // With no Титул, the import gives false rather than throwing.
            Assert.False(ws.ImportXML_VPO("plan.xml", doc));
        }

        [Fact]
        public void RUPInfoMini_ReadsCapitalisedPartTimeForm()
        {
            // The open dialog's file list reads plans with the mini read and filters them by form.
            string file = Path.Combine(Path.GetTempPath(), "solbefen_test_" + Guid.NewGuid().ToString("N") + ".xml");
            // Only the form changes, to a capitalised "Заочная".
            File.WriteAllText(file, Plan.Replace("ФормаОбучения=\"очная\"", "ФормаОбучения=\"Заочная\""));
            try
            {
                var info = new RUPInfo(file, null, true, false);
                Assert.False(info.FError);
                // The capital letter does not stop the form from being read as type 2.
                Assert.Equal(2, info.FormType);
            }
            finally
            {
                File.Delete(file);
            }
        }

    }
}
