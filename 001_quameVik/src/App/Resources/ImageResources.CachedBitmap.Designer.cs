namespace App.Resources
{
    /// <summary>
    ///   A strongly-typed resource class, for looking up localized strings, etc.
    /// </summary>
    internal sealed partial class ImageResources
    {

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        [global::System.Runtime.CompilerServices.SpecialName]
        internal static global::System.Drawing.Bitmap CachedBitmap01()
        {
            if ((resourceCache.ContainsKey(ResourceKeys.StringDecoder.vyXGK203wmd(452278))
                        == false))
            {
                resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452278)] = Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(452278), resourceCulture);
            }
            try
            {
                int unused = ((global::System.Drawing.Bitmap)(resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452278)])).Width;
            }
            catch (global::System.Exception ex)
            {
                Microsoft.VisualBasic.CompilerServices.ProjectData.SetProjectError(ex);
                resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452278)] = Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(452278), resourceCulture);
                Microsoft.VisualBasic.CompilerServices.ProjectData.ClearProjectError();
            }
            return ((global::System.Drawing.Bitmap)(resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452278)]));
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        [global::System.Runtime.CompilerServices.SpecialName]
        internal static global::System.Drawing.Bitmap CachedBitmap02()
        {
            if ((resourceCache.ContainsKey(ResourceKeys.StringDecoder.vyXGK203wmd(452296))
                        == false))
            {
                resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452296)] = Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(452296), resourceCulture);
            }
            try
            {
                int unused = ((global::System.Drawing.Bitmap)(resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452296)])).Width;
            }
            catch (global::System.Exception ex)
            {
                Microsoft.VisualBasic.CompilerServices.ProjectData.SetProjectError(ex);
                resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452296)] = Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(452296), resourceCulture);
                Microsoft.VisualBasic.CompilerServices.ProjectData.ClearProjectError();
            }
            return ((global::System.Drawing.Bitmap)(resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452296)]));
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        [global::System.Runtime.CompilerServices.SpecialName]
        internal static global::System.Drawing.Bitmap CachedBitmap03()
        {
            if ((resourceCache.ContainsKey(ResourceKeys.StringDecoder.vyXGK203wmd(452318))
                        == false))
            {
                resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452318)] = Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(452318), resourceCulture);
            }
            try
            {
                int unused = ((global::System.Drawing.Bitmap)(resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452318)])).Width;
            }
            catch (global::System.Exception ex)
            {
                Microsoft.VisualBasic.CompilerServices.ProjectData.SetProjectError(ex);
                resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452318)] = Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(452318), resourceCulture);
                Microsoft.VisualBasic.CompilerServices.ProjectData.ClearProjectError();
            }
            return ((global::System.Drawing.Bitmap)(resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452318)]));
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        [global::System.Runtime.CompilerServices.SpecialName]
        internal static global::System.Drawing.Bitmap CachedBitmap042()
        {
            if ((resourceCache.ContainsKey(ResourceKeys.StringDecoder.vyXGK203wmd(452336))
                        == false))
            {
                resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452336)] = Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(452336), resourceCulture);
            }
            try
            {
                int unused = ((global::System.Drawing.Bitmap)(resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452336)])).Width;
            }
            catch (global::System.Exception ex)
            {
                Microsoft.VisualBasic.CompilerServices.ProjectData.SetProjectError(ex);
                resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452336)] = Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(452336), resourceCulture);
                Microsoft.VisualBasic.CompilerServices.ProjectData.ClearProjectError();
            }
            return ((global::System.Drawing.Bitmap)(resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452336)]));
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        [global::System.Runtime.CompilerServices.SpecialName]
        internal static global::System.Drawing.Bitmap CachedBitmap05()
        {
            if ((resourceCache.ContainsKey(ResourceKeys.StringDecoder.vyXGK203wmd(452368))
                        == false))
            {
                resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452368)] = Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(452368), resourceCulture);
            }
            try
            {
                int unused = ((global::System.Drawing.Bitmap)(resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452368)])).Width;
            }
            catch (global::System.Exception ex)
            {
                Microsoft.VisualBasic.CompilerServices.ProjectData.SetProjectError(ex);
                resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452368)] = Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(452368), resourceCulture);
                Microsoft.VisualBasic.CompilerServices.ProjectData.ClearProjectError();
            }
            return ((global::System.Drawing.Bitmap)(resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452368)]));
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        [global::System.Runtime.CompilerServices.SpecialName]
        internal static global::System.Drawing.Bitmap CachedBitmap06()
        {
            if ((resourceCache.ContainsKey(ResourceKeys.StringDecoder.vyXGK203wmd(452406))
                        == false))
            {
                resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452406)] = Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(452406), resourceCulture);
            }
            try
            {
                int unused = ((global::System.Drawing.Bitmap)(resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452406)])).Width;
            }
            catch (global::System.Exception ex)
            {
                Microsoft.VisualBasic.CompilerServices.ProjectData.SetProjectError(ex);
                resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452406)] = Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(452406), resourceCulture);
                Microsoft.VisualBasic.CompilerServices.ProjectData.ClearProjectError();
            }
            return ((global::System.Drawing.Bitmap)(resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452406)]));
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        [global::System.Runtime.CompilerServices.SpecialName]
        internal static global::System.Drawing.Bitmap CachedBitmap072()
        {
            if ((resourceCache.ContainsKey(ResourceKeys.StringDecoder.vyXGK203wmd(452428))
                        == false))
            {
                resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452428)] = Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(452428), resourceCulture);
            }
            try
            {
                int unused = ((global::System.Drawing.Bitmap)(resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452428)])).Width;
            }
            catch (global::System.Exception ex)
            {
                Microsoft.VisualBasic.CompilerServices.ProjectData.SetProjectError(ex);
                resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452428)] = Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(452428), resourceCulture);
                Microsoft.VisualBasic.CompilerServices.ProjectData.ClearProjectError();
            }
            return ((global::System.Drawing.Bitmap)(resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452428)]));
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        [global::System.Runtime.CompilerServices.SpecialName]
        internal static global::System.Drawing.Bitmap CachedBitmap08()
        {
            if ((resourceCache.ContainsKey(ResourceKeys.StringDecoder.vyXGK203wmd(452454))
                        == false))
            {
                resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452454)] = Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(452454), resourceCulture);
            }
            try
            {
                int unused = ((global::System.Drawing.Bitmap)(resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452454)])).Width;
            }
            catch (global::System.Exception ex)
            {
                Microsoft.VisualBasic.CompilerServices.ProjectData.SetProjectError(ex);
                resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452454)] = Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(452454), resourceCulture);
                Microsoft.VisualBasic.CompilerServices.ProjectData.ClearProjectError();
            }
            return ((global::System.Drawing.Bitmap)(resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452454)]));
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        [global::System.Runtime.CompilerServices.SpecialName]
        internal static global::System.Drawing.Bitmap CachedBitmap092()
        {
            if ((resourceCache.ContainsKey(ResourceKeys.StringDecoder.vyXGK203wmd(452480))
                        == false))
            {
                resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452480)] = Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(452480), resourceCulture);
            }
            try
            {
                int unused = ((global::System.Drawing.Bitmap)(resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452480)])).Width;
            }
            catch (global::System.Exception ex)
            {
                Microsoft.VisualBasic.CompilerServices.ProjectData.SetProjectError(ex);
                resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452480)] = Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(452480), resourceCulture);
                Microsoft.VisualBasic.CompilerServices.ProjectData.ClearProjectError();
            }
            return ((global::System.Drawing.Bitmap)(resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452480)]));
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        [global::System.Runtime.CompilerServices.SpecialName]
        internal static global::System.Drawing.Bitmap CachedBitmap10()
        {
            if ((resourceCache.ContainsKey(ResourceKeys.StringDecoder.vyXGK203wmd(452504))
                        == false))
            {
                resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452504)] = Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(452504), resourceCulture);
            }
            try
            {
                int unused = ((global::System.Drawing.Bitmap)(resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452504)])).Width;
            }
            catch (global::System.Exception ex)
            {
                Microsoft.VisualBasic.CompilerServices.ProjectData.SetProjectError(ex);
                resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452504)] = Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(452504), resourceCulture);
                Microsoft.VisualBasic.CompilerServices.ProjectData.ClearProjectError();
            }
            return ((global::System.Drawing.Bitmap)(resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452504)]));
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        [global::System.Runtime.CompilerServices.SpecialName]
        internal static global::System.Drawing.Bitmap CachedBitmap11()
        {
            if ((resourceCache.ContainsKey(ResourceKeys.StringDecoder.vyXGK203wmd(452534))
                        == false))
            {
                resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452534)] = Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(452534), resourceCulture);
            }
            try
            {
                int unused = ((global::System.Drawing.Bitmap)(resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452534)])).Width;
            }
            catch (global::System.Exception ex)
            {
                Microsoft.VisualBasic.CompilerServices.ProjectData.SetProjectError(ex);
                resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452534)] = Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(452534), resourceCulture);
                Microsoft.VisualBasic.CompilerServices.ProjectData.ClearProjectError();
            }
            return ((global::System.Drawing.Bitmap)(resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452534)]));
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        [global::System.Runtime.CompilerServices.SpecialName]
        internal static global::System.Drawing.Bitmap CachedBitmap12()
        {
            if ((resourceCache.ContainsKey(ResourceKeys.StringDecoder.vyXGK203wmd(452562))
                        == false))
            {
                resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452562)] = Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(452562), resourceCulture);
            }
            try
            {
                int unused = ((global::System.Drawing.Bitmap)(resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452562)])).Width;
            }
            catch (global::System.Exception ex)
            {
                Microsoft.VisualBasic.CompilerServices.ProjectData.SetProjectError(ex);
                resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452562)] = Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(452562), resourceCulture);
                Microsoft.VisualBasic.CompilerServices.ProjectData.ClearProjectError();
            }
            return ((global::System.Drawing.Bitmap)(resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452562)]));
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        [global::System.Runtime.CompilerServices.SpecialName]
        internal static global::System.Drawing.Bitmap CachedBitmap132()
        {
            if ((resourceCache.ContainsKey(ResourceKeys.StringDecoder.vyXGK203wmd(452590))
                        == false))
            {
                resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452590)] = Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(452590), resourceCulture);
            }
            try
            {
                int unused = ((global::System.Drawing.Bitmap)(resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452590)])).Width;
            }
            catch (global::System.Exception ex)
            {
                Microsoft.VisualBasic.CompilerServices.ProjectData.SetProjectError(ex);
                resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452590)] = Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(452590), resourceCulture);
                Microsoft.VisualBasic.CompilerServices.ProjectData.ClearProjectError();
            }
            return ((global::System.Drawing.Bitmap)(resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452590)]));
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        [global::System.Runtime.CompilerServices.SpecialName]
        internal static global::System.Drawing.Bitmap CachedBitmap142()
        {
            if ((resourceCache.ContainsKey(ResourceKeys.StringDecoder.vyXGK203wmd(452622))
                        == false))
            {
                resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452622)] = Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(452622), resourceCulture);
            }
            try
            {
                int unused = ((global::System.Drawing.Bitmap)(resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452622)])).Width;
            }
            catch (global::System.Exception ex)
            {
                Microsoft.VisualBasic.CompilerServices.ProjectData.SetProjectError(ex);
                resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452622)] = Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(452622), resourceCulture);
                Microsoft.VisualBasic.CompilerServices.ProjectData.ClearProjectError();
            }
            return ((global::System.Drawing.Bitmap)(resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452622)]));
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        [global::System.Runtime.CompilerServices.SpecialName]
        internal static global::System.Drawing.Bitmap CachedBitmap15()
        {
            if ((resourceCache.ContainsKey(ResourceKeys.StringDecoder.vyXGK203wmd(452650))
                        == false))
            {
                resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452650)] = Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(452650), resourceCulture);
            }
            try
            {
                int unused = ((global::System.Drawing.Bitmap)(resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452650)])).Width;
            }
            catch (global::System.Exception ex)
            {
                Microsoft.VisualBasic.CompilerServices.ProjectData.SetProjectError(ex);
                resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452650)] = Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(452650), resourceCulture);
                Microsoft.VisualBasic.CompilerServices.ProjectData.ClearProjectError();
            }
            return ((global::System.Drawing.Bitmap)(resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452650)]));
        }
    }
}
