/*
 * Candidate kinds 1 to 4, with Unknown at zero as the default.
 */
namespace quameVik.Android
{
    public enum RTCCandidateType
    {
        Unknown = 0,
        host = 1,
        srflx = 2,
        prflx = 3,
        relay = 4
    }
}
