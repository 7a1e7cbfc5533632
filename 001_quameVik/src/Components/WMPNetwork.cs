namespace quameVik.Components
{
    /// <summary>
    /// 播放器的网络状态（包装播放器的网络对象）。
    /// </summary>
    public class WMPNetwork
    {
        private readonly object network;

        internal WMPNetwork(object objNetwork)
        {
            network = objNetwork;
        }
    }
}
