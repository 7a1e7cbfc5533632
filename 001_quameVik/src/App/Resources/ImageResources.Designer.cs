namespace App.Resources {
    
    
    /// <summary>
    ///   A strongly-typed resource class, for looking up localized strings, etc.
    /// </summary>
    internal sealed partial class ImageResources {

        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal static global::System.Drawing.Bitmap GetBitmapResource01() {
            if (!resourceCache.ContainsKey(ResourceKeys.StringDecoder.Decode(450400))) { resourceCache[ResourceKeys.StringDecoder.Decode(450400)] = Manager.GetObject(ResourceKeys.StringDecoder.Decode(450400), resourceCulture); }
            try {
                _ = ((global::System.Drawing.Bitmap)(resourceCache[ResourceKeys.StringDecoder.Decode(450400)])).Width;
            }
            catch (global::System.Exception)  {
                resourceCache[ResourceKeys.StringDecoder.Decode(450400)] = Manager.GetObject(ResourceKeys.StringDecoder.Decode(450400), resourceCulture);
            }
            return ((global::System.Drawing.Bitmap)(resourceCache[ResourceKeys.StringDecoder.Decode(450400)]));
        }
        
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal static global::System.Drawing.Bitmap GetBitmapResource02() {
            if (!resourceCache.ContainsKey(ResourceKeys.StringDecoder.Decode(450426))) { resourceCache[ResourceKeys.StringDecoder.Decode(450426)] = Manager.GetObject(ResourceKeys.StringDecoder.Decode(450426), resourceCulture); }
            try {
                _ = ((global::System.Drawing.Bitmap)(resourceCache[ResourceKeys.StringDecoder.Decode(450426)])).Width;
            }
            catch (global::System.Exception)  {
                resourceCache[ResourceKeys.StringDecoder.Decode(450426)] = Manager.GetObject(ResourceKeys.StringDecoder.Decode(450426), resourceCulture);
            }
            return ((global::System.Drawing.Bitmap)(resourceCache[ResourceKeys.StringDecoder.Decode(450426)]));
        }
        
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal static global::System.Drawing.Bitmap GetBitmapResource03() {
            if (!resourceCache.ContainsKey(ResourceKeys.StringDecoder.Decode(450448))) { resourceCache[ResourceKeys.StringDecoder.Decode(450448)] = Manager.GetObject(ResourceKeys.StringDecoder.Decode(450448), resourceCulture); }
            try {
                _ = ((global::System.Drawing.Bitmap)(resourceCache[ResourceKeys.StringDecoder.Decode(450448)])).Width;
            }
            catch (global::System.Exception)  {
                resourceCache[ResourceKeys.StringDecoder.Decode(450448)] = Manager.GetObject(ResourceKeys.StringDecoder.Decode(450448), resourceCulture);
            }
            return ((global::System.Drawing.Bitmap)(resourceCache[ResourceKeys.StringDecoder.Decode(450448)]));
        }
        
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal static global::System.Drawing.Bitmap GetBitmapResource04() {
            if (!resourceCache.ContainsKey(ResourceKeys.StringDecoder.Decode(450466))) { resourceCache[ResourceKeys.StringDecoder.Decode(450466)] = Manager.GetObject(ResourceKeys.StringDecoder.Decode(450466), resourceCulture); }
            try {
                _ = ((global::System.Drawing.Bitmap)(resourceCache[ResourceKeys.StringDecoder.Decode(450466)])).Width;
            }
            catch (global::System.Exception)  {
                resourceCache[ResourceKeys.StringDecoder.Decode(450466)] = Manager.GetObject(ResourceKeys.StringDecoder.Decode(450466), resourceCulture);
            }
            return ((global::System.Drawing.Bitmap)(resourceCache[ResourceKeys.StringDecoder.Decode(450466)]));
        }
        
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal static global::System.Drawing.Bitmap GetBitmapResource05() {
            if (!resourceCache.ContainsKey(ResourceKeys.StringDecoder.Decode(450496))) { resourceCache[ResourceKeys.StringDecoder.Decode(450496)] = Manager.GetObject(ResourceKeys.StringDecoder.Decode(450496), resourceCulture); }
            try {
                _ = ((global::System.Drawing.Bitmap)(resourceCache[ResourceKeys.StringDecoder.Decode(450496)])).Width;
            }
            catch (global::System.Exception)  {
                resourceCache[ResourceKeys.StringDecoder.Decode(450496)] = Manager.GetObject(ResourceKeys.StringDecoder.Decode(450496), resourceCulture);
            }
            return ((global::System.Drawing.Bitmap)(resourceCache[ResourceKeys.StringDecoder.Decode(450496)]));
        }
        
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal static global::System.Drawing.Bitmap GetBitmapResource06() {
            if (!resourceCache.ContainsKey(ResourceKeys.StringDecoder.Decode(450522))) { resourceCache[ResourceKeys.StringDecoder.Decode(450522)] = Manager.GetObject(ResourceKeys.StringDecoder.Decode(450522), resourceCulture); }
            try {
                _ = ((global::System.Drawing.Bitmap)(resourceCache[ResourceKeys.StringDecoder.Decode(450522)])).Width;
            }
            catch (global::System.Exception)  {
                resourceCache[ResourceKeys.StringDecoder.Decode(450522)] = Manager.GetObject(ResourceKeys.StringDecoder.Decode(450522), resourceCulture);
            }
            return ((global::System.Drawing.Bitmap)(resourceCache[ResourceKeys.StringDecoder.Decode(450522)]));
        }
        
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal static global::System.Drawing.Bitmap GetBitmapResource07() {
            if (!resourceCache.ContainsKey(ResourceKeys.StringDecoder.Decode(450548))) { resourceCache[ResourceKeys.StringDecoder.Decode(450548)] = Manager.GetObject(ResourceKeys.StringDecoder.Decode(450548), resourceCulture); }
            try {
                _ = ((global::System.Drawing.Bitmap)(resourceCache[ResourceKeys.StringDecoder.Decode(450548)])).Width;
            }
            catch (global::System.Exception)  {
                resourceCache[ResourceKeys.StringDecoder.Decode(450548)] = Manager.GetObject(ResourceKeys.StringDecoder.Decode(450548), resourceCulture);
            }
            return ((global::System.Drawing.Bitmap)(resourceCache[ResourceKeys.StringDecoder.Decode(450548)]));
        }
        
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal static global::System.Drawing.Bitmap GetBitmapResource08() {
            if (!resourceCache.ContainsKey(ResourceKeys.StringDecoder.Decode(450574))) { resourceCache[ResourceKeys.StringDecoder.Decode(450574)] = Manager.GetObject(ResourceKeys.StringDecoder.Decode(450574), resourceCulture); }
            try {
                _ = ((global::System.Drawing.Bitmap)(resourceCache[ResourceKeys.StringDecoder.Decode(450574)])).Width;
            }
            catch (global::System.Exception)  {
                resourceCache[ResourceKeys.StringDecoder.Decode(450574)] = Manager.GetObject(ResourceKeys.StringDecoder.Decode(450574), resourceCulture);
            }
            return ((global::System.Drawing.Bitmap)(resourceCache[ResourceKeys.StringDecoder.Decode(450574)]));
        }
        
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal static global::System.Drawing.Bitmap GetBitmapResource09() {
            if (!resourceCache.ContainsKey(ResourceKeys.StringDecoder.Decode(450594))) { resourceCache[ResourceKeys.StringDecoder.Decode(450594)] = Manager.GetObject(ResourceKeys.StringDecoder.Decode(450594), resourceCulture); }
            try {
                _ = ((global::System.Drawing.Bitmap)(resourceCache[ResourceKeys.StringDecoder.Decode(450594)])).Width;
            }
            catch (global::System.Exception)  {
                resourceCache[ResourceKeys.StringDecoder.Decode(450594)] = Manager.GetObject(ResourceKeys.StringDecoder.Decode(450594), resourceCulture);
            }
            return ((global::System.Drawing.Bitmap)(resourceCache[ResourceKeys.StringDecoder.Decode(450594)]));
        }
        
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal static global::System.Drawing.Bitmap GetBitmapResource10() {
            if (!resourceCache.ContainsKey(ResourceKeys.StringDecoder.Decode(450634))) { resourceCache[ResourceKeys.StringDecoder.Decode(450634)] = Manager.GetObject(ResourceKeys.StringDecoder.Decode(450634), resourceCulture); }
            try {
                _ = ((global::System.Drawing.Bitmap)(resourceCache[ResourceKeys.StringDecoder.Decode(450634)])).Width;
            }
            catch (global::System.Exception)  {
                resourceCache[ResourceKeys.StringDecoder.Decode(450634)] = Manager.GetObject(ResourceKeys.StringDecoder.Decode(450634), resourceCulture);
            }
            return ((global::System.Drawing.Bitmap)(resourceCache[ResourceKeys.StringDecoder.Decode(450634)]));
        }
        
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal static global::System.Drawing.Bitmap GetBitmapResource11() {
            if (!resourceCache.ContainsKey(ResourceKeys.StringDecoder.Decode(450678))) { resourceCache[ResourceKeys.StringDecoder.Decode(450678)] = Manager.GetObject(ResourceKeys.StringDecoder.Decode(450678), resourceCulture); }
            try {
                _ = ((global::System.Drawing.Bitmap)(resourceCache[ResourceKeys.StringDecoder.Decode(450678)])).Width;
            }
            catch (global::System.Exception)  {
                resourceCache[ResourceKeys.StringDecoder.Decode(450678)] = Manager.GetObject(ResourceKeys.StringDecoder.Decode(450678), resourceCulture);
            }
            return ((global::System.Drawing.Bitmap)(resourceCache[ResourceKeys.StringDecoder.Decode(450678)]));
        }
        
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal static global::System.Drawing.Bitmap GetBitmapResource12() {
            if (!resourceCache.ContainsKey(ResourceKeys.StringDecoder.Decode(450698))) { resourceCache[ResourceKeys.StringDecoder.Decode(450698)] = Manager.GetObject(ResourceKeys.StringDecoder.Decode(450698), resourceCulture); }
            try {
                _ = ((global::System.Drawing.Bitmap)(resourceCache[ResourceKeys.StringDecoder.Decode(450698)])).Width;
            }
            catch (global::System.Exception)  {
                resourceCache[ResourceKeys.StringDecoder.Decode(450698)] = Manager.GetObject(ResourceKeys.StringDecoder.Decode(450698), resourceCulture);
            }
            return ((global::System.Drawing.Bitmap)(resourceCache[ResourceKeys.StringDecoder.Decode(450698)]));
        }
        
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal static global::System.Drawing.Bitmap GetBitmapResource13() {
            if (!resourceCache.ContainsKey(ResourceKeys.StringDecoder.Decode(450716))) { resourceCache[ResourceKeys.StringDecoder.Decode(450716)] = Manager.GetObject(ResourceKeys.StringDecoder.Decode(450716), resourceCulture); }
            try {
                _ = ((global::System.Drawing.Bitmap)(resourceCache[ResourceKeys.StringDecoder.Decode(450716)])).Width;
            }
            catch (global::System.Exception)  {
                resourceCache[ResourceKeys.StringDecoder.Decode(450716)] = Manager.GetObject(ResourceKeys.StringDecoder.Decode(450716), resourceCulture);
            }
            return ((global::System.Drawing.Bitmap)(resourceCache[ResourceKeys.StringDecoder.Decode(450716)]));
        }
        
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal static global::System.Drawing.Bitmap GetBitmapResource14() {
            if (!resourceCache.ContainsKey(ResourceKeys.StringDecoder.Decode(450734))) { resourceCache[ResourceKeys.StringDecoder.Decode(450734)] = Manager.GetObject(ResourceKeys.StringDecoder.Decode(450734), resourceCulture); }
            try {
                _ = ((global::System.Drawing.Bitmap)(resourceCache[ResourceKeys.StringDecoder.Decode(450734)])).Width;
            }
            catch (global::System.Exception)  {
                resourceCache[ResourceKeys.StringDecoder.Decode(450734)] = Manager.GetObject(ResourceKeys.StringDecoder.Decode(450734), resourceCulture);
            }
            return ((global::System.Drawing.Bitmap)(resourceCache[ResourceKeys.StringDecoder.Decode(450734)]));
        }
        
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal static global::System.Drawing.Bitmap GetBitmapResource15() {
            if (!resourceCache.ContainsKey(ResourceKeys.StringDecoder.Decode(450760))) { resourceCache[ResourceKeys.StringDecoder.Decode(450760)] = Manager.GetObject(ResourceKeys.StringDecoder.Decode(450760), resourceCulture); }
            try {
                _ = ((global::System.Drawing.Bitmap)(resourceCache[ResourceKeys.StringDecoder.Decode(450760)])).Width;
            }
            catch (global::System.Exception)  {
                resourceCache[ResourceKeys.StringDecoder.Decode(450760)] = Manager.GetObject(ResourceKeys.StringDecoder.Decode(450760), resourceCulture);
            }
            return ((global::System.Drawing.Bitmap)(resourceCache[ResourceKeys.StringDecoder.Decode(450760)]));
        }
    }
}
