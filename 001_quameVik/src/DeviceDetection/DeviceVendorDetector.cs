/*
 * Works out a vendor label for a USB device from its lowercased hardware id, through one shared
 * instance reached via Instance. DetectVendor picks one of two paths. Ids containing one marker
 * substring go through a fixed chain of substring tests in MapHardwareIdToVendor. All other ids
 * are searched for the first keyword in keywordMap, and ResolveVendor then either applies a fixed
 * override or returns that keyword's mapped value. keywordMap starts empty and is replaced
 * wholesale by SetKeywordMap. ContainsKnownKeyword checks the same table on its own.
 */
using System.Collections.Specialized;
using quameVik.Android;
using System;
using System.Runtime.CompilerServices;

namespace DeviceDetection
{
    internal sealed class DeviceVendorDetector
    {
        /// <summary>
        /// Keyword-to-label table used by DetectVendor, ResolveVendor and ContainsKnownKeyword. It
        /// starts empty, so until SetKeywordMap supplies entries, every id without the marker falls
        /// to the fallback result. StringDictionary lowercases keys when they are added and when
        /// they are looked up.
        /// </summary>
        private StringDictionary keywordMap;
		
		/// <summary>
		/// Assigned once by the static constructor before any member of the type is first used;
		/// Instance returns it.
		/// </summary>
		private static readonly DeviceVendorDetector instance;

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        private DeviceVendorDetector()
        {
            this.keywordMap = new StringDictionary();
        }
		
		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal StringDictionary GetKeywordMap()
        {
            return this.keywordMap;
        }

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal void SetKeywordMap(StringDictionary value)
        {
            this.keywordMap = value;
        }
		
		public static DeviceVendorDetector Instance
        {
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
			get {
                return DeviceVendorDetector.instance;
            }
        }
		
		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        private string MapHardwareIdToVendor(string hardwareId)
        {
            string text = hardwareId;
            string id = text;
            if (id.Contains(ResourceKeys.StringDecoder.vyXGK203wmd(225616)) || id.Contains(ResourceKeys.StringDecoder.vyXGK203wmd(225636)) || id.Contains(ResourceKeys.StringDecoder.vyXGK203wmd(225656)) || id.Contains(ResourceKeys.StringDecoder.vyXGK203wmd(225676)) || id.Contains(ResourceKeys.StringDecoder.vyXGK203wmd(225696)) || id.Contains(ResourceKeys.StringDecoder.vyXGK203wmd(225716)) || id.Contains(ResourceKeys.StringDecoder.vyXGK203wmd(225736)) || id.Contains(ResourceKeys.StringDecoder.vyXGK203wmd(225756)))
            {
                text = ResourceKeys.StringDecoder.vyXGK203wmd(225776);
            }
            else if (id.Contains(ResourceKeys.StringDecoder.vyXGK203wmd(225788)))
            {
                text = ResourceKeys.StringDecoder.vyXGK203wmd(225808);
            }
            else if (id.Contains(ResourceKeys.StringDecoder.vyXGK203wmd(225824)))
            {
                text = ResourceKeys.StringDecoder.vyXGK203wmd(225844);
            }
            else if (id.Contains(ResourceKeys.StringDecoder.vyXGK203wmd(225880)))
            {
                text = ResourceKeys.StringDecoder.vyXGK203wmd(225900);
            }
            else if (id.Contains(ResourceKeys.StringDecoder.vyXGK203wmd(225922)))
            {
                text = ResourceKeys.StringDecoder.vyXGK203wmd(225942);
            }
            else if (id.Contains(ResourceKeys.StringDecoder.vyXGK203wmd(225978)))
            {
                text = ResourceKeys.StringDecoder.vyXGK203wmd(225998);
            }
            else if (id.Contains(ResourceKeys.StringDecoder.vyXGK203wmd(226022)))
            {
                text = ResourceKeys.StringDecoder.vyXGK203wmd(226042);
            }
            else if (id.Contains(ResourceKeys.StringDecoder.vyXGK203wmd(226090)))
            {
                text = ResourceKeys.StringDecoder.vyXGK203wmd(226110);
            }
            else if (id.Contains(ResourceKeys.StringDecoder.vyXGK203wmd(226130)))
            {
                text = ResourceKeys.StringDecoder.vyXGK203wmd(226150);
            }
            else if (id.Contains(ResourceKeys.StringDecoder.vyXGK203wmd(226186)))
            {
                text = ResourceKeys.StringDecoder.vyXGK203wmd(226206);
            }
            else if (id.Contains(ResourceKeys.StringDecoder.vyXGK203wmd(226218)))
            {
                text = ResourceKeys.StringDecoder.vyXGK203wmd(226238);
            }
            else if (id.Contains(ResourceKeys.StringDecoder.vyXGK203wmd(226270)) || id.Contains(ResourceKeys.StringDecoder.vyXGK203wmd(226290)))
            {
                text = ResourceKeys.StringDecoder.vyXGK203wmd(226310);
            }
            else if (id.Contains(ResourceKeys.StringDecoder.vyXGK203wmd(226332)))
            {
                text = ResourceKeys.StringDecoder.vyXGK203wmd(226352);
            }
            else if (id.Contains(ResourceKeys.StringDecoder.vyXGK203wmd(226388)) || id.Contains(ResourceKeys.StringDecoder.vyXGK203wmd(226408)) || id.Contains(ResourceKeys.StringDecoder.vyXGK203wmd(226428)) || id.Contains(ResourceKeys.StringDecoder.vyXGK203wmd(226448)) || id.Contains(ResourceKeys.StringDecoder.vyXGK203wmd(226468)) || id.Contains(ResourceKeys.StringDecoder.vyXGK203wmd(226488)))
            {
                text = ResourceKeys.StringDecoder.vyXGK203wmd(226206);
            }
            else if (id.Contains(ResourceKeys.StringDecoder.vyXGK203wmd(226508)))
            {
                text = ResourceKeys.StringDecoder.vyXGK203wmd(226528);
            }
            else if (id.Contains(ResourceKeys.StringDecoder.vyXGK203wmd(226548)) || id.Contains(ResourceKeys.StringDecoder.vyXGK203wmd(226568)))
            {
                text = ResourceKeys.StringDecoder.vyXGK203wmd(226588);
            }
            else if (id.Contains(ResourceKeys.StringDecoder.vyXGK203wmd(226604)))
            {
                text = ResourceKeys.StringDecoder.vyXGK203wmd(226624);
            }
            else if (id.Contains(ResourceKeys.StringDecoder.vyXGK203wmd(226654)))
            {
                text = ResourceKeys.StringDecoder.vyXGK203wmd(226674);
            }
            else if (id.Contains(ResourceKeys.StringDecoder.vyXGK203wmd(226698)))
            {
                text = ResourceKeys.StringDecoder.vyXGK203wmd(225808);
            }
            else if (id.Contains(ResourceKeys.StringDecoder.vyXGK203wmd(226718)) || id.Contains(ResourceKeys.StringDecoder.vyXGK203wmd(226738)) || id.Contains(ResourceKeys.StringDecoder.vyXGK203wmd(226758)) || id.Contains(ResourceKeys.StringDecoder.vyXGK203wmd(226778)))
            {
                text = ResourceKeys.StringDecoder.vyXGK203wmd(226798);
            }
            else if (id.Contains(ResourceKeys.StringDecoder.vyXGK203wmd(226846)) || id.Contains(ResourceKeys.StringDecoder.vyXGK203wmd(226866)) || id.Contains(ResourceKeys.StringDecoder.vyXGK203wmd(226886)) || id.Contains(ResourceKeys.StringDecoder.vyXGK203wmd(226906)) || id.Contains(ResourceKeys.StringDecoder.vyXGK203wmd(226926)) || id.Contains(ResourceKeys.StringDecoder.vyXGK203wmd(226946)) || id.Contains(ResourceKeys.StringDecoder.vyXGK203wmd(226966)) || id.Contains(ResourceKeys.StringDecoder.vyXGK203wmd(226986)) || id.Contains(ResourceKeys.StringDecoder.vyXGK203wmd(227006)) || id.Contains(ResourceKeys.StringDecoder.vyXGK203wmd(227026)) || id.Contains(ResourceKeys.StringDecoder.vyXGK203wmd(227046)) || id.Contains(ResourceKeys.StringDecoder.vyXGK203wmd(227066)) || id.Contains(ResourceKeys.StringDecoder.vyXGK203wmd(227086)) || id.Contains(ResourceKeys.StringDecoder.vyXGK203wmd(227106)) || id.Contains(ResourceKeys.StringDecoder.vyXGK203wmd(227126)) || id.Contains(ResourceKeys.StringDecoder.vyXGK203wmd(227146)) || id.Contains(ResourceKeys.StringDecoder.vyXGK203wmd(227166)) || id.Contains(ResourceKeys.StringDecoder.vyXGK203wmd(227186)) || id.Contains(ResourceKeys.StringDecoder.vyXGK203wmd(227206)) || id.Contains(ResourceKeys.StringDecoder.vyXGK203wmd(227226)) || id.Contains(ResourceKeys.StringDecoder.vyXGK203wmd(227246)) || id.Contains(ResourceKeys.StringDecoder.vyXGK203wmd(227266)) || id.Contains(ResourceKeys.StringDecoder.vyXGK203wmd(227286)) || id.Contains(ResourceKeys.StringDecoder.vyXGK203wmd(227306)) || id.Contains(ResourceKeys.StringDecoder.vyXGK203wmd(227326)) || id.Contains(ResourceKeys.StringDecoder.vyXGK203wmd(227346)) || id.Contains(ResourceKeys.StringDecoder.vyXGK203wmd(227366)))
            {
                text = ResourceKeys.StringDecoder.vyXGK203wmd(227386);
            }
            else
            {
                text = ResourceKeys.StringDecoder.vyXGK203wmd(227428);
            }
            return text;
        }
		
		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        private string ResolveVendor(string hardwareId, string matchedKey)
        {
            string text = hardwareId;
            string id = text;
            if (id.Contains(AndroidDeviceVendors.FMxCGVd0VFN()) || id.Contains(AndroidDeviceVendors.BxxCGNKUBeC()))
            {
                text = ResourceKeys.StringDecoder.vyXGK203wmd(184094);
            }
            else if (id.Contains(AndroidDeviceVendors.iPhCGjVQYLi()) || id.Contains(AndroidDeviceVendors.In7CGHQL3GT()))
            {
                text = ResourceKeys.StringDecoder.vyXGK203wmd(227452);
            }
            else if (id.Contains(AndroidDeviceVendors.Meitu0001))
            {
                text = ResourceKeys.StringDecoder.vyXGK203wmd(227472);
            }
            else
            {
                text = keywordMap[matchedKey];
            }
            return text;
        }
		
		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public string DetectVendor(UsbDevice usbDev)
        {
            string text = usbDev.HardwareId.ToLower();
            if (text.Contains(ResourceKeys.StringDecoder.vyXGK203wmd(223998)))
            {
                text = this.MapHardwareIdToVendor(text);
            }
            else
            {
                string matchedKey = string.Empty;
                // Takes the first key that occurs in the id. StringDictionary enumerates in hash
                // order, not insertion order. So when two keys both occur, for example a short key
                // inside a longer one, the one that wins is not set by the order entries were
                // added.
                foreach (string item in keywordMap.Keys)
                {
                    if (text.Contains(item))
                    {
                        matchedKey = item;
                        break;
                    }
                }
                // No key matched, or the table is empty: the fallback at 207468 is returned and
                // ResolveVendor is not called.
                if (string.IsNullOrEmpty(matchedKey))
                {
                    text = ResourceKeys.StringDecoder.vyXGK203wmd(207468);
                }
                else
                {
                    text = this.ResolveVendor(text, matchedKey);
                }
            }
            return text;
        }
		
		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal bool ContainsKnownKeyword(string value)
        {
            string text = value.ToLowerInvariant();
            bool result = false;
            try
            {
                foreach (string item in keywordMap.Keys)
                {
                    if (text.Contains(item.ToLowerInvariant()))
                    {
                        result = true;
                        break;
                    }
                }
            }
            catch (Exception)
            {
            }
            return result;
        }
		
		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        static DeviceVendorDetector()
        {
            instance = new DeviceVendorDetector();
        }
    }
}
