/*
 * Service start outcomes with fixed numbers, so a raw integer result can be cast directly.
 */
namespace quameVik.Android {
    public enum StartServiceResult {
        Success = 0,
        AccessDenied = 2,
        ServiceAlreadyRunning = 10,
        ServiceDisabled = 14
    }
}
