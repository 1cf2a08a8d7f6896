/*
 * Shows the rows of the current plan as a checkable tree and reports which rows are checked.
 * FillData must be called first: it stores the workspace and the list of codes to pre-check, adds
 * one hidden column per work kind with type code 7, and builds the tree through the recursive
 * AddNewNode. That method fills the fixed cells and the per-kind semester strings, and shows a
 * kind's column once some row has hours for it. Check changes reach the host through
 * AfterCheckDisc, and GetSelectedDisc collects the checked rows by walking the tree.
 */
using SOLBEFEN;
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace DRANOLOR.ucontrols
{
    // Список дисциплин (из учебного плана)
    public partial class ucListDisc : UserControl
    {
        /// <summary>
        /// Signature of the callback raised when the user checks a node; the row may be null if the
        /// node's code is not found in ПланыСтроки.
        /// </summary>
        public delegate void CheckDisc(dsSOLBEFEN.ПланыСтрокиRow disc);

        /// <summary>
        /// Public delegate field, so several handlers can be combined with += and any of them can
        /// be replaced by assignment.
        /// </summary>
        public CheckDisc AfterCheckDisc;

        /// <summary>
        /// Set by FillData; every handler below reads plds through it.
        /// </summary>
        private clsWorkSpace ws;

        private Color blockcolor = Color.FromArgb(255, 255, 190, 162);

        private Color modcolor = Color.Bisque;

        /// <summary>
        /// Filled afresh on each GetSelectedDisc call and returned to the caller.
        /// </summary>
        private List<dsSOLBEFEN.ПланыСтрокиRow> lDisc;

        /// <summary>
        /// Codes of rows to show pre-checked; FillData replaces null with an empty list.
        /// </summary>
        private List<int> lstD;

        /// <summary>
        /// Hides or shows the whole toolbar of selection buttons.
        /// </summary>
        public bool ShowTools
        {
            get
            {
                return ToolStrip3.Visible;
            }
            set
            {
                ToolStrip3.Visible = value;
            }
        }

        public ucListDisc()
        {
            InitializeComponent();
        }

        /// <summary>
        /// The value array follows the order of the first eight columns added in
        /// InitializeComponent, so inserting or reordering a column there shifts every value here.
        /// Nodes start unchecked and are checked only when their code is in lstD.
        /// </summary>
        private void AddNewNode(DevExpress.XtraTreeList.Nodes.TreeListNode vParentNode, dsSOLBEFEN.ПланыСтрокиRow vRow, string hideType)
        {
            DevExpress.XtraTreeList.Nodes.TreeListNode treeListNode = tList.AppendNode(new object[]
            {
                vRow.Код,
                Global.GetValueIsDBNull(vRow["КодРодителя"]),
                vRow.КодБлока,
                vRow.ТипОбъекта,
                vRow.УровеньВложения,
                vRow.СчитатьВПлане,
                Global.GetStrValueIsDBNull(vRow["ДисциплинаКод"]),
                vRow.Дисциплина
            }, vParentNode, CheckState.Unchecked);


            if (lstD != null && lstD.Contains(vRow.Код))
            {
                treeListNode.Checked = true;
            }
            // Credits, planned hours and department are written only when non-zero, so a zero
            // leaves the cell empty instead of showing 0.
            if (Global.GetValueIsDBNull(vRow["ЗЕТфакт"]) != 0)
            {
                treeListNode["ЗЕТфакт"] = vRow.ЗЕТфакт;
            }
            if (Global.GetValueIsDBNull(vRow["ЧасовПоПлану"]) != 0)
            {
                treeListNode["ЧасовПоПлану"] = vRow.ЧасовПоПлану;
            }
            if (Global.GetValueIsDBNull(vRow["КодКафедры"]) != 0)
            {
                treeListNode["КодКафедры"] = vRow.КодКафедры;
            }
            string text = "";
            // For each work kind, builds a string with one semester mark per unit of work. The
            // string is reset for each kind so marks never leak between columns.
            foreach (dsSOLBEFEN.СправочникВидыРаботRow kindRow in this.ws.plds.СправочникВидыРабот.Select("КодТипРабот =" + 7))
            {
                text = "";
                foreach (dsSOLBEFEN.ПланыНовыеЧасыRow newRow in this.ws.plds.ПланыНовыеЧасы.Select(string.Concat(new object[]
                {
                    "КодОбъекта=",
                    vRow.Код,
                    " and КодВидаРаботы=",
                    kindRow.Код,
                    " and Переаттестовано=false"
                })))
                {
                    // Absolute semester number, e.g. if CountI() returns 2, year 3, semester 1
                    // gives (3 - 1) * 2 + 1 = 5.
                    int num = ((int)Global.GetValueIsDBNull(newRow["Курс"]) - 1) * this.ws.CountI() + (int)Global.GetValueIsDBNull(newRow["Семестр"]);
                    for (int i = 1; i <= (int)Global.GetValueIsDBNull(newRow["Количество"]); i++)
                    {
                        text += Global.GetStrImestrNum(num);
                    }
                }
                treeListNode[kindRow.Аббревиатура] = text;
                // A kind without any hours has no column, but its text is then always empty, so
                // the column lookup on the right is never reached. Once shown, a column stays
                // visible across later FillData calls, since Visible is set to false only when the
                // column is created.
                if (text != "" && !this.tList.Columns[kindRow.Аббревиатура].Visible)
                {
                    this.tList.Columns[kindRow.Аббревиатура].Visible = true;
                }
            }
            // Recurses into child rows below the top level that have a non-empty name, so the tree
            // mirrors the КодРодителя links to any depth.
            foreach (dsSOLBEFEN.ПланыСтрокиRow vRow2 in this.ws.plds.ПланыСтроки.Select("КодРодителя=" + vRow["Код"] + " AND УровеньВложения>1 AND Дисциплина <> ''"))
            {
                this.AddNewNode(treeListNode, vRow2, hideType);
            }
        }

        /// <summary>
        /// Stores ws even when it is null, then returns without touching the tree.
        /// </summary>
        public void FillData(clsWorkSpace ws, List<int> lstD, int IDProf = 0, int[] arrHide = null)
        {
            this.ws = ws;
            if (ws == null)
            {
                return;
            }
            this.lstD = lstD;
            if (this.lstD == null)
            {
                this.lstD = new List<int>();
            }
            // BeginUpdate/EndUpdate enclose the whole rebuild so the tree redraws once at the end.
            this.tList.BeginUpdate();
            this.tList.ClearNodes();
            foreach (dsSOLBEFEN.СправочникВидыРаботRow kindRow in ws.plds.СправочникВидыРабот.Select("КодТипРабот =" + 7))
            {
                // A kind column is created only if the hours table holds at least one row of that
                // kind and the column does not exist yet, so repeated calls reuse existing
                // columns.
                if (ws.plds.ПланыНовыеЧасы.Select("КодВидаРаботы = " + kindRow.Код).Length != 0 && this.tList.Columns[kindRow.Аббревиатура] == null)
                {
                    this.tList.Columns.AddField(kindRow.Аббревиатура);
                    this.tList.Columns[kindRow.Аббревиатура].Caption = kindRow.Аббревиатура;
                    this.tList.Columns[kindRow.Аббревиатура].Tag = kindRow.Код;
                    this.tList.Columns[kindRow.Аббревиатура].Width = 30;
                    this.tList.Columns[kindRow.Аббревиатура].OptionsColumn.FixedWidth = true;
                    this.tList.Columns[kindRow.Аббревиатура].AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
                    this.tList.Columns[kindRow.Аббревиатура].AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
                    this.tList.Columns[kindRow.Аббревиатура].AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap;
                    this.tList.Columns[kindRow.Аббревиатура].Visible = false;
                }
            }
            string text = "";
            // Builds a filter from the hidden object types, e.g. {2, 4} gives "AND ТипОбъекта NOT
            // IN (2,4)"; with null or empty input no filter is added.
            if (arrHide != null)
            {
                foreach (int num in arrHide)
                {
                    text = text + ((text != "") ? "," : "") + num.ToString();
                }
            }
            if (text != "")
            {
                text = "AND ТипОбъекта NOT IN (" + text + ")";
            }
            // The position of the name column is saved before nodes are added, because showing
            // kind columns can shift it, and it is restored afterwards.
            int visibleIndex = this.tList.Columns["Дисциплина"].VisibleIndex;
            foreach (dsSOLBEFEN.ПланыСтрокиRow vRow in ws.plds.ПланыСтроки.Select(string.Concat(new object[]
            {
                "КодПлана=",
                ws.PRow.Код,
                " AND УровеньВложения=1 AND Дисциплина <> '' AND ",
                ws.DefFilterOOPCode("КодООП", IDProf),
                text
            }), "Порядок ASC"))
            {
                this.AddNewNode(null, vRow, text);
            }
            this.tList.Columns["Дисциплина"].VisibleIndex = visibleIndex;
            // Visible kind columns get consecutive positions right after the name column, in the
            // order the kinds are selected, e.g. name at 1 and two visible kinds gives positions 2
            // and 3.
            foreach (dsSOLBEFEN.СправочникВидыРаботRow kindRow2 in ws.plds.СправочникВидыРабот.Select("КодТипРабот =" + 7))
            {
                // Kinds without hours in the plan have no column (see above).
                if (this.tList.Columns[kindRow2.Аббревиатура]?.Visible == true)
                {
                    visibleIndex++;
                    this.tList.Columns[kindRow2.Аббревиатура].VisibleIndex = visibleIndex;
                }
            }
            this.tList.EndUpdate();
            this.tList.ExpandAll();
        }

        /// <summary>
        /// Checks only the direct children whose block, looked up by КодБлока in ПланыЦиклы, has
        /// block type 3; deeper levels are not visited.
        /// </summary>
        private void ChackedVPart(DevExpress.XtraTreeList.Nodes.TreeListNode ParentNode)
        {
            foreach (DevExpress.XtraTreeList.Nodes.TreeListNode treeListNode in ParentNode.Nodes)
            {
                dsSOLBEFEN.ПланыЦиклыRow row = this.ws.plds.ПланыЦиклы.FindByКод((int)treeListNode["КодБлока"]);
                if (row != null && row.ТипБлока == 3)
                {
                    treeListNode.Checked = true;
                }
            }
        }

        /// <summary>
        /// Sets only the direct children of the node, not grandchildren.
        /// </summary>
        private void ChangeChecked(DevExpress.XtraTreeList.Nodes.TreeListNode ParentNode, bool isChecked)
        {
            foreach (object obj in ParentNode.Nodes)
            {
                DevExpress.XtraTreeList.Nodes.TreeListNode treeListNode = (DevExpress.XtraTreeList.Nodes.TreeListNode)obj;
                treeListNode.Checked = isChecked;
            }
        }

        /// <summary>
        /// Copies the node's new state to its children first, then notifies the host only when the
        /// node became checked; unchecking raises no callback.
        /// </summary>
        private void tList_AfterCheckNode(object sender, DevExpress.XtraTreeList.NodeEventArgs e)
        {
            ChangeChecked(e.Node, e.Node.Checked);
            if (e.Node.Checked)
            {
                AfterCheckDisc?.Invoke(this.ws.plds.ПланыСтроки.FindByКод((int)e.Node["Код"]));
            }
        }
        /// <summary>
        /// Object type 1 and 5 rows are bold on their own background colours; other rows are
        /// OldLace, or White when the row's ВидОбъекта is 3. The lookup by Код expects the row to
        /// still exist in ПланыСтроки.
        /// </summary>
        private void tList_NodeCellStyle(object sender, DevExpress.XtraTreeList.GetCustomNodeCellStyleEventArgs e)
        {
            switch ((int)e.Node["ТипОбъекта"])
            {
                case 1:
                    e.Appearance.BackColor = modcolor;
                    e.Appearance.Font = new Font("Tahoma", 8f, FontStyle.Bold);
                    break;
                case 5:
                    e.Appearance.BackColor = blockcolor;
                    e.Appearance.Font = new Font("Tahoma", 8f, FontStyle.Bold);
                    break;
                default:
                    {
                        e.Appearance.BackColor = Color.OldLace;
                        if (ws.plds.ПланыСтроки.FindByКод((int)e.Node["Код"]).ВидОбъекта == 3)
                        {
                            e.Appearance.BackColor = Color.White;
                        }

                        e.Appearance.Font = new Font("Tahoma", 8f);
                        break;
                    }
            }
            // The index column always gets a smaller font, overriding the font chosen above for
            // every row type.
            if (e.Column.FieldName == "ДисциплинаКод")
            {
                e.Appearance.Font = new Font("Times New Roman", 7f);
            }
        }

        public List<dsSOLBEFEN.ПланыСтрокиRow> GetSelectedDisc()
        {
            this.lDisc = new List<dsSOLBEFEN.ПланыСтрокиRow>();
            this.ViewChildNodes(null);
            return this.lDisc;
        }

        /// <summary>
        /// Depth-first, parent before children, starting from the root nodes when pn is null;
        /// checked nodes whose row is no longer in the dataset are skipped.
        /// </summary>
        private void ViewChildNodes(DevExpress.XtraTreeList.Nodes.TreeListNode pn)
        {
            foreach (DevExpress.XtraTreeList.Nodes.TreeListNode treeListNode in ((pn != null) ? pn.Nodes : this.tList.Nodes))
            {
                dsSOLBEFEN.ПланыСтрокиRow planыСтрокиRow = null;
                if (treeListNode.Checked)
                {
                    planыСтрокиRow = this.ws.plds.ПланыСтроки.FindByКод((int)treeListNode["Код"]);
                    if (planыСтрокиRow != null)
                    {
                        this.lDisc.Add(planыСтрокиRow);
                    }
                }
                this.ViewChildNodes(treeListNode);
            }
        }

        /// <summary>
        /// Checks each top-level node and its direct children.
        /// </summary>
        private void tsbSlctAll_Click(object sender, EventArgs e)
        {
            foreach (DevExpress.XtraTreeList.Nodes.TreeListNode treeListNode in this.tList.Nodes)
            {
                treeListNode.Checked = true;
                this.ChangeChecked(treeListNode, true);
            }
        }

        /// <summary>
        /// Top-level nodes whose block is not found are skipped along with their children;
        /// otherwise the node is checked when its block type is 3 and its children are checked the
        /// same way.
        /// </summary>
        private void tsbSlctVar_Click(object sender, EventArgs e)
        {
            dsSOLBEFEN.ПланыЦиклыRow planыЦиклыRow = null;
            foreach (DevExpress.XtraTreeList.Nodes.TreeListNode treeListNode in this.tList.Nodes)
            {
                planыЦиклыRow = this.ws.plds.ПланыЦиклы.FindByКод((int)treeListNode["КодБлока"]);
                if (planыЦиклыRow != null)
                {
                    if (planыЦиклыRow.ТипБлока == 3)
                    {
                        treeListNode.Checked = true;
                    }
                    this.ChackedVPart(treeListNode);
                }
            }
        }

        private void tsbRemAll_Click(object sender, EventArgs e)
        {
            foreach (DevExpress.XtraTreeList.Nodes.TreeListNode treeListNode in this.tList.Nodes)
            {
                treeListNode.Checked = false;
                this.ChangeChecked(treeListNode, false);
            }
        }

        /// <summary>
        /// After the toggle the children receive the negation of the new state, i.e. the parent's
        /// previous state: a checked parent becomes unchecked and its children become checked.
        /// </summary>
        private void tsbInverSlct_Click(object sender, EventArgs e)
        {
            foreach (DevExpress.XtraTreeList.Nodes.TreeListNode treeListNode in this.tList.Nodes)
            {
                treeListNode.Checked = !treeListNode.Checked;
                this.ChangeChecked(treeListNode, !treeListNode.Checked);
            }
        }


        /// <summary>
        /// Only the dynamic kind columns have a Tag set, so tooltips appear only over their cells
        /// and show the kind's full name, or null if the kind is not found.
        /// </summary>
        private void ToolTipController1_GetActiveObjectInfo(object sender, DevExpress.Utils.ToolTipControllerGetActiveObjectInfoEventArgs e)
        {
            if (e.SelectedControl.Equals(tList))
            {
                DevExpress.XtraTreeList.TreeListHitInfo treeListHitInfo = tList.CalcHitInfo(e.ControlMousePosition);
                if (treeListHitInfo.HitInfoType == DevExpress.XtraTreeList.HitInfoType.Cell && treeListHitInfo.Column.Tag != null)
                {
                    dsSOLBEFEN.СправочникВидыРаботRow sПланы_Виды_Работ = ws.plds.СправочникВидыРабот.FindByКод((int)treeListHitInfo.Column.Tag);
                    e.Info = new DevExpress.Utils.ToolTipControlInfo(treeListHitInfo.Column, sПланы_Виды_Работ?.Название);
                }
            }
        }

        /// <summary>
        /// Counts checked nodes in the subtree below pn, or in the whole tree when pn is null; pn
        /// itself is not counted.
        /// </summary>
        private int CountChecked(DevExpress.XtraTreeList.Nodes.TreeListNode pn)
        {
            int num = 0;
            foreach (DevExpress.XtraTreeList.Nodes.TreeListNode treeListNode in ((pn != null) ? pn.Nodes : this.tList.Nodes))
            {
                if (treeListNode.Checked)
                {
                    num++;
                }
                num += this.CountChecked(treeListNode);
            }
            return num;
        }
    }
}
