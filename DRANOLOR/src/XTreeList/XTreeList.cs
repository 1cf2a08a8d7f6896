/*
 * Customizes a DevExpress tree list in two places, printing and on-screen row layout. MyPrinter
 * swaps in a per-node print operation that prints each "[note]" row as one wide cell spanning all
 * visible columns, and prints collapsed branches too when PrintAllNodes is set.
 * MyTreeListOptionsView adds an AllowHorizontalMerge switch. When it is on, MyTreeListViewInfo
 * first lays out each row normally, then asks the owning MyTreeList, pair by pair, whether
 * adjacent cells should join, and widens the left cell over the right one.
 */
using DevExpress.XtraTreeList;
using DevExpress.XtraTreeList.Data;
using DevExpress.XtraTreeList.Columns;
using DevExpress.XtraTreeList.ViewInfo;
using DevExpress.XtraTreeList.Printing;
using System.Drawing;
using DevExpress.XtraPrinting;
using DevExpress.XtraTreeList.Nodes;
using DevExpress.XtraTreeList.Nodes.Operations;
using DevExpress.Utils.Controls;
using DevExpress.Utils.Contextual;
using DevExpress.XtraEditors.ViewInfo;

namespace DRANOLOR.XTreeList
{
    public class MyPrinter : TreeListPrinter
    {
        public MyPrinter(TreeList treeList)
            : base(treeList)
        {
        }

        /// <summary>
        /// The tree list's PrintTree, PrintImages and PrintCheckBoxes options are read each time a
        /// print operation is created.
        /// </summary>
        protected override TreeListOperationPrintEachNode CreatePrintEachNodeOperation()
        {
            return new MyTreeListOperationPrintEachNode(base.TreeList,this, base.TreeList.ViewInfo, base.TreeList.OptionsPrint.PrintTree, base.TreeList.OptionsPrint.PrintImages, base.TreeList.OptionsPrint.PrintCheckBoxes);
        }
    }

    public class MyTreeListOperationPrintEachNode : TreeListOperationPrintEachNode
    {
        /// <summary>
        /// MergedCell and w carry state between CreateCellBrick calls within one row, so they
        /// assume a row's cells arrive in visible-column order, left to right.
        /// </summary>
        CellInfo MergedCell;
        int w = 0;
        private TreeList treeList;

        public MyTreeListOperationPrintEachNode(TreeList treeList, TreeListPrinter printer, TreeListViewInfo viewInfo, bool printTree, bool printImages, bool printCheckBoxes)
            : base(treeList, printer, viewInfo, printTree, printImages, printCheckBoxes)
        {
            this.treeList = treeList;
        }

        bool PrintAllNodes
        {
            // False when no tree list was given, so collapsed nodes are then skipped.
            get { return treeList?.OptionsPrint.PrintAllNodes ?? false; }
        }

        /// <summary>
        /// For a "[note]" node, each cell before the last returns no brick and adds its width plus
        /// 2 to w. The last cell then grows leftwards over them and shows the first visible column's value.
        /// </summary>
        protected override IBrick CreateCellBrick(CellInfo cell, TreeListNode node)
        {
            IVisualBrick brick = base.CreateCellBrick(cell, node) as IVisualBrick;
            int lastColumn;
            // With a single visible column lastColumn is 0, so the first branch below wins and a
            // note row prints no cell at all.
            lastColumn = treeList.VisibleColumns.Count - 1;
            if(node.Tag?.ToString() == "[note]")  {
                if(cell.Column.VisibleIndex == 0) {
                    brick = null;
                    // Assigned, not added, so any width left over from an unfinished earlier row
                    // is discarded.
                    w = cell.EditorViewInfo.Bounds.Width + 2;
                    MergedCell = cell;
                }
                else if (cell.Column.VisibleIndex == lastColumn) {
                    brick.Sides = BorderSide.All;
                    Rectangle r = cell.EditorViewInfo.Bounds;
                    // Example: visible widths 100, 80, 60 give w = 102 then 184. A last cell at X
                    // 300 moves to X 116 with width 244, and Inflate(1, 1) makes it X 115, width
                    // 246.
                    r.X = r.X - w;
                    r.Width = r.Width + w;
                    r.Inflate(1, 1);
                    // If the first visible column was not visited in this row, or its value is
                    // null, the text is empty.
                    brick.Text = MergedCell?.Value?.ToString() ?? string.Empty;
                    cell.SetBounds(r, new System.Windows.Forms.Padding(0));                    
                    // Cleared so the next note row starts from zero.
                    MergedCell = null;
                    w = 0;
                }
                else {
                    brick = null;
                    w = w + cell.EditorViewInfo.Bounds.Width + 2;
                    brick = null;
                }
            }
            return brick;
        }

        public override bool NeedsVisitChildren(TreeListNode node)
        {
            // Children are printed when the node is visible and expanded, or whatever their state
            // when PrintAllNodes is on.
            return ((node.Visible && node.Expanded) || PrintAllNodes);
        }
    }

    public class MyTreeListOptionsView : TreeListOptionsView
    {
        private bool allowHorzMerge;

        public MyTreeListOptionsView(TreeList treeList)
            : base(treeList)
        {
            this.allowHorzMerge = false;
        }

        public override void Assign(BaseOptions options)
        {
            base.Assign(options);
            // Only a MyTreeListOptionsView source carries the merge flag; from any other options
            // type, only the base settings are copied.
            MyTreeListOptionsView opt = options as MyTreeListOptionsView;
            if (opt == null) return;
            this.allowHorzMerge = opt.AllowHorizontalMerge;
        }

        [System.ComponentModel.DefaultValue(false)]
        public bool AllowHorizontalMerge
        {
            get { return allowHorzMerge; }
            set
            {
                if (allowHorzMerge == value) return;
                allowHorzMerge = value;
            }
        }
    }

    public class MyTreeListViewInfo : TreeListViewInfo
    {
        public MyTreeListViewInfo(TreeList fTreeList)
            : base(fTreeList)
        {

        }

        protected override void CalcRowCellsInfo(RowInfo ri)
        {
            base.CalcRowCellsInfo(ri);
            if (!((MyTreeList)TreeList).OptionsView.AllowHorizontalMerge) return;

            // Turns focused-row highlighting off on the tree list itself; nothing here turns it
            // back on if merging is later disabled.
            if (TreeList.OptionsSelection.EnableAppearanceFocusedRow)
                TreeList.OptionsSelection.EnableAppearanceFocusedRow = false;

            // Walks pairs right to left. After a merge, the widened cell sits at cellIndex - 1,
            // which is the next iteration's right cell, so chains join: for A|B|C with both pairs
            // merging, C joins B, then the widened B joins A.
            for (int cellIndex = ri.Cells.Count - 1; cellIndex > 0; cellIndex--)
            {
                AllowMergeRowCellsEventArgs e = new AllowMergeRowCellsEventArgs(ri, cellIndex, cellIndex - 1);
                ((MyTreeList)TreeList).RaiseMergeRowCells(e);
                if (e.Merge == DevExpress.Utils.DefaultBoolean.True)
                {

                    CellInfo prev = ri.Cells[cellIndex - 1];
                    CellInfo next = ri.Cells[cellIndex];

                    // Removes vertical delimiter after prev cell
                    for (int i = ri.Lines.Count - 1; i >= 0; i--)
                    {
                        LineInfo line = ri.Lines[i];

                        // Only the first vertical line found from the end at prev's right edge is
                        // removed, which is the one between the two cells.
                        if (line.Appearance == PaintAppearance.VertLine)
                            if (line.Bounds.X == prev.Bounds.X + prev.Bounds.Width)
                            {
                                ri.Lines.RemoveAt(i);
                                break;
                            }
                    }

                    // Set prev bounds
                    Rectangle prevBounds = new Rectangle(prev.Bounds.X, prev.Bounds.Y,
                        next.Bounds.Right - prev.Bounds.X, prev.Bounds.Height);
                    // The width runs from prev's left edge to next's right edge: prev at X 10 with
                    // next ending at 120 gives width 110.
                    prev.SetBounds(prevBounds, new System.Windows.Forms.Padding(1));

                    // Prepare edit.
                    Rectangle editBounds = prevBounds; editBounds.Inflate(-1, -1);

                    // Editor bounds are set after CalcViewInfo, to the merged rectangle shrunk by
                    // one pixel on each side.
                    prev.CalcViewInfo(GInfo.Graphics);
                    prev.EditorViewInfo.Bounds = editBounds;

                    // Remove cells
                    ri.Cells.RemoveRange(cellIndex - 1, 2);
                    // The two cells are replaced by the widened prev, leaving the row one cell
                    // shorter.
                    ri.Cells.Insert(cellIndex - 1, prev);

                    // restore prevCell properties
                    UpdateCellInfo(prev, prev.RowInfo.Node, false, false);
                }
            }
        }

        protected string GetCellDisplayText(RowInfo ri, int cellIndex)
        {
            TreeListColumn column = ri.Cells[cellIndex].Column;
            return ri.Node.GetDisplayText(column);
        }

        protected string GetPrevNodeCellDisplayText(RowInfo ri, int cellIndex)
        {
            TreeListNode node = ri.Node.PrevNode;
            if (node == null) return string.Empty;
            TreeListColumn column = ri.Cells[cellIndex].Column;
            return node.GetDisplayText(column);
        }
    }
}
