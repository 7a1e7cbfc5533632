/*
 * Pairs a thread count with a list of per-thread download info as plain fields, adding no
 * behavior.
 */
using System.Collections.Generic;
using System.Runtime.CompilerServices;

namespace quameVik.CoreFoundation
{
  internal class SubThreadInfoSnapshot
  {
    public int ThreadCount;
    public List<MultiThreadDownloadSubThreadInfo> SubThreadInfos;

    [MethodImpl(MethodImplOptions.NoInlining)]
    public SubThreadInfoSnapshot()
    {
    }
  }
}
