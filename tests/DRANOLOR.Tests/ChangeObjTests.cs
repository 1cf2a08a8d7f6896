using DRANOLOR.classes;
using Xunit;

namespace DRANOLOR.Tests
{
    /// <summary>Which handbook replacements (ucChangeObjects' list) the plans take: 1 change, -1 cleared, 0 none.</summary>
    public class ChangeObjTests
    {
        [Theory]
        [InlineData("СправочникВидыРабот", 1, 2, 7, "Физика", 1)]
        [InlineData("СправочникВидыРабот", 2, 2, 7, "Физика", 0)]
        [InlineData("Кафедры", 3, null, 7, "Физика", -1)]
        [InlineData("ГодНачалаПодготовки", "2020", "20x4", 0, "", 0)]
        [InlineData("ГодНачалаПодготовки", "2020", "2024", 0, "", 1)]
        [InlineData("Кафедры", 3, null, 0, "", -1)]
        [InlineData("СправочникВидыРабот", 3, null, 0, "", 0)]
        [InlineData("ООП", null, 5, 0, "", 0)]
        public void IsCorrect_Rules(string name, object id1, object id2, int disc, string discName, int expected)
        {
            Assert.Equal(expected, new clsChangeObj(name, "Код", id1, id2, disc, discName).IsCorrect());
        }
    }
}
