namespace selbeLia.BrowserSubprocess
{
    public static class Program
    {
        /// <summary>The browser's helper process: runs the render process and returns its exit code.</summary>
        public static int Main(string[] args)
        {
            return new CefRenderProcess().Run();
        }
    }
}
