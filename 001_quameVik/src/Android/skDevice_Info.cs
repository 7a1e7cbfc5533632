/*
 * Device description records arranged in two levels. skDevice_Base holds the identity fields that
 * every device shares, and two subclasses add either connection and capability fields or detailed
 * hardware and operating-system data. skDevice_Detail_Info also holds the per-component records,
 * some as single objects and some as lists, and offers methods that turn them into description
 * strings, plus a static size formatter. The classes are plain holders with public fields, so any
 * code may set them in any order.
 */
using System;
using System.Collections.Generic;

namespace quameVik.Android { public class skDevice_Base
        {
        #region 成员变量
            /// <summary>
            /// The identifier is a string, separate from the name and computer_name fields below.
            /// </summary>
            public string unique_id;
            public quameVik.Android.AirDeviceType device_type;
            public string name;
            public string computer_name;
            public string manu;
            public string model;
            /// <summary>
            /// The application version is an int, while os_version is a string.
            /// </summary>
            public int app_version;
            public string os_version;
            /// <summary>
            /// Stored as an int, as are the availability and support fields of skDevice_Info, while
            /// display_show_mouse there is a bool.
            /// </summary>
            public int use_wifi;
        #endregion
        }
    }
namespace quameVik.Android { public class skDevice_Info : skDevice_Base
        {
        #region 成员变量
            public string local_ip;
            public int local_port;
            public int microphone_available;
            public int speaker_available;
            public int is_lan;
            public int support_ar;
            public int support_2d_camera;
            public int ar_install;
            public int default_microphone_status;
            public int default_speaker_status;
            /// <summary>
            /// Safe mode and wallpaper state use enum types, unlike the int fields around them.
            /// </summary>
            public skDeviceActionStatus display_in_safe_mode;
            public bool display_show_mouse;
            public int display_screen_index;
            public int display_screen_count;
            public skWallpaperStatus display_hide_wallpaper;
            public int recVipType; // 1: vip, 0:非vip
        #endregion
        }
    }
namespace quameVik.Android {

    /// <summary>
    /// This class shares skDevice_Base with skDevice_Info but not its connection fields, so a
    /// detail record has no local_ip or local_port.
    /// </summary>
    public class skDevice_Detail_Info : skDevice_Base
    {
        #region 成员变量
        /// <summary>
        /// Sizes are long, which leaves room for values beyond the int range.
        /// </summary>
        public long storage_size;
        public long storage_free_size;
        public int screen_width;
        public int screen_height;
        public int screen_scale;
        public string origin_name;
        public string origin_model;
        public long sdcard_size;
        public long sdcard_free_size;
        public bool is_root;

        public string os_name;
        public string os_version_name;
        public string os_version_code;

        public int os_type;
        public long system_size;
        public long total_size;
        public string mac;
        public string cpu_desc;
        public string board_desc;
        public string memory_desc;
        public string disk_desc;
        public string graphics_desc;
        public string display_desc;
        public string sound_desc;
        public string network_desc;
        #endregion

        #region
        public DateTime os_utc_time;
        public int os_timezone;  // Minutes
        public long os_runtime;  // Second

        public float cpu_usage;
        public float cpu_temperature;

        public long memory_usage_rate; // %

        public long memory_physical_total_psize;  // Byte 物理内存
        public long memory_physical_free_size; // Byte

        public long memory_virtual_total_psize;  // Byte
        public long memory_virtual_free_size; // Byte

        /// <summary>
        /// These fields hold the component records declared alongside skBase_Info. They stay null
        /// until assigned, because none of them has an initializer.
        /// </summary>
        public List<skGraphics_Card_Info> graphics_list;
        public List<skMemory_Info> memory_list;
        public skProcessor_Info cpu_info;
        public skBaseBoard_Info board_info;
        public skBIOS_Info bios_info;
        public List<skDiskDrive_Info> disk_drive_list;
        public List<skDisk_Info> disk_logical_list;
        public List<skDisplay_Info> display_list;
        public List<skIP_Info> network_list;
        public List<skSound_Card_Info> sound_list;

        #endregion
        #region 描述格式化
        public string GetDescriptionForMemeory()
        {
            return default;
        }
        public string GetDescriptionForDiskDrive()
        {
            return default;
        }
        /// <summary>
        /// The method is static, so callers can format a size without a detail record. It takes the
        /// raw size as a long plus an isMac flag.
        /// </summary>
        public static string FormatFileSize(long filesize, bool isMac)
        {
            return default;
        }
        public string GetDescriptionForGraphics()
        {
            return default;
        }
        public string GetDescriptionForDisplay()
        {
            return default;
        }
        public string GetDescriptionForSound()
        {
            return default;
        }
        public string GetDescriptionForNetwork()
        {
            return default;
        }
        public string GetMacAddress()
        {
            return default;
        }
        #endregion
    }
}
