/*
 * A TreeList that swaps in its own options, view info and printer objects. Its one event,
 * AllowMergeRowCells, lets handlers decide whether two neighbouring cells of a row merge, and
 * MyTreeListViewInfo reaches it through RaiseMergeRowCells.
 */
using DevExpress.XtraTreeList;
using DevExpress.XtraTreeList.Printing;
using DevExpress.XtraTreeList.ViewInfo;

namespace DRANOLOR.XTreeList
{
    /// <summary>
    /// Дерево с объединением соседних ячеек строки (OptionsView.AllowHorizontalMerge, событие AllowMergeRowCells)
    /// и печатью строк-примечаний одной ячейкой.
    /// </summary>
    public class MyTreeList : TreeList
    {
        public event AllowMergeRowCellsEventHandler AllowMergeRowCells;

        /// <summary>
        /// The cast holds because CreateOptionsView below always supplies a MyTreeListOptionsView.
        /// </summary>
        public new MyTreeListOptionsView OptionsView => (MyTreeListOptionsView)base.OptionsView;

        protected override TreeListOptionsView CreateOptionsView() => new MyTreeListOptionsView(this);
        protected override TreeListViewInfo CreateViewInfo() => new MyTreeListViewInfo(this);
        protected override TreeListPrinter CreatePrinter() => new MyPrinter(this);

        /// <summary>
        /// This is internal so that view-info code in this assembly can raise the event. With no
        /// subscribers the args keep Merge = Default.
        /// </summary>
        internal void RaiseMergeRowCells(AllowMergeRowCellsEventArgs e)
        {
            AllowMergeRowCells?.Invoke(this, e);
        }
    }
}
