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
            return "";
        }

        public static bool CheckTableExist(SQLiteConnection conn, string tableName)
        {
            return false;
        }

        public static bool CheckExistData(string sql, SQLiteConnection conn, ref string errMsg)
        {
            return false;
        }

        public static DataTable ExecuteSQL(string sql, SQLiteConnection conn)
        {
            // The error text is collected locally and thrown away, so a null result is all the
            // caller sees.
            string errMsg = String.Empty;
            return ExecuteSQL(sql, conn, ref errMsg);
        }


        public static DataTable ExecuteSQL(string sql, SQLiteConnection conn, ref string errMsg)
        {
            return null;
        }

        public static SQLiteConnection CreateConnection(string connectionString)
        {
            return null;
        }

        /// <summary>
        /// 通过数据库文件来创建数据库链接链接字符串
        /// </summary>
        /// <param name="dbFile"></param>
        /// <returns></returns>
        public static SQLiteConnection CreateConnectionFromFile(string dbFile)
        {
            return null;
        }
        #region ExecuteReader

        public static IDataReader ExecuteReader(string sql, SQLiteConnection conn, ref string errMsg)
        {
            return null;
        }

        #endregion

        public static int ExecuteNoneQuery(string sql, SQLiteConnection conn)
        {
            string error = String.Empty;

            // Runs with no parameters and no transaction, and the error text never reaches the
            // caller.
            return ExecuteNoneQuery(sql, conn, null, null, ref error);

        }

        /// <summary>
        /// The transaction is typed as IDbTransaction rather than SQLiteTransaction, so any ADO.NET
        /// transaction object can be passed in.
        /// </summary>
        public static int ExecuteNoneQuery(string sql, SQLiteConnection conn, SQLiteParameter[] paras, IDbTransaction transaction, ref string errMsg)
        {
            return 1;
        }
    }
}
