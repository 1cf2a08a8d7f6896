using System;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using SOLBEFEN;
using DRANOLOR;
using DRANOLOR.ucontrols;

namespace DRANOLOR.Example
{
    /// <summary>
    /// Hosts ucAdm and, on a plan read from a .plx file through clsWorkSpace, the plan tabs ucKP, ucSpecComis,
    /// ucConting, ucListDisc and ucPSInfo, with buttons for the dialogs nothing else opens.
    /// Usage: DRANOLOR.Example.exe [plan.plx [tab]]; a missing plan file is first made (a small plan) and saved;
    /// tab is the index of the tab to open with (0 ucAdm ... 5 ucPSInfo).
    /// </summary>
    static class Program
    {
        [STAThread]
        static void Main(string[] args)
        {
            Application.EnableVisualStyles();
            // ucAdm's database work ends at the connection error (no SQL Server): show it and go on.
            Application.ThreadException += (s, e) => { Console.Error.WriteLine(e.Exception); MessageBox.Show(e.Exception.Message, "DRANOLOR.Example"); };
            string file = Path.GetFullPath(args.Length > 0 ? args[0] : "plan.plx");
            if (!File.Exists(file))
                MakePlan(file);
            var ws = new clsWorkSpace(file, true, "", "", "", true);
            ws.SetExtentionTable();

            var form = new Form { Text = "DRANOLOR: " + Path.GetFileName(file), Width = 1100, Height = 700 };
            var tabs = new TabControl { Dock = DockStyle.Fill };
            Tab(tabs, "ucAdm", new ucAdm());
            var kp = Tab(tabs, "ucKP", new ucKP()); kp.FillData(ws);
            var comis = Tab(tabs, "ucSpecComis", new ucSpecComis()); comis.FillData(ws, 0);
            var cont = Tab(tabs, "ucConting", new DRANOLOR.ucontrols.Plans.ucConting()); cont.FillData(ws);
            var disc = Tab(tabs, "ucListDisc", new ucListDisc()); disc.FillData(ws, null);
            var ps = Tab(tabs, "ucPSInfo", new ucPSInfo()); ps.FillData(ws, ws.plds.ПланыКомпетенции.FirstOrDefault());

            var bar = new FlowLayoutPanel { Dock = DockStyle.Top, Height = 32 };
            Btn(bar, "dlgCheckContingent", () => new dlgCheckContingent(ws, true));
            Btn(bar, "dlgReportParam", () => new DRANOLOR.forms.Report.dlgReportParam());
            Btn(bar, "dlgAddYear", () => new DRANOLOR.forms.NPD.dlgAddYear(DateTime.Now.Year));
            Btn(bar, "frmAddWork", () => new frmAddWork(ws, ws.plds.СправочникВидыРабот.FindByКод(4), false));
            Btn(bar, "PodstanovkiEditor", () => new DRANOLOR.Preem.PodstanovkiEditor(null, true));
            form.Controls.Add(tabs);
            form.Controls.Add(bar);
            if (args.Length > 1) tabs.SelectedIndex = int.Parse(args[1]);
            Application.Run(form);
        }

        static T Tab<T>(TabControl tabs, string name, T uc) where T : Control
        {
            var page = new TabPage(name);
            uc.Dock = DockStyle.Fill;
            page.Controls.Add(uc);
            tabs.TabPages.Add(page);
            return uc;
        }

        static void Btn(Control bar, string text, Func<Form> make)
        {
            var b = new Button { Text = text, AutoSize = true };
            b.Click += (s, e) =>
            {
                try { using (var f = make()) f.ShowDialog(); }
                catch (Exception ex) { MessageBox.Show(ex.Message, text); }
            };
            bar.Controls.Add(b);
        }

        /// <summary>A bachelor plan, four courses: two disciplines with lectures, exams and a course project, a state attestation
        /// with its chairman, a competence and the contingent.</summary>
        static void MakePlan(string file)
        {
            var ws = new clsWorkSpace(true, (int)clsWorkSpace.DataBase.EducationLevel.Бакалавриат, 3.5f, "", "", "", true, null);
            var p = ws.plds.Планы.NewПланыRow();
            p.ИмяФайла = Path.GetFileNameWithoutExtension(file);
            p.УчебныйГод = "2024-2025";
            p.КодУровняОбразования = (int)clsWorkSpace.DataBase.EducationLevel.Бакалавриат;
            p.ТипГОСа = 3.5f;
            p.СеместровНаКурсе = 2;
            p.ЧислоКурсов = 4;
            p.ЧислоСессий = 0;
            p.КодФормыОбучения = 1;
            p.НомерВерсииПриложения = 40223;
            var g = ws.plds.ПланыНовыеГрафики.NewПланыНовыеГрафикиRow();
            g.КоличествоЧастейВНеделе = 6; // a week of six day-parts, as the plan editor makes its schedules
            ws.plds.ПланыНовыеГрафики.AddПланыНовыеГрафикиRow(g);
            p.КодГрафика = g.Код;
            ws.plds.Планы.AddПланыRow(p);
            foreach (int k in new[] { 101, 52 }) // work kinds chosen for the plan, as the plan editor keeps them (50, credits, is a total, not a kind to choose)
            {
                var vz = ws.plds.ВыбранныеВидыРабот.NewВыбранныеВидыРаботRow();
                vz.КодПлана = p.Код; vz.КодВидаРабот = k;
                ws.plds.ВыбранныеВидыРабот.AddВыбранныеВидыРаботRow(vz);
            }
            var block = ws.AddNewBlock(0, p.Код, 0, 1, 2, false, 1000, "Б1", "Дисциплины", 1);
            // name, object type, course, semester, then pairs of work kind and amount
            // (101 lectures, 1 exam, 4 course project, 50 credits, 52 state attestation)
            foreach (var l in new[] { new object[] { "Математика", 2, 1, 1, 101, 36, 1, 1, 4, 1 },
                new object[] { "Физика", 2, 1, 2, 101, 36, 1, 1, 4, 1 }, new object[] { "Государственная итоговая аттестация", 6, 4, 2, 50, 6, 52, 1 } })
            {
                var d = ws.plds.ПланыСтроки.NewПланыСтрокиRow();
                d.КодПлана = p.Код; d.КодБлока = block.Код; d.Дисциплина = (string)l[0]; d.ДисциплинаКод = "Б1.О.0" + (ws.plds.ПланыСтроки.Count + 1);
                d.ТипОбъекта = (int)l[1]; d.ВидОбъекта = 1; d.УровеньВложения = 1; d.СчитатьВПлане = true; d.ЗЕТфакт = 2;
                ws.plds.ПланыСтроки.AddПланыСтрокиRow(d);
                for (int i = 4; i < l.Length; i += 2)
                {
                    var h = ws.plds.ПланыНовыеЧасы.NewПланыНовыеЧасыRow();
                    h.КодОбъекта = d.Код; h.Курс = Convert.ToInt16(l[2]); h.Семестр = Convert.ToByte(l[3]); h.КодВидаРаботы = (int)l[i]; h.КодТипаЧасов = 1; h.Количество = (int)l[i + 1];
                    ws.plds.ПланыНовыеЧасы.AddПланыНовыеЧасыRow(h);
                    if (h.КодВидаРаботы == 52) ws.AddDistr(h.Код, 0, 60, 0.5f, name: "Председатель ГЭК");
                }
            }
            var cmp = ws.plds.ПланыКомпетенции.NewПланыКомпетенцииRow();
            cmp.КодПлана = p.Код; cmp.ШифрКомпетенции = "УК-1"; cmp.Наименование = "Системное мышление";
            ws.plds.ПланыКомпетенции.AddПланыКомпетенцииRow(cmp);
            for (short c = 1; c <= 4; c++)
            {
                var k = ws.plds.ПланыКонтингент.NewПланыКонтингентRow();
                k.КодПлана = p.Код; k.Курс = c; k.ЧислоОбучающихся = 100 - 10 * c; k.ЧислоГрупп = 4;
                ws.plds.ПланыКонтингент.AddПланыКонтингентRow(k);
            }
            ws.SaveToFile(file);
        }
    }
}
