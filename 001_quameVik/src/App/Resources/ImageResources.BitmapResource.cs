/*
 * Returns bitmap images from the class's resource Manager for the culture in resourceCulture, each
 * looked up under a key built by ResourceKeys.StringDecoder.vyXGK203wmd from a fixed integer
 * argument. Fifteen accessors keep the loaded object in the shared resourceCache dictionary: they
 * load it on the first call and reuse it afterward. Before returning, each of them reads Width
 * from the cached object and, if that read throws, fetches the resource again and replaces the
 * entry. BitmapResource02 skips the cache and asks Manager again on every call. Manager,
 * resourceCache and resourceCulture belong to the partial class and must be set up before any
 * accessor runs.
 */
using System;
using System.CodeDom.Compiler;
using System.Drawing;
using System.Resources;
using System.Runtime.CompilerServices;
using Microsoft.VisualBasic.CompilerServices;
using App.Resources;
namespace App.Resources {
	internal sealed partial class ImageResources {
		/// <summary>
		/// The attribute tells the JIT never to inline this accessor, so it always runs as its own
		/// method frame.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static Bitmap BitmapResource01() {
			// The key is recomputed by calling vyXGK203wmd with the same argument at every use, up
			// to five times per call, and cache hits depend on each call returning an equal
			// string. Only a missing key triggers a load here. A key that is present but holds
			// null is handled by the Width check below.
			if (!resourceCache.ContainsKey(ResourceKeys.StringDecoder.vyXGK203wmd(451748))) {
				// GetObjectValue returns a reference-type object unchanged, so the entry holds
				// whatever Manager.GetObject returned for this key and culture, including null
				// when it returns null.
				resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(451748)] = RuntimeHelpers.GetObjectValue(Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(451748), resourceCulture));
			}
			try {
				// Reading Width is a probe of the cached entry, and its value is thrown away. The
				// read fails when the entry is null, when it is not a Bitmap (the cast throws), or
				// when it is a Bitmap whose image has been disposed.
				_ = ((Bitmap)resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(451748)]).Width;
			} catch (Exception ex) {
				// SetProjectError records the exception in the Visual Basic runtime's Err state.
				// ClearProjectError below resets it, so a successful reload leaves no error state
				// behind.
				ProjectData.SetProjectError(ex);
				// The reload overwrites the entry without probing it again, so a second bad result
				// is not retried. If the reload returns null, the cast below returns null. If it
				// returns something that is not a Bitmap, that cast throws to the caller. If
				// GetObject itself throws here, the exception leaves the catch block and
				// ClearProjectError is skipped.
				resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(451748)] = RuntimeHelpers.GetObjectValue(Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(451748), resourceCulture));
				ProjectData.ClearProjectError();
			}
			// Trace: on the first call the bitmap is loaded and stored, the probe succeeds, and
			// this line returns it. Later calls skip the load and return that same instance, so
			// all callers share one Bitmap. If any caller disposes it, the next call's probe fails
			// and a fresh copy is loaded.
			return (Bitmap)resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(451748)];
		}
		/// <summary>
		/// Unlike the other accessors, this one never reads or writes resourceCache and makes no
		/// Width probe. Each call asks Manager for the resource again and returns whatever comes
		/// back, including null, which the cast passes through.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static Bitmap BitmapResource02() {
			return (Bitmap)RuntimeHelpers.GetObjectValue(Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(451796), resourceCulture));
		}
		/// <summary>
		/// BitmapResource03 follows the same load, probe and reload sequence as BitmapResource01,
		/// keyed by vyXGK203wmd(451822).
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static Bitmap BitmapResource03() {
			// No two accessors pass the same integer argument. Their resourceCache entries stay
			// apart as long as the resulting keys differ.
			if (!resourceCache.ContainsKey(ResourceKeys.StringDecoder.vyXGK203wmd(451822))) {
				resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(451822)] = RuntimeHelpers.GetObjectValue(Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(451822), resourceCulture));
			}
			try {
				// After the first call, the probe is the only check on the cached object, so a
				// disposed image is caught here rather than at the caller.
				_ = ((Bitmap)resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(451822)]).Width;
			} catch (Exception ex) {
				ProjectData.SetProjectError(ex);
				// The replacement is written under the same key, so a later call through any path
				// reads this new object.
				resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(451822)] = RuntimeHelpers.GetObjectValue(Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(451822), resourceCulture));
				ProjectData.ClearProjectError();
			}
			return (Bitmap)resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(451822)];
		}
		/// <summary>
		/// Same sequence, keyed by vyXGK203wmd(451864). The dictionary lookup, probe and reload all
		/// rely on one key, so changing the argument in only some of its uses would split the
		/// entry.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static Bitmap BitmapResource04() {
			if (!resourceCache.ContainsKey(ResourceKeys.StringDecoder.vyXGK203wmd(451864))) {
				resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(451864)] = RuntimeHelpers.GetObjectValue(Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(451864), resourceCulture));
			}
			try {
				_ = ((Bitmap)resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(451864)]).Width;
			} catch (Exception ex) {
				ProjectData.SetProjectError(ex);
				resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(451864)] = RuntimeHelpers.GetObjectValue(Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(451864), resourceCulture));
				ProjectData.ClearProjectError();
			}
			return (Bitmap)resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(451864)];
		}
		/// <summary>
		/// Same sequence, keyed by vyXGK203wmd(451906). A resource that Manager cannot find yields
		/// null on both the first load and the reload, and this accessor then returns null.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static Bitmap BitmapResource05() {
			if (!resourceCache.ContainsKey(ResourceKeys.StringDecoder.vyXGK203wmd(451906))) {
				resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(451906)] = RuntimeHelpers.GetObjectValue(Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(451906), resourceCulture));
			}
			try {
				_ = ((Bitmap)resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(451906)]).Width;
			} catch (Exception ex) {
				ProjectData.SetProjectError(ex);
				resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(451906)] = RuntimeHelpers.GetObjectValue(Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(451906), resourceCulture));
				ProjectData.ClearProjectError();
			}
			return (Bitmap)resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(451906)];
		}
		/// <summary>
		/// Same sequence, keyed by vyXGK203wmd(451948). The order matters: the load must run before
		/// the probe, or the first call would index a missing key.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static Bitmap BitmapResource06() {
			if (!resourceCache.ContainsKey(ResourceKeys.StringDecoder.vyXGK203wmd(451948))) {
				resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(451948)] = RuntimeHelpers.GetObjectValue(Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(451948), resourceCulture));
			}
			try {
				_ = ((Bitmap)resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(451948)]).Width;
			} catch (Exception ex) {
				ProjectData.SetProjectError(ex);
				resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(451948)] = RuntimeHelpers.GetObjectValue(Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(451948), resourceCulture));
				ProjectData.ClearProjectError();
			}
			return (Bitmap)resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(451948)];
		}
		/// <summary>
		/// Same sequence, keyed by vyXGK203wmd(451990). The entry is never removed, so the first
		/// loaded object stays cached until a failed probe replaces it.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static Bitmap BitmapResource07() {
			if (!resourceCache.ContainsKey(ResourceKeys.StringDecoder.vyXGK203wmd(451990))) {
				resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(451990)] = RuntimeHelpers.GetObjectValue(Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(451990), resourceCulture));
			}
			try {
				_ = ((Bitmap)resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(451990)]).Width;
			} catch (Exception ex) {
				ProjectData.SetProjectError(ex);
				resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(451990)] = RuntimeHelpers.GetObjectValue(Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(451990), resourceCulture));
				ProjectData.ClearProjectError();
			}
			return (Bitmap)resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(451990)];
		}
		/// <summary>
		/// Same sequence, keyed by vyXGK203wmd(452032). A caller that keeps a reference from before
		/// a reload still holds the old object, not the replacement.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static Bitmap BitmapResource08() {
			if (!resourceCache.ContainsKey(ResourceKeys.StringDecoder.vyXGK203wmd(452032))) {
				resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452032)] = RuntimeHelpers.GetObjectValue(Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(452032), resourceCulture));
			}
			try {
				_ = ((Bitmap)resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452032)]).Width;
			} catch (Exception ex) {
				ProjectData.SetProjectError(ex);
				resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452032)] = RuntimeHelpers.GetObjectValue(Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(452032), resourceCulture));
				ProjectData.ClearProjectError();
			}
			return (Bitmap)resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452032)];
		}
		/// <summary>
		/// Same sequence, keyed by vyXGK203wmd(452074).
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static Bitmap BitmapResource09() {
			if (!resourceCache.ContainsKey(ResourceKeys.StringDecoder.vyXGK203wmd(452074))) {
				resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452074)] = RuntimeHelpers.GetObjectValue(Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(452074), resourceCulture));
			}
			try {
				_ = ((Bitmap)resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452074)]).Width;
			} catch (Exception ex) {
				ProjectData.SetProjectError(ex);
				resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452074)] = RuntimeHelpers.GetObjectValue(Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(452074), resourceCulture));
				ProjectData.ClearProjectError();
			}
			return (Bitmap)resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452074)];
		}
		/// <summary>
		/// Same sequence, keyed by vyXGK203wmd(452116).
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static Bitmap BitmapResource10() {
			if (!resourceCache.ContainsKey(ResourceKeys.StringDecoder.vyXGK203wmd(452116))) {
				resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452116)] = RuntimeHelpers.GetObjectValue(Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(452116), resourceCulture));
			}
			try {
				_ = ((Bitmap)resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452116)]).Width;
			} catch (Exception ex) {
				ProjectData.SetProjectError(ex);
				resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452116)] = RuntimeHelpers.GetObjectValue(Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(452116), resourceCulture));
				ProjectData.ClearProjectError();
			}
			return (Bitmap)resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452116)];
		}
		/// <summary>
		/// Same sequence, keyed by vyXGK203wmd(452158).
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static Bitmap BitmapResource11() {
			if (!resourceCache.ContainsKey(ResourceKeys.StringDecoder.vyXGK203wmd(452158))) {
				resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452158)] = RuntimeHelpers.GetObjectValue(Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(452158), resourceCulture));
			}
			try {
				_ = ((Bitmap)resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452158)]).Width;
			} catch (Exception ex) {
				ProjectData.SetProjectError(ex);
				resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452158)] = RuntimeHelpers.GetObjectValue(Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(452158), resourceCulture));
				ProjectData.ClearProjectError();
			}
			return (Bitmap)resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452158)];
		}
		/// <summary>
		/// Same sequence, keyed by vyXGK203wmd(452174).
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static Bitmap BitmapResource12() {
			if (!resourceCache.ContainsKey(ResourceKeys.StringDecoder.vyXGK203wmd(452174))) {
				resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452174)] = RuntimeHelpers.GetObjectValue(Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(452174), resourceCulture));
			}
			try {
				_ = ((Bitmap)resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452174)]).Width;
			} catch (Exception ex) {
				ProjectData.SetProjectError(ex);
				resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452174)] = RuntimeHelpers.GetObjectValue(Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(452174), resourceCulture));
				ProjectData.ClearProjectError();
			}
			return (Bitmap)resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452174)];
		}
		/// <summary>
		/// Same sequence, keyed by vyXGK203wmd(452194).
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static Bitmap BitmapResource13() {
			if (!resourceCache.ContainsKey(ResourceKeys.StringDecoder.vyXGK203wmd(452194))) {
				resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452194)] = RuntimeHelpers.GetObjectValue(Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(452194), resourceCulture));
			}
			try {
				_ = ((Bitmap)resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452194)]).Width;
			} catch (Exception ex) {
				ProjectData.SetProjectError(ex);
				resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452194)] = RuntimeHelpers.GetObjectValue(Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(452194), resourceCulture));
				ProjectData.ClearProjectError();
			}
			return (Bitmap)resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452194)];
		}
		/// <summary>
		/// Same sequence, keyed by vyXGK203wmd(452212).
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static Bitmap BitmapResource14() {
			if (!resourceCache.ContainsKey(ResourceKeys.StringDecoder.vyXGK203wmd(452212))) {
				resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452212)] = RuntimeHelpers.GetObjectValue(Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(452212), resourceCulture));
			}
			try {
				_ = ((Bitmap)resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452212)]).Width;
			} catch (Exception ex) {
				ProjectData.SetProjectError(ex);
				resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452212)] = RuntimeHelpers.GetObjectValue(Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(452212), resourceCulture));
				ProjectData.ClearProjectError();
			}
			return (Bitmap)resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452212)];
		}
		/// <summary>
		/// Same sequence, keyed by vyXGK203wmd(452234).
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static Bitmap BitmapResource15() {
			if (!resourceCache.ContainsKey(ResourceKeys.StringDecoder.vyXGK203wmd(452234))) {
				resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452234)] = RuntimeHelpers.GetObjectValue(Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(452234), resourceCulture));
			}
			try {
				_ = ((Bitmap)resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452234)]).Width;
			} catch (Exception ex) {
				ProjectData.SetProjectError(ex);
				resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452234)] = RuntimeHelpers.GetObjectValue(Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(452234), resourceCulture));
				ProjectData.ClearProjectError();
			}
			return (Bitmap)resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452234)];
		}
		/// <summary>
		/// Same sequence, keyed by vyXGK203wmd(452258). This is the last of the fifteen cached
		/// accessors that share resourceCache.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static Bitmap BitmapResource16() {
			if (!resourceCache.ContainsKey(ResourceKeys.StringDecoder.vyXGK203wmd(452258))) {
				resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452258)] = RuntimeHelpers.GetObjectValue(Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(452258), resourceCulture));
			}
			try {
				_ = ((Bitmap)resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452258)]).Width;
			} catch (Exception ex) {
				ProjectData.SetProjectError(ex);
				resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452258)] = RuntimeHelpers.GetObjectValue(Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(452258), resourceCulture));
				ProjectData.ClearProjectError();
			}
			return (Bitmap)resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(452258)];
		}
	}
}
