using System.Collections.Generic;
using System.Data;
using System.Drawing;
using FastReport;
using FastReport.Table;

namespace SOLBEFEN
{
    public partial class clsWorkSpace
    {
        /// <summary>
        /// Builds the competence matrix for one competence type: rows are the plan's disciplines,
        /// columns are top-level competences of that type, and a cell gets "+" when a discipline is
        /// linked to the competence. Types 1–4 select codes starting with ок/ok, опк, пк and ук.
        /// Any other value selects the remaining codes. When the columns get too wide, the matrix
        /// is split into several tables, each in its own band.
        /// </summary>
        private void DrawTable(Report rep, int cmpt_type)
        {
            bool Is3PP = PRow.КодУровняОбразования == 2;
            bool IsBP = PRow.КодУровняОбразования == 1;
            bool IsSPO = PRow.КодУровняОбразования == 3;
            // Type 1 is drawn only for education levels 1, 2 or 3. Type 4 is skipped for those
            // levels when GOS is 3.5 or lower, so at most one of the two is shown for them.
            if (cmpt_type == 1 && !Is3PP && !IsSPO && !IsBP)
                return;
            if (cmpt_type == 4 && GOS <= 3.5 && (Is3PP | IsSPO | IsBP))
                return;

            string FltCmptType = "";
            string AddDiscipliness = "";
            if (cmpt_type == 1)   // Общекультурные
                FltCmptType = "(ШифрКомпетенции like 'ок%' OR ШифрКомпетенции like 'ok%')";
            else if (cmpt_type == 2)  // Общепрофессиональные
                FltCmptType = "ШифрКомпетенции like 'опк%'";
            else if (cmpt_type == 3)  // Профессиональные
                FltCmptType = "ШифрКомпетенции like 'пк%'";
            else if (cmpt_type == 4) // Универсальные
                FltCmptType = "ШифрКомпетенции like 'ук%'";
            else // Прочие компетенции 
                FltCmptType = "not (ШифрКомпетенции like 'пк%' OR ШифрКомпетенции like 'опк%' " + (GOS <= 3.5 && (Is3PP | IsSPO | IsBP) ? " OR ШифрКомпетенции like 'ок%' OR ШифрКомпетенции like 'ok%'" : " OR ШифрКомпетенции like 'ук%'") + ")";
            // If DefFilterOOPCode returns an empty string, no " AND " is inserted before the
            // activity-kind group added below.
            AddDiscipliness = DefFilterOOPCode("КодООП", 0);
            string ids = "";
            // Collects the Код of plan rows whose КодООП (null read as 0) equals the active ООП,
            // skipping deleted or detached rows. For codes 5 and 9 this gives " AND КодСтроки IN
            // (5, 9)". With no rows it stays empty and lookups are not narrowed.
            foreach (dsSOLBEFEN.ПланыСтрокиRow item in plds.ПланыСтроки.Select("IsNull([КодООП],0)=" + Global.GetValueIsDBNull(PRow["КодАктивногоООП"]).ToString()))
            {
                if (item.RowState == DataRowState.Deleted || item.RowState == DataRowState.Detached) continue;
                ids = ids + (ids != "" ? ", " : "") + item.Код.ToString();
            }
            if (ids != "") ids = " AND КодСтроки IN (" + ids + ")";

            AddDiscipliness += (AddDiscipliness == "" ? "" : " AND ") + "(IsNull([КодВидаДеятельности],0)=0";
            // Keeps competences with no activity kind or with any activity kind of the active ООП.
            // The IsSelect condition is added only when that column exists in the table.
            foreach (dsSOLBEFEN.ПланыВидыДеятельностиRow ВидДеятельности in plds.ПланыВидыДеятельности.Select("IsNull([КодООП],0)=" + Global.GetValueIsDBNull(PRow["КодАктивногоООП"]).ToString() + (plds.ПланыВидыДеятельности.Columns["IsSelect"] != null ? " and IsSelect=true" : "")))
            {
                AddDiscipliness += " or IsNull([КодВидаДеятельности],0)=" + ВидДеятельности.КодВидаДеятельности.ToString();
            }
            AddDiscipliness += ")";

            // проверяем привязки компетенций  к дисциплинам для тех что не попали в масси компетенций
            string idkomp = "";
            // Competences that fail the activity-kind filter but are still linked to one of the
            // collected plan rows are gathered here and added back, so their links are not lost.
            foreach (dsSOLBEFEN.ПланыКомпетенцииRow cmptRow in plds.ПланыКомпетенции.Select("КодРодителя is null AND NOT (" + AddDiscipliness + ") AND " + FltCmptType))
            {
                if (cmptRow.RowState == DataRowState.Deleted || cmptRow.RowState == DataRowState.Detached) continue;
                if (plds.ПланыКомпетенцииДисциплины.Select("КодКомпетенции = " + cmptRow.Код.ToString() + ids).Length > 0)
                {
                    idkomp = idkomp + (idkomp != "" ? ", " : "") + cmptRow.Код.ToString();
                }
            }
            if (idkomp != "") idkomp = " OR Код IN (" + idkomp + ")";

            // In the select below, AND binds tighter than OR, so codes in the "Код IN" part bypass
            // the parent and type conditions. They already met both in the query above.
            AddDiscipliness = "(" + AddDiscipliness + ")" + idkomp;

            DataRow[] КС = plds.ПланыКомпетенции.Select("КодРодителя is null AND " + FltCmptType + (FltCmptType != "" ? " AND " : "") + AddDiscipliness, "Номер ASC");

            // Nothing matches, so no band or table is created for this type.
            if (КС.Length == 0) return;

            TableObject tblCmpts = new TableObject();
            AddCmptTable(rep, cmpt_type, ref tblCmpts);
            TableCell tcell = null;
            TableColumn tcol = null;

            int cntL = 0;           
            string nmComp = "Прочие компетенции";
            switch (cmpt_type)
            {
                case 1: nmComp = "Общекультурные компетенции"; break;
                case 2: nmComp = "Общепрофессиональные компетенции"; break;
                case 3: nmComp = "Профессиональные компетенции"; break;
                case 4: nmComp = "Универсальные компетенции"; break;
            }

            Font fnt = new Font("Times New Roman", 10f);
            int cmptWidth = 0;
            // rstWidth is the running table width. It restarts at 375 for each table, and a table
            // is closed once adding a column would pass 1080.
            int rstWidth = 375;

            foreach (dsSOLBEFEN.ПланыКомпетенцииRow cmptRow in КС)
            {
                // The name is drawn rotated, so the height of the text wrapped at 300 becomes the
                // column width.
                cmptWidth = GetWidth(300, cmptRow["Наименование"].ToString(), fnt);
                cntL++;

                // Example: with columns of 250, the width goes 625, then 875. The third column
                // would give 1125, so it starts a new table at 625. The full table loses its
                // zero-width code column, and cntL becomes 1 so the new table gets its own title
                // cell.
                if ((rstWidth + cmptWidth) > 1080)
                {
                    rstWidth = 375;
                    tblCmpts.Columns[0].Delete();
                    cntL = 1;

                    tblCmpts = new TableObject();
                    AddCmptTable(rep, cmpt_type, ref tblCmpts);
                }

                rstWidth += cmptWidth;

                tcol = new TableColumn();
                tcol.Width = cmptWidth;
                tblCmpts.Width = rstWidth;
                tblCmpts.Columns.Add(tcol);

                // Cells 0–2 of row 0 come from CreateTables, so the title is cell 3. Each later
                // column of the same table widens it by one ColSpan.
                if (cntL == 1)
                    CmptTbl_AddCell(tblCmpts.Rows[0], nmComp, HorzAlign.Center, BorderLines.All);
                else
                    tblCmpts.Rows[0][3].ColSpan += 1;

                tcell = CmptTbl_AddCell(tblCmpts.Rows[1], cmptRow.ШифрКомпетенции + ": " + cmptRow.Наименование, HorzAlign.Left, BorderLines.All);
                tcell.Angle = 270;
                tcell.Font = fnt;
                int cod = 0;
                tcol.Width = cmptWidth;

                // Rows from index 2 on are the blank header row, then the cycle and discipline
                // rows.
                for (int i = 2; i < tblCmpts.Rows.Count; i++)
                {
                    tcell = CmptTbl_AddCell(tblCmpts.Rows[i], "", HorzAlign.Center, BorderLines.All);
                    tcell.Font = new Font("Times New Roman", 12f);

                    cod = 0;
                    // Column 0 holds the plan row Код written by CmptTbl_FillDiscs. Cycle rows
                    // leave it empty, so TryParse yields 0 and the cell stays blank.
                    int.TryParse(tblCmpts.Rows[i][0].Text, out cod);
                    if (cod != 0)
                    {
                        // Если представление совместимости с профстандартом установлено каждый в отдельности
                        if (PParamRow != null && !PParamRow.IsProfStdModeNull() && PParamRow.ProfStdMode == 2)
                        {
                            // In this mode the link is checked on child competences: one linked
                            // child is enough for "+", and the loop stops at the first hit.
                            DataRow[] КР = plds.ПланыКомпетенции.Select("КодРодителя = " + cmptRow.Код.ToString());
                            foreach (dsSOLBEFEN.ПланыКомпетенцииRow ПЧКР in КР)
                            {
                                if (plds.ПланыКомпетенцииДисциплины.Select("КодСтроки = " + cod.ToString() + "AND КодКомпетенции = " + ПЧКР.Код.ToString()).Length > 0)
                                {
                                    tcell.Text = "+";
                                    break;
                                }
                            }
                        }
                        else
                            if (plds.ПланыКомпетенцииДисциплины.Select("КодСтроки = " + cod.ToString() + "AND КодКомпетенции = " + cmptRow.Код.ToString()).Length > 0)
                            {
                                tcell.Text = "+";
                            }
                    }
                    else
                        tcell.Text = "";
                }
            }
        }

        /// <summary>
        /// Measures the text wrapped to a width of `height`, rounds the measured height up and adds
        /// 20. For example, 57.3 becomes 58, giving a width of 78.
        /// </summary>
        private int GetWidth(int height, string text, Font fnt)
        {
            System.Windows.Forms.TextBox newT = new System.Windows.Forms.TextBox();
            return System.Convert.ToInt32(System.Math.Ceiling(newT.CreateGraphics().MeasureString(text, fnt, height).Height))+20;
        }

        private int GetWidth( int h, string text)
        {
            TableRow tblrow = new TableRow();
            TableCell tcell = new TableCell();
            tcell.Width = h;
            tcell.Text = text;
            tcell.Font = new Font("Times New Roman", 9f);
            tcell.Text = text;
            tcell.CanGrow = true;
            tcell.CanShrink = true;
            tcell.HorzAlign = HorzAlign.Center;
            tcell.VertAlign = VertAlign.Center;
            tblrow.AddChild(tcell);
            tblrow.AutoSize = true;
            return System.Convert.ToInt32(System.Math.Ceiling(tblrow.Height));
        }

        /// <summary>
        /// Each call adds a new growable DataBand under the report's "CmptData" band, so tables
        /// split in DrawTable follow one another. The table is placed 24 units from the band top
        /// and filled with its header and discipline rows.
        /// </summary>
        private void AddCmptTable(Report rep, int cmpt_type, ref TableObject tblData)
        {
            DataBand dtb = new DataBand();
            dtb.CanGrow = true;

            (rep.FindObject("CmptData") as DataBand).AddChild(dtb);
            if (tblData == null)
            {
                tblData = new TableObject();
            }
            tblData.Top = 24f;
            CreateTables( cmpt_type, ref tblData);
            dtb.Objects.Add(tblData);
        }

        /// <summary>
        /// The three header rows must stay at indices 0, 1 and 2, because DrawTable writes to
        /// Rows[0][3] and Rows[1] and starts its data loop at 2. Block 1 always comes from
        /// СтарыйКод 1. Level 7 also adds codes 7 and 8 as blocks 2 and 3. Other levels add code 5
        /// as block 2. With no PRow, only the headers are built.
        /// </summary>
        private void CreateTables(int cmpt_type, ref TableObject tblData)
        {
            int cw = 70;
            int wcol = 270;

            if (tblData == null)
            {
                tblData = new TableObject();
            }

            FirstFormatTable(ref tblData, cw, wcol);

            CmptTbl_AddRow(tblData, "", "", "", 30, HorzAlign.Center, true);
            CmptTbl_AddRow(tblData, "", "", "Наименование дисциплин (модулей) в соответствии с учебным планом", 300, HorzAlign.Center, true);
            CmptTbl_AddRow(tblData, "", "", "", 300, HorzAlign.Center, true);

            if (PRow != null)
            {
                CmptTbl_FillBlocks(tblData, PRow.Код, 1, "Блок 1", cw, wcol);
                if (PRow.КодУровняОбразования != 7)
                {
                    CmptTbl_FillBlocks(tblData, PRow.Код, 5, "Блок 2", cw, wcol);
                    return;
                }
                CmptTbl_FillBlocks(tblData, PRow.Код, 7, "Блок 2", cw, wcol);
                CmptTbl_FillBlocks(tblData, PRow.Код, 8, "Блок 3", cw, wcol);
            }
        }

        /// <summary>
        /// Column 0 has width 0: it hides the plan row Код that DrawTable reads back. Height starts
        /// at 330, and CmptTbl_AddRow adds each row's height to it.
        /// </summary>
        private void FirstFormatTable(ref TableObject tbl, int cw, int ncw)
        {
            tbl.Width = cw * 2 + ncw;
            tbl.Height = 330f;
            tbl.Border.Lines = BorderLines.All;
            TableColumn tcol = new TableColumn();
            tcol.Width = 0;
            tbl.Columns.Add(tcol);

            tcol = new TableColumn();
            tcol.Width = cw;
            tbl.Columns.Add(tcol);

            tcol = new TableColumn();
            tcol.Width = ncw;
            tbl.Columns.Add(tcol);
        }

        /// <summary>
        /// A height of 0 becomes 30. Header rows (frow) leave out the bottom border so that stacked
        /// header rows read as one block.
        /// </summary>
        private TableRow CmptTbl_AddRow(TableObject tbl, string text_c0, string text_c1, string text_c2, int rheight = 0, HorzAlign ha = HorzAlign.Left, bool frow = false)
        {
            TableRow tblrow = new TableRow();
            if (rheight == 0) rheight = 30;
            tblrow.Height = rheight;
            tbl.Height += rheight;
            CmptTbl_AddCell(tblrow, text_c0, HorzAlign.Center, frow ? BorderLines.Top | BorderLines.Left | BorderLines.Right : BorderLines.All);
            CmptTbl_AddCell(tblrow, text_c1, HorzAlign.Center, frow ? BorderLines.Top | BorderLines.Left | BorderLines.Right : BorderLines.All);
            CmptTbl_AddCell(tblrow, text_c2, ha, frow ? BorderLines.Top | BorderLines.Left | BorderLines.Right : BorderLines.All);
            tblrow.MaxHeight = 300f;
            tblrow.AutoSize = true;
            tbl.Rows.Add(tblrow);
            return tblrow;
        }

        private TableCell CmptTbl_AddCell(TableRow row, string text, HorzAlign ha = HorzAlign.Center, BorderLines bl = BorderLines.All)
        {
            TableCell tblcell = new TableCell();
            tblcell.Font = new Font("Times New Roman", 12f);
            tblcell.Text = text;
            tblcell.CanGrow = true;
            tblcell.CanShrink = true;
            tblcell.Border.Lines = bl;
            tblcell.HorzAlign = ha;
            tblcell.VertAlign = VertAlign.Center;
            row.AddChild(tblcell);
            return tblcell;
        }

        /// <summary>
        /// Only the first cycle matching blkID in the plan is used. Its children of ТипБлока 2 or 3
        /// are listed in Номер order. The block label is shown only on the first child's row, and
        /// each child's disciplines follow its row.
        /// </summary>
        private void CmptTbl_FillBlocks(TableObject tbl, int PlanID, int blkID, string blkText, int width_c1, int width_c2)
        {
            DataRow[] brs = plds.ПланыЦиклы.Select("СтарыйКод = " + blkID.ToString() + " AND КодПлана = " + PlanID.ToString());
            if (brs.Length == 0) return;

            int cnt = 0;
            foreach (dsSOLBEFEN.ПланыЦиклыRow chr in plds.ПланыЦиклы.Select("КодРодителя = " + brs[0]["Код"].ToString() + " AND (ТипБлока = 2 OR ТипБлока = 3)", "Номер ASC"))
            {
                CmptTbl_AddRow(tbl, "", cnt == 0 ? blkText : "", chr["Цикл"].ToString());
                CmptTbl_FillDiscs(tbl, (int)chr["Код"], width_c1, width_c2);
                cnt++;
            }
        }

        /// <summary>
        /// ParIds is reset for every cycle, so a parent heading is inserted at most once per cycle.
        /// Rows are taken from this block, skipping ТипОбъекта 5 and empty names. КодООП must be
        /// null or match the plan's КодООП or active ООП.
        /// </summary>
        private void CmptTbl_FillDiscs(TableObject tbl, int blkID, int width_c1, int width_c2)
        {
            ParIds = new List<int>();
            TableRow newrow = null;
            dsSOLBEFEN.ПланыСтрокиRow nRow = null;

            foreach (dsSOLBEFEN.ПланыСтрокиRow dr in plds.ПланыСтроки.Select("КодПлана = " + PRow.Код.ToString() + " AND КодБлока = " + blkID.ToString() + " AND ТипОбъекта <> 5 AND Дисциплина <> '' AND (КодООП is null" + (!PRow.IsКодООПNull() ? " OR КодООП = " + PRow.КодООП.ToString() : "") + (!PRow.IsКодАктивногоООПNull() ? " OR КодООП = " + PRow.КодАктивногоООП.ToString() : "") + ")", "КодПлана, ДисциплинаКод, КодООП ASC"))
            {
                nRow = null;
                if (!dr.Дисциплина.Trim().Equals(""))
                {
                    if (!dr.IsКодРодителяNull() && dr.ТипОбъекта != 1)
                    {
                        nRow = plds.ПланыСтроки.FindByКод(dr.КодРодителя);
                        // When the parent sits in a different block, it is printed first so the
                        // child has context. A ТипОбъекта 1 parent gets a bold name and a gray
                        // fill across every column.
                        if (!nRow.IsКодБлокаNull() && !dr.IsКодБлокаNull() && dr.КодБлока != nRow.КодБлока && !ParIds.Contains(nRow.Код))
                        {
                            ParIds.Add(nRow.Код);
                            newrow = CmptTbl_AddRow(tbl, nRow.Код.ToString(), "", nRow.Дисциплина);
                            if (nRow.ТипОбъекта == 1)
                            {
                                newrow[2].Font = new Font(newrow[2].Font, FontStyle.Bold);
                                for (int icf = 0; icf < tbl.ColumnCount; icf++)
                                {
                                    newrow[icf].FillColor = Color.LightGray;
                                }
                            }
                        }
                    }

                    // Column 0 receives dr.Код. This is the value DrawTable parses to look up
                    // competence links.
                    newrow = CmptTbl_AddRow(tbl, dr.Код.ToString(), "", dr.Дисциплина);
                    if (dr.ТипОбъекта == 1)
                    {
                        newrow[2].Font = new Font(newrow[2].Font, FontStyle.Bold);
                        for (int icf = 0; icf < tbl.ColumnCount; icf++)
                        {
                            newrow[icf].FillColor = Color.LightGray;
                        }
                    }
                    else
                    {
                        // Non-group rows are set in italics when their parent or grandparent is a
                        // ТипОбъекта 1 row. nRow may already hold the parent from the branch
                        // above.
                        if (!dr.IsКодРодителяNull() && nRow == null)
                            nRow = plds.ПланыСтроки.FindByКод(dr.КодРодителя);

                        if (nRow != null && nRow.ТипОбъекта == 1)
                            newrow[2].Font = new Font(newrow[2].Font, FontStyle.Italic);
                        else if (nRow != null && !nRow.IsКодРодителяNull())
                        {
                            nRow = plds.ПланыСтроки.FindByКод(nRow.КодРодителя);
                            if (nRow != null && nRow.ТипОбъекта == 1)
                                newrow[2].Font = new Font(newrow[2].Font, FontStyle.Italic);
                        }
                    }
                }
            }
        }


        public void CreateFReport2020(int report_type)
        {
            // idKS defaults to 0.
            CreateFReport2020(report_type, 0);
        }


        public void CreateFReport2020(int report_type, int idKS)
        {
            // Only ReportType is set before the work is passed to CreateFReportOOP2020.
            ReportsParam rp = new ReportsParam();
            rp.ReportType = report_type;
            CreateFReportOOP2020(rp, idKS);
        }


        public void CreateFReportOOP2020(ReportsParam rep_param = null)
        {
            // rep_param is passed on as given, including null.
            CreateFReportOOP2020(rep_param, 0);
        }


    }
}
