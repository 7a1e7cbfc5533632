using System.Collections.Generic;

namespace quameVik.Android
{
    /// <summary>A group of files sent together (AirFileTransferHelper.SendFiles).</summary>
    public class AirFileBatch
    {
        public List<AirFileArgs> Batchs = new List<AirFileArgs>();
    }
}
