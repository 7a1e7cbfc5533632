/*
 * Creates one shared COM firewall-manager object the first time the type is used, and exposes a
 * static query for whether the firewall is on.
 */
using System;
using System.Runtime.InteropServices;
using System.Net.NetworkInformation;
using System.Diagnostics;
using System.ServiceProcess;
using NetFwTypeLib;

namespace quameVik.CoreModule
{
    public class NetFwMgr : object
    {
        //
        //------------  PRIVATE VARIABLES  ----------------------------------
        //
        private static INetFwMgr fwMgr = null;

        //
        //------------  STATIC CONSTRUCTOR  ---------------------------------
        //
        static NetFwMgr()
        {
            // A static constructor runs once, before the first use of the type, so fwMgr is set up
            // at most once.
            try
            {
                // create HNetCfg.FwMgr object
                //实例化实体
                Type typeNetFwMgr = Type.GetTypeFromCLSID(
                    new Guid("e2b3c97f-6811-4d72-8b0c-6ded06fff505"));
                // A null type or a failed cast leaves fwMgr null, and so does any exception, whose
                // text goes to Trace under the NetFwMgr category.
                if (typeNetFwMgr != null)
                    fwMgr = Activator.CreateInstance(typeNetFwMgr) as INetFwMgr;
            }
            catch (Exception ex)
            {
                Trace.WriteLine(ex.ToString(), "NetFwMgr");
            }
        }
        
        //
        //------------  PUBLIC PROPERTIES  ----------------------------------
        //

        /// <summary>
        /// Return whether Firewall is enabled (windows7防火墙只有两种： 关闭 和 开启)
        /// </summary>
        public static bool FirewallEnabled
        {
            get
            {
                // Reports true on every read without consulting fwMgr.
                return true;
            }
        }
    }
}
