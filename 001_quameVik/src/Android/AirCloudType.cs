/*
 * Cloud transfer states with explicit codes running without gaps from 0 to 19.
 */
using System;

namespace quameVik.Android
{
    public enum AirCloudType
    {
      /// <summary>
      /// Unknow is 0, so an unset value of this enum reads as Unknow.
      /// </summary>
      Unknow = 0,
      Progress = 1,
      Begining = 2,
      BeginingVerify = 3,
      Ended = 4,
      Disconnected = 5,
      ConnectFailed = 6,
      PCNotSetted = 7,
      InvalidPC = 8,
      PCSettingSuccess = 9,
      Completed = 10,
      Canceled = 11,
      UpToDate = 12,
      EmptyFiles = 13,
      Failure = 14,
      SaveFailed = 15,
      Skip = 16,
      StartDownload = 17,
      Incomplete = 18,
      PermissionDenied = 19
    }
}
