/*
 * IPC modes 1 and 2 sit between None at 0 and End at 3.
 */
namespace quameVik.Android
{
    /// <summary>
    /// 进程间通信方式
    /// </summary>
    public enum RTCIPCMode
    {
        None = 0,
        ShareMemory = 1,
        Socket = 2,
        End = 3
    }
}
