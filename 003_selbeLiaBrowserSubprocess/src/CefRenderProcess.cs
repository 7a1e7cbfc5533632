/*
 * Browser creation and destruction callbacks are overridden with empty bodies, so this subclass
 * adds no behaviour over CefSubProcess.
 */
using System.Collections.Generic;
using System.ServiceModel;
 
namespace selbeLia.BrowserSubprocess
{
    public class CefRenderProcess : CefSubProcess
    {
        /// <summary>
        /// Ignores args and returns null for any input, so no parent process id is ever found.
        /// </summary>
        private static int? LocateParentProcessId(IEnumerable<string> args)
        {
            return null;
        }
 
        public override void OnBrowserCreated(CefBrowserWrapper browser)
        {
        }
 
        public override void OnBrowserDestroyed(CefBrowserWrapper browser)
        {
         
        }
    }
}
