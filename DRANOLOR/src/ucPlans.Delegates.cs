/*
 * Declares delegate types for the ucPlans control: one for key presses, one for toolbar button
 * state given two flags, and one that passes along a DataRow.
 */
using System.Windows.Forms;
using System.Data;

using SOLBEFEN;

using DevExpress.XtraTreeList;

using DevExpress.XtraEditors.Controls;
using System.IO.IsolatedStorage;


namespace DRANOLOR
{
    public partial class ucPlans : UserControl
    {
        /***********************快捷键***********************/
        public delegate void KeyDwn(Keys k);

        /// <summary>
        /// 工具栏按钮状态提示方法
        /// </summary>
        public delegate void ContingentOperationHandle(bool is_check, bool cur_plan);

        /// <summary>
        /// Handlers of this type receive a single table row.
        /// </summary>
        public delegate void SendFocusedRow(DataRow dr);
    }
}
