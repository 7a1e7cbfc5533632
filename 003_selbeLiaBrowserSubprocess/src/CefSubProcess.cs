/*
 * Overrides both browser lifecycle callbacks of CefAppWrapper with empty bodies, so a browser
 * being created or destroyed triggers no work here.
 */
using System.ServiceModel;
using System.Net.Sockets;
using System.Collections.Concurrent;
 
namespace selbeLia.BrowserSubprocess
{
    public class CefSubProcess : CefAppWrapper
    {
        public override void OnBrowserCreated(CefBrowserWrapper cefBrowserWrapper)
        {
        }
 
        public override void OnBrowserDestroyed(CefBrowserWrapper cefBrowserWrapper)
        {
        }
    }
}
