/*
 * Static helpers run SQL against an SQLiteConnection. CreateConnectionFromFile makes sure the
 * file's folder exists and builds a "Data Source=" string for CreateConnection, which opens the
 * connection before returning it. The query helpers fill a DataTable, test for rows or return a
 * live reader, and ExecuteNoneQuery runs statements with optional parameters and a transaction.
 * These helpers catch failures and report them through a ref error string, returning null or -1,
 * so callers must check the return value; CheckTableExist and the connection factories let
 * exceptions through.
 */
using System;
using System.Data;
using System.Data.SQLite;


namespace quameVik.CoreFoundation
{
    /// <summary>
    /// Sqlited类
    /// </summary>
    public class SQLiteClass
    {
        public static string ReplaceSqlStr(string sql)
        {
            // Doubling each single quote lets the value sit inside a '...' SQL literal, so it's
            // becomes it''s; null gives an empty string.
            return sql == null ? "" : sql.Replace("'", "''");
        }

        public static bool CheckTableExist(SQLiteConnection conn, string tableName)
        {
            using (SQLiteCommand cmd = new SQLiteCommand("SELECT count(1) FROM sqlite_master WHERE type = 'table' AND name = @name", conn))
            {
                // The name is bound as a parameter, so it needs no escaping; count(1) is converted
                // with Convert.ToInt32 before the comparison.
                cmd.Parameters.AddWithValue("@name", tableName);
                return Convert.ToInt32(cmd.ExecuteScalar()) > 0;
            }
        }

        public static bool CheckExistData(string sql, SQLiteConnection conn, ref string errMsg)
        {
            DataTable dt = ExecuteSQL(sql, conn, ref errMsg);
            // A null table means the query failed and errMsg was set, so a failure and an empty
            // result both give false.
            return dt != null && dt.Rows.Count > 0;
        }

        public static DataTable ExecuteSQL(string sql, SQLiteConnection conn)
        {
            string errMsg = String.Empty;
            // The error text is thrown away, so a null return is the only sign of failure.
            return ExecuteSQL(sql, conn, ref errMsg);
        }


        public static DataTable ExecuteSQL(string sql, SQLiteConnection conn, ref string errMsg)
        {
            try
            {
                using (SQLiteDataAdapter adapter = new SQLiteDataAdapter(sql, conn))
                {
                    DataTable dt = new DataTable();
                    adapter.Fill(dt);
                    return dt;
                }
            }
            catch (Exception ex)
            {
                // Only the message is kept, and the caller gets null instead of the exception.
                errMsg = ex.Message;
                return null;
            }
        }

        public static SQLiteConnection CreateConnection(string connectionString)
        {
            SQLiteConnection conn = new SQLiteConnection(connectionString);
            // The connection is opened here, so the caller gets it ready to use and must dispose
            // it; a failed Open throws.
            conn.Open();
            return conn;
        }

        /// <summary>
        /// 通过数据库文件来创建数据库链接链接字符串
        /// </summary>
        /// <param name="dbFile"></param>
        /// <returns></returns>
        public static SQLiteConnection CreateConnectionFromFile(string dbFile)
        {
            // For a bare file name, GetDirectoryName gives an empty string, so no folder is
            // created and the path is used as given.
            string dir = System.IO.Path.GetDirectoryName(dbFile);
            if (!string.IsNullOrEmpty(dir))
                System.IO.Directory.CreateDirectory(dir);
            return CreateConnection("Data Source=" + dbFile);
        }
        #region ExecuteReader

        public static IDataReader ExecuteReader(string sql, SQLiteConnection conn, ref string errMsg)
        {
            try
            {
                // The command stays undisposed: the reader needs it until the caller closes it.
                SQLiteCommand cmd = new SQLiteCommand(sql, conn);
                // The caller must close the reader and keep the connection open until then.
                return cmd.ExecuteReader();
            }
            catch (Exception ex)
            {
                errMsg = ex.Message;
                return null;
            }
        }

        #endregion

        public static int ExecuteNoneQuery(string sql, SQLiteConnection conn)
        {
            string error = String.Empty;

            // No parameters or transaction are passed, and the error text is dropped, so -1 is the
            // only failure signal.
            return ExecuteNoneQuery(sql, conn, null, null, ref error);

        }

        public static int ExecuteNoneQuery(string sql, SQLiteConnection conn, SQLiteParameter[] paras, IDbTransaction transaction, ref string errMsg)
        {
            try
            {
                using (SQLiteCommand cmd = new SQLiteCommand(sql, conn))
                {
                    if (transaction != null)
                        cmd.Transaction = (SQLiteTransaction)transaction;
                    if (paras != null)
                        cmd.Parameters.AddRange(paras);
                    // The affected-row count is never negative, so the -1 from the catch cannot be
                    // mistaken for zero rows.
                    return cmd.ExecuteNonQuery();
                }
            }
            catch (Exception ex)
            {
                errMsg = ex.Message;
                return -1;
            }
        }
    }
}
