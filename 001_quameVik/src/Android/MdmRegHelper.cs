using quameVik.CoreFoundation;
using quameVik.CoreModule;
using Microsoft.Win32;
using System;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Text;

namespace quameVik.Android
{
    public class MdmRegHelper
    {
        [DllImport( "mdmregistration.dll" , CharSet = CharSet.Unicode )]
        public static extern uint DiscoverManagementService
        (
            [MarshalAs( UnmanagedType.LPWStr )] string pszUPN ,
            [Out] out MANAGEMENT_SERVICE_INFO ppMgmtInfo
        );

        [DllImport( "mdmregistration.dll" , CharSet = CharSet.Unicode )]
        public static extern uint DiscoverManagementServiceEx
        (
            [MarshalAs( UnmanagedType.LPWStr )] string pszUPN , 
            [MarshalAs( UnmanagedType.LPWStr )] string pszDiscoveryServiceCandidate ,
            [Out] out IntPtr ppMgmtInfo
        );

        #region http://msdn.microsoft.com/en-us/library/windows/desktop/dn932359(v=vs.85).aspx
        [DllImport( "mdmregistration.dll" , CharSet = CharSet.Unicode )]
        public static extern
        uint IsDeviceRegisteredWithManagement 
        (
            [Out] out bool pfIsDeviceRegisteredWithManagement, 
            uint cchUPN , 
            [MarshalAs(UnmanagedType.LPWStr)] StringBuilder pszUPN 
        );

        [DllImport( "mdmregistration.dll" , CharSet = CharSet.Unicode )]
        public static extern
        uint IsManagementRegistrationAllowed ( [Out] out bool pfIsManagementRegistrationAllowed );

        #region http://msdn.microsoft.com/en-us/library/windows/desktop/dn932355(v=vs.85).aspx
        [DllImport( "mdmregistration.dll" , CharSet = CharSet.Unicode )]
        public static extern uint RegisterDeviceWithManagement 
        (
            [MarshalAs( UnmanagedType.LPWStr )] string pszUPN , 
            [MarshalAs( UnmanagedType.LPWStr )] string ppszMDMServiceUri , 
            [MarshalAs( UnmanagedType.LPWStr )] string ppzsAccessToken
        );

        [DllImport( "mdmregistration.dll" , CharSet = CharSet.Unicode )]
        public static extern uint RegisterDeviceWithManagementUsingAADCredentials ( IntPtr hUserToken );

        [DllImport( "mdmregistration.dll" , CharSet = CharSet.Unicode )]
        public static extern uint RegisterDeviceWithManagementUsingAADDeviceCredentials ();

        #endregion http://msdn.microsoft.com/en-us/library/windows/desktop/dn932355(v=vs.85).aspx

        [DllImport( "mdmregistration.dll" , CharSet = CharSet.Unicode )]
        public static extern uint UnregisterDeviceWithManagement ( [MarshalAs( UnmanagedType.LPWStr )] string enrollmentID );
        #endregion http://msdn.microsoft.com/en-us/library/windows/desktop/dn932359(v=vs.85).aspx

        

        /// <summary>
        /// 查找注册表项
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static MdmRegValue SearchRegisterValue( MdmRegValue regValue ,StringBuilder sb = null, RegistryHive hive = RegistryHive.LocalMachine)
        {
            // A null argument, or one with no path, is returned unchanged, so callers always get
            // back the same object they passed in, possibly updated in place.
            if (regValue == null || string.IsNullOrEmpty( regValue.DirectoryPath ))
            {
                return regValue;
            }

            bool result = false;

            if (sb == null)
            {
                sb = new StringBuilder();
            }

            RegistryKey rmkLocalMachine = null;
            RegistryKey regSubKey = null;

            try
            {
                sb.AppendLine( string.Format( "搜索注册表项 路径={0} key1={1} key2={2} ..." , regValue.DirectoryPath , regValue.Key1 , regValue.Key2 ) );

                // The view is chosen to match the OS bitness, so a 32-bit process on a 64-bit OS
                // reads the native keys and not the WOW6432Node copies.
                rmkLocalMachine = RegistryKey.OpenBaseKey( hive, Common.IsOS_Of_64Bit()?Microsoft.Win32.RegistryView.Registry64: Microsoft.Win32.RegistryView.Registry32 );

                if (rmkLocalMachine == null)
                {
                    sb.AppendLine( "打开注册表根键失败" );
                    return regValue;
                }

                regSubKey = rmkLocalMachine.OpenSubKey( regValue.DirectoryPath );

                if(regSubKey == null )
                {
                    return regValue;
                }

                string[] asNames = null;

                // With no DirectoryName, every child of DirectoryPath is scanned. With one, only
                // that child is checked.
                if(string.IsNullOrEmpty(regValue.DirectoryName))
                {
                    asNames = regSubKey.GetSubKeyNames();
                }
                else
                {
                    asNames = new string[] { regValue.DirectoryName };
                }

                for (int i = 0; i < asNames.Length; i++)
                {
                    string childName = asNames[i];
                    RegistryKey childKey = regSubKey.OpenSubKey( childName );

                    if (childKey != null)
                    {
                        var obj1 = childKey.GetValue( regValue.Key1 );

                        if(obj1 == null)
                        {
                            childKey.Close();

                            continue;
                        }

                        string value1 = obj1.ToString();

                        if(string.IsNullOrEmpty(value1))
                        {
                            childKey.Close();

                            continue;
                        }

                        // A non-empty Value1 acts as a filter, and only a child whose Key1 value
                        // matches it exactly, case included, is accepted. A null or empty Value1
                        // accepts the first child whose Key1 value is not empty.
                        if(regValue.Value1!=null)
                        {
                            var strValue = regValue.Value1.ToString();
                            if (!string.IsNullOrEmpty( strValue ))
                            {
                                if (strValue != value1)
                                {
                                    childKey.Close();

                                    continue;
                                }
                            }
                        }


                        // The first child that matches ends the search when Key2 is set. Without
                        // Key2 the loop keeps going, so the last matching child wins.
                        regValue.DirectoryName = childName;
                        regValue.Value1 = value1;

                        result = true;

                        if (result)
                        {
                            // Key2 is optional. A missing or blank Key2 value leaves Value2 as it
                            // was but still keeps the match.
                            if (!string.IsNullOrEmpty( regValue.Key2 ))
                            {
                                var obj2 = childKey.GetValue( regValue.Key2 );

                                // The child key is closed here because every path below this point
                                // leaves the loop with break.
                                childKey.Close();

                                if (obj2 == null)
                                {
                                    break;
                                }

                                var value2 = obj2.ToString();
                                if (string.IsNullOrWhiteSpace( value2 ))
                                {

                                    break;
                                }

                                regValue.Value2 = value2;
                                break;
                            }
                        }

                        childKey.Close();

                    }
                    else
                    {
                        sb.AppendLine( string.Format( "查找注册表失败{0}" , childName ) );
                    }
                }
            }
            catch (Exception ex)
            {
                sb.AppendLine( "修改注册表异常：" + ex.Message );
                quameVik.CoreFoundation.Common.LogException( ex , "查找注册表失败" );
            }
            finally
            {
                if (regSubKey != null)
                {
                    regSubKey.Close();
                }

                if (rmkLocalMachine != null)
                {
                    rmkLocalMachine.Close();
                }
            }

            return regValue;
        }


        /// <summary>
        /// 获取注册表
        /// </summary>
        [MethodImpl( MethodImplOptions.NoInlining )]
        static T GetRegisterValue<T>( string path , string key , T defaultValue , StringBuilder sb = null , RegistryHive hive = RegistryHive.LocalMachine )
        {
            T nRet = defaultValue;

            if (!string.IsNullOrEmpty( path ) && !string.IsNullOrEmpty( key ))
            {
                if (sb == null)
                {
                    sb = new StringBuilder();
                }

                RegistryKey pathKey = null;
                RegistryKey regSubKey = null;

                try
                {
                    // The format arguments are out of order on purpose, so {2} is the key and {1}
                    // is the default.
                    sb.AppendLine( string.Format( "获取指定的注册表键 路径={0} key={2} default={1}" , path , nRet.ToString() , key ) );

                    pathKey = RegistryKey.OpenBaseKey( hive, Common.IsOS_Of_64Bit() ? Microsoft.Win32.RegistryView.Registry64 : Microsoft.Win32.RegistryView.Registry32 );

                    if (pathKey == null)
                    {
                        sb.AppendLine( "打开注册表根键失败" );
                        return nRet;
                    }

                    regSubKey = pathKey.OpenSubKey( path );

                    if (regSubKey == null)
                    {
                        sb.AppendLine( string.Format( "查找注册表失败{0}" , path ) );
                        return nRet;
                    }


                    var val = regSubKey.GetValue( key ) ;

                    if (val != null)
                    {
                        sb.Append( val.ToString() );

                        // Convert.ChangeType turns the raw value into T. Values that cannot be
                        // converted throw; the exception is logged and the default is returned.
                        nRet = (T)Convert.ChangeType( val , typeof( T ) );
                    }
                    else
                    {
                        sb.Append( "没有找到该注册表值，使用默认值：" );
                    }

                }
                catch (Exception ex)
                {
                    sb.AppendLine( "修改注册表异常：" + ex.Message );
                    quameVik.CoreFoundation.Common.LogException( ex , "获取注册表失败" );
                }
                finally
                {
                    if (regSubKey != null)
                    {
                        regSubKey.Close();
                    }

                    if (pathKey != null)
                    {
                        pathKey.Close();
                    }
                }

            }

            return nRet;
        }

        /// <summary>
        /// 修改注册表
        /// </summary>
        [MethodImpl( MethodImplOptions.NoInlining )]
        public static bool  SetRegisterValue( string path , string key , object objValue , StringBuilder sb = null  , RegistryHive hive = RegistryHive.LocalMachine )
        {
            var result = false;

            // A null value, an empty path or an empty key is ignored, and false is returned.
            if (!string.IsNullOrEmpty(path) && !string.IsNullOrEmpty(key) && objValue!=null)
            {
                if (sb == null)
                {
                    sb = new StringBuilder();
                }

                RegistryKey pathKey = null;
                RegistryKey regSubKey = null;

                try
                {
                    sb.AppendLine( string.Format( "修改指定的注册表项 路径={0} key={1} value={2}" , path , key , objValue.ToString() ) );

                    pathKey = RegistryKey.OpenBaseKey( hive ,  Common.IsOS_Of_64Bit() ? Microsoft.Win32.RegistryView.Registry64 : Microsoft.Win32.RegistryView.Registry32 );

                    if (pathKey == null)
                    {
                        sb.AppendLine( "打开注册表根键失败" );
                        return result;
                    }

                    // The subkey must already exist and must open writable; it is never created
                    // here.
                    regSubKey = pathKey.OpenSubKey( path , true );

                    if (regSubKey == null)
                    {
                        sb.AppendLine( string.Format( "查找注册表失败{0}" , path ) );
                        return result;
                    }
                

                    if(objValue is byte[])
                    {
                        regSubKey.SetValue( key , (byte[])objValue , RegistryValueKind.Binary );
                    }
                    else if( objValue is string )
                    {
                        regSubKey.SetValue( key , (string)objValue , RegistryValueKind.String );
                    }
                    else if(objValue is bool )
                    {
                        // A bool is stored as a DWORD through ToInt, so it can be read back as an
                        // int.
                        regSubKey.SetValue( key , ((bool)objValue).ToInt() , RegistryValueKind.DWord );
                    }
                    else if( objValue is Int32 )
                    {
                        regSubKey.SetValue( key , (Int32)objValue , RegistryValueKind.DWord );
                    }
                    else if( objValue is UInt32 )
                    {
                        regSubKey.SetValue( key , (UInt32)objValue , RegistryValueKind.DWord );
                    }
                    else if( objValue is Int64 )
                    {
                        regSubKey.SetValue( key , (Int64)objValue , RegistryValueKind.QWord );
                    }
                    else if( objValue is UInt64 )
                    {
                        regSubKey.SetValue( key , (UInt64)objValue , RegistryValueKind.QWord );
                    }
                    else if( objValue is string[] )
                    {
                        regSubKey.SetValue( key , (string[])objValue , RegistryValueKind.MultiString );
                    }
                    else
                    {
                        // Types that are not listed here are not written; only a log line is
                        // added.
                        sb.AppendLine( string.Format("未知数据类型{0}" , objValue.GetType().FullName ) );
                    }


                }
                catch (Exception ex)
                {
                    sb.AppendLine( "修改注册表异常：" + ex.Message );
                    quameVik.CoreFoundation.Common.LogException( ex , "修改注册表失败" );
                }
                finally
                {
                    if (regSubKey != null)
                    {
                        regSubKey.Close();
                    }

                    if (pathKey != null)
                    {
                        pathKey.Close();
                    }
                }

                
            }

            return result;
        }

        /// <summary>
        /// 删除注册表
        /// </summary>
        [MethodImpl( MethodImplOptions.NoInlining )]
        public static bool DeleteRegister( string path , string key , StringBuilder sb = null , RegistryHive hive = RegistryHive.LocalMachine)
        {
            var result = false;

            if (!string.IsNullOrEmpty(path) && !string.IsNullOrEmpty(key))
            {
                if (sb == null)
                {
                    sb = new StringBuilder();
                }

                RegistryKey pathKey = null;
                RegistryKey regSubKey = null;

                try
                {
                    sb.AppendLine( string.Format( "删除注册表项 路径={0}" , path  ) );

                    pathKey = RegistryKey.OpenBaseKey( hive, Common.IsOS_Of_64Bit() ? Microsoft.Win32.RegistryView.Registry64 : Microsoft.Win32.RegistryView.Registry32 );

                    if (pathKey == null)
                    {
                        sb.AppendLine( "打开注册表根键失败" );
                        return result;
                    }

                    regSubKey = pathKey.OpenSubKey( path , true );

                    if (regSubKey == null)
                    {
                        sb.AppendLine( string.Format( "查找注册表失败{0}" , path ) );
                        return result;
                    }

                    // DeleteSubKeyTree deletes the child key named by key and everything under it,
                    // not a single value.
                    regSubKey.DeleteSubKeyTree( key );

                }
                catch (Exception ex)
                {
                    sb.AppendLine( "修改注册表异常：" + ex.Message );
                    quameVik.CoreFoundation.Common.LogException( ex , "删除注册表失败" );
                }
                finally
                {
                    if (regSubKey != null)
                    {
                        regSubKey.Close();
                    }

                    if (pathKey != null)
                    {
                        pathKey.Close();
                    }
                }
            }

            return result;
        }


        /// <summary>
        /// 允许手动解除MDM注册
        /// </summary>
        [MethodImpl( MethodImplOptions.NoInlining )]
        public static bool AllowManualMDMUnenrollment( MdmRegArgs e , EventHandler<MdmRegArgs> callback  )
        {
            var result = false;
            try
            {
                if(e == null)
                {
                    e = new MdmRegArgs();
                }
                
                var path = @"Software\Microsoft\Enrollments\";
                var key = "DisableManualUnenrollment";
                // A missing DisableManualUnenrollment value counts as 0, and only an explicit 1
                // causes a write. The value is read back afterwards to confirm the write took
                // effect.
                var val = GetRegisterValue<int>( path , key , 0 , e.Log );

                if( val == 1 )
                {
                    SetRegisterValue( path , key , 0 , e.Log );
                    val = GetRegisterValue<int>( path , key , 0 , e.Log );
                    if(val != 0)
                    {
                        e.Log.AppendLine( "设置 允许手动解除MDM注册 失败" );
                    }
                }

                result = val == 0;
                e.Log.AppendLine( "设置 允许手动解除MDM注册 返回：" + result.ToString() );

            }
            catch (Exception ex)
            {
                Common.LogException( ex , "DisableManualUnenrollment" );
            }

            return result;
        }

        // <summary>
        // 解除MDM注册
        // </summary>
        [MethodImpl( MethodImplOptions.NoInlining )]
        public static bool UnenrollmentMDM( MdmRegArgs  mdm ,  EventHandler<MdmRegArgs> callback = null)
        {
            MdmRegArgs mdm1 = mdm;
            var result = false;
            try
            {
                if (mdm1 == null)
                {
                    mdm1 = new MdmRegArgs();
                }

                // A failure to allow manual unenrollment is recorded but does not stop the
                // attempt. A later success sets ErrorType to Successs and replaces this error.
                if( !AllowManualMDMUnenrollment(mdm1, callback) )
                {
                    mdm1.ErrorType = MdmErrorType.ErrorOfSetAllowManualMDMUnenrollment;
                }

                var is_mdm = false;

                var upn = new StringBuilder( 256 );

                // The buffer size passed is Capacity. The UPN comes back in the builder.
                mdm1.ErrorCode = (MdmRegCode)IsDeviceRegisteredWithManagement( out is_mdm , (uint)upn.Capacity , upn );

                if (mdm1.ErrorCode != MdmRegCode.ERROR_SUCCESS)
                {
                    mdm1.ErrorType = MdmErrorType.ErrorOfIsDeviceRegisteredWithManagement;
                    mdm1.Log.AppendLine( string.Format( @"检查是否已经注册MDM失败 返回={0} 原因={1}" , (uint)mdm1.ErrorCode , mdm1.ErrorCode.ToString() ) );
                    goto END;
                }

                // A device that is not enrolled counts as already unenrolled and returns true
                // without touching the registry.
                if( !is_mdm)
                {
                    result = true;
                    mdm1.Log.AppendLine( string.Format( @"检查是否已经注册MDM=false 返回={0} 直接成功" , is_mdm ) );
                    goto END;
                }

                mdm1.IsDeviceRegisteredWithManagement = is_mdm;
                mdm1.UPN = upn.ToString();
                
                
                // The EnrollmentID is the name of the enrollment subkey whose UPN value equals the
                // UPN the API reported. Without a matching key, unregistering cannot go ahead.
                GetMDMFromRegister( mdm1 );

                if (string.IsNullOrEmpty( mdm1.EnrollmentID ))
                {
                    mdm1.ErrorType = MdmErrorType.ErrorOfUnregisterDeviceWithManagementEnrollmentID;
                    mdm1.Log.AppendLine( string.Format( "解除MDM失败 原因：没有EnrollmentID" ) );
                    goto END;
                }


                // 开启线程，解除MDM注册
                var keyReset = string.Format( @"MDMReset_{0}_{1}" , mdm1.UPN , mdm1.EnrollmentID );


                // The unregister call runs on a worker thread so the wait can be bounded. The
                // worker signals keyReset when it finishes, even after an exception, because the
                // catch block does not rethrow.
                var th1 = ThreadMgr.Start( ( ) => 
                {
                    mdm1.Log.AppendLine( string.Format("正在解除MDM注册 EnrollmentID={0}...", mdm1.EnrollmentID) );

                    try
                    {
                        mdm1.ErrorCode = (MdmRegCode)UnregisterDeviceWithManagement( mdm1.EnrollmentID );
                    }
                    catch (Exception ex)
                    {
                        mdm1.Log.AppendLine( string.Format("解除MDM异常：{0}...", ex.Message ) );
                    }

                    mdm1.Log.AppendLine( string.Format("解除MDM注册结果 返回={0} 原因={1}...", (uint)mdm1.ErrorCode , mdm1.ErrorCode.ToString() ) );

                    MyReset.Set( keyReset );
                } );

                // MyReset.WaitOne is given 60*1 as its timeout, which is the one-minute bound on
                // the unregister call; if the wait fails, the worker thread is aborted and the
                // code goes on to re-check the enrollment state.
                if( !MyReset.WaitOne( keyReset , "" , 60*1 ) )
                {
                    ThreadMgr.Abort( th1 );

                    mdm1.Log.AppendLine( string.Format("主线程等待子线程超时，强制结束子线程..." ) );
                }

                upn = new StringBuilder( 256 );

                mdm1.ErrorCode = (MdmRegCode)IsDeviceRegisteredWithManagement( out is_mdm , (uint)upn.Capacity , upn );


                // A successful re-check decides the outcome directly. Result is true only when the
                // device no longer reports being enrolled.
                if (mdm1.ErrorCode == MdmRegCode.ERROR_SUCCESS )
                {
                    if (is_mdm)
                    {
                        mdm1.Log.AppendLine( string.Format( "解除MDM注册失败 原因=仍然处于注册状态" ) );
                    }
                    else
                    {
                        result = true;
                    }

                    goto END;
                }
                else
                {
                    // This branch runs when the re-check call itself fails. Value1 is left unset,
                    // so the search takes the first enrollment subkey that has a non-empty UPN.
                    var reg = new MdmRegValue();

                    reg.DirectoryPath = @"SOFTWARE\Microsoft\Enrollments\";
                    reg.Key1 = "UPN";
                    reg.Key2 = "JoinType";

                    reg = SearchRegisterValue( reg , mdm1.Log , RegistryHive.LocalMachine );

                    // Value1 and Value2 are read without a null check. If no enrollment key is
                    // found, or its JoinType is missing or blank, Value2 stays null and ToString
                    // throws; the outer catch then records a failed result.
                    var jionId = reg.Value1.ToString();

                    var type = reg.Value2.ToString();

                    mdm1.Log.AppendLine( string.Format( "UPN={0} 注册类型={1}" , jionId , type ) );

                    // The registry key is deleted by hand only when JoinType is exactly "0". Any
                    // other join type ends with the enrollment-state error and the key is left in
                    // place.
                    if(string.IsNullOrEmpty(type) || type != "0" )
                    {
                        mdm1.ErrorType = MdmErrorType.ErrorOfUnregisterDeviceWithManagementEnrollmentState;
                        mdm1.Log.AppendLine( string.Format( "解除MDM失败 原因=注册类型不是0" ) );
                        goto END;
                    }
                    else if( !string.IsNullOrEmpty(reg.DirectoryName))
                    {
                        // The whole enrollment subtree under Enrollments is removed, and then the
                        // API is called again. Result is set to true when that call returns
                        // success, even if it still reports the device as enrolled.
                        DeleteRegister( reg.DirectoryPath , reg.DirectoryName );

                        upn = new StringBuilder( 256 );

                        mdm1.ErrorCode = (MdmRegCode)IsDeviceRegisteredWithManagement( out is_mdm , (uint)upn.Capacity , upn );

                        if (mdm1.ErrorCode == MdmRegCode.ERROR_SUCCESS)
                        {
                            result = true;
                        }
                    }
                }

            }
            catch (Exception ex)
            {
                Common.LogException( ex , "解除MDM注册异常" );
            }

            END:

            mdm1.Result = result;

            // The registry is read again after the attempt, so the final log line shows whatever
            // enrollment data is left.
            GetMDMFromRegister( mdm1 );

            if(result)
            {
                mdm1.ErrorType = MdmErrorType.Successs;
            }

            // Any failure that did not already set a specific ErrorType is given the generic
            // unregister error, so a false result never reports None.
            if (!result && mdm1.ErrorType == MdmErrorType.None)
            {
                mdm1.ErrorType = MdmErrorType.ErrorOfUnregisterDeviceWithManagement;
            }

            mdm1.Log.AppendLine( string.Format( "解除MDM注册结果 返回={0} 返回码({1})={2} UPN={3} URL={4} EntDMID={5}" , result.ToString() , (uint)mdm1.ErrorCode , mdm1.ErrorCode.ToString() , mdm1.UPN , mdm1.DiscoveryServiceFullURL , mdm1.EntDMID ) );

            return result;
        }

        // <summary>
        // 允许手动注册MDM
        // </summary>
        [MethodImpl( MethodImplOptions.NoInlining )]
        public static bool AllowManualMDMEenrollment( MdmRegArgs e , EventHandler<MdmRegArgs> callback )
        {
            var result = false;
            try
            {
                if (e == null)
                {
                    e = new MdmRegArgs();
                }

                var path = @"Software\Microsoft\Enrollments\";
                var key = "DisableManualEnrollment";
                // A missing DisableManualEnrollment value counts as 0, and only an explicit 1
                // causes a write. The value is read back afterwards to confirm the write took
                // effect.
                var val = GetRegisterValue<int>( path , key , 0 , e.Log );

                if (val == 1)
                {
                    SetRegisterValue( path , key , 0 , e.Log );
                    val = GetRegisterValue<int>( path , key , 0 , e.Log );

                    if (val != 0)
                    {
                        e.Log.AppendLine( "设置 允许手动注册MDM 失败" );
                    }
                }

                result = val == 0;
                e.Log.AppendLine( "设置 允许手动注册MDM 返回：" + result.ToString() );

            }
            catch (Exception ex)
            {
                Common.LogException( ex , "设置 允许手动注册MDM" );
            }

            return result;
        }

        // <summary>
        // 注册MDM
        // </summary>
        [MethodImpl( MethodImplOptions.NoInlining )]
        public static MdmRegArgs EnrollmentMDM( string upnMail , string enrollmentUrl , string enrollmentCode , EventHandler<MdmRegArgs> callback = null)
        {
            var result = new MdmRegArgs();

            try
            {
                var is_mdm = false;

                var upn_str = new StringBuilder( 256 );

                result.Log.AppendLine( string.Format( "准备注册MDM upn={0} 地址={1} 代码={2}" , upnMail , enrollmentUrl , string.IsNullOrEmpty( enrollmentCode ) ? "" : "***" ) );


                
                result.ErrorCode = (MdmRegCode)IsDeviceRegisteredWithManagement( out is_mdm , (uint)upn_str.Capacity , upn_str );


                if (result.ErrorCode != MdmRegCode.ERROR_SUCCESS)// 获取失败
                {
                    result.ErrorType = MdmErrorType.ErrorOfIsDeviceRegisteredWithManagement;
                    result.Log.AppendLine( string.Format( "检查是否已经注册MDM失败 返回={0} 原因={1}" , (uint)result.ErrorCode , result.ErrorCode.ToString() ) );
                }
                else
                {
                    result.IsDeviceRegisteredWithManagement = is_mdm;
                    result.UPN = upn_str.ToString();

                    result.Log.AppendLine( string.Format( "检查是否已经注册MDM 返回={0} upn={1}" , result.IsDeviceRegisteredWithManagement.ToString() , result.UPN ) );

                    if (!is_mdm)
                    {
                        result.Log.AppendLine( string.Format( "检查是否已经注册MDM=false 返回={0} 直接成功" , is_mdm ) );
                    }
                    else
                    {
                        // An existing enrollment under the same account, compared without regard
                        // to case, counts as success, and no new enrollment is made.
                        if(string.Compare(result.UPN , upnMail , true ) == 0)
                        {
                            result.Result = true;
                            result.ErrorType = MdmErrorType.Successs;

                            goto END;
                        }
                        else
                        {
                            result.ErrorType = MdmErrorType.ErrorOfExistMDM;

                            // The callback receives the args with ErrorOfExistMDM set. The handler
                            // decides whether to replace the other enrollment by setting
                            // NeedUnenrollment.
                            if(callback != null)
                            {
                                callback.Invoke( null , result );
                            }

                            if (result.NeedUnenrollment)// 解除注册
                            {
                                // ErrorType is cleared first, so that UnenrollmentMDM can set its
                                // own error or mark success on these shared args.
                                result.ErrorType = MdmErrorType.None;

                                // 解除注册
                                if (!UnenrollmentMDM( result , callback))
                                {
                                    goto END;
                                }
                                else
                                {
                                    // After a successful unenrollment, Result and ErrorType are
                                    // cleared again so enrollment starts with a clean state.
                                    // UnenrollmentMDM has set both to success.
                                    result.Result = false;
                                    result.ErrorType = MdmErrorType.None;
                                }
                            }
                            else
                            {
                                goto END;
                            }
                        }
                    }
                }

                if (!AllowManualMDMEenrollment( result , callback ))
                {
                    result.ErrorType = MdmErrorType.ErrorOfSetAllowManualMDMEnrollment;
                    goto END;
                }


                IntPtr pointer = IntPtr.Zero;

                // The given enrollment URL is passed to discovery as a candidate. The service URI
                // to use for enrollment comes back in the structure the call returns.
                result.ErrorCode = (MdmRegCode)DiscoverManagementServiceEx( upnMail , enrollmentUrl , out pointer );

                result.Log.AppendLine( string.Format( "注册查找注册地址(End) DiscoverManagementServiceEx Result={0} 返回={1} 原因={2}...." , (result.ErrorCode == MdmRegCode.ERROR_SUCCESS).ToString() , (uint)result.ErrorCode , result.ErrorCode.ToString() ) );

                if ((uint)result.ErrorCode != 0)
                {
                    result.ErrorType = MdmErrorType.ErrorOfDiscoverManagementServiceEx;

                    goto END;
                }


                // The structure is copied out of unmanaged memory only after discovery has
                // succeeded. On failure the pointer is not dereferenced.
                MANAGEMENT_SERVICE_INFO mgmtInfo = (MANAGEMENT_SERVICE_INFO)Marshal.PtrToStructure( pointer , typeof( MANAGEMENT_SERVICE_INFO ) );

                result.Log.AppendLine( string.Format( "进行注册Register(Start) RegisterDeviceWithManagement 账号UPN={0}  注册地址={1} 代码={2}..." , upnMail , mgmtInfo.pszMDMServiceUri , string.IsNullOrEmpty( enrollmentCode ) ? "" : "***" ) );


                // The access code itself goes to the API, while every log line shows it only as
                // "***" or as empty.
                result.ErrorCode = (MdmRegCode)RegisterDeviceWithManagement( upnMail , mgmtInfo.pszMDMServiceUri , enrollmentCode );

                result.Log.AppendLine( string.Format( "进行注册Result(End) ErrorCode(Start)RegisterDeviceWithManagement Result={0} 返回={1} 原因={2}..." , (result.ErrorCode == MdmRegCode.ERROR_SUCCESS).ToString() , (uint)result.ErrorCode ,  result.ErrorCode.ToString() ) );


                if ((uint)result.ErrorCode != 0)
                {
                    result.ErrorType = MdmErrorType.ErrorOfRegisterDeviceWithManagement;

                    goto END;
                }

                result.ErrorType = MdmErrorType.Successs;
                result.Result = true;
            }
            catch (Exception ex)
            {
                Common.LogException( ex , "企业账户添加失败" );
            }

        END:

            if (result.Result || result.ErrorType == MdmErrorType.ErrorOfExistMDM)
            {
                GetMDMFromRegister( result );
            }

            // The whole log is written out once, on every path, including after an exception.
            MyLog.WriteLine( result.Log.ToString() , @"ZHXMV_MDM注册" , false );

            return result;
        }

        // <summary>
        // 检测是否已经注册MDM
        // </summary>
        [MethodImpl( MethodImplOptions.NoInlining )]
        public static bool CheckExistMDM( MdmRegArgs mdm = null )
        {
            var result = false;

            try
            {
                if (mdm == null)
                {
                    mdm = new MdmRegArgs();
                }

                var is_mdm = false;

                var upn = new StringBuilder( 256 );

                mdm.ErrorCode = (MdmRegCode)IsDeviceRegisteredWithManagement( out is_mdm , (uint)upn.Capacity , upn );

                if (mdm.ErrorCode != MdmRegCode.ERROR_SUCCESS)
                {
                    mdm.ErrorType = MdmErrorType.ErrorOfIsDeviceRegisteredWithManagement;
                    mdm.Log.AppendLine( string.Format( @"检查是否已经注册MDM失败 返回={0} 原因={1}" , (uint)mdm.ErrorCode , mdm.ErrorCode.ToString() ) );
                    goto END;
                }

                mdm.IsDeviceRegisteredWithManagement = is_mdm;
                mdm.UPN = upn.ToString();

                mdm.Log.AppendLine( string.Format( "检查是否已经注册MDM 返回={0} upn={1}" , mdm.IsDeviceRegisteredWithManagement.ToString() , mdm.UPN ) );

                // An unenrolled device returns false, and the log still records the successful
                // check.
                if (!is_mdm)
                {
                    mdm.Log.AppendLine( string.Format( "检查是否已经注册MDM=false 返回={0} 直接成功" , is_mdm ) );
                    goto END;
                }

                result = true;
            }
            catch (Exception ex)
            {
                Common.LogException( ex , "企业账户添加失败" );
            }

            END:

            MyLog.WriteLine( mdm.Log.ToString() , @"ZHXMV_MDM注册" , false );

            return result;
        }

        /// <summary>
        /// 在注册表 查找设备 enrollmentID 和 验证地址
        /// </summary>
        [MethodImpl( MethodImplOptions.NoInlining )]
        public static bool GetMDMFromRegister( MdmRegArgs mdm )
        {
            var result = false;

            if (mdm == null)
            {
                mdm = new MdmRegArgs();
            }

            var mdmRegUPN = new MdmRegValue();
            mdmRegUPN.DirectoryPath = @"SOFTWARE\Microsoft\Enrollments\";
            mdmRegUPN.Key1 = "UPN";
            mdmRegUPN.Key2 = "DiscoveryServiceFullURL";
            mdmRegUPN.Value1 = mdm.UPN;

            mdmRegUPN = SearchRegisterValue( mdmRegUPN , mdm.Log , RegistryHive.LocalMachine );

            // A non-empty DirectoryName means a matching enrollment subkey was found; its name is
            // the EnrollmentID.
            if (!string.IsNullOrEmpty( mdmRegUPN.DirectoryName ))
            {
                mdm.UPN = (string)mdmRegUPN.Value1;
                mdm.DiscoveryServiceFullURL = (string)mdmRegUPN.Value2;
                mdm.EnrollmentID = mdmRegUPN.DirectoryName;


                var mdmRegEntDMID = new MdmRegValue();
                // Example: for enrollment subkey X, this searches
                // SOFTWARE\Microsoft\Enrollments\\X\Context, and the name of the first child with
                // EntDMID becomes MDMProviderName.
                mdmRegEntDMID.DirectoryPath = string.Format( @"{0}\{1}\Context" , mdmRegUPN.DirectoryPath , mdmRegUPN.DirectoryName );
                mdmRegEntDMID.Key1 = "EntDMID";

                mdmRegEntDMID = SearchRegisterValue( mdmRegEntDMID , mdm.Log , RegistryHive.LocalMachine );

                // Result is true only when both the enrollment key and an EntDMID below it are
                // found.
                if (!string.IsNullOrEmpty( (string)mdmRegEntDMID.Value1 ))
                {
                    mdm.EntDMID = (string)mdmRegEntDMID.Value1;
                    mdm.MDMProviderName = mdmRegEntDMID.DirectoryName;

                    result = true;
                }
            }

            return result;
        }

        [MethodImpl( MethodImplOptions.NoInlining )]
        public static void Log( string msg )
        {
            MyLog.LogFile( msg , @"MdmHelp" );
        }

    }

}
