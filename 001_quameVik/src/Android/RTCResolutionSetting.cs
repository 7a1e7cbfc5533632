/*
 * Adjusts an RTC client's scale resolution level from the encoder statistics passed in on each
 * call. Each call to AdjectResolution first runs the encode-time, QP and low-frame-rate checks,
 * which update shared lists and counters, and then decides on a downgrade or an upgrade from that
 * state. Levels index ScaleResolutions and start at the last entry (1): downgrading moves toward
 * index 0 (2), and upgrading moves toward the end. ChangeResolution pushes the chosen scale to the
 * client, and the caller sets curLevel afterwards, so ChangeResolution still sees the old level.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;

namespace quameVik.Android
{
    /// <summary>
    /// 根据编码时间、帧率、QP值动态调节分辨率
    /// </summary>
    public class RTCResolutionSetting
    {
        //优化视频参数，调节分辨率
        #region 参数

        //当前分辨率等级
        int curLevel;

        //编码帧率低于此值时降低分辨率
        public int UnbearableFrameRate = 15;
        //用于判断降低分辨率所检查的次数
        public int DowngradeCheckTimes = 2;
        //用于判断升高分辨率所检查的次数
        public int UpgradeCheckTimes = 2;

        //QP值相关

        //QP判断值计算：（QPvalue - MIN）/ (MAX - MIN）
        //QP阀值，判断超过此值即为QP值过大—需要降低分辨率，范围0~1
        public List<double> QpThresholdRateUpperList = new List<double> { 0.8, 0.9, 0.95 };
        //连续记录的过高QP比率
        List<double> qpChangeRateUpperList = new List<double>();
        //QP阀值，判断等于或低于此值即为QP值正常。上下阀值不能设置一样，不然会导致频繁调节，范围0~1
        public List<double> QpThresholdRateLowerList = new List<double> { 0.3, 0.15, 0.05 };
        //帧率低于此值视为画面几乎静止
        public int ProhibitScreenFrameRate = 3;
        /// <summary>
        /// Number of consecutive samples below ProhibitScreenFrameRate after which
        /// UpgradeResolution jumps straight to the last level.
        /// </summary>
        public int ProhibitScreenCheckTimes = 3;
        //连续记录的正常QP比率
        List<double> qpChangeRateLowerList = new List<double>();
        //编码时间余量比率
        List<double> encodeTimeoutList = new List<double>();
        /// <summary>
        /// Consecutive samples whose QP rate did not rise above the previous one; reset to 0 on any
        /// rise and after each resolution change.
        /// </summary>
        int stableTimes = 0;
        /// <summary>
        /// QP rate of the previous sample; it starts at 0, so a first sample with a positive rate
        /// resets stableTimes.
        /// </summary>
        double lastQpChangeRate = 0;
        //QP值连续不升高的检查次数，达到后可上调分辨率
        public int QpDownwardTrendCheckTimes = 10;
        //编码超时计数器
        public int EncodeTimeoutCount = 0;
        //低帧率计数
        int prohibitScreenTimes = 0;
        //最大分辨率限制，Empty则表示不限制
        public Size MaxResolution = Size.Empty;
        //最大帧率
        public int MaxFrameRate = 30;

        //分辨率等级
        static readonly List<double> ScaleResolutions = new List<double> { 2, 1.75, 1.5, 1.25, 1 };

        //QP值范围
        static readonly Dictionary<string, KeyValuePair<int, int>> QpRangeDict = new Dictionary<string, KeyValuePair<int, int>>
        {
            ["H264"] = new KeyValuePair<int, int>(15, 106),
            ["H265"] = new KeyValuePair<int, int>(32, 208),
            ["VP8"] = new KeyValuePair<int, int>(18, 40),
            ["VP9"] = new KeyValuePair<int, int>(40, 224)
        };

        #endregion 参数

        #region 事件
        public RTCResolutionSetting()
        {
            // Start at the last level, scale 1, where UpgradeResolution returns at once, so only a
            // downgrade can happen first.
            curLevel = ScaleResolutions.Count - 1;
        }
        #endregion 事件
        #region 方法

        protected void Log(string msg)
        {
            MyLog.LogFile(msg, "RTCResolutionSetting", true, -1);
        }
        double GetCurArea()
        {
            return ScaleResolutions[curLevel];
        }
        double GetNextArea()
        {
            // At the last level there is no next scale; 0 makes GetLevelResolutionsDiff return 0,
            // which CheckEncodePerformance treats as no room to move.
            if (curLevel == ScaleResolutions.Count - 1)
                return 0;
            return ScaleResolutions[curLevel + 1];
        }
        //有传入参数，就是计算对应分辨率的比率
        protected double GetLevelResolutionsDiff(double curScaleResolution, double nextScaleResolution)
        {
            if (curScaleResolution == 0 || nextScaleResolution == 0)
                return 0;
            // Ratio of squared scales rounded to two decimals, e.g. current 1.25 and next 1:
            // 1/1.5625 = 0.64.
            return Math.Round((nextScaleResolution * nextScaleResolution) / (curScaleResolution * curScaleResolution) * 100) / 100;
        }

        //获取数组中的值对应的等级，
        //取出现次数最多的（次数相同取最小的），主要是为了减少频繁调用分辨率，根据多次数据统一进行调整
        protected int FindChangeLevel(List<double> levelList, List<double> valueList, bool isLower)
        {
            var list = new List<int>();
            // Each recorded rate is mapped to a threshold position, and the most frequent position
            // is taken.
            valueList.ForEach(value => list.Add(FindInsertPosition(levelList, value, isLower)));

            return FindMostFrequentOrSmallest(list) ?? 1;
        }
        protected int FindInsertPosition(List<double> list, double value, bool isLower)
        {
            // Returns the first index whose threshold is below value (isLower false) or above it
            // (isLower true), else Count; with {0.3,0.15,0.05} and isLower false, 0.2 gives 1, 0.1
            // gives 2 and 0.01 gives 3.
            for (int i = 0; i < list.Count; i++)
            {
                if ((!isLower && list[i] < value) || (isLower && list[i] > value))
                {
                    return i;
                }
            }

            return list.Count;
        }
        protected int? FindMostFrequentOrSmallest(List<int> arr)
        {
            var frequencyDict = arr.GroupBy(x => x)
                                   .ToDictionary(g => g.Key, g => g.Count());

            // An empty list yields 0; ties keep the smaller key, e.g. {2,1,2,1} returns 1.
            int maxFrequency = 0;
            int mostFrequentOrSmallestValue = 0;

            foreach (var pair in frequencyDict)
            {
                // 更新出现次数最多或值最小的结果
                if (pair.Value > maxFrequency || (pair.Value == maxFrequency && pair.Key < mostFrequentOrSmallestValue))
                {
                    maxFrequency = pair.Value;
                    mostFrequentOrSmallestValue = pair.Key;
                }
            }

            return mostFrequentOrSmallestValue;
        }
        //降低分辨率
        protected void DowngradeResolution(RTCClient client)
        {
            if (curLevel == 0) return;

            // 获取降低分辨率变化等级
            int index = FindChangeLevel(QpThresholdRateUpperList, qpChangeRateUpperList, true);

            // 计算下一个索引
            int nextIndex = index < QpThresholdRateUpperList.Count ? curLevel - index : 0;
            // An index equal to the threshold count selects level 0; a smaller index steps down by
            // that many levels, clamped at 0.
            int newLevel = nextIndex > 0 ? nextIndex : 0;
            ChangeResolution(client, ScaleResolutions[newLevel]);
            curLevel = newLevel;
            Log($"qpChangeRateUpperList:{string.Join(",", qpChangeRateUpperList)}, Downgrade to:{ScaleResolutions[newLevel]}");
        }

        //升高分辨率
        protected void UpgradeResolution(RTCClient client)
        {
            int maxLevel = ScaleResolutions.Count - 1;

            if (curLevel == maxLevel) return;

            //如果质量一直很好，就升级分辨率
            int nextIndex;
            // After QpDownwardTrendCheckTimes non-rising samples with no low-QP record, step up
            // one level.
            if (stableTimes >= QpDownwardTrendCheckTimes && !qpChangeRateLowerList.Any())
            {
                nextIndex = curLevel + 1;
            }
            else
            {
                // For example, curLevel 1 with all rates at 0.2 gives index 1 and downIndex 2; a
                // downIndex of 3 or more, or ProhibitScreenCheckTimes near-static samples, jumps
                // to the last level.
                int index = FindChangeLevel(QpThresholdRateLowerList, qpChangeRateLowerList, false);
                // 计算下一个索引
                int downIndex = curLevel + index;
                if (prohibitScreenTimes >= ProhibitScreenCheckTimes || downIndex >= maxLevel
                                                           || downIndex >= QpThresholdRateLowerList.Count)
                {
                    nextIndex = maxLevel;
                }
                else
                {
                    nextIndex = downIndex;
                }
            }
            // Unless some recorded encode headroom exceeds the area ratio to the target, fall back
            // to a single step; from 1.5 to 1 the ratio is 0.44, so a headroom of 3.3 permits the
            // jump.
            var levelResolutionsDiff = GetLevelResolutionsDiff(GetCurArea(), ScaleResolutions[nextIndex]);
            if (!encodeTimeoutList.Any(record => record > levelResolutionsDiff))
            {
                nextIndex = curLevel + 1;
            }
            ChangeResolution(client, ScaleResolutions[nextIndex]);
            curLevel = nextIndex;
            Log($"qpChangeRateLowerList:{ string.Join(",", qpChangeRateLowerList)}, Upgrade to:{ ScaleResolutions[nextIndex]}");
        }

        //根据编码时间判断编码性能
        protected void CheckEncodePerformance(RTCEventArgs e)
        {
            // 检查编码时间
            double avgEncodeTimeMS = e.AvgEncodeTime * 1000;
            // Integer division makes the per-frame budget 66 ms at 15 fps; headroom is budget over
            // the average time, e.g. 66/20 = 3.3, and an average of zero gives infinity.
            int encodeTimeout = 1000 / UnbearableFrameRate;
            //计算预计FPS变动比率
            var curEncodeTimeoutChangeRate = encodeTimeout / avgEncodeTimeMS;
            var curArea = GetCurArea();
            var nextArea = GetNextArea();
            var encodeTimeoutChangeRate = GetLevelResolutionsDiff(curArea, nextArea);
            // Reaching the budget counts a timeout and drops the headroom records; headroom is
            // recorded only above the area ratio to the next level, e.g. 0.64 from 1.25 to 1, and
            // at the last level that ratio is 0, so the list is cleared.
            if (avgEncodeTimeMS >= encodeTimeout)
            {
                encodeTimeoutList.Clear();
                EncodeTimeoutCount = ++EncodeTimeoutCount;
            }
            else if (encodeTimeoutChangeRate > 0 && curEncodeTimeoutChangeRate > encodeTimeoutChangeRate)
            {
                encodeTimeoutList.Add(curEncodeTimeoutChangeRate);
                EncodeTimeoutCount = 0;
            }
            else
            {
                encodeTimeoutList.Clear();
                EncodeTimeoutCount = 0;
            }
        }
        /// <summary>
        /// H264 codecs use the VP8 range and any other codec must match a key exactly; an unmatched
        /// codec returns before any state changes.
        /// </summary>
        protected void CheckNetworkState(RTCEventArgs e)
        {
            // 检查QP值
            string key = e.Codec.Contains("H264") ? "VP8" : e.Codec;
            var avgQpValue = e.AvgQpValue;
            // 获取QP范围
            if (!QpRangeDict.TryGetValue(key, out KeyValuePair<int, int> qpMinMax))
            {
                // 如果找不到合适的QP范围，直接跳过
                return;
            }

            // 计算当前QP相对于范围的百分比
            double rate = (avgQpValue - qpMinMax.Key) / ((double)(qpMinMax.Value - qpMinMax.Key));
            // 检查是否超过阈值
            bool above = rate > QpThresholdRateUpperList.Last();
            // With the VP8 range 18 to 40, QP 29 gives 0.5, neither above 0.95 nor at or below
            // 0.3, so both lists are cleared.
            bool below = rate <= QpThresholdRateLowerList.First();

            if (rate <= lastQpChangeRate)
            {
                stableTimes = ++stableTimes;
            }
            else
            {
                stableTimes = 0;
            }
            lastQpChangeRate = rate;

            // A high QP is recorded only when Fps is also below UnbearableFrameRate; each branch
            // clears the opposite list, so both lists hold consecutive samples only.
            if (above && e.Fps < UnbearableFrameRate)
            {
                //连续记录变化率
                qpChangeRateUpperList.Add(rate);
                //连续记录值清空
                qpChangeRateLowerList.Clear();
            }
            else if (below)
            {
                //连续记录值清空
                qpChangeRateUpperList.Clear();
                //连续记录变化率
                qpChangeRateLowerList.Add(rate);
            }
            else
            {
                //连续记录值清空
                qpChangeRateUpperList.Clear();
                //连续记录值清空
                qpChangeRateLowerList.Clear();
            }
        }

        /// <summary>
        /// Counts consecutive samples below ProhibitScreenFrameRate; any faster sample resets the
        /// count.
        /// </summary>
        protected void CheckProhibitScreen(RTCEventArgs e)
        {
            if (e.Fps < ProhibitScreenFrameRate)
            {
                prohibitScreenTimes++;
            }
            else
            {
                prohibitScreenTimes = 0;
            }
        }

        //改变分辨率
        protected void ChangeResolution(RTCClient client, double newScaleResolution)
        {
            // Compared against the level held before the caller updates curLevel, so an unchanged
            // scale makes no client call.
            if (newScaleResolution == GetCurArea())
            {
                return;
            }
            // Nothing is applied to a client that is not a started source or has no positive
            // outgoing bitrate estimate.
            if (client == null || !client.IsSource || !client.IsStarted
                || client.CandidatePair == null || client.CandidatePair.availableOutgoingBitrate <= 0)
                return;

            client.ScaleResolution = newScaleResolution;
            // DataBandwidth is set to the outgoing bitrate divided by 1000 before SetOptions
            // applies the new resolution.
            if (client.CandidatePair.availableOutgoingBitrate > 0)
                client.DataBandwidth = client.CandidatePair.availableOutgoingBitrate / 1000;
            client.SetOptions(setResolution: true);
        }

        /// <summary>
        /// The checks run first because the decisions read the state they update. A downgrade takes
        /// priority, and an upgrade also needs at least UpgradeCheckTimes consecutive headroom
        /// records. Any exception is logged and swallowed, leaving the state as it was when thrown.
        /// </summary>
        public void AdjectResolution(RTCEventArgs e, RTCClient client)
        {
            try
            {
                //编码性能分辨率优化
                CheckEncodePerformance(e);
                //网络质量分辨率优化
                CheckNetworkState(e);
                //低帧率检查
                CheckProhibitScreen(e);

                if (qpChangeRateUpperList.Count >= DowngradeCheckTimes
                  || EncodeTimeoutCount >= DowngradeCheckTimes)
                {
                    DowngradeResolution(client);
                    // The evidence is reset after a downgrade, so the next change needs fresh
                    // consecutive samples.
                    qpChangeRateUpperList.Clear();
                    EncodeTimeoutCount = 0;
                    stableTimes = 0;
                }
                else
                {
                    if (qpChangeRateLowerList.Count >= UpgradeCheckTimes
                        || stableTimes >= QpDownwardTrendCheckTimes)
                    {
                        if (encodeTimeoutList.Count >= UpgradeCheckTimes)
                        {
                            UpgradeResolution(client);
                            // The low-QP and headroom records are cleared so the next upgrade must
                            // build up new ones from the new level.
                            qpChangeRateLowerList.Clear();
                            encodeTimeoutList.Clear();
                            stableTimes = 0;
                        }
                    }
                }


            }
            catch (Exception ex)
            {
                Log(ex.ToString());
            }
        }
        #endregion 方法
    }
}
