/*
 * Writes the inserted, modified and deleted rows of a DataTable back to a database, one row and
 * one command at a time. A DataUpdater holds up to three command builders (insert, update,
 * delete), either supplied by the caller or taken from the built-in SQL text builders, and caches
 * each built command per operation. Update walks the table, runs deleted rows after the others,
 * and calls the private UpdateRow for each row. UpdateRow keeps the current row, operation and
 * commands in fields, then binds input parameters, executes, copies outputs back into the row and
 * accepts its changes. The DetachRow and TrashRow classes only pair a row or a value array with a
 * table or a note.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.Common;
using System.Linq;
using System.Text;
using System.Windows.Forms;
using Enum = System.Enum;

namespace SOLBEFEN
{
    public partial class clsWorkSpace : IDisposable
    {
        public delegate void Msg(string caption, string text, MessageBoxButtons buttons, MessageBoxIcon icon);
        public delegate void Update(int perc);
    }

    /// <summary>
    /// Pairs an object array with a DataTable; it has no behaviour beyond holding both.
    /// </summary>
    public class DetachRow
    {
        public DetachRow(object[] arr, DataTable tbl)
        {
            Arr = arr;
            Table = tbl;
        }

        public DataTable Table { get; }
        public object[] Arr { get; }
    }

    /// <summary>
    /// Pairs a DataRow with a note; the "" initialiser is replaced by the constructor argument.
    /// </summary>
    public class TrashRow
    {
        public String Note { get; set; } = "";
        public TrashRow(DataRow dr, String note)
        {
            Row = dr;
            Note = note;
        }

        public DataRow Row { get; set; }
    }

    public class DataUpdater
    {
        public delegate DbCommand[] GetCmdArr(DbConnection cnn, DbTransaction tnn);
        public delegate DbCommand GetCmd(DbConnection cnn, DbTransaction tnn, DataRow row);

        enum CmdTypes { insert, update, delete }

        /// <summary>
        /// These three arrays and cmdTypeCmd are indexed by the int value of CmdTypes: insert 0,
        /// update 1, delete 2.
        /// </summary>
        GetCmdArr[] getCmdArrTypeCmd = new GetCmdArr[3];
        GetCmd[] getCmdTypeCmd = new GetCmd[3];
        /// <summary>
        /// An entry is true only when a per-row builder was given for that operation; rows whose
        /// operation is not allowed are skipped and keep their pending state.
        /// </summary>
        bool[] allowedCmds = new bool[3];
        /// <summary>
        /// Holds the commands built for each operation; once an entry is set, it is reused for
        /// every later row of that operation.
        /// </summary>
        DbCommand[][] cmdTypeCmd = new DbCommand[3][];

        bool IDENTITY_INSERT;
        DbTransaction tnn;
        DbConnection cnn;
        DataTable tbl;
        /// <summary>
        /// row, cmdType and cmd are working state for one UpdateRow call, read by GetRowCommand,
        /// SetInputParam, ExecCmd and SetOutputParam, so those helpers depend on UpdateRow having
        /// set them first.
        /// </summary>
        DataRow row;
        int cmdType;
        DbCommand[] cmd;

        private DataUpdater(GetCmd insCmd, GetCmd udtCmd, GetCmd delCmd, bool createDefaultCommands = false, bool IDENTITY_INSERT = false)
        {
            this.IDENTITY_INSERT = IDENTITY_INSERT;
            // Default builders fill only the operations left null, so a caller can override one
            // operation and keep the others.
            if (createDefaultCommands)
            {
                if (insCmd == null) insCmd = CreateInsertCommand;
                if (udtCmd == null) udtCmd = CreateUpdateCommand;
                if (delCmd == null) delCmd = CreateDeleteCommand;
            }

            SetCmd(insCmd, CmdTypes.insert);
            SetCmd(udtCmd, CmdTypes.update);
            SetCmd(delCmd, CmdTypes.delete);
        }

        public DataUpdater(DataTable tbl, GetCmd insCmd = null, GetCmd udtCmd = null, GetCmd delCmd = null, bool createDefaultCommands = false, bool IDENTITY_INSERT = false)
            : this(insCmd, udtCmd, delCmd, createDefaultCommands, IDENTITY_INSERT)
        {
            this.tbl = tbl;
        }

        /// <summary>
        /// Leaves tbl unset and installs no default builders, so every operation needs a
        /// caller-supplied builder.
        /// </summary>
        public DataUpdater(DbConnection cnn, GetCmd insCmd, GetCmd udtCmd, GetCmd delCmd)
            : this(insCmd, udtCmd, delCmd)
        {
            this.cnn = cnn;
        }

        public void Update(DbConnection cnn, DbTransaction tnn, bool delete)
        {
            this.cnn = cnn;
            this.tnn = tnn;

            // Every DateTime column is collected once, so each added or modified row can have its
            // dates checked.
            List<string> dateCols = new List<string>();
            foreach (DataColumn col in tbl.Columns)
                if (col.DataType == typeof(DateTime))
                    dateCols.Add(col.ColumnName);

            List<DataRow> deleted = new List<DataRow>();
            // With delete true, only rows in the Deleted state are handled; with delete false,
            // every row is, and unchanged rows are skipped later by UpdateRow.
            foreach (DataRow row in tbl.Rows)
                if (!delete || row.RowState == DataRowState.Deleted)
                {
                    if (row.RowState == DataRowState.Added || row.RowState == DataRowState.Modified)     // это для вставки Минимальной даты
                        foreach (var d in dateCols)
                            CorrectDate(row, d);
                    else if (row.RowState == DataRowState.Deleted)
                    {
                        // Deleted rows are deferred because AcceptChanges on a deleted row removes
                        // it from tbl.Rows, and changing that collection inside this foreach would
                        // throw.
                        deleted.Add(row);
                        continue;
                    }

                    UpdateRow(row);
                }

            // Deletes run after all inserts and updates, in reverse table order.
            for (int i = deleted.Count - 1; i >= 0; i--)
                UpdateRow(deleted[i]);
        }

        void CorrectDate(DataRow row, string cln)
        {
            // Any date on or before 1800-01-01 is written as DBNull. For example,
            // DateTime.MinValue (0001-01-01) becomes NULL, and 1900-05-01 is kept.
            if (row[cln] != DBNull.Value && Convert.ToDateTime(row[cln]) <= Convert.ToDateTime("1800.01.01"))
                row[cln] = DBNull.Value;
        }

        /// <summary>
        /// Public single-row entry point: it applies the same date correction as Update, but reads
        /// the columns from the row's own table.
        /// </summary>
        public void UpdateRow(DataRow row, DbConnection cnn, DbTransaction tnn)
        {
            this.cnn = cnn;
            this.tnn = tnn;
            if (row.RowState == DataRowState.Added || row.RowState == DataRowState.Modified)     // это для вставки Минимальной даты
                foreach (DataColumn col in row.Table.Columns)
                    if (col.DataType == typeof(DateTime))
                        CorrectDate(row, col.ColumnName);

            UpdateRow(row);
        }

        private void UpdateRow(DataRow row)
        {
            switch (row.RowState)
            {
                case DataRowState.Added:
                    cmdType = (int)CmdTypes.insert;
                    break;

                case DataRowState.Modified:
                    cmdType = (int)CmdTypes.update;
                    break;

                case DataRowState.Deleted:
                    cmdType = (int)CmdTypes.delete;
                    break;

                default:
                    return;
            }

            // A row whose operation is not allowed returns before AcceptChanges, so it stays
            // Added, Modified or Deleted.
            if (!allowedCmds[cmdType])
                return;

            this.row = row;
            cmd = GetRowCommand();
            // A builder that returned null leaves a single null in the cached array; the row is
            // then accepted without any database call.
            if (cmd[0] != null)
            {
                SetInputParam();
                ExecCmd();
                SetOutputParam();
            }
            // Marks the row unchanged; a deleted row is removed from its table at this point.
            row.AcceptChanges();
        }

        DbCommand[] GetRowCommand()
        {
            if (cmdTypeCmd[cmdType] == null)
            {
                // The per-row builder gets the row that first needs this operation, and its
                // command is then cached for all other rows.
                if (getCmdTypeCmd[cmdType] == null)
                    cmdTypeCmd[cmdType] = getCmdArrTypeCmd[cmdType](cnn, tnn);
                else
                    cmdTypeCmd[cmdType] = new DbCommand[] { getCmdTypeCmd[cmdType](cnn, tnn, row) };
            }
            // Connection and transaction are reassigned on every call, because a cached command
            // may have been built under a different transaction.
            foreach (DbCommand c in cmdTypeCmd[cmdType])
                if (c != null) { c.Connection = cnn; c.Transaction = tnn; }
            return cmdTypeCmd[cmdType];
        }

        void SetInputParam()
        {
            // Values come from the version named by each parameter, so delete parameters created
            // with DataRowVersion.Original can be read from a deleted row, whose current values
            // are inaccessible.
            foreach (DbParameter param in cmd[0].Parameters)
                if (param.Direction == ParameterDirection.Input || param.Direction == ParameterDirection.InputOutput)
                    param.Value = row[param.SourceColumn, param.SourceVersion];
        }

        void ExecCmd()
        {
            int cnt = cmd[0].ExecuteNonQuery();
            // An insert or update that affects 0 rows throws, with the operation and table name in
            // the message; a delete that affects 0 rows is accepted.
            if (cnt == 0 && cmdType != (int)(CmdTypes.delete))
                throw new Exception("Затронуто 0 записей из ожидаемых 1 при выполнении операции '" + ((CmdTypes)cmdType).ToString() + "' над строкой таблицы '" + row.Table.TableName + "'");
        }

        void SetOutputParam()
        {
            // Output and InputOutput values, such as the identity that the insert builder assigns
            // through SCOPE_IDENTITY, are copied into the row column named by SourceColumn.
            if (cmd[0].UpdatedRowSource != UpdateRowSource.None)
                foreach (DbParameter param in cmd[0].Parameters)
                    if (param.Direction != ParameterDirection.Input)
                        row[param.SourceColumn] = param.Value;

            // An optional second command with exactly one parameter is run as a scalar query after
            // the main one, and its result goes into that parameter's source column.
            if (cmd.Length > 1 && cmd[1].Parameters.Count == 1)
            {
                DbParameter param = cmd[1].Parameters[0];
                row[param.SourceColumn] = cmd[1].ExecuteScalar();
            }
        }

        private void SetCmd(GetCmd theCmd, CmdTypes theCmdType)
        {
            int tp = (int)theCmdType;
            // Stores the builder and marks the operation allowed exactly when the builder is
            // non-null.
            allowedCmds[tp] = (getCmdTypeCmd[tp] = theCmd) != null;
        }

        #region Default Operations

        public DbCommand CreateInsertCommand(DbConnection cnn, DbTransaction tnn, DataRow row)
        {
            DbCommand cmd = cnn.CreateCommand();
            cmd.Transaction = tnn;
            cmd.CommandType = CommandType.Text;
            // Example for table T with Id (Unique and AutoIncrement), Name and Qty, all in the
            // database list: "INSERT INTO [dbo].[T] ([Name], [Qty]) VALUES (@Name, @Qty); SELECT
            // @Id = SCOPE_IDENTITY()", where @Id is an Int32 output parameter.
            cmd.UpdatedRowSource = UpdateRowSource.OutputParameters;
            string sep = ", ";

            StringBuilder bl1 = new StringBuilder((!IDENTITY_INSERT ? "" : ("SET IDENTITY_INSERT " + tbl.TableName + " ON; ")) + "INSERT INTO [dbo].[", 1024),
                bl2 = new StringBuilder(512);
            bl1.Append(tbl.TableName);
            bl1.Append("] (");

            string ident = null;
            // Only columns named in the list returned by Global.TableHasColsInDB get into the
            // statement; other columns of tbl are ignored.
            List<string> colsInDB = Global.TableHasColsInDB(tbl, cnn);
            foreach (DataColumn col in tbl.Columns)
                if (colsInDB.Contains(col.ColumnName))
                {
                    // Unless IDENTITY_INSERT is on, a unique auto-increment column is left out of the
                    // column list and returned through an Int32 output parameter set from SCOPE_IDENTITY.
                    if (col.Unique && col.AutoIncrement && !IDENTITY_INSERT)
                    {
                        ident = col.ColumnName;
                        DbParameter par = cmd.AddParameter(col, DataRowVersion.Current, ParameterDirection.Output);
                        par.DbType = DbType.Int32;
                    }
                    else
                    {
                        bl1.Append("["); bl1.Append(col.ColumnName); bl1.Append("]"); bl1.Append(sep);
                        bl2.Append('@'); bl2.Append(col.ColumnName); bl2.Append(sep);
                        cmd.AddParameter(col);
                    }
                }

            // Returns null when no insertable column remains, for example when the table holds
            // only the identity column.
            if (bl2.Length == 0)
                return null;

            // Drops the trailing ", " left by the loop.
            bl1.Remove(bl1.Length - 2, 2);
            bl1.Append(") ");

            bl2.Remove(bl2.Length - 2, 2);
            bl2.Append(")");
            
            bl1.Append("VALUES (");
            bl1.Append(bl2);

            if (ident != null)
            {
                bl1.Append("; SELECT @"); bl1.Append(ident); bl1.Append(" = SCOPE_IDENTITY()");
            }
            // With IDENTITY_INSERT, the identity column is listed and bound like any other column,
            // and the statement is wrapped between SET IDENTITY_INSERT ON and OFF for this table.
            if (IDENTITY_INSERT)
                bl1.Append("; SET IDENTITY_INSERT " + tbl.TableName + " OFF");

            cmd.CommandText = bl1.ToString();

            return cmd;
        }

        public DbCommand CreateUpdateCommand(DbConnection cnn, DbTransaction tnn)
        {
            return CreateUpdateCommand(cnn, tnn, null);
        }

        public DbCommand CreateUpdateCommand(DbConnection cnn, DbTransaction tnn, DataRow row)
        {
            DbCommand cmd = cnn.CreateCommand();
            cmd.Transaction = tnn;
            cmd.CommandType = CommandType.Text;
            cmd.UpdatedRowSource = UpdateRowSource.OutputParameters;
            StringBuilder bl1 = new StringBuilder("UPDATE [dbo].[", 1024);
            bl1.Append(tbl.TableName);
            bl1.Append("] SET ");
            string id = null;

            List<string> colsInDB = Global.TableHasColsInDB(tbl, cnn);
            List<string> chLst = null;
            row = null;
            if (row != null)
            {
                chLst = Global.GetChangedItemsInRow(row);
                if (chLst != null && chLst.Count == 0)
                    return null;
            }

            int cnt = 0;
            foreach (DataColumn col in tbl.Columns)
                if (colsInDB.Contains(col.ColumnName))
                    if (col.Unique || chLst == null || chLst.Contains(col.ColumnName))
                    {
                        // A Unique column becomes the WHERE key and is not assigned; if several
                        // columns are Unique, the last one in column order wins.
                        if (col.Unique)	// в update будет только одна такая, и попадет в where
                        {
                            id = col.ColumnName;
                        }
                        else
                        {
                            cnt++;
                            bl1.Append('['); bl1.Append(col.ColumnName); bl1.Append("] = @"); bl1.Append(col.ColumnName); bl1.Append(", ");
                        }
                        // The key parameter is added too, so the WHERE clause can bind it.
                        cmd.AddParameter(col);
                    }

            // Returns null without a key or without any column to set. Example with Id, Name and
            // Qty: "UPDATE [dbo].[T] SET [Name] = @Name, [Qty] = @Qty WHERE [Id] = @Id".
            if (id == null || cnt == 0)
                return null;

            bl1.Remove(bl1.Length - 2, 2);
            bl1.Append(" WHERE ["); bl1.Append(id); bl1.Append("] = @"); bl1.Append(id);

            cmd.CommandText = bl1.ToString();

            return cmd;
        }

        public DbCommand CreateDeleteCommand(DbConnection cnn, DbTransaction tnn, DataRow row)
        {
            DbCommand cmd = cnn.CreateCommand();
            cmd.Transaction = tnn;
            cmd.CommandType = CommandType.Text;
            // None keeps SetOutputParam from writing parameters back into a deleted row.
            cmd.UpdatedRowSource = UpdateRowSource.None;
            string id = null;

            List<string> colsInDB = Global.TableHasColsInDB(tbl, cnn);
            // Only the first Unique column found in the database list is used as the key, giving
            // "DELETE FROM [dbo].[T] WHERE [Id] = @Id".
            foreach (DataColumn col in tbl.Columns)
                if (colsInDB.Contains(col.ColumnName) && col.Unique)
                {
                    id = col.ColumnName;
                    // The Original version is bound, because the current values of a deleted row
                    // cannot be read.
                    cmd.AddParameter(col, DataRowVersion.Original);
                    break;
                }

            if (id == null)
                return null;

            StringBuilder bl1 = new StringBuilder("DELETE FROM [dbo].[", 1024);
            bl1.Append(tbl.TableName);
            bl1.Append("] WHERE ["); bl1.Append(id); bl1.Append("] = @"); bl1.Append(id);

            cmd.CommandText = bl1.ToString();

            return cmd;
        }
        #endregion
    }

    public static class ELTARIOExtensions
    {
        /// <summary>
        /// Creates a parameter named "@" plus the column name, mapped to that column, so
        /// SetInputParam and SetOutputParam can find the row value through SourceColumn; by default
        /// it reads the Current version as an input.
        /// </summary>
        internal static DbParameter AddParameter(this DbCommand cmd, DataColumn col, DataRowVersion sourceVersion = DataRowVersion.Current,
            ParameterDirection direction = ParameterDirection.Input)
        {
            DbParameter par = cmd.CreateParameter();
            par.ParameterName = "@" + col.ColumnName;
            par.SourceColumn = col.ColumnName;
            par.SourceVersion = sourceVersion;
            par.Direction = direction;
            cmd.Parameters.Add(par);
            return par;
        }
    }
}
