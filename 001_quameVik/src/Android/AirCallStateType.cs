/*
 * Call state events, implicitly numbered 0 to 6, starting with Ringing.
 */
namespace quameVik.Android
{
    public enum AirCallStateType
    {
        Ringing,
        HookOff,
        EndCall,
        MissCall,
        MuteResult,
        EndcallResult,
        AnswerCallResult
    }
}
