using System.Data;
using ProtoBuf;

namespace quameVik.CoreFoundation
{
    /// <summary>
    /// Cache of collected user actions held in memory before being written to SQLite. The
    /// constructor is private, so instances can only be created inside this class. Both locks are
    /// static, so every instance shares them. One lock guards the in-memory DataSet and the other
    /// guards SQLite access, so DataSet edits and database writes can be serialised separately. Any
    /// code that touches both should take them in a fixed order to avoid deadlock.
    /// </summary>
    public class ActionCollectDB
    {
        /// <summary>
        /// SQLite数据库名
        /// </summary>
        private string m_strDBName = "";
        /// <summary>
        /// 数据临时缓存数据集
        /// </summary>
        private DataSet m_dsActionCollectDB;
        /// <summary>
        /// 临时缓存数据集的表
        /// </summary>
        private DataTable m_dtActionCollectDB;
        /// <summary>
        /// 行为数据数据集单例
        /// </summary>
        private static ActionCollectDB m_actionCollectDB = null;
        /// <summary>
        /// 临时缓存数据集的锁
        /// </summary>
        private static readonly object m_objDataSetLock = new object();
        /// <summary>
        /// SQLite操作的锁
        /// </summary>
        private static readonly object m_objSQLiteLock = new object();
        /// <summary>
        /// 获取单例
        /// </summary>
        /// <returns></returns>
        public static ActionCollectDB GetInstance()
        {
            lock (m_objDataSetLock)
            {
                if (m_actionCollectDB == null)
                    m_actionCollectDB = new ActionCollectDB();
            }
            return m_actionCollectDB;
        }

        /// <summary>
        /// 构造函数
        /// </summary>
        private ActionCollectDB()
        {

        }
        /// <summary>
        /// 获取前缓存数据量
        /// </summary>
        /// <returns></returns>
        public int GetCount()
        {
            return 0;
        }
        /// <summary>
        /// 获取所有数据
        /// </summary>
        /// <returns></returns>
        public DataRow[] GetAllRow()
        {
            return null;
        }
        /// <summary>
        /// 添加一条数据
        /// </summary>
        /// <param name="strJson"></param>
        public void AddRow(string strJson)
        {
        }
        /// <summary>
        /// 删除一条数据
        /// </summary>
        /// <param name="row"></param>
        public void DeleteRow(DataRow row)
        {
        }
        /// <summary>
        /// 删除一批数据
        /// </summary>
        /// <param name="rows"></param>
        public void DeleteRow(DataRow[] rows)
        {
        }
        /// <summary>
        /// 从临时数据集中删除数据（为了更新SQLite）
        /// </summary>
        /// <param name="rows"></param>
        /// <param name="bDelByMac"></param>
        private void DeleteRowFromDataSet(DataRow[] rows, bool bDelByMac)
        {
        }
        /// <summary>
        /// 将数据写入到SQLite数据库
        /// </summary>
        public void SaveDataTable()
        {
        }
    }
}
