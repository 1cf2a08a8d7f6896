/*
 * Delegate type for handlers that receive AllowMergeRowCellsEventArgs from a sender.
 */
namespace DRANOLOR.XTreeList
{
    public delegate void AllowMergeRowCellsEventHandler(object sender, AllowMergeRowCellsEventArgs e);
}
