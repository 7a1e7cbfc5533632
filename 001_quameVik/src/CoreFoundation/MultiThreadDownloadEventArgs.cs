/*
 * Tracks download progress for listeners. SetDownloadInfo records a starting byte count and time,
 * UpdateWrittenLength reports the file's current length, and DispatchDownloadProgress turns the
 * growth since the previous dispatch into a bytes-per-second Speed and a seconds-remaining
 * LeftTime. The private fields carry this state from one call to the next.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Collections.ObjectModel;
using System.Runtime.CompilerServices;

namespace quameVik.CoreFoundation
{
  public class MultiThreadDownloadEventArgs : MultiThreadDownloadCompletedEventArgs
  {
    /// <summary>
    /// Time of the last speed calculation, in ticks; the next interval is measured from it.
    /// </summary>
    private long lastBpsCalcTick;
    private int bpsCalcInterval;
    /// <summary>
    /// Byte count at the previous dispatch; subtracting it from lastBytesCalcLength gives the bytes
    /// written in the interval.
    /// </summary>
    private long lastProcessedLength;
    private long lastBytesCalcLength;
    private bool isSingleThreaded;
    private List<KeyValuePair<string, string>> lastRequestInfo;
    private List<MultiThreadDownloadSubThreadInfo> subThreadList;

    public long Speed
    {
      [MethodImpl(MethodImplOptions.NoInlining)] get;
      [MethodImpl(MethodImplOptions.NoInlining)] internal set;
    }

    public long LeftTime
    {
      [MethodImpl(MethodImplOptions.NoInlining)] get;
      [MethodImpl(MethodImplOptions.NoInlining)] internal set;
    }

    public bool IsSingleThread
    {
      [MethodImpl(MethodImplOptions.NoInlining)] get { return this.isSingleThreaded; }
      [MethodImpl(MethodImplOptions.NoInlining)] internal set { this.isSingleThreaded = value; }
    }

    /// <summary>
    /// A read-only view over subThreadList, so items added to the list show through without a new
    /// wrapper.
    /// </summary>
    public ReadOnlyCollection<MultiThreadDownloadSubThreadInfo> SubThreadInfos
    {
      [MethodImpl(MethodImplOptions.NoInlining)] get;
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    private void Consume()
    {
      // Integer division truncates to whole seconds, so 0.6 s becomes 0, which the clamp raises to
      // 1 to keep the speed division defined.
      this.bpsCalcInterval = (int) ((DateTime.Now.Ticks - this.lastBpsCalcTick) / TimeSpan.TicksPerSecond);
      if (this.bpsCalcInterval < 1)
        this.bpsCalcInterval = 1;
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    public MultiThreadDownloadEventArgs()
    {
      this.requestInfo = new List<KeyValuePair<string, string>>();
      this.subThreadList = new List<MultiThreadDownloadSubThreadInfo>();
      this.headerInfo = new List<KeyValuePair<string, string>>();
      this.SubThreadInfos = new ReadOnlyCollection<MultiThreadDownloadSubThreadInfo>(this.subThreadList);
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    internal void SetDownloadInfo(long requestProcessLength, List<KeyValuePair<string, string>> requestInfo)
    {
      // Both baselines start equal, so the first dispatch counts only bytes written after this
      // call.
      this.lastProcessedLength = requestProcessLength;
      this.lastBytesCalcLength = requestProcessLength;
      this.requestInfo = new List<KeyValuePair<string, string>>(requestInfo);
      this.lastRequestInfo = new List<KeyValuePair<string, string>>(requestInfo);
      this.lastBpsCalcTick = DateTime.Now.Ticks;
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    internal void SetSingleThread()
    {
      this.isSingleThreaded = true;
      this.OnPropertyChanged("IsSingleThread");
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    internal void DispatchDownloadProgress()
    {
      this.Consume();
      // Example: 3 s elapsed and the length grew from 1000 to 4000, so Speed is 1000; with Length
      // 10000 and ProcessedLength 4000, LeftTime is 6.
      long processedBytes = this.lastBytesCalcLength - this.lastProcessedLength;
      this.lastProcessedLength = this.lastBytesCalcLength;
      this.Speed = (long) (((double) processedBytes) / (double) this.bpsCalcInterval);
      // A zero speed gives a LeftTime of 0 instead of dividing by zero.
      if (this.Speed != 0L)
        this.LeftTime = (long) Math.Ceiling((double) (this.Length - this.ProcessedLength) / (double) this.Speed);
      else
        this.LeftTime = 0L;
      this.lastBpsCalcTick = DateTime.Now.Ticks;
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    internal void UpdateWrittenLength(FileStream fs)
    {
      // A null stream keeps the previous length, so the next dispatch sees no growth.
      if (fs == null)
        return;
      this.lastBytesCalcLength = fs.Length;
    }
  }
}
