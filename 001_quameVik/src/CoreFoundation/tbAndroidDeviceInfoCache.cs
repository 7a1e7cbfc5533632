/*
 * Keeps a SQLite table of device records and rebuilds a shared in-memory device list from it. The
 * private constructor, reached through GetInstanse, reads every row through Datas, turns each
 * tbDeviceInfo into a CfgFileParser.DeviceInfoPara carrying a CfgFileParser.AndroidDeviceInfo, and
 * appends it to CfgFileParser.DeviceConfig.DeviceInfolist. Save goes the other way: it copies that
 * shared list into a DataTable and writes each entry into the table with insert or replace inside
 * one transaction. AddDeviceCacheData and RemoveCacheData change the table directly and then call
 * Save. As a result, the table's final contents follow the shared list as well as the direct
 * change.
 */
using System;
using System.Collections.Generic;
using System.Data;

namespace quameVik.CoreFoundation
{
    /// <summary>
    /// Android设备数据缓存
    /// </summary>
    public class tbAndroidDeviceInfoCache
    {
        #region 属性
        /// <summary>
        /// Staging table that Save rebuilds from scratch on every call; it holds rows only between
        /// filling them from the shared list and writing them to SQLite.
        /// </summary>
        private DataTable mydataTable;
        private string LocalXMLPath;

        /// <summary>
        /// 上传时间对应的KEY
        /// </summary>
        public string UPLOADTIMEKEY = "UPLOADTIME";

        /// <summary>
        /// 获取离线数据
        /// </summary>
        public List<tbDeviceInfo> Datas
        {
            // Yields null when the count query returns null or "0". Otherwise it yields a list
            // with one tbDeviceInfo per row, in uid order.
            get
            {
                //读取数据表各行数据,转换为List<tbDeviceInfo>类型
                if (DataBase.Sqlite.SQLManager.GetValue("select count(1) from tbAndroidDeviceInfoCache") == null)
                {
                    // A null count result gives null rather than an empty list, so callers of
                    // Datas must check for null before iterating.
                    return null;
                }
                else if (DataBase.Sqlite.SQLManager.GetValue("select count(1) from tbAndroidDeviceInfoCache").ToString().Trim() == "0")
                {
                    // The count is compared as trimmed text, so a zero count also gives null. On
                    // this path the count query runs a second time.
                    return null;
                }
                else
                {
                    List<tbDeviceInfo> datas = new List<tbDeviceInfo>();
                    Loader.tbAndroidDeviceInfoBaseLoader deviceInfoBaseLoader = new Loader.tbAndroidDeviceInfoBaseLoader();
                    // With the char(120) uid column that Save creates, SQLite compares uid as text
                    // here, so "10" sorts before "9". The max() queries cast to int so that they
                    // get the numeric maximum instead.
                    System.Data.DataTable dataTable = DataBase.Sqlite.SQLManager.GetDataSet("SELECT * FROM tbAndroidDeviceInfoCache ORDER BY uid ASC");
                    if (dataTable != null && dataTable.Rows.Count > 0)
                    {
                        // Each row index i is handed to the loader, which fills a fresh
                        // tbDeviceInfo from that row of dataTable.
                        for (int i = 0; i < dataTable.Rows.Count; i = i + 1)
                        {
                            tbDeviceInfo deviceInfo = new tbDeviceInfo();
                            deviceInfoBaseLoader.GetObjectByDataTable(deviceInfo,dataTable,i);
                            // Only the row whose uid equals the numeric maximum keeps its stored
                            // timestamp; every other row gets the current time. For example, with
                            // uids 1, 2 and 3, only row 3 keeps its saved year through second, and
                            // rows 1 and 2 get DateTime.Now. The max query is re-run once per row.
                            if (deviceInfo.uid == Convert.ToInt32(DataBase.Sqlite.SQLManager.GetValue("SELECT max(cast(uid as int)) FROM tbAndroidDeviceInfoCache")))
                            {
                                // The six stored date parts are parsed with Convert.ToInt32 and
                                // combined. An out-of-range combination, or a part that does not
                                // parse, throws here and is not caught by this getter.
                                DateTime databaseTime = new DateTime(Convert.ToInt32(dataTable.Rows[i]["year"]), Convert.ToInt32(dataTable.Rows[i]["month"]), Convert.ToInt32(dataTable.Rows[i]["day"]), Convert.ToInt32(dataTable.Rows[i]["hour"]), Convert.ToInt32(dataTable.Rows[i]["minute"]), Convert.ToInt32(dataTable.Rows[i]["second"]));
                                deviceInfo.startTime = databaseTime;
                            }
                            else
                            {
                                // Non-latest rows are stamped with the moment they are read, so
                                // their times change on each read.
                                deviceInfo.startTime = DateTime.Now;
                            }
                            
                            datas.Add(deviceInfo);
                        }
                    }
                    // Can be an empty list when the count was nonzero but the data-set query
                    // returned null or no rows.
                    return datas;
                }
            }
        }

        #endregion

        #region 构造函数
        /// <summary>
        /// 单件模式,全局对象不为null
        /// </summary>
        /// <returns></returns>
        public static tbAndroidDeviceInfoCache GetInstanse()
        {
            // The outer check skips the lock once the instance exists, so later calls cost only a
            // null test.
            if (mytbAndroidDeviceInfoCache == null)
            {
                lock (lockhelper)
                {
                    // A second check inside the lock means two threads that both passed the outer
                    // check still create only one instance.
                    if (mytbAndroidDeviceInfoCache == null)
                    {
                        // Construction appends the table's rows to the shared device list, so a
                        // second construction would add every record to that list twice.
                        mytbAndroidDeviceInfoCache = new tbAndroidDeviceInfoCache();
                    }
                }
            }
            return mytbAndroidDeviceInfoCache;
        }

        /// <summary>
        /// 构造函数
        /// </summary>
        private tbAndroidDeviceInfoCache()
        {
            // With a null or zero count the constructor does nothing, leaving the shared list as
            // it was. Otherwise it restores the list from the table.
            if (DataBase.Sqlite.SQLManager.GetValue("select count(1) from tbAndroidDeviceInfoCache") == null)
            {
                
            }
            else if (DataBase.Sqlite.SQLManager.GetValue("select count(1) from tbAndroidDeviceInfoCache").ToString().Trim() == "0")
            {
                
            }
            else
            {
                #region 还原全局类

                // Datas repeats the count check and then reads all rows, with only the highest-uid
                // record carrying its stored time.
                List<tbDeviceInfo> deviceInfos = this.Datas;

                foreach (tbDeviceInfo t in deviceInfos)
                {
                    CfgFileParser.DeviceInfoPara item = new CfgFileParser.DeviceInfoPara();
                    #region MyRegion

                    item = new CfgFileParser.DeviceInfoPara();
                    // Fields are copied one by one from the stored record. Any DeviceInfoPara
                    // field not named here keeps the value a new DeviceInfoPara starts with.
                    item.Key = t.Key;
                    item.DeviceColor = t.DeviceColor;
                    item.DeviceName = t.DeviceName;
                    item.DeviceClass = t.DeviceClass;
                    item.ModelNumber = t.ModelNumber;
                    item.UniqueDeviceID = t.UniqueDeviceID;
                    item.IntegratedCircuitCardIdentity = t.IntegratedCircuitCardIdentity;
                    item.InternationalMobileEquipmentIdentity = t.InternationalMobileEquipmentIdentity;
                    item.InternationalMobileSubscriberIdentity = t.InternationalMobileSubscriberIdentity;
                    item.ActivationState = t.ActivationState;
                    item.BasebandBootloaderVersion = t.BasebandBootloaderVersion;
                    item.BasebandVersion = t.BasebandVersion;
                    item.SerialNumber = t.SerialNumber;
                    item.BluetoothAddress = t.BluetoothAddress;
                    item.MLBSerialNumber = t.MLBSerialNumber;
                    item.RegionInfo = t.RegionInfo;
                    item.ProductVersion = t.ProductVersion;
                    item.ProductType = t.ProductType;
                    item.PasswordProtected = t.PasswordProtected;
                    item.BuildVersion = t.BuildVersion;
                    item.FirmwareVersion = t.FirmwareVersion;
                    item.BasebandGoldCertId = t.BasebandGoldCertId;
                    item.BasebandSerialNumber = t.BasebandSerialNumber;
                    item.HardwareModel = t.HardwareModel;
                    item.Keyboard = t.Keyboard;
                    item.JailbreakStatus = t.JailbreakStatus;
                    item.PhoneNumber = t.PhoneNumber;
                    item.WiFiAddress = t.WiFiAddress;
                    item.UniqueChipID = t.UniqueChipID;
                    item.AppleID = t.AppleID;
                    item.IsJailbreak = t.IsJailbreak;
                    item.IsAppSyncInstalled = t.IsAppSyncInstalled;
                    item.IsCydiaInstalled = t.IsCydiaInstalled;
                    item.IsDeviceExist = t.IsDeviceExist;
                    item.SalesInfo = t.SalesInfo;
                    item.SalesAreaValue = t.SalesAreaValue;
                    item.DeviceImage = t.DeviceImage;
                    item.CPUArchitecture = t.CPUArchitecture;
                    item.Uses24HourClock = t.Uses24HourClock;
                    item.TimeZoneOffsetFromUTC = t.TimeZoneOffsetFromUTC;
                    item.IsFromAppleWeb = t.IsFromAppleWeb;
                    item.Identifier = t.Identifier;
                    item.advertisingIdentifier = t.advertisingIdentifier;
                    item.identifierForVendor = t.identifierForVendor;
                    item.tuitype = t.tuitype;
                    item.mac = t.mac;

                    // SoftId and Uid come straight from the stored record; the remaining values
                    // are read back from item.
                    CfgFileParser.AndroidDeviceInfo ANDDEV = new CfgFileParser.AndroidDeviceInfo();
                    ANDDEV.SoftId = t.softId;
                    ANDDEV.Uid = t.uid;
                    ANDDEV.Mac = item.mac;

                    ANDDEV.Uuid = item.UniqueDeviceID;
                    // ANDROID_ID, Model and the HW_ and W3M_ values below are read from item,
                    // which this loop never assigns, so they carry what a new DeviceInfoPara
                    // starts with.
                    ANDDEV.AndroidID = item.ANDROID_ID;
                    ANDDEV.Imei = item.InternationalMobileEquipmentIdentity;
                    ANDDEV.Imsi = item.InternationalMobileSubscriberIdentity;
                    ANDDEV.IsExist = item.IsDeviceExist;
                    ANDDEV.BluetoothAddress = item.BluetoothAddress;
                    ANDDEV.SimId = item.IntegratedCircuitCardIdentity;

                    ANDDEV.HW_ABICONSUMER_ID = item.HW_ABICONSUMER_ID;
                    ANDDEV.HW_ABICOUNTRY_ID = item.HW_ABICOUNTRY_ID;
                    ANDDEV.HW_ABILANG_ID = item.HW_ABILANG_ID;
                    ANDDEV.HW_ABICUSTDEVICE_ID = item.HW_ABICUSTDEVICE_ID;
                    ANDDEV.HW_ABIECNTYPE_ID = item.HW_ABIECNTYPE_ID;
                    ANDDEV.HW_ABIOPTDESIGN_ID = item.HW_ABIOPTDESIGN_ID;
                    ANDDEV.HW_ABIOPTDESIGN2_ID = item.HW_ABIOPTDESIGN2_ID;
                    ANDDEV.HW_Bootloader = item.HW_Bootloader;
                    ANDDEV.HW_CarrierCodeCount = item.HW_CarrierCodeCount;
                    ANDDEV.HW_CreateTime = item.HW_CreateTime;
                    ANDDEV.HW_CSCBADGE = item.HW_CSCBADGE;
                    ANDDEV.HW_CSCVERSION = item.HW_CSCVERSION;
                    ANDDEV.HW_CSCVERSIONINFO = item.HW_CSCVERSIONINFO;
                    ANDDEV.HW_CSCVERSIONINFO_SUB = item.HW_CSCVERSIONINFO_SUB;
                    ANDDEV.HW_CSCVERSIONSTI = item.HW_CSCVERSIONSTI;
                    ANDDEV.HW_DISPLAY = item.HW_DISPLAY;
                    ANDDEV.HW_HARDWARE = item.HW_HARDWARE;
                    ANDDEV.HW_HWREVID = item.HW_HWREVID;
                    ANDDEV.HW_HWREVID_ORG = item.HW_HWREVID_ORG;
                    ANDDEV.HW_HWREVID_TEXT = item.HW_HWREVID_TEXT;
                    ANDDEV.HW_IMSI = item.HW_IMSI;
                    ANDDEV.HW_MANUFACTURER = item.HW_MANUFACTURER;
                    ANDDEV.HW_MD5 = item.HW_MD5;
                    ANDDEV.HW_MODEL = item.HW_MODEL;
                    ANDDEV.HW_MODEL_NUMBER = item.HW_MODEL_NUMBER;
                    ANDDEV.HW_MSISDN = item.HW_MSISDN;
                    ANDDEV.HW_RADIOVERSION = item.HW_RADIOVERSION;
                    ANDDEV.HW_SALECODE = item.HW_SALECODE;
                    ANDDEV.HW_SERIAL = item.HW_SERIAL;
                    ANDDEV.HW_SIMSERIAL = item.HW_SIMSERIAL;
                    ANDDEV.HW_UPDATE_ID = item.HW_UPDATE_ID;
                    ANDDEV.HW_VENDORCODE = item.HW_VENDORCODE;
                    ANDDEV.HW_BOOT_UPDATE_CHECK = item.HW_BOOT_UPDATE_CHECK;
                    ANDDEV.HW_CP_UPDATE_CHECK = item.HW_CP_UPDATE_CHECK;

                    ANDDEV.W3M_BEAM_CODE = item.W3M_BEAM_CODE;
                    ANDDEV.W3M_BEAM_DEVICENAME = item.W3M_BEAM_DEVICENAME;
                    ANDDEV.W3M_BEAM_MODEL = item.Model;
                    // LinkState is the record's 1-based position in deviceInfos; for example, the
                    // third record gets 3. tbDeviceInfo does not override Equals, so IndexOf
                    // matches each element by reference and finds its own slot.
                    ANDDEV.LinkState = deviceInfos.IndexOf(t) + 1;
                    item.AndroidInfo = ANDDEV;
                    // The date parts come from startTime. That is the stored time for the
                    // highest-uid record and the read time for the others.
                    item.Year = t.startTime.Year;
                    item.Month = t.startTime.Month;
                    item.Day = t.startTime.Day;
                    item.Hour = t.startTime.Hour;
                    item.Minute = t.startTime.Minute;
                    item.Second = t.startTime.Second;
                    // Each part is padded to at least two digits, so month 3 becomes "03" and
                    // minute 7 becomes "07". The year keeps all its digits because "00" only sets
                    // a minimum width.
                    item.CreateTime = string.Format("{0}/{1}/{2} {3}:{4}:{5}", item.Year.ToString("00"), item.Month.ToString("00"), item.Day.ToString("00"), item.Hour.ToString("00"), item.Minute.ToString("00"), item.Second.ToString("00"));

                    // Entries are appended to the shared list and nothing clears it first, so
                    // entries already there stay alongside the restored ones.
                    CfgFileParser.DeviceConfig.DeviceInfolist.Add(item);
                    #endregion
                }
                #endregion
            }
        }
        #endregion

        private void SaveToLocalXml()
        {
        }
        /// <summary>
        /// 加入离线数据
        /// </summary>
        /// <param name="info"></param>
        public void AddDeviceCacheData(tbDeviceInfo info)
        {
            // The new uid is the numeric maximum plus one; for example, uids 1 to 4 give 5. If the
            // max query returns null, Convert.ToInt32 yields 0 and the first uid becomes 1.
            tbAndroidDeviceInfoBaseDao baseDao = new tbAndroidDeviceInfoBaseDao();
            info.uid = Convert.ToInt32(DataBase.Sqlite.SQLManager.GetValue("SELECT max(cast(uid as int)) FROM tbAndroidDeviceInfoCache")) + 1;
            baseDao.Insert(info);
            // Save writes rows from the shared list, not from info. A list entry with the same key
            // as info therefore replaces the row just inserted, including its uid.
            this.Save();
        }

        /// <summary>
        /// 删除离线数据
        /// </summary>
        /// <param name="key"></param>
        public bool RemoveCacheData(string key)
        {
            // Every failure inside this block, including one raised by Save, is turned into a
            // false return.
            try
            {
                // Single quotes in the key are doubled for the SQL literal, and a null key is
                // treated as empty. If no row matches and GetValue returns null, uid becomes 0 and
                // the delete below affects nothing.
                int uid = Convert.ToInt32(DataBase.Sqlite.SQLManager.GetValue(string.Format("SELECT uid FROM tbAndroidDeviceInfoCache where key = \'{0}\'", (key ?? string.Empty).Replace("'", "''"))));
                string sql = string.Format("DELETE FROM tbAndroidDeviceInfoCache where uid = {0}", uid);
                int count = DataBase.Sqlite.SQLManager.ExecuteSQL(sql);
                // The method continues only when exactly one row was deleted.
                if (count == 1)
                {
                    // Shifts later uids down by one so they stay contiguous.
                    string sql2 = string.Format("UPDATE tbAndroidDeviceInfoCache SET uid = cast(uid as int)-1 where cast(uid as int) > {0}", uid);

                    count = DataBase.Sqlite.SQLManager.ExecuteSQL(sql2);            
                    // The method returns true only when at least one later uid was shifted. For
                    // example, with uids 1, 2 and 3, removing the key of uid 3 deletes one row and
                    // shifts none. It then returns false and does not call Save.
                    if (count >0)
                    {
                        // Save writes every shared-list entry back with insert or replace, using
                        // the uid each entry holds. Any entry still in that list, including one
                        // with the removed key, is written again.
                        this.Save();
                        return true;
                    }                   
                }

                return false;
            }
            catch (Exception)
            {
                return false;
            }
        }

        /// <summary>
        /// 数据存盘
        /// </summary>
        public void Save()
        {
            // Column order here must match the order of the values added per entry and the
            // placeholder order in the insert statement. There are 55 columns, and DEVICEIMAGE is
            // the 41st.
            mydataTable = new DataTable();
            mydataTable.Columns.Add("key", typeof(string));
            // uid is a string column, so the int Uid placed into it below is stored as text; for
            // example, 3 becomes "3".
            mydataTable.Columns.Add("uid", typeof(string));
            mydataTable.Columns.Add("serialNumber", typeof(string));
            mydataTable.Columns.Add("macAddress", typeof(string));
            mydataTable.Columns.Add("DEVICECOLOR", typeof(string));
            mydataTable.Columns.Add("DEVICENAME", typeof(string));
            mydataTable.Columns.Add("DEVICECLASS", typeof(string));
            mydataTable.Columns.Add("MODELNUMBER", typeof(string));
            mydataTable.Columns.Add("UNIQUEDEVICEID1", typeof(string));
            mydataTable.Columns.Add("ICCID", typeof(string));
            mydataTable.Columns.Add("IMEI", typeof(string));
            mydataTable.Columns.Add("IMSI", typeof(string));
            mydataTable.Columns.Add("ACTIVATION_STATE", typeof(string));
            mydataTable.Columns.Add("BASEBANDBOOTLOADERVERSION", typeof(string));
            mydataTable.Columns.Add("BASEBANDVERSION", typeof(string));
            mydataTable.Columns.Add("SERIALNUMBER", typeof(string));
            mydataTable.Columns.Add("BLUETOOTHADDRESS", typeof(string));
            mydataTable.Columns.Add("MLBSERIALNUMBER", typeof(string));
            mydataTable.Columns.Add("REGIONINFO", typeof(string));
            mydataTable.Columns.Add("PRODUCTVERSION", typeof(string));
            mydataTable.Columns.Add("PRODUCTTYPE", typeof(string));
            mydataTable.Columns.Add("PASSWORDPROTECTED", typeof(string));
            mydataTable.Columns.Add("BUILDVERSION", typeof(string));
            mydataTable.Columns.Add("FIRMWAREVERSION", typeof(string));
            mydataTable.Columns.Add("BASEBANDGOLDCERTID", typeof(string));
            mydataTable.Columns.Add("BASEBANDSERIALNUMBER", typeof(string));
            mydataTable.Columns.Add("HARDWAREPLATFORM", typeof(string));
            mydataTable.Columns.Add("HARDWAREMODEL", typeof(string));
            mydataTable.Columns.Add("KEYBOARD", typeof(string));
            mydataTable.Columns.Add("JAILBREAKSTATUS", typeof(string));
            mydataTable.Columns.Add("PHONENUMBER", typeof(string));
            mydataTable.Columns.Add("WIFIADDRESS", typeof(string));
            mydataTable.Columns.Add("UNIQUECHIPID", typeof(string));
            mydataTable.Columns.Add("APPLEID", typeof(string));
            mydataTable.Columns.Add("ISJAILBREAK", typeof(string));
            mydataTable.Columns.Add("ISAPPSYNCINSTALLED", typeof(string));
            mydataTable.Columns.Add("ISCYDIAINSTALLED", typeof(string));
            mydataTable.Columns.Add("ISDEVICEEXIST", typeof(string));
            mydataTable.Columns.Add("SALESINFO", typeof(string));
            mydataTable.Columns.Add("SALESAREAVALUE", typeof(string));
            // The only non-string column. A null image value placed into it becomes DBNull in the
            // row.
            mydataTable.Columns.Add("DEVICEIMAGE", typeof(byte[]));
            mydataTable.Columns.Add("CPUARCHITECTURE", typeof(string));
            mydataTable.Columns.Add("USES24HOURCLOCK", typeof(string));
            mydataTable.Columns.Add("TIMEZONEOFFSETFROMUTC", typeof(string));
            mydataTable.Columns.Add("ISFROMAPPLEWEB", typeof(string));
            mydataTable.Columns.Add("Identifier", typeof(string));
            mydataTable.Columns.Add("advertisingIdentifier", typeof(string));
            mydataTable.Columns.Add("identifierForVendor", typeof(string));
            mydataTable.Columns.Add("tuitype", typeof(string));
            // The date parts are kept as text in the staging table and are turned back into ints
            // before the insert.
            mydataTable.Columns.Add("year", typeof(string));
            mydataTable.Columns.Add("month", typeof(string));
            mydataTable.Columns.Add("day", typeof(string));
            mydataTable.Columns.Add("hour", typeof(string));
            mydataTable.Columns.Add("minute", typeof(string));
            mydataTable.Columns.Add("second", typeof(string));

            // One row per shared-list entry. Each entry needs a non-null AndroidInfo, because its
            // Uid and Mac are read directly.
            foreach (CfgFileParser.DeviceInfoPara info in CfgFileParser.DeviceConfig.DeviceInfolist)
            {
                List<object> fieldValues = new List<object>();
                fieldValues.Add(info.Key);
                // The uid saved for each entry is the one held in its AndroidInfo, not a value
                // recomputed from the table.
                fieldValues.Add(info.AndroidInfo.Uid);
                // SerialNumber fills both the serialNumber column and the SERIALNUMBER column.
                fieldValues.Add(info.SerialNumber);
                fieldValues.Add(info.AndroidInfo.Mac);
                fieldValues.Add(info.DeviceColor);
                fieldValues.Add(info.DeviceName);
                fieldValues.Add(info.DeviceClass);
                fieldValues.Add(info.ModelNumber);
                fieldValues.Add(info.UniqueDeviceID);
                fieldValues.Add(info.IntegratedCircuitCardIdentity);
                fieldValues.Add(info.InternationalMobileEquipmentIdentity);
                fieldValues.Add(info.InternationalMobileSubscriberIdentity);
                fieldValues.Add(info.ActivationState);
                fieldValues.Add(info.BasebandBootloaderVersion);
                fieldValues.Add(info.BasebandVersion);
                fieldValues.Add(info.SerialNumber);
                fieldValues.Add(info.BluetoothAddress);
                fieldValues.Add(info.MLBSerialNumber);
                fieldValues.Add(info.RegionInfo);
                fieldValues.Add(info.ProductVersion);
                fieldValues.Add(info.ProductType);
                fieldValues.Add(info.PasswordProtected);
                fieldValues.Add(info.BuildVersion);
                fieldValues.Add(info.FirmwareVersion);
                fieldValues.Add(info.BasebandGoldCertId);
                fieldValues.Add(info.BasebandSerialNumber);
                fieldValues.Add(info.HardwarePlatform);
                fieldValues.Add(info.HardwareModel);
                fieldValues.Add(info.Keyboard);
                fieldValues.Add(info.JailbreakStatus);
                fieldValues.Add(info.PhoneNumber);
                fieldValues.Add(info.WiFiAddress);
                fieldValues.Add(info.UniqueChipID);
                fieldValues.Add(info.AppleID);
                // Booleans are stored as the strings "True" or "False".
                fieldValues.Add(info.IsJailbreak.ToString());
                fieldValues.Add(info.IsAppSyncInstalled.ToString());
                fieldValues.Add(info.IsCydiaInstalled.ToString());
                fieldValues.Add(info.IsDeviceExist.ToString());
                fieldValues.Add(info.SalesInfo);
                fieldValues.Add(info.SalesAreaValue);
                // GetPicByteArray is called twice. A null result leaves the cell empty, which the
                // insert step writes as an empty literal.
                fieldValues.Add(info.GetPicByteArray() == null ? null : info.GetPicByteArray());
                fieldValues.Add(info.CPUArchitecture);
                fieldValues.Add(info.Uses24HourClock);
                fieldValues.Add(info.TimeZoneOffsetFromUTC);
                fieldValues.Add(info.IsFromAppleWeb.ToString());
                fieldValues.Add(info.Identifier);
                fieldValues.Add(info.advertisingIdentifier);
                fieldValues.Add(info.identifierForVendor);
                fieldValues.Add(info.tuitype);
                // The date parts are ints, converted to text by the string columns.
                fieldValues.Add(info.Year);
                fieldValues.Add(info.Month);
                fieldValues.Add(info.Day);
                fieldValues.Add(info.Hour);
                fieldValues.Add(info.Minute);
                fieldValues.Add(info.Second);

                DataRow dataRow = mydataTable.NewRow();
                // Values are assigned by position. An array longer than the column count makes the
                // ItemArray assignment throw ArgumentException.
                dataRow.ItemArray = fieldValues.ToArray();

                mydataTable.Rows.Add(dataRow);
            }

            // Runs on every Save and outside the transaction. When the table already exists,
            // SQLite rejects this statement and the existing schema is used unchanged.
            DataBase.Sqlite.SQLManager.ExecuteSQL("create table tbAndroidDeviceInfoCache ( key char(120) PRIMARY KEY, uid char(120), serialNumber char(120), macAddress char(120), DEVICECOLOR char(120), DEVICENAME char(120), DEVICECLASS char(120), MODELNUMBER char(120), UNIQUEDEVICEID1 char(120), ICCID char(120), IMEI char(120), IMSI char(120), ACTIVATION_STATE char(120), BASEBANDBOOTLOADERVERSION char(120), BASEBANDVERSION char(120), SERIALNUMBER char(120), BLUETOOTHADDRESS char(120), MLBSERIALNUMBER char(120), REGIONINFO char(120), PRODUCTVERSION char(120), PRODUCTTYPE char(120), PASSWORDPROTECTED char(120), BUILDVERSION char(120), FIRMWAREVERSION char(120), BASEBANDGOLDCERTID char(120), BASEBANDSERIALNUMBER char(120), HARDWAREPLATFORM char(120), HARDWAREMODEL char(120), KEYBOARD char(120), JAILBREAKSTATUS char(120), PHONENUMBER char(120), WIFIADDRESS char(120), UNIQUECHIPID char(120), APPLEID char(120), ISJAILBREAK char(120), ISAPPSYNCINSTALLED char(120), ISCYDIAINSTALLED char(120), ISDEVICEEXIST char(120), SALESINFO char(120), SALESAREAVALUE char(120), DEVICEIMAGE BLOB, CPUARCHITECTURE char(120), USES24HOURCLOCK char(120), TIMEZONEOFFSETFROMUTC char(120), ISFROMAPPLEWEB char(120),  Identifier char(120),  advertisingIdentifier char(120),  identifierForVendor char(120),  tuitype char(120),  year char(120),  month char(120),  day char(120),  hour char(120),  minute char(120),  second char(120))");
            // IMMEDIATE takes the write lock at the start, and all inserts become visible together
            // at COMMIT.
            DataBase.Sqlite.SQLManager.ExecuteSQL("BEGIN IMMEDIATE TRANSACTION");
            try
            {
                // Convert.ToString turns DBNull cells into empty strings, so empty fields are
                // written as "" rather than NULL.
                foreach (DataRow item in mydataTable.Rows)
                {
                    object key = Convert.ToString(item["key"]);
                    object uid = Convert.ToString(item["uid"]);
                    object serialNumber = Convert.ToString(item["serialNumber"]);
                    object macAddress = Convert.ToString(item["macAddress"]);
                    object DEVICECOLOR = Convert.ToString(item["DEVICECOLOR"]);
                    object DEVICENAME = Convert.ToString(item["DEVICENAME"]);
                    object DEVICECLASS = Convert.ToString(item["DEVICECLASS"]);
                    object MODELNUMBER = Convert.ToString(item["MODELNUMBER"]);
                    object UNIQUEDEVICEID1 = Convert.ToString(item["UNIQUEDEVICEID1"]);
                    object ICCID = Convert.ToString(item["ICCID"]);
                    object IMEI = Convert.ToString(item["IMEI"]);
                    object IMSI = Convert.ToString(item["IMSI"]);
                    object ACTIVATION_STATE = Convert.ToString(item["ACTIVATION_STATE"]);
                    object BASEBANDBOOTLOADERVERSION = Convert.ToString(item["BASEBANDBOOTLOADERVERSION"]);
                    object BASEBANDVERSION = Convert.ToString(item["BASEBANDVERSION"]);
                    object SERIALNUMBER = Convert.ToString(item["SERIALNUMBER"]);
                    object BLUETOOTHADDRESS = Convert.ToString(item["BLUETOOTHADDRESS"]);
                    object MLBSERIALNUMBER = Convert.ToString(item["MLBSERIALNUMBER"]);
                    object REGIONINFO = Convert.ToString(item["REGIONINFO"]);
                    object PRODUCTVERSION = Convert.ToString(item["PRODUCTVERSION"]);
                    object PRODUCTTYPE = Convert.ToString(item["PRODUCTTYPE"]);
                    object PASSWORDPROTECTED = Convert.ToString(item["PASSWORDPROTECTED"]);
                    object BUILDVERSION = Convert.ToString(item["BUILDVERSION"]);
                    object FIRMWAREVERSION = Convert.ToString(item["FIRMWAREVERSION"]);
                    object BASEBANDGOLDCERTID = Convert.ToString(item["BASEBANDGOLDCERTID"]);
                    object BASEBANDSERIALNUMBER = Convert.ToString(item["BASEBANDSERIALNUMBER"]);
                    object HARDWAREPLATFORM = Convert.ToString(item["HARDWAREPLATFORM"]);
                    object HARDWAREMODEL = Convert.ToString(item["HARDWAREMODEL"]);
                    object KEYBOARD = Convert.ToString(item["KEYBOARD"]);
                    object JAILBREAKSTATUS = Convert.ToString(item["JAILBREAKSTATUS"]);
                    object PHONENUMBER = Convert.ToString(item["PHONENUMBER"]);
                    object WIFIADDRESS = Convert.ToString(item["WIFIADDRESS"]);
                    object UNIQUECHIPID = Convert.ToString(item["UNIQUECHIPID"]);
                    object APPLEID = Convert.ToString(item["APPLEID"]);
                    object ISJAILBREAK = Convert.ToString(item["ISJAILBREAK"]);
                    object ISAPPSYNCINSTALLED = Convert.ToString(item["ISAPPSYNCINSTALLED"]);
                    object ISCYDIAINSTALLED = Convert.ToString(item["ISCYDIAINSTALLED"]);
                    object ISDEVICEEXIST = Convert.ToString(item["ISDEVICEEXIST"]);
                    object SALESINFO = Convert.ToString(item["SALESINFO"]);
                    object SALESAREAVALUE = Convert.ToString(item["SALESAREAVALUE"]);
                    // The blob is written as a hex blob literal; a missing image stays an empty value.
                    object DEVICEIMAGE = item["DEVICEIMAGE"] != DBNull.Value ? "X'" + BitConverter.ToString((byte[])item["DEVICEIMAGE"]).Replace("-", "") + "'" : "''";
                    object CPUARCHITECTURE = Convert.ToString(item["CPUARCHITECTURE"]);
                    object USES24HOURCLOCK = Convert.ToString(item["USES24HOURCLOCK"]);
                    object TIMEZONEOFFSETFROMUTC = Convert.ToString(item["TIMEZONEOFFSETFROMUTC"]);
                    object ISFROMAPPLEWEB = Convert.ToString(item["ISFROMAPPLEWEB"]);
                    object Identifier = Convert.ToString(item["Identifier"]);
                    object advertisingIdentifier = Convert.ToString(item["advertisingIdentifier"]);
                    object identifierForVendor = Convert.ToString(item["identifierForVendor"]);
                    object tuitype = Convert.ToString(item["tuitype"]);
                    // The date parts are parsed back to ints. EscapeSqlValues leaves them
                    // untouched because they are not strings.
                    object year = Convert.ToInt32(item["year"]);
                    object month = Convert.ToInt32(item["month"]);
                    object day = Convert.ToInt32(item["day"]);
                    object hour = Convert.ToInt32(item["hour"]);
                    object minute = Convert.ToInt32(item["minute"]);
                    object second = Convert.ToInt32(item["second"]);
                    // Values are embedded in double-quoted literals, except the image blob literal;
                    // EscapeSqlValues doubles any embedded quote. There are 55 placeholders, {0} to
                    // {54}, matching the 55 columns.
                    string sql = string.Format("insert or replace into tbAndroidDeviceInfoCache values(\"{0}\",\"{1}\",\"{2}\",\"{3}\",\"{4}\",\"{5}\",\"{6}\",\"{7}\",\"{8}\",\"{9}\",\"{10}\",\"{11}\",\"{12}\",\"{13}\",\"{14}\",\"{15}\",\"{16}\",\"{17}\",\"{18}\",\"{19}\",\"{20}\",\"{21}\",\"{22}\",\"{23}\",\"{24}\",\"{25}\",\"{26}\",\"{27}\",\"{28}\",\"{29}\",\"{30}\",\"{31}\",\"{32}\",\"{33}\",\"{34}\",\"{35}\",\"{36}\",\"{37}\",\"{38}\",\"{39}\",{40},\"{41}\",\"{42}\",\"{43}\",\"{44}\",\"{45}\",\"{46}\",\"{47}\",\"{48}\",\"{49}\",\"{50}\",\"{51}\",\"{52}\",\"{53}\",\"{54}\")",
                        EscapeSqlValues(key, uid, serialNumber, macAddress, DEVICECOLOR, DEVICENAME, DEVICECLASS, MODELNUMBER, UNIQUEDEVICEID1, ICCID, IMEI, IMSI, ACTIVATION_STATE, BASEBANDBOOTLOADERVERSION, BASEBANDVERSION, SERIALNUMBER, BLUETOOTHADDRESS, MLBSERIALNUMBER, REGIONINFO, PRODUCTVERSION, PRODUCTTYPE, PASSWORDPROTECTED, BUILDVERSION, FIRMWAREVERSION, BASEBANDGOLDCERTID, BASEBANDSERIALNUMBER, HARDWAREPLATFORM, HARDWAREMODEL, KEYBOARD, JAILBREAKSTATUS, PHONENUMBER, WIFIADDRESS, UNIQUECHIPID, APPLEID, ISJAILBREAK, ISAPPSYNCINSTALLED, ISCYDIAINSTALLED, ISDEVICEEXIST, SALESINFO, SALESAREAVALUE, DEVICEIMAGE, CPUARCHITECTURE, USES24HOURCLOCK, TIMEZONEOFFSETFROMUTC, ISFROMAPPLEWEB, Identifier, advertisingIdentifier, identifierForVendor, tuitype, year, month, day, hour, minute, second));
                    // key is the PRIMARY KEY, so a row with the same key is replaced.
                    DataBase.Sqlite.SQLManager.ExecuteSQL(sql);
                }
                // Commits all rows written in this call in one step.
                DataBase.Sqlite.SQLManager.ExecuteSQL("COMMIT");
            }
            catch (Exception error2)
            {
                // Any failure in the loop undoes every insert from this call. The error is not
                // rethrown, so callers see a normal return.
                DataBase.Sqlite.SQLManager.ExecuteSQL("ROLLBACK");
            }
        }

        /// <summary>
        /// 转义SQL文本中的双引号
        /// </summary>
        private static object[] EscapeSqlValues(params object[] values)
        {
            // Changes the params array in place and returns that same array, ready for
            // string.Format. For example, a value He said "hi" becomes He said ""hi"". The image
            // value has the form X'…' and contains no double quotes, so it passes through
            // unchanged.
            for (int i = 0; i < values.Length; i++)
            {
                // Only strings are escaped; the integer date parts and nulls pass through
                // unchanged.
                string text = values[i] as string;
                if (text != null)
                {
                    values[i] = text.Replace("\"", "\"\"");
                }
            }
            return values;
        }

        /// <summary>
        /// 清空表
        /// </summary>
        public void Clear()
        {
            // Removes every row but keeps the table. The shared device list is not touched, so a
            // later Save writes its entries back.
            DataBase.Sqlite.SQLManager.ExecuteSQL("delete from tbAndroidDeviceInfoCache");
        }

        /// <summary>
        /// The single instance, set only inside the lock in GetInstanse.
        /// </summary>
        private static tbAndroidDeviceInfoCache mytbAndroidDeviceInfoCache = null;
        /// <summary>
        /// Lock object guarding creation of the single instance.
        /// </summary>
        private static readonly object lockhelper = new object();
    }
}
