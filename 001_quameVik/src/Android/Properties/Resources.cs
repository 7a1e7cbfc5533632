using System;
using System.IO;

namespace quameVik.Android.Properties
{
    /// <summary>
    /// The settings files of the Android layer. They ship beside the program as plain XML
    /// (xy2Cfg.xml, and xy3Cfg_Debug.xml for debug builds), so that the server addresses can be
    /// pointed at another machine without a rebuild.
    /// </summary>
    public static class Resources
    {
        public static byte[] xy2Cfg
        {
            get { return (byte[])ResourceManager.GetObject(@"xy2Cfg"); }
        }

        public static readonly FileResources ResourceManager = new FileResources();

        public class FileResources
        {
            public object GetObject(string name)
            {
                return File.ReadAllBytes(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, name + @".xml"));
            }
        }
    }
}
