/*
 * Builds a panel of check boxes and a course number for the plan continuity check, preset from the
 * defaults of a new clsVerifyParam. VerifyParam turns the current marks back into a
 * clsVerifyParam. Controls are placed top to bottom by the row counter that Add advances, so the
 * course label and field land on the line after the last check box.
 */
using System.Windows.Forms;
using DRANOLOR.classes;

namespace DRANOLOR.ucontrols.Preem
{
    /// <summary>
    /// Параметры проверки преемственности планов (clsVerifyParam).
    /// </summary>
    public class ucCheckParam : UserControl
    {
        private CheckBox chkSpec, chkBlocks, chkGraph, chkCmptGeneral, chkDiscExists, chkDiscExistsIgnoreC, chkDiscPlace, chkDiscKaf, chkDiscCmpt, chkDiscHItogo, chkDiscHours;
        private NumericUpDown numCourse;
        /// <summary>
        /// Number of check boxes placed so far. Each Add puts its box 23 pixels below the previous
        /// one.
        /// </summary>
        private int row;

        public ucCheckParam()
        {
            clsVerifyParam d = new clsVerifyParam();
            chkSpec = Add("Проверять учебные планы", d.Check_Spec);
            chkBlocks = Add("Проверять соответствие блоков стандарту по профилям", d.Check_Blocks);
            chkGraph = Add("Проверять график учебного процесса", d.Check_Graph);
            chkCmptGeneral = Add("Проверять компетенции учебного плана", d.Check_CmptGeneral);
            chkDiscExists = Add("Проверять наличие дисциплины в плане", d.Check_DiscExists);
            chkDiscExistsIgnoreC = Add("   игнорировать дисциплины по выбору", d.Check_DiscExists_IgnoreC);
            chkDiscPlace = Add("Проверять блоки дисциплин", d.Check_DiscPlace);
            chkDiscKaf = Add("Проверять кафедры", d.Check_DiscKaf);
            chkDiscCmpt = Add("Проверять компетенции дисциплин", d.Check_DiscCmpt);
            chkDiscHItogo = Add("Проверять Итого (УИРС и СРС) дисциплин", d.Check_DiscHItogo);
            chkDiscHours = Add("Проверять часовую нагрузку дисциплин", d.Check_DiscHours);
            Label l = new Label { Text = "Проверять дисциплины от курса:" };
            // After eleven Add calls row is 11, so the label sits at y = 8 + 11 * 23 = 261.
            l.SetBounds(8, 8 + row * 23, 230, 20);
            // The default course must lie between 0 and 100, otherwise setting Value throws.
            numCourse = new NumericUpDown { Minimum = 0, Maximum = 100, Value = d.Check_Disc_Course };
            numCourse.SetBounds(240, 6 + row * 23, 60, 20);
            Controls.Add(l);
            Controls.Add(numCourse);
            // Toggling the presence check enables or disables its sub-option for elective
            // disciplines.
            chkDiscExists.CheckedChanged += (s, e) => chkDiscExistsIgnoreC.Enabled = chkDiscExists.Checked;
        }

        private CheckBox Add(string text, bool value)
        {
            CheckBox c = new CheckBox { Text = text, Checked = value };
            c.SetBounds(8, 8 + row * 23, 350, 20);
            Controls.Add(c);
            row++;
            return c;
        }

        /// <summary>Параметры проверки по отметкам</summary>
        public clsVerifyParam VerifyParam
        {
            get
            {
                // Each read builds a new object from the current marks. The course is cast from
                // decimal to int, and it is a whole number because the field shows no decimal
                // places.
                return new clsVerifyParam
                {
                    Check_Spec = chkSpec.Checked,
                    Check_Blocks = chkBlocks.Checked,
                    Check_Graph = chkGraph.Checked,
                    Check_CmptGeneral = chkCmptGeneral.Checked,
                    Check_DiscExists = chkDiscExists.Checked,
                    Check_DiscExists_IgnoreC = chkDiscExistsIgnoreC.Checked,
                    Check_DiscPlace = chkDiscPlace.Checked,
                    Check_DiscKaf = chkDiscKaf.Checked,
                    Check_DiscCmpt = chkDiscCmpt.Checked,
                    Check_DiscHItogo = chkDiscHItogo.Checked,
                    Check_DiscHours = chkDiscHours.Checked,
                    Check_Disc_Course = (int)numCourse.Value
                };
            }
        }
    }
}
