/*
 * Delegate type for handlers that receive AllowMergeColumnCellsEventArgs from a sender.
 */
namespace DRANOLOR.XTreeList
{
    public delegate void AllowMergeColumnCellsEventHandler(object sender, AllowMergeColumnCellsEventArgs e);
}
