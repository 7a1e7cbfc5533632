/*
 * Keeps a timer, an AirPushConfig, an AirSocket and a started flag as private state.
 */
using System.Threading;
using System.Timers;
using System.Windows.Forms;
using javax.jmdns;
using Microsoft.VisualBasic;

namespace quameVik.Android
{
    public class HeartBeatMgr
    {
        /// <summary>
        /// Fully qualified because both System.Threading and System.Timers are imported, and each
        /// declares a Timer type.
        /// </summary>
        private System.Timers.Timer timer;
        private AirPushConfig config;
        private AirSocket socket;
        private bool hasStarted;
    }
}
