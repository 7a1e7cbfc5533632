/*
 * Holds plain data records for an RTC session: stage timestamps, an error payload, frame-rate
 * sampling settings, per-channel signaling preferences and TURN credentials. RTCTimestamps is the
 * only type with behaviour. Its ToString turns the recorded stage times into a readable timing
 * report. The other classes only set non-null or default values in their constructors, so callers
 * can read them before filling them in.
 */
using System;
using System.Collections.Generic;
using System.Text;
using quameVik.CoreFoundation;

namespace quameVik.Android
{
    /// <summary>
    /// Each field stays at DateTime.MinValue, the default for an unassigned DateTime, until its
    /// stage is recorded; ToString treats MinValue as "stage not reached".
    /// </summary>
    public class RTCTimestamps
    {
        public DateTime Start;
        public DateTime End;
        public DateTime ShareCode;
        public DateTime FeatureStatus;
        public DateTime CheckLogin;
        public DateTime TurnServer2;
        public DateTime StartWebRTC;
        public DateTime MqttMatch;
        public DateTime WebrtcStart;
        public DateTime IceConnected;
        public DateTime FirstImage;
        /// <summary>
        /// Builds the report by walking the stages in a fixed order. Each reached stage prints its
        /// time since the previous reached stage, not since Start, and unreached stages are
        /// skipped. Example: Start=0s, ShareCode=1.2s, FeatureStatus unset, CheckLogin=2.0s gives
        /// 1.2s for shareCode and 0.8s for check login.
        /// </summary>
        public override string ToString()
        {
            StringBuilder builder = new StringBuilder();
            // Running reference point; every reached stage below measures from it and then becomes
            // the new reference.
            var checkpoint = this.Start;
            builder.AppendLine($"开始:{Start.ToString(Common.DATE_TIME_FORMAT2)}");

            if (ShareCode != DateTime.MinValue)
            {
                builder.AppendLine($"获取shareCode耗时:{ShareCode.Subtract(checkpoint).TotalSeconds.ToString(Common.DATE_TIME_FORMAT5)}秒");
                checkpoint = ShareCode;
            }
            if (FeatureStatus != DateTime.MinValue)
            {
                builder.AppendLine($"feature消耗:{FeatureStatus.Subtract(checkpoint).TotalSeconds.ToString(Common.DATE_TIME_FORMAT5)}秒");
                checkpoint = FeatureStatus;
            }
            if (CheckLogin != DateTime.MinValue)
            {
                builder.AppendLine($"check login消耗:{CheckLogin.Subtract(checkpoint).TotalSeconds.ToString(Common.DATE_TIME_FORMAT5)}秒");
                checkpoint = CheckLogin;
            }
            if (TurnServer2 != DateTime.MinValue)
            {
                builder.AppendLine($"获取turn server 2消耗:{TurnServer2.Subtract(checkpoint).TotalSeconds.ToString(Common.DATE_TIME_FORMAT5)}秒");
                checkpoint = TurnServer2;
            }
            if (StartWebRTC != DateTime.MinValue)
            {
                builder.AppendLine($"webrtc setup耗时:{StartWebRTC.Subtract(checkpoint).TotalSeconds.ToString(Common.DATE_TIME_FORMAT5)}秒");
                checkpoint = StartWebRTC;
            }
            if (MqttMatch != DateTime.MinValue)
            {
                builder.AppendLine($"match消耗:{MqttMatch.Subtract(checkpoint).TotalSeconds.ToString(Common.DATE_TIME_FORMAT5)}秒");
                checkpoint = MqttMatch;
            }
            if (WebrtcStart != DateTime.MinValue)
            {
                builder.AppendLine($"等待pc端 webrtc消耗:{WebrtcStart.Subtract(checkpoint).TotalSeconds.ToString(Common.DATE_TIME_FORMAT5)}秒");
                checkpoint = WebrtcStart;
            }
            if (IceConnected != DateTime.MinValue)
            {
                builder.AppendLine($"ice connected消耗:{IceConnected.Subtract(checkpoint).TotalSeconds.ToString(Common.DATE_TIME_FORMAT5)}秒");
                checkpoint = IceConnected;
            }
            // Only FirstImage also prints a total from Start, so the report can show two totals:
            // this one to the first image and the final one to End.
            if (FirstImage != DateTime.MinValue)
            {
                builder.AppendLine($"出图消耗:{FirstImage.Subtract(checkpoint).TotalSeconds.ToString(Common.DATE_TIME_FORMAT5)}秒");
                builder.AppendLine($"总耗时:{FirstImage.Subtract(Start).TotalSeconds.ToString(Common.DATE_TIME_FORMAT5)}秒");
                checkpoint = FirstImage;
            }
            // An unset End is replaced by the current UTC time, so a report taken mid-session
            // shows elapsed time so far.
            var endTime = this.End;
            if (endTime == DateTime.MinValue)
            {
                endTime = DateTime.UtcNow;
            }
            builder.AppendLine($"结束:{endTime.ToString(Common.DATE_TIME_FORMAT2)}");
            builder.AppendLine($"总耗时:{endTime.Subtract(Start).TotalSeconds.ToString(Common.DATE_TIME_FORMAT5)}秒");
            return builder.ToString();
        }
    }

    /// <summary>
    /// Event payload for RTC failures, carrying a status value and an error code string.
    /// </summary>
    public class RTCError : EventArgs
    {
        public RTCStatus Status;
        public string ErrCode;

        /// <summary>
        /// ErrCode starts as an empty string, so handlers can read it without a null check when no
        /// code was set.
        /// </summary>
        public RTCError()
        {
            ErrCode = "";
        }
    }

    public class RTCFpsCollection
    {
        public int duration;
        public int interval;
        public int range_step;

        /// <summary>
        /// Defaults are 60, 1 and 5 for duration, interval and range_step.
        /// </summary>
        public RTCFpsCollection()
        {
            this.duration = 60;
            this.interval = 1;
            this.range_step = 5;
        }
    }

    public class RTCPrefersForPC
    {
        public string cast_prefer_signaling_type;
        public string cast_signaling_type;

        public string rs_prefer_signaling_type;
        public string rs_signaling_type;

        public string biz_prefer_signaling_type;
        public string biz_signaling_type;

        /// <summary>
        /// Every signaling field starts empty rather than null.
        /// </summary>
        public RTCPrefersForPC()
        {
            cast_prefer_signaling_type = string.Empty;
            cast_signaling_type = string.Empty;
            rs_prefer_signaling_type = string.Empty;
            rs_signaling_type = string.Empty;
            biz_prefer_signaling_type = string.Empty;
            biz_signaling_type = string.Empty;
        }
    }

    public class RTCTurn
    {
        public String UserName;
        public String Password;

        public List<string> ListUrls;

        /// <summary>
        /// Credentials start empty and the URL list starts as an empty, non-null list, so callers
        /// can add URLs directly.
        /// </summary>
        public RTCTurn()
        {
            UserName = string.Empty;
            Password = string.Empty;
            ListUrls = new List<string>();
        }
    }
}
