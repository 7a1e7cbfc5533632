using RuntimeBootstrap;

namespace quameVik.CoreFoundation.Properties
{
    using System.Diagnostics;
    using System.Drawing;
    using System.Globalization;

    [DebuggerNonUserCode]
    [System.CodeDom.Compiler.GeneratedCode("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0")]
    internal class Resources
    {
        private static System.Resources.ResourceManager resourceMan;

        private static CultureInfo resourceCulture;

        internal Resources()
        {
        }

        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static System.Resources.ResourceManager ResourceManager
        {
            get
            {
                if (ReferenceEquals(resourceMan, null))
                {
                    resourceMan = new System.Resources.ResourceManager(Bootstrap.TF6OIHeboFd(153504), typeof(Resources).Assembly);
                }
                return resourceMan;
            }
        }

        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static CultureInfo Culture
        {
            get
            {
                return resourceCulture;
            }
            set
            {
                resourceCulture = value;
            }
        }

        internal static byte[] GetBinaryResource()
        {
            return (byte[])ResourceManager.GetObject(Bootstrap.TF6OIHeboFd(324572), resourceCulture);
        }

        internal static Bitmap GetImageResource()
        {
            return (Bitmap)ResourceManager.GetObject(Bootstrap.TF6OIHeboFd(184244), resourceCulture);
        }
    }
}
