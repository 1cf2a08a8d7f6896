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
        const string Plan = @"<?xml version=""1.0"" encoding=""utf-8""?>
<Документ Тип=""рабочий учебный план"">
  <План ФормаОбучения=""очная"">
    <Титул КодУровня=""B"" ГодНачалаПодготовки=""2024"" ВерсияПриложения=""40367"" Приложение=""ПланыВО"" ДатаПриложения=""21.02.2025""
           ТипГОСа=""4"" СеместровНаКурсе=""2"" ЭлементовВНеделе=""6"" ИО_СрокОбучения=""4г"">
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
        public void ImportXML_VPO_ReadsTitleDisciplinesAndHours()
        {
            string file = Path.Combine(Path.GetTempPath(), "solbefen_test_" + Guid.NewGuid().ToString("N") + ".xml");
            File.WriteAllText(file, Plan);
            try
            {
                var ws = new clsWorkSpace(true, 2, 4f, "", "", "", true, null);
                try { typeof(clsWorkSpace).GetMethod("ReadXML_VPO", System.Reflection.BindingFlags.NonPublic|System.Reflection.BindingFlags.Instance).Invoke(ws, new object[]{file, null}); } catch (Exception e) { Console.WriteLine(e.InnerException); throw; }
                Console.WriteLine("blocks: " + string.Join("; ", ws.plds.ПланыЦиклы.Select(r => r["Код"] + "/" + r["КодРодителя"] + "/" + r["Идентификатор"] + "/" + r["ТипБлока"] + "/" + r["ТипОбъекта"] + "/" + r["СтарыйКод"])));
                Console.WriteLine("rows: " + string.Join("; ", ws.plds.ПланыСтроки.Select(r => r.Дисциплина + "/" + r["ДисциплинаКод"] + "/" + r["ТипОбъекта"])));
                Console.WriteLine("hours: " + string.Join("; ", ws.plds.ПланыНовыеЧасы.Select(r => r.КодОбъекта + ":" + r.Семестр + ":" + r.КодВидаРаботы + "=" + r.Количество)));
                Console.WriteLine("cmpt: " + string.Join("; ", ws.plds.ПланыКомпетенции.Select(r => r["ШифрКомпетенции"].ToString())));
                Console.WriteLine("plan: " + ws.PRow.КодУровняОбразования + " " + ws.PRow.ТипГОСа + " " + ws.PRow["ГодНачалаПодготовки"]);
                Console.WriteLine("graph: " + ws.plds.ПланыГрафикиЯчейки.Count + " " + string.Join(",", ws.plds.ПланыГрафикиЯчейки.Select(r => r["КодВидаДеятельности"].ToString()).Distinct()));
            }
            finally
            {
                File.Delete(file);
            }
        }
    }
}
