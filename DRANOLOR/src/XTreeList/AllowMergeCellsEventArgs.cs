using System;
using DevExpress.Utils;
using DevExpress.XtraTreeList.Nodes;

namespace DRANOLOR.XTreeList
{
    /// <summary>
    /// Запрос на объединение двух соседних ячеек строки дерева: обработчик задаёт Merge.
    /// </summary>
    public class AllowMergeRowCellsEventArgs : EventArgs
    {
        public AllowMergeRowCellsEventArgs(DevExpress.XtraTreeList.ViewInfo.RowInfo row, int cellIndex1, int cellIndex2)
        {
            Node = row.Node;
            CellIndex1 = cellIndex1;
            CellIndex2 = cellIndex2;
            Merge = DefaultBoolean.Default;
        }

        public TreeListNode Node { get; private set; }
        public int CellIndex1 { get; private set; }
        public int CellIndex2 { get; private set; }
        public DefaultBoolean Merge { get; set; }
    }

    /// <summary>
    /// Запрос на объединение ячеек столбца у соседних узлов дерева: обработчик задаёт Merge.
    /// </summary>
    public class AllowMergeColumnCellsEventArgs : EventArgs
    {
        public AllowMergeColumnCellsEventArgs(TreeListNode node1, TreeListNode node2, int cellIndex)
        {
            Node1 = node1;
            Node2 = node2;
            CellIndex = cellIndex;
            Merge = DefaultBoolean.Default;
        }

        public TreeListNode Node1 { get; private set; }
        public TreeListNode Node2 { get; private set; }
        public int CellIndex { get; private set; }
        public DefaultBoolean Merge { get; set; }
    }
}
