/*
 * Static helpers with the same call shapes as the SQLite helpers, typed for SqlConnection,
 * SqlParameter and SqlTransaction. The short overloads fill in a throwaway error string, and null
 * parameters and transaction where needed, then forward to the full overloads that take a ref
 * error message.
 */
using System;
using System.Data;
using System.Data.SqlClient;

namespace quameVik.CoreFoundation
{
    /// <summary>
    /// Sql类
    /// </summary>
    public class SqlClass
    {
        public static string ReplaceSqlStr(string sql)
        {
            return "";
        }

        public static bool CheckExistData(string sql, SqlConnection conn, ref string errMsg)
        {
            return false;
        }

        public static DataTable ExecuteSQL(string sql, SqlConnection conn)
        {
            string errMsg = String.Empty;
            // The empty errMsg is local, so any message written through ref is lost to the caller.
            return ExecuteSQL(sql, conn, ref errMsg);
        }


        public static DataTable ExecuteSQL(string sql, SqlConnection conn, ref string errMsg)
        {
            return new DataTable();
        }

        public static DataSet ExecuteSqls(string sql, SqlConnection conn)
        {
            string error = String.Empty;

            // This forwards with a local error string, so only the returned DataSet reaches the
            // caller.
            return ExecuteSqls(sql, conn, ref error);

        }

        public static DataSet ExecuteSqls(string sql, SqlConnection conn, ref string errMsg)
        {

            return new DataSet();
        }

        public static SqlConnection CreateConnection(string connectionString)
        {
            return null;
        }

        #region ExecuteReader

        public static IDataReader ExecuteReader(string sql, SqlConnection conn, ref string errMsg)
        {
            return null;
        }

        #endregion

        public static int ExecuteNoneQuery(string sql, SqlConnection conn)
        {
            string error = String.Empty;

            // Passing null for both paras and transaction runs the statement bare, and the error
            // text is dropped.
            return ExecuteNoneQuery(sql, conn, null, null, ref error);

        }

        public static int ExecuteNoneQuery(string sql, SqlConnection conn,SqlParameter[] paras,SqlTransaction transaction, ref string errMsg)
        {
            return 1;
        }
    }
}
