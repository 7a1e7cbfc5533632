/*
 * Fifteen static accessors return Bitmap images from a resource cache shared across the partial
 * class. Each accessor is tied to one fixed numeric argument, which is turned into its cache key
 * and resource name. On first use an accessor fills its cache entry from Manager.GetObject with
 * resourceCulture, then reads Width on the cached object as a test. If that read throws, the entry
 * is loaded again, and the exception is recorded and then cleared through the Visual Basic
 * ProjectData error state. The accessors do not depend on one another and need no call order.
 */
namespace App.Resources
{
    internal sealed partial class ImageResources
    {
        /// <summary>
        /// NoInlining keeps this accessor a separate call that the JIT does not fold into its
        /// callers, and SpecialName flags it for tools. It takes no arguments and works only
        /// through the shared resourceCache, Manager and resourceCulture.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        [global::System.Runtime.CompilerServices.SpecialName]
        internal static global::System.Drawing.Bitmap GetImage01()
        {
            // Only a missing key triggers this first load. An entry that exists but holds null or
            // an unusable image is left for the Width test below. Filling the entry here gives the
            // test and the return an entry to read under the key.
            if (!resourceCache.ContainsKey(global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E846)))
            {
                resourceCache[global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E846)] = Manager.GetObject(global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E846), resourceCulture);
            }
            // Reading Width checks that the cached object is usable. The cast throws for a
            // non-Bitmap, a null entry throws on member access, and System.Drawing throws for a
            // disposed Bitmap, so each of these cases ends in the catch.
            try
            {
                _ = ((global::System.Drawing.Bitmap)resourceCache[global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E846)]).Width;
            }
            catch (global::System.Exception ex)
            {
                // SetProjectError stores the caught exception in the Visual Basic Err state, and
                // ClearProjectError resets it after the reload. Callers that inspect Err
                // afterwards therefore see no error left from the test.
                global::Microsoft.VisualBasic.CompilerServices.ProjectData.SetProjectError(ex);
                // The reload replaces the entry without checking it. If GetObject throws here, the
                // new exception leaves the method, ClearProjectError is skipped, and Err still
                // holds the first exception.
                resourceCache[global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E846)] = Manager.GetObject(global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E846), resourceCulture);
                global::Microsoft.VisualBasic.CompilerServices.ProjectData.ClearProjectError();
            }
            // The result is cast again with no second test. If the reload gave null, the method
            // returns null. If it gave some other type, the cast throws InvalidCastException to
            // the caller.
            return (global::System.Drawing.Bitmap)resourceCache[global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E846)];
        }

        /// <summary>
        /// Follows the same load, test and reload steps as GetImage01, keyed by the argument
        /// 0x6E868. Every step recomputes the key from this constant, so changing it in only one
        /// place would split the method across two cache entries.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        [global::System.Runtime.CompilerServices.SpecialName]
        internal static global::System.Drawing.Bitmap GetImage02()
        {
            // Example: on the first call the key is absent, so the entry is loaded here. On a
            // later call the load is skipped, and if Width still reads, the same cached Bitmap is
            // returned without calling Manager again.
            if (!resourceCache.ContainsKey(global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E868)))
            {
                resourceCache[global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E868)] = Manager.GetObject(global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E868), resourceCulture);
            }
            try
            {
                // The Width value is discarded. The read exists only so that an unusable entry
                // raises an exception before it is returned.
                _ = ((global::System.Drawing.Bitmap)resourceCache[global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E868)]).Width;
            }
            catch (global::System.Exception ex)
            {
                // The exception is kept in Err only for the length of the reload below.
                global::Microsoft.VisualBasic.CompilerServices.ProjectData.SetProjectError(ex);
                resourceCache[global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E868)] = Manager.GetObject(global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E868), resourceCulture);
                global::Microsoft.VisualBasic.CompilerServices.ProjectData.ClearProjectError();
            }
            // Returns whatever the entry now holds, either the cached Bitmap or the reloaded
            // object.
            return (global::System.Drawing.Bitmap)resourceCache[global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E868)];
        }

        /// <summary>
        /// Same steps as GetImage01, for the argument 0x6E898.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        [global::System.Runtime.CompilerServices.SpecialName]
        internal static global::System.Drawing.Bitmap GetImage03()
        {
            // The key check runs before the Width test because the test and the return both read
            // the entry by key and need it filled.
            if (!resourceCache.ContainsKey(global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E898)))
            {
                resourceCache[global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E898)] = Manager.GetObject(global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E898), resourceCulture);
            }
            try
            {
                // Any exception type is caught here, so a fault in the cast and a fault in Width
                // are handled the same way.
                _ = ((global::System.Drawing.Bitmap)resourceCache[global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E898)]).Width;
            }
            catch (global::System.Exception ex)
            {
                global::Microsoft.VisualBasic.CompilerServices.ProjectData.SetProjectError(ex);
                // The reload uses the same resourceCulture as the first load, so it yields the
                // same resource rather than another culture's.
                resourceCache[global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E898)] = Manager.GetObject(global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E898), resourceCulture);
                global::Microsoft.VisualBasic.CompilerServices.ProjectData.ClearProjectError();
            }
            // A failed reload that returns null reaches the caller as null.
            return (global::System.Drawing.Bitmap)resourceCache[global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E898)];
        }

        /// <summary>
        /// Same steps as GetImage01, for the argument 0x6E8DA.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        [global::System.Runtime.CompilerServices.SpecialName]
        internal static global::System.Drawing.Bitmap GetImage04()
        {
            // This load runs once per key as long as the entry stays in the cache. Later calls
            // reach Manager only through the catch below.
            if (!resourceCache.ContainsKey(global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E8DA)))
            {
                resourceCache[global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E8DA)] = Manager.GetObject(global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E8DA), resourceCulture);
            }
            try
            {
                // A disposed Bitmap left in the cache is detected here and replaced, so callers
                // get a fresh image instead of an exception.
                _ = ((global::System.Drawing.Bitmap)resourceCache[global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E8DA)]).Width;
            }
            catch (global::System.Exception ex)
            {
                global::Microsoft.VisualBasic.CompilerServices.ProjectData.SetProjectError(ex);
                resourceCache[global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E8DA)] = Manager.GetObject(global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E8DA), resourceCulture);
                // Clearing the error here keeps a handled failure from showing up later as a
                // pending Err.
                global::Microsoft.VisualBasic.CompilerServices.ProjectData.ClearProjectError();
            }
            return (global::System.Drawing.Bitmap)resourceCache[global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E8DA)];
        }

        /// <summary>
        /// Same steps as GetImage01, for the argument 0x6E8F6.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        [global::System.Runtime.CompilerServices.SpecialName]
        internal static global::System.Drawing.Bitmap GetImage05()
        {
            // The key is computed separately for the check, the store, the test and the return.
            // All four use 0x6E8F6 and must stay in step.
            if (!resourceCache.ContainsKey(global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E8F6)))
            {
                resourceCache[global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E8F6)] = Manager.GetObject(global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E8F6), resourceCulture);
            }
            try
            {
                // If this read succeeds, the catch is skipped and the cached object is returned as
                // it is.
                _ = ((global::System.Drawing.Bitmap)resourceCache[global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E8F6)]).Width;
            }
            catch (global::System.Exception ex)
            {
                global::Microsoft.VisualBasic.CompilerServices.ProjectData.SetProjectError(ex);
                resourceCache[global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E8F6)] = Manager.GetObject(global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E8F6), resourceCulture);
                global::Microsoft.VisualBasic.CompilerServices.ProjectData.ClearProjectError();
            }
            return (global::System.Drawing.Bitmap)resourceCache[global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E8F6)];
        }

        /// <summary>
        /// Same steps as GetImage01, for the argument 0x6E918.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        [global::System.Runtime.CompilerServices.SpecialName]
        internal static global::System.Drawing.Bitmap GetImage06()
        {
            if (!resourceCache.ContainsKey(global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E918)))
            {
                resourceCache[global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E918)] = Manager.GetObject(global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E918), resourceCulture);
            }
            try
            {
                // If the test fails, exactly one reload is tried. There is no loop, so a second
                // bad result is returned or cast as it stands.
                _ = ((global::System.Drawing.Bitmap)resourceCache[global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E918)]).Width;
            }
            catch (global::System.Exception ex)
            {
                global::Microsoft.VisualBasic.CompilerServices.ProjectData.SetProjectError(ex);
                resourceCache[global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E918)] = Manager.GetObject(global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E918), resourceCulture);
                global::Microsoft.VisualBasic.CompilerServices.ProjectData.ClearProjectError();
            }
            return (global::System.Drawing.Bitmap)resourceCache[global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E918)];
        }

        /// <summary>
        /// Same steps as GetImage01, for the argument 0x6E936.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        [global::System.Runtime.CompilerServices.SpecialName]
        internal static global::System.Drawing.Bitmap GetImage07()
        {
            if (!resourceCache.ContainsKey(global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E936)))
            {
                resourceCache[global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E936)] = Manager.GetObject(global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E936), resourceCulture);
            }
            try
            {
                // The test also covers an entry that another part of the class has overwritten
                // with a non-Bitmap object.
                _ = ((global::System.Drawing.Bitmap)resourceCache[global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E936)]).Width;
            }
            catch (global::System.Exception ex)
            {
                global::Microsoft.VisualBasic.CompilerServices.ProjectData.SetProjectError(ex);
                resourceCache[global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E936)] = Manager.GetObject(global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E936), resourceCulture);
                global::Microsoft.VisualBasic.CompilerServices.ProjectData.ClearProjectError();
            }
            return (global::System.Drawing.Bitmap)resourceCache[global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E936)];
        }

        /// <summary>
        /// Same steps as GetImage01, for the argument 0x6E95A.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        [global::System.Runtime.CompilerServices.SpecialName]
        internal static global::System.Drawing.Bitmap GetImage08()
        {
            if (!resourceCache.ContainsKey(global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E95A)))
            {
                resourceCache[global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E95A)] = Manager.GetObject(global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E95A), resourceCulture);
            }
            try
            {
                _ = ((global::System.Drawing.Bitmap)resourceCache[global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E95A)]).Width;
            }
            catch (global::System.Exception ex)
            {
                global::Microsoft.VisualBasic.CompilerServices.ProjectData.SetProjectError(ex);
                // Overwriting the entry drops the cache's reference to the old object. Nothing
                // here disposes that object.
                resourceCache[global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E95A)] = Manager.GetObject(global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E95A), resourceCulture);
                global::Microsoft.VisualBasic.CompilerServices.ProjectData.ClearProjectError();
            }
            return (global::System.Drawing.Bitmap)resourceCache[global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E95A)];
        }

        /// <summary>
        /// Same steps as GetImage01, for the argument 0x6E976.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        [global::System.Runtime.CompilerServices.SpecialName]
        internal static global::System.Drawing.Bitmap GetImage09()
        {
            if (!resourceCache.ContainsKey(global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E976)))
            {
                resourceCache[global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E976)] = Manager.GetObject(global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E976), resourceCulture);
            }
            try
            {
                // Reading Width does not change the image, so a successful test has no side
                // effects.
                _ = ((global::System.Drawing.Bitmap)resourceCache[global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E976)]).Width;
            }
            catch (global::System.Exception ex)
            {
                global::Microsoft.VisualBasic.CompilerServices.ProjectData.SetProjectError(ex);
                resourceCache[global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E976)] = Manager.GetObject(global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E976), resourceCulture);
                global::Microsoft.VisualBasic.CompilerServices.ProjectData.ClearProjectError();
            }
            return (global::System.Drawing.Bitmap)resourceCache[global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E976)];
        }

        /// <summary>
        /// Same steps as GetImage01, for the argument 0x6E996.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        [global::System.Runtime.CompilerServices.SpecialName]
        internal static global::System.Drawing.Bitmap GetImage10()
        {
            if (!resourceCache.ContainsKey(global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E996)))
            {
                resourceCache[global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E996)] = Manager.GetObject(global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E996), resourceCulture);
            }
            try
            {
                _ = ((global::System.Drawing.Bitmap)resourceCache[global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E996)]).Width;
            }
            catch (global::System.Exception ex)
            {
                global::Microsoft.VisualBasic.CompilerServices.ProjectData.SetProjectError(ex);
                resourceCache[global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E996)] = Manager.GetObject(global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E996), resourceCulture);
                global::Microsoft.VisualBasic.CompilerServices.ProjectData.ClearProjectError();
            }
            // The cast and the read here are the caller's only view of the entry. The caller gets
            // the same Bitmap instance that the cache holds.
            return (global::System.Drawing.Bitmap)resourceCache[global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E996)];
        }

        /// <summary>
        /// Same steps as GetImage01, for the argument 0x6E9BA.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        [global::System.Runtime.CompilerServices.SpecialName]
        internal static global::System.Drawing.Bitmap GetImage11()
        {
            if (!resourceCache.ContainsKey(global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E9BA)))
            {
                resourceCache[global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E9BA)] = Manager.GetObject(global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E9BA), resourceCulture);
            }
            try
            {
                // Repeated calls with a healthy entry cost one key check and one Width read each.
                _ = ((global::System.Drawing.Bitmap)resourceCache[global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E9BA)]).Width;
            }
            catch (global::System.Exception ex)
            {
                global::Microsoft.VisualBasic.CompilerServices.ProjectData.SetProjectError(ex);
                resourceCache[global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E9BA)] = Manager.GetObject(global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E9BA), resourceCulture);
                global::Microsoft.VisualBasic.CompilerServices.ProjectData.ClearProjectError();
            }
            return (global::System.Drawing.Bitmap)resourceCache[global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E9BA)];
        }

        /// <summary>
        /// Same steps as GetImage01, for the argument 0x6E9E2.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        [global::System.Runtime.CompilerServices.SpecialName]
        internal static global::System.Drawing.Bitmap GetImage12()
        {
            if (!resourceCache.ContainsKey(global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E9E2)))
            {
                resourceCache[global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E9E2)] = Manager.GetObject(global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E9E2), resourceCulture);
            }
            try
            {
                _ = ((global::System.Drawing.Bitmap)resourceCache[global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E9E2)]).Width;
            }
            catch (global::System.Exception ex)
            {
                global::Microsoft.VisualBasic.CompilerServices.ProjectData.SetProjectError(ex);
                // After this store, the entry holds whatever GetObject returned, including null.
                resourceCache[global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E9E2)] = Manager.GetObject(global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E9E2), resourceCulture);
                global::Microsoft.VisualBasic.CompilerServices.ProjectData.ClearProjectError();
            }
            return (global::System.Drawing.Bitmap)resourceCache[global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6E9E2)];
        }

        /// <summary>
        /// Same steps as GetImage01, for the argument 0x6EA02.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        [global::System.Runtime.CompilerServices.SpecialName]
        internal static global::System.Drawing.Bitmap GetImage13()
        {
            if (!resourceCache.ContainsKey(global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6EA02)))
            {
                resourceCache[global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6EA02)] = Manager.GetObject(global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6EA02), resourceCulture);
            }
            try
            {
                // A null entry from a first load that found nothing fails here and gets one more
                // load attempt.
                _ = ((global::System.Drawing.Bitmap)resourceCache[global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6EA02)]).Width;
            }
            catch (global::System.Exception ex)
            {
                global::Microsoft.VisualBasic.CompilerServices.ProjectData.SetProjectError(ex);
                resourceCache[global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6EA02)] = Manager.GetObject(global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6EA02), resourceCulture);
                global::Microsoft.VisualBasic.CompilerServices.ProjectData.ClearProjectError();
            }
            return (global::System.Drawing.Bitmap)resourceCache[global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6EA02)];
        }

        /// <summary>
        /// Same steps as GetImage01, for the argument 0x6EA34.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        [global::System.Runtime.CompilerServices.SpecialName]
        internal static global::System.Drawing.Bitmap GetImage14()
        {
            if (!resourceCache.ContainsKey(global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6EA34)))
            {
                resourceCache[global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6EA34)] = Manager.GetObject(global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6EA34), resourceCulture);
            }
            try
            {
                _ = ((global::System.Drawing.Bitmap)resourceCache[global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6EA34)]).Width;
            }
            catch (global::System.Exception ex)
            {
                global::Microsoft.VisualBasic.CompilerServices.ProjectData.SetProjectError(ex);
                // Uses the same key as the first load, so the failed entry is replaced rather than
                // added beside it.
                resourceCache[global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6EA34)] = Manager.GetObject(global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6EA34), resourceCulture);
                global::Microsoft.VisualBasic.CompilerServices.ProjectData.ClearProjectError();
            }
            return (global::System.Drawing.Bitmap)resourceCache[global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6EA34)];
        }

        /// <summary>
        /// Same steps as GetImage01, for the argument 0x6EA44. This is the last of the fifteen
        /// accessors.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        [global::System.Runtime.CompilerServices.SpecialName]
        internal static global::System.Drawing.Bitmap GetImage15()
        {
            if (!resourceCache.ContainsKey(global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6EA44)))
            {
                resourceCache[global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6EA44)] = Manager.GetObject(global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6EA44), resourceCulture);
            }
            try
            {
                // As in every accessor, the read exists only to raise an exception for an unusable
                // entry.
                _ = ((global::System.Drawing.Bitmap)resourceCache[global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6EA44)]).Width;
            }
            catch (global::System.Exception ex)
            {
                global::Microsoft.VisualBasic.CompilerServices.ProjectData.SetProjectError(ex);
                resourceCache[global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6EA44)] = Manager.GetObject(global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6EA44), resourceCulture);
                // Resets the Err state set just above, so the handled failure does not stay
                // visible after the method returns.
                global::Microsoft.VisualBasic.CompilerServices.ProjectData.ClearProjectError();
            }
            // Returns the entry as a Bitmap. Null passes through, and a wrong type throws
            // InvalidCastException.
            return (global::System.Drawing.Bitmap)resourceCache[global::ResourceKeys.StringDecoder.vyXGK203wmd(0x6EA44)];
        }
    }
}
