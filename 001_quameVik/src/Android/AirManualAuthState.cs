/*
 * Manual authorization results with explicit codes; Failed, not OK, is zero, so an unset value
 * reads as Failed.
 */
namespace quameVik.Android
{
  public enum AirManualAuthState 
    {
 	     OK = 1,
        Failed = 0,
        InUsed = 2,
        Timeout = 3,
        LocalOnly = 4,
        MaxConcurrent = 5, //并发超限
        Reject = 6,
        RejectAccount = 7,
        RejectCast = 8,
        RejectOverLimit = 9,
        UseManage = 10,
        UserOffline = 11,
        UserOverLimit = 12,
        DeviceOffline = 13
    }
}
