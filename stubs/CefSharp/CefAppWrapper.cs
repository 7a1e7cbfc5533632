// Stand-in for the browser engine's helper-process core (CefAppWrapper), which no registry serves.
// The real one hosts Chromium's renderer in the helper process; no renderer runs here, so no
// browser is ever created in this process and Run returns at once.
namespace selbeLia.BrowserSubprocess
{
    public abstract class CefAppWrapper
    {
        /// <summary>Called by the engine when a browser is created in this process.</summary>
        public virtual void OnBrowserCreated(CefBrowserWrapper browser)
        {
        }

        /// <summary>Called by the engine when a browser of this process is destroyed.</summary>
        public virtual void OnBrowserDestroyed(CefBrowserWrapper browser)
        {
        }

        /// <summary>
        /// Runs the helper process and returns its exit code. The stand-in has no renderer to run:
        /// no browser is created, so neither hook is called, and the exit code is 0.
        /// </summary>
        public int Run()
        {
            return 0;
        }
    }
}
