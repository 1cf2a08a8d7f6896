/*
 * Fills the static ForKafs.dtTestedKafs and Data.checkedKaf, opens a KafErrors form and reads
 * which names its grid shows. A second test presses OK in EditColumns and checks Data.ToHide. The
 * shared static state is set before each form is built.
 */
using System.Data;
using System.Linq;
using System.Windows.Forms;
using DevExpress.XtraGrid;
using WindowsFormsApplication1;
using Xunit;

public class KafErrorsTests
{
    /// <summary>
    /// Takes the DataTable behind the form's only grid and returns its ФИО values in row order.
    /// </summary>
    static string[] Shown(Form form)
    {
        DataTable dt = (DataTable)form.Controls.OfType<GridControl>().Single().DataSource;
        return dt.Rows.Cast<DataRow>().Select(r => r["ФИО"].ToString()).ToArray();
    }

    [Fact]
    public void ShowsTheCheckedDepartmentsRowsOrThoseWithoutDepartment()
    {
        DataTable tested = new DataTable();
        tested.Columns.Add("КодКафедры", typeof(int));
        tested.Columns.Add("ФИО");
        tested.Columns.Add("Параметр");
        tested.Rows.Add(5, "Иванов И.И.", "Превышение нормы часов");
        tested.Rows.Add(7, "Петров П.П.", "Превышение нормы часов");
        tested.Rows.Add(5, "Сидоров С.С.", "Без первой группы в потоке");
        tested.Rows.Add(null, "Кузнецов К.К.", "Превышение 1,5 ставок");
        ForKafs.dtTestedKafs = tested;

        // Department 5 shows both of its rows, in table order, and shows neither the row of
        // department 7 nor the one with no department.
        Data.checkedKaf = 5;
        using (KafErrors form = new KafErrors())
            Assert.Equal(new[] { "Иванов И.И.", "Сидоров С.С." }, Shown(form));

        // Separator and employment-type rows (no department code) open with -1.
        Data.checkedKaf = -1;
        using (KafErrors form = new KafErrors())
            Assert.Equal(new[] { "Кузнецов К.К." }, Shown(form));
    }

    [Fact]
    public void ColumnDialogKeepsTheHiddenColumnsOnOk()
    {
        // Cleared first, since Data.ToHide is static and kept between tests.
        Data.ToHide.Clear();
        Data.ToHide.Add("Курс");
        using (EditColumns dialog = new EditColumns())
        {
            // Shown first because PerformClick does nothing while the button cannot be selected,
            // and a hidden form prevents that.
            dialog.Show();
            dialog.Controls.OfType<Button>().Single(b => b.Text == "ОК").PerformClick();
        }
        Assert.Equal(new[] { "Курс" }, Data.ToHide);
    }
}
