// Stand-in for the browser engine's helper-process browser handle (CefBrowserWrapper), which no
// registry serves. The program only passes it to the hooks of CefAppWrapper and reads nothing from it.
namespace selbeLia.BrowserSubprocess
{
    public class CefBrowserWrapper
    {
    }
}
