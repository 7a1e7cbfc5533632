/*
 * Holds the state for one shared notification collector: a base path, a DataSet, a static slot for
 * the instance, and two static lock objects. The constructor is private, so outside code cannot
 * create instances and has to call the static GetInstance method. Each method is marked
 * NoInlining, so the JIT keeps it as a separate call and does not fold its body into callers.
 */
using System;
using System.Security.Permissions;
using CoreTag;
using System.Data;

namespace quameVik.Android
{
    //消息通知采集
    public class AirNotifyCollector
    {
        /// <summary>
        /// It has no initializer, so it stays null until something assigns it.
        /// </summary>
        private String strBasePath;
        /// <summary>
        /// It has no initializer either, so it is null until a DataSet is assigned.
        /// </summary>
        private System.Data.DataSet ds;

        /// <summary>
        /// Static and readonly, so every caller locks on the same object, and that object can never
        /// be replaced. objDataLock below is a separate object, so holding one lock does not block
        /// code that waits on the other.
        /// </summary>
        private static readonly object objLock = new object();
        private static readonly object objDataLock = new object();

        /// <summary>
        /// Static, so all code in the process shares this one slot, and it starts as null.
        /// </summary>
        private static AirNotifyCollector _collector = null;

        //工厂方法，线程安全
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)] public static AirNotifyCollector GetInstance()
        {
            return null;
        }
        /// <summary>
        /// Private, so no code outside this class can construct it with new.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)] private AirNotifyCollector() { }

        //发送所有历史通知
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)] public void Send()
        {

        }

        //实时应用数据统计
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)] public bool SendAppMsgStat(String strReq)
        {
            return true;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)] public void AddNotify(AirNotify notify, String strEncryType)
        {

        }


        //带过滤计算最新统计基数
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)] public System.Data.DataRow[] GetSendRows(DataTable dt)
        {
            return null;
        }


        //删除某些数据
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)] public void DeleteRow(DataRow[] rows)
        {
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)] private void RemoveRows(DataTable dt, DataRow[] rows, bool blnIsDeleteBackFile)
        {
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)] public void Save()
        {

        }

    }
}
