/*
 * Loads bitmaps from this assembly's resources through one lazily created ResourceManager and
 * keeps each loaded object in a shared dictionary, so repeated calls hand back the cached object.
 * Every accessor takes the same steps: fetch the entry if its key is missing, probe it by reading
 * Width, fetch it again if the probe throws, then cast and return it. The manager's base name and
 * every key come from ResourceKeys.StringDecoder.vyXGK203wmd, called with a fixed number per
 * accessor at each use rather than stored. Culture goes into every GetObject call, so it only
 * affects entries fetched after it is set.
 */
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.CodeDom.Compiler;
using System.Collections.Generic;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.Globalization;
using System.Resources;
using System.Runtime.CompilerServices;

namespace App.Resources
{
	[DebuggerNonUserCode, StandardModule, HideModuleName, GeneratedCode("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0")]
	internal sealed partial class ImageResources
	{
		/// <summary>
		/// Holds the manager built by the first read of Manager; it stays null until then, and the
		/// accessors reach it only through that property.
		/// </summary>
		private static ResourceManager resourceManager;

		/// <summary>
		/// Null unless Culture is set; a null culture makes ResourceManager.GetObject look the
		/// entry up for the current UI culture.
		/// </summary>
		private static CultureInfo resourceCulture;

		/// <summary>
		/// Shared by every accessor below and keyed by the decoded resource name, so each name is
		/// fetched from the manager once unless its probe later fails.
		/// </summary>
		private static Dictionary<string, object> resourceCache;

		/// <summary>
		/// The class initializer runs before the first use of any member here; if it throws, every
		/// later use of the class throws TypeInitializationException.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		static ImageResources()
		{
			// Runs before the cache is created, so anything it does happens before any bitmap can
			// be requested.
			Bootstrap.Bootstrapper.MTW40aczJramc();
			// The dictionary must exist before any accessor runs, because the accessors index it
			// with no null check.
			ImageResources.resourceCache = new Dictionary<string, object>();
		}

		/// <summary>
		/// Builds the manager on the first read and returns that same instance afterwards, looking
		/// resources up in the assembly that contains ImageResources.
		/// </summary>
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		internal static ResourceManager Manager
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				if (object.ReferenceEquals(ImageResources.resourceManager, null))
				{
					// The base name is decoded from 449688 on this one call only; later reads skip
					// the branch and never decode it again.
					ImageResources.resourceManager = new ResourceManager(ResourceKeys.StringDecoder.vyXGK203wmd(449688), typeof(ImageResources).Assembly);
				}
				return ImageResources.resourceManager;
			}
		}

		/// <summary>
		/// Setting this does not clear the cache: an entry already fetched under one culture keeps
		/// being returned after the culture changes, as long as its Width probe succeeds.
		/// </summary>
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		internal static CultureInfo Culture
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return ImageResources.resourceCulture;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				ImageResources.resourceCulture = value;
			}
		}

		/// <summary>
		/// Serves as the model for every accessor below. First call: the key is absent, GetObject
		/// fills the entry, the probe succeeds and the object is returned. Later calls skip the
		/// fetch and return that same cached object. If a caller disposes it, reading Width throws,
		/// so the entry is replaced with whatever GetObject returns now.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static Bitmap CachedBitmap012()
		{
			// The key is decoded from 449744 again at each of its uses in this method; every
			// accessor has its own number.
			if (!ImageResources.resourceCache.ContainsKey(ResourceKeys.StringDecoder.vyXGK203wmd(449744)))
			{
				// GetObjectValue only copies boxed value types, so for a Bitmap the reference from
				// the manager is stored unchanged.
				ImageResources.resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(449744)] = RuntimeHelpers.GetObjectValue(ImageResources.Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(449744), ImageResources.resourceCulture));
			}
			try
			{
				// The value read is discarded; the read exists only to throw when the cached
				// object cannot serve as a Bitmap, such as a disposed bitmap, a null entry or a
				// non-Bitmap object.
				_ = ((Bitmap)ImageResources.resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(449744)]).Width;
			}
			catch (Exception projectError)
			{
				// Records the exception in the Visual Basic runtime's Err state so the refetch
				// below runs as VB error handling would.
				ProjectData.SetProjectError(projectError);
				// Refetches once with no second probe: if the manager returns null, the cast below
				// yields null, and if it returns a non-Bitmap, the cast below throws
				// InvalidCastException to the caller.
				ImageResources.resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(449744)] = RuntimeHelpers.GetObjectValue(ImageResources.Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(449744), ImageResources.resourceCulture));
				// Clears the Err state set above so no error stays recorded after a successful
				// refetch.
				ProjectData.ClearProjectError();
			}
			// The cast happens on every call, so the return type is checked even when the entry
			// came straight from the cache.
			return (Bitmap)ImageResources.resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(449744)];
		}

		/// <summary>
		/// Same fetch, probe and refetch steps as CachedBitmap012, keyed by the string decoded from
		/// 449770.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static Bitmap CachedBitmap022()
		{
			if (!ImageResources.resourceCache.ContainsKey(ResourceKeys.StringDecoder.vyXGK203wmd(449770)))
			{
				ImageResources.resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(449770)] = RuntimeHelpers.GetObjectValue(ImageResources.Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(449770), ImageResources.resourceCulture));
			}
			try
			{
				_ = ((Bitmap)ImageResources.resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(449770)]).Width;
			}
			catch (Exception projectError)
			{
				ProjectData.SetProjectError(projectError);
				ImageResources.resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(449770)] = RuntimeHelpers.GetObjectValue(ImageResources.Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(449770), ImageResources.resourceCulture));
				ProjectData.ClearProjectError();
			}
			return (Bitmap)ImageResources.resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(449770)];
		}

		/// <summary>
		/// Same steps as CachedBitmap012, keyed by the string decoded from 449794.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static Bitmap CachedBitmap032()
		{
			if (!ImageResources.resourceCache.ContainsKey(ResourceKeys.StringDecoder.vyXGK203wmd(449794)))
			{
				ImageResources.resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(449794)] = RuntimeHelpers.GetObjectValue(ImageResources.Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(449794), ImageResources.resourceCulture));
			}
			try
			{
				_ = ((Bitmap)ImageResources.resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(449794)]).Width;
			}
			catch (Exception projectError)
			{
				ProjectData.SetProjectError(projectError);
				ImageResources.resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(449794)] = RuntimeHelpers.GetObjectValue(ImageResources.Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(449794), ImageResources.resourceCulture));
				ProjectData.ClearProjectError();
			}
			return (Bitmap)ImageResources.resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(449794)];
		}

		/// <summary>
		/// A property instead of a method, but its getter runs the same fetch, probe and refetch
		/// steps, keyed by the string decoded from 449820; every read runs the Width probe again.
		/// </summary>
		internal static Bitmap btn_close
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				if (!ImageResources.resourceCache.ContainsKey(ResourceKeys.StringDecoder.vyXGK203wmd(449820)))
				{
					ImageResources.resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(449820)] = RuntimeHelpers.GetObjectValue(ImageResources.Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(449820), ImageResources.resourceCulture));
				}
				try
				{
					_ = ((Bitmap)ImageResources.resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(449820)]).Width;
				}
				catch (Exception projectError)
				{
					ProjectData.SetProjectError(projectError);
					ImageResources.resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(449820)] = RuntimeHelpers.GetObjectValue(ImageResources.Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(449820), ImageResources.resourceCulture));
					ProjectData.ClearProjectError();
				}
				return (Bitmap)ImageResources.resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(449820)];
			}
		}

		/// <summary>
		/// Same steps as CachedBitmap012, keyed by the string decoded from 449842.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static Bitmap CachedBitmap04()
		{
			if (!ImageResources.resourceCache.ContainsKey(ResourceKeys.StringDecoder.vyXGK203wmd(449842)))
			{
				ImageResources.resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(449842)] = RuntimeHelpers.GetObjectValue(ImageResources.Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(449842), ImageResources.resourceCulture));
			}
			try
			{
				_ = ((Bitmap)ImageResources.resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(449842)]).Width;
			}
			catch (Exception projectError)
			{
				ProjectData.SetProjectError(projectError);
				ImageResources.resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(449842)] = RuntimeHelpers.GetObjectValue(ImageResources.Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(449842), ImageResources.resourceCulture));
				ProjectData.ClearProjectError();
			}
			return (Bitmap)ImageResources.resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(449842)];
		}

		/// <summary>
		/// Same steps as CachedBitmap012, keyed by the string decoded from 449868.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static Bitmap CachedBitmap052()
		{
			if (!ImageResources.resourceCache.ContainsKey(ResourceKeys.StringDecoder.vyXGK203wmd(449868)))
			{
				ImageResources.resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(449868)] = RuntimeHelpers.GetObjectValue(ImageResources.Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(449868), ImageResources.resourceCulture));
			}
			try
			{
				_ = ((Bitmap)ImageResources.resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(449868)]).Width;
			}
			catch (Exception projectError)
			{
				ProjectData.SetProjectError(projectError);
				ImageResources.resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(449868)] = RuntimeHelpers.GetObjectValue(ImageResources.Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(449868), ImageResources.resourceCulture));
				ProjectData.ClearProjectError();
			}
			return (Bitmap)ImageResources.resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(449868)];
		}

		/// <summary>
		/// Same steps as CachedBitmap012, keyed by the string decoded from 449886.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static Bitmap CachedBitmap062()
		{
			if (!ImageResources.resourceCache.ContainsKey(ResourceKeys.StringDecoder.vyXGK203wmd(449886)))
			{
				ImageResources.resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(449886)] = RuntimeHelpers.GetObjectValue(ImageResources.Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(449886), ImageResources.resourceCulture));
			}
			try
			{
				_ = ((Bitmap)ImageResources.resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(449886)]).Width;
			}
			catch (Exception projectError)
			{
				ProjectData.SetProjectError(projectError);
				ImageResources.resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(449886)] = RuntimeHelpers.GetObjectValue(ImageResources.Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(449886), ImageResources.resourceCulture));
				ProjectData.ClearProjectError();
			}
			return (Bitmap)ImageResources.resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(449886)];
		}

		/// <summary>
		/// Same steps as CachedBitmap012, keyed by the string decoded from 449904.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static Bitmap CachedBitmap07()
		{
			if (!ImageResources.resourceCache.ContainsKey(ResourceKeys.StringDecoder.vyXGK203wmd(449904)))
			{
				ImageResources.resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(449904)] = RuntimeHelpers.GetObjectValue(ImageResources.Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(449904), ImageResources.resourceCulture));
			}
			try
			{
				_ = ((Bitmap)ImageResources.resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(449904)]).Width;
			}
			catch (Exception projectError)
			{
				ProjectData.SetProjectError(projectError);
				ImageResources.resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(449904)] = RuntimeHelpers.GetObjectValue(ImageResources.Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(449904), ImageResources.resourceCulture));
				ProjectData.ClearProjectError();
			}
			return (Bitmap)ImageResources.resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(449904)];
		}

		/// <summary>
		/// Same steps as CachedBitmap012, keyed by the string decoded from 449922.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static Bitmap CachedBitmap082()
		{
			if (!ImageResources.resourceCache.ContainsKey(ResourceKeys.StringDecoder.vyXGK203wmd(449922)))
			{
				ImageResources.resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(449922)] = RuntimeHelpers.GetObjectValue(ImageResources.Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(449922), ImageResources.resourceCulture));
			}
			try
			{
				_ = ((Bitmap)ImageResources.resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(449922)]).Width;
			}
			catch (Exception projectError)
			{
				ProjectData.SetProjectError(projectError);
				ImageResources.resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(449922)] = RuntimeHelpers.GetObjectValue(ImageResources.Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(449922), ImageResources.resourceCulture));
				ProjectData.ClearProjectError();
			}
			return (Bitmap)ImageResources.resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(449922)];
		}

		/// <summary>
		/// Same steps as CachedBitmap012, keyed by the string decoded from 449936.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static Bitmap CachedBitmap09()
		{
			if (!ImageResources.resourceCache.ContainsKey(ResourceKeys.StringDecoder.vyXGK203wmd(449936)))
			{
				ImageResources.resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(449936)] = RuntimeHelpers.GetObjectValue(ImageResources.Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(449936), ImageResources.resourceCulture));
			}
			try
			{
				_ = ((Bitmap)ImageResources.resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(449936)]).Width;
			}
			catch (Exception projectError)
			{
				ProjectData.SetProjectError(projectError);
				ImageResources.resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(449936)] = RuntimeHelpers.GetObjectValue(ImageResources.Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(449936), ImageResources.resourceCulture));
				ProjectData.ClearProjectError();
			}
			return (Bitmap)ImageResources.resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(449936)];
		}

		/// <summary>
		/// Same steps as CachedBitmap012, keyed by the string decoded from 449958.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static Bitmap CachedBitmap102()
		{
			if (!ImageResources.resourceCache.ContainsKey(ResourceKeys.StringDecoder.vyXGK203wmd(449958)))
			{
				ImageResources.resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(449958)] = RuntimeHelpers.GetObjectValue(ImageResources.Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(449958), ImageResources.resourceCulture));
			}
			try
			{
				_ = ((Bitmap)ImageResources.resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(449958)]).Width;
			}
			catch (Exception projectError)
			{
				ProjectData.SetProjectError(projectError);
				ImageResources.resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(449958)] = RuntimeHelpers.GetObjectValue(ImageResources.Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(449958), ImageResources.resourceCulture));
				ProjectData.ClearProjectError();
			}
			return (Bitmap)ImageResources.resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(449958)];
		}

		/// <summary>
		/// Same steps as CachedBitmap012, keyed by the string decoded from 449976.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static Bitmap CachedBitmap112()
		{
			if (!ImageResources.resourceCache.ContainsKey(ResourceKeys.StringDecoder.vyXGK203wmd(449976)))
			{
				ImageResources.resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(449976)] = RuntimeHelpers.GetObjectValue(ImageResources.Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(449976), ImageResources.resourceCulture));
			}
			try
			{
				_ = ((Bitmap)ImageResources.resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(449976)]).Width;
			}
			catch (Exception projectError)
			{
				ProjectData.SetProjectError(projectError);
				ImageResources.resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(449976)] = RuntimeHelpers.GetObjectValue(ImageResources.Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(449976), ImageResources.resourceCulture));
				ProjectData.ClearProjectError();
			}
			return (Bitmap)ImageResources.resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(449976)];
		}

		/// <summary>
		/// Same steps as CachedBitmap012, keyed by the string decoded from 450002.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static Bitmap CachedBitmap122()
		{
			if (!ImageResources.resourceCache.ContainsKey(ResourceKeys.StringDecoder.vyXGK203wmd(450002)))
			{
				ImageResources.resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(450002)] = RuntimeHelpers.GetObjectValue(ImageResources.Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(450002), ImageResources.resourceCulture));
			}
			try
			{
				_ = ((Bitmap)ImageResources.resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(450002)]).Width;
			}
			catch (Exception projectError)
			{
				ProjectData.SetProjectError(projectError);
				ImageResources.resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(450002)] = RuntimeHelpers.GetObjectValue(ImageResources.Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(450002), ImageResources.resourceCulture));
				ProjectData.ClearProjectError();
			}
			return (Bitmap)ImageResources.resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(450002)];
		}

		/// <summary>
		/// Same steps as CachedBitmap012, keyed by the string decoded from 450014.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static Bitmap CachedBitmap13()
		{
			if (!ImageResources.resourceCache.ContainsKey(ResourceKeys.StringDecoder.vyXGK203wmd(450014)))
			{
				ImageResources.resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(450014)] = RuntimeHelpers.GetObjectValue(ImageResources.Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(450014), ImageResources.resourceCulture));
			}
			try
			{
				_ = ((Bitmap)ImageResources.resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(450014)]).Width;
			}
			catch (Exception projectError)
			{
				ProjectData.SetProjectError(projectError);
				ImageResources.resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(450014)] = RuntimeHelpers.GetObjectValue(ImageResources.Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(450014), ImageResources.resourceCulture));
				ProjectData.ClearProjectError();
			}
			return (Bitmap)ImageResources.resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(450014)];
		}

		/// <summary>
		/// Same steps as CachedBitmap012, keyed by the string decoded from 450034, the last of the
		/// fifteen accessors that share the one cache.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static Bitmap CachedBitmap14()
		{
			if (!ImageResources.resourceCache.ContainsKey(ResourceKeys.StringDecoder.vyXGK203wmd(450034)))
			{
				ImageResources.resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(450034)] = RuntimeHelpers.GetObjectValue(ImageResources.Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(450034), ImageResources.resourceCulture));
			}
			try
			{
				_ = ((Bitmap)ImageResources.resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(450034)]).Width;
			}
			catch (Exception projectError)
			{
				ProjectData.SetProjectError(projectError);
				ImageResources.resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(450034)] = RuntimeHelpers.GetObjectValue(ImageResources.Manager.GetObject(ResourceKeys.StringDecoder.vyXGK203wmd(450034), ImageResources.resourceCulture));
				ProjectData.ClearProjectError();
			}
			return (Bitmap)ImageResources.resourceCache[ResourceKeys.StringDecoder.vyXGK203wmd(450034)];
		}
	}
}
