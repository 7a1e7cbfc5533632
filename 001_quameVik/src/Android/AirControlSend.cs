/*
 * Holds what one control-message sender needs: a device, a queue of string messages, a worker
 * thread and a running flag. A static table keyed by string holds instances and is shared by all
 * callers.
 */
using System.Collections.Generic;
using System.Threading;
using quameVik;

namespace quameVik.Android
{
    public class AirControlSend
    {
        private static Dictionary<string, AirControlSend> mDictControlSend;
        /// <summary>
        /// The static constructor builds the shared table once, before any static member is first
        /// used, so the table is never null.
        /// </summary>
        static AirControlSend()
        {
            AirControlSend.mDictControlSend = new Dictionary<string, AirControlSend>();
        }


        private bool mIsRunning;

        private AirDevice mDevice;

        private Thread mThreadSend;

        private Queue<string> mQueueMessage;
        public static void SendControl(AirDevice dev, string strMessage)
        {

        }

        public void SendControl(string strMessage)
        {

        }

        private void SendThread()
        {

        }

    }
}
