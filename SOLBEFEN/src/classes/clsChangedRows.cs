/*
 * Pairs a DataRow with a row state that is remembered alongside it.
 */
using System.Data;

namespace SOLBEFEN.classes
{
    public class clsChangedRows
    {
        private DataRow dr;
        private DataRowState drs = DataRowState.Detached;

        /// <summary>пара (ссылка ДанныеСтроки,состояние)</summary>
        public clsChangedRows(DataRow dr, DataRowState drs)
        {
            this.dr = dr;
            this.drs = drs;
        }

        public DataRow Row
        {
            get
            {
                return dr;
            }
        }

        public DataRowState State
        {
            get
            {
                // Detached means no state was given, so a non-null row reports its live RowState:
                // a row passed with Detached and later added to a table reads as Added.
                if (drs == DataRowState.Detached && dr != null)
                {
                    return dr.RowState;
                }
                return drs;
            }
        }
    }
}
