/*
 * Component records used inside the device detail data. skBase_Info supplies name, caption,
 * description and status. Every other class here derives from it except skDisk_Info, which stands
 * alone with its own name field. Subclasses add manufacturer, serial number, size and version
 * fields, and skProcessor_Info and skBaseBoard_Info also expose a GetDescription method. All
 * members are public fields with no checks, so each value is whatever the filling code stores.
 */
using System;
using System.Collections.Generic;

namespace quameVik.Android { public class skBase_Info
    {
        public string name;
        public string caption;
        public string description;
        public string status;
    }
}
namespace quameVik.Android { public class skOperatingSystem_Info : skBase_Info
    {
        public string manu;
        public string version;
    }
}
namespace quameVik.Android { public class skComputerSystem_Info : skBase_Info
    {
        public string manu;
        public string model;
    }
}
namespace quameVik.Android { public class skGraphics_Card_Info : skBase_Info
    {
        /// <summary>
        /// The size is a long, like the sizes in the memory and disk drive records.
        /// </summary>
        public long size;
        public string video_processor;
        public string driver_version;
    }
}
namespace quameVik.Android { public class skMemory_Info : skBase_Info
    {
        public string sn;
        public string manu;
        public string locator;
        public long size;   // On Bytes
        public int width;   // 64bit or 32bit
        public int speed;   // MHZ
    }
}
namespace quameVik.Android { public class skProcessor_Info : skBase_Info
    {
        public string manu;
        public int number_cores;
        public int number_logical_processors;
        public int speed;   // MHZ
        public int l2_cache_size;
        public int l3_cache_size;
        /// <summary>
        /// voltage is the only double field among these records.
        /// </summary>
        public double voltage ;
        public string sn;
        public int width; // 64bit or 32bit
        public string GetDescription()
        {
            return default;
        }
    }
}
namespace quameVik.Android { public class skBaseBoard_Info : skBase_Info
    {
        public string manu;
        public string sn;
        public string product;
        public string GetDescription()
        {
            return default;
        }
    }
}
namespace quameVik.Android { public class skBIOS_Info : skBase_Info
    {
        public string manu;
        public string sn;
        public string version;
        /// <summary>
        /// release_date is a DateTime struct, so an unset record holds DateTime.MinValue rather
        /// than null.
        /// </summary>
        public DateTime release_date;
    }
}
namespace quameVik.Android { public class skDiskDrive_Info : skBase_Info
    {
        public int index;
        public string manu;
        public string sn;
        public string mode; // Firmware mode=VER4U003 
        public long size; // On Byte
        public string type;
        /// <summary>
        /// The list is null until assigned, since the field has no initializer.
        /// </summary>
        public List<string> volume_list; // example="G", "D"
    }
}
namespace quameVik.Android { public class skDisk_Info
    {
        /// <summary>
        /// skDisk_Info declares its own name field because it does not inherit skBase_Info.
        /// </summary>
        public string name;
        public long total_size;
        public long free_size;
        public string type; // fat、ntfs、fat16、fat32、NET
    }
}
namespace quameVik.Android { public class skIP_Info : skBase_Info
    {
        public string physical_address;
        public bool dhcp_enabled;
        public string ipv4_address;
        /// <summary>
        /// The IPv6 group below has the same five fields as this IPv4 group.
        /// </summary>
        public string ipv4_subnet_mast;
        public string ipv4_default_gateway;
        public string ipv4_dns_first;
        public string ipv4_dns_second;

        public string ipv6_address;
        public string ipv6_subnet_mast;
        public string ipv6_default_gateway;
        public string ipv6_dns_first;
        public string ipv6_dns_second;
    }
}
namespace quameVik.Android { public class skDisplay_Info : skBase_Info
    {
        /// <summary>
        /// display_index and collection_index are long, while every other number in this class is
        /// an int.
        /// </summary>
        public long display_index;
        public long collection_index;
        public string instance_name;
        public string product_code;
        public string sn;
        public string manu;
        public int manu_year;
        public int manu_week;
        public int physical_width;
        public int physical_height;
        public int display_type; //普通，支持触屏 0.普通 1.支持触屏
        public int max_width;
        public int max_height;
        public string display_name;
        public int frequency;
        public int bits_per_pel;
        public int orientation;
        public int current_width;
        public int current_height;
    }
}
namespace quameVik.Android { public class skSound_Card_Info : skBase_Info
    {
        /// <summary>
        /// Adds only a manufacturer field to the shared base fields.
        /// </summary>
        public string manu;
    }
}
