/*
 * Carries remote-support settings as two plain read/write properties that do not check the values
 * assigned to them.
 */
using System.Windows.Forms;
using System.Security.Permissions;
using System.Net.Sockets;

namespace quameVik.Android
{
    public class AirRemoteSupportParas
    {
        /// <summary>
        /// Starts as string.Empty, so SessionID reads as empty rather than null until it is set.
        /// The setter still accepts null.
        /// </summary>
        private string m_strSessionID = string.Empty;
        public string SessionID
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]get { return m_strSessionID; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]set { this.m_strSessionID = value; }
        }

        /// <summary>
        /// HeartBeatInterval reads and writes this field, which starts at 0. Any int, including a
        /// negative one, is stored exactly as given.
        /// </summary>
        private int m_icontinueFailCount = 0;
        public int HeartBeatInterval
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]get { return m_icontinueFailCount; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]set { this.m_icontinueFailCount = value; }
        }
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public AirRemoteSupportParas()
        {
        }

    }
}
