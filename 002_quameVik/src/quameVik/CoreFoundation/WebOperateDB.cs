/*
 * Keeps a list of JSON strings in a one-column DataTable that is loaded from and saved to
 * WebOperate.json in the program's base directory, reached through one shared instance.
 * GetInstance builds that instance on first use, and the constructor loads the saved DataSet or
 * starts an empty one. It then makes sure the column named by the PkgDataName resource exists.
 * AddRow and both DeleteRow overloads pass their rows to UpdatetDataRow, which adds or removes
 * them under a lock. Changes stay in memory until SaveDataTable writes the whole DataSet back to
 * the file. GetCount and GetAllRow read the table without taking that lock.
 */
using System;
using System.Data;
using System.IO;
using System.Windows.Forms;

namespace quameVik.CoreFoundation
{
    public class WebOperateDB
    {
        private string saveJsonPath;
        private DataSet webDataSet;
        private DataTable dt;
        private static WebOperateDB instance = null;
        /// <summary>
        /// padlock guards only the creation of the instance, while lockobj serializes row additions
        /// and removals in UpdatetDataRow.
        /// </summary>
        private static readonly object padlock = new object();
        private static readonly object lockobj = new object();

        /// <summary>
        /// Loads the table saved beside the program, or starts an empty one with its JSON column.
        /// </summary>
        internal WebOperateDB()
        {
            saveJsonPath = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "WebOperate.json");
            if (File.Exists(saveJsonPath))
            {
                webDataSet = Common.Deserialize<DataSet>(saveJsonPath);
            }
            // Covers both a missing file and a null result from the deserializer.
            if (webDataSet == null)
            {
                webDataSet = new DataSet();
            }
            if (webDataSet.Tables.Count == 0)
            {
                // Every other method works on the first table, so one must exist at index 0.
                webDataSet.Tables.Add(new DataTable());
            }
            dt = webDataSet.Tables[0];
            // A table saved with no rows comes back without its column.
            if (!dt.Columns.Contains(Common.GetResByKey("PkgDataName")))
            {
                dt.Columns.Add(Common.GetResByKey("PkgDataName"), typeof(string));
            }
        }

        /// <summary>
        /// 获取单例类对象
        /// </summary>
        /// <returns></returns>
        public static WebOperateDB GetInstance()
        {
            if (instance == null)
            {
                // Double-checked locking: the outer test skips the lock once the instance exists,
                // and the inner test stops two threads that both passed the outer test from each
                // building one.
                lock (padlock)
                {
                    if (instance == null)
                    {
                        instance = new WebOperateDB();
                    }
                }
            }
            return instance;
        }

        public int GetCount()
        {
            return dt.Rows.Count;
        }

        public DataRow[] GetAllRow()
        {
            DataRow[] rows;
            int rowcount;
            rowcount = dt.Rows.Count;

            // The array is a snapshot of the row list, but its elements are the table's own
            // DataRow objects, so edits to them change the table.
            rows = new DataRow[rowcount];
            for (int i = 0; i < rowcount; i++)
            {
                rows[i] = dt.Rows[i];
            }

            return rows;
        }

        public void AddRow(string strJson)
        {
            DataRow[] rows;
            DataRow row;

            try
            {
                // NewRow gives a row with the table's schema without adding it; UpdatetDataRow
                // adds it under the lock.
                row = dt.NewRow();
                row[Common.GetResByKey("PkgDataName")] = strJson;
                rows = new DataRow[1];
                rows[0] = row;
                UpdatetDataRow(rows, true);
            }
            catch (Exception ex)
            {
                // The exception is logged and not rethrown, so the caller cannot tell whether the
                // row was added.
                Common.LogException(ex.ToString(), Common.GetResByKey("AddRowError"));
            }
        }

        public void DeleteRow(DataRow row)
        {
            DataRow[] rows;

            // A null row is ignored rather than passed on.
            if (row == null)
            {
                return;
            }
            rows = new DataRow[1];
            rows[0] = row;
            UpdatetDataRow(rows, false);
        }

        public void DeleteRow(DataRow[] rows)
        {
            if (rows == null)
            {
                return;
            }
            if (rows.Length == 0)
            {
                return;
            }
            UpdatetDataRow(rows, false);
        }

        /// <summary>
        /// When addorremove is true, the rows are appended as given. When it is false, table rows
        /// are matched by the text of the column, not by identity.
        /// </summary>
        private void UpdatetDataRow(DataRow[] rows, bool addorremove)
        {
            lock (lockobj)
            {
                try
                {
                    if (addorremove)
                    {
                        foreach (DataRow row in rows)
                        {
                            dt.Rows.Add(row);
                        }
                    }
                    else
                    {
                        for (int i = 0; i < rows.Length; i++)
                        {
                            // The scan runs from the end and stops at the first match, so each
                            // given row removes at most one table row, the last with equal text.
                            // With rows "a", "b", "a", deleting "a" removes index 2 and keeps
                            // index 0.
                            for (int j = dt.Rows.Count -1 ; j >= 0; j--)
                            {
                                if (dt.Rows[j][Common.GetResByKey("PkgDataName")].ToString() == rows[i][Common.GetResByKey("PkgDataName")].ToString())
                                {
                                    dt.Rows.RemoveAt(j);
                                    break;
                                }
                            }
                        }
                    }
                    rows = null;
                }
                catch (Exception ex)
                {
                    // Errors are logged and swallowed, and changes made before the failure stay in
                    // the table.
                    Common.LogException(Common.GetResByKey("UpdateDataRowJ") + ex.ToString());
                }
            }
        }

        /// <summary>
        /// Until this runs, added and deleted rows exist only in memory.
        /// </summary>
        public void SaveDataTable()
        {
            try
            {
                // Saves the whole DataSet; any failure is logged here rather than passed to the
                // caller.
                Common.Serialize<DataSet>(saveJsonPath, webDataSet);
            }
            catch (Exception ex)
            {
                Common.LogException(ex.ToString());
            }
        }
    }
}
