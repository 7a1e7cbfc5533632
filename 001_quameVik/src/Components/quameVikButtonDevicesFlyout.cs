/*
 * A panel that shows one combined progress bar for any number of named pages. Callers use
 * StartProgress, SetNowProgress and EndProgress to build a list of tbNavigatingProgress runs for
 * each page, and each run records the reported values and the milliseconds between reports. A
 * timer ticks every 800 ms and sums a value for each run: ended runs count as 100, and an open run
 * is interpolated from its last two reports. The tick averages that sum into NowProgress, drops
 * all state once every run has been ended for at least 4 seconds, and repaints. OnPaint draws the
 * filled and remaining parts of the bar and two icons.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace quameVik.Components
{
    public class tbTabPanelProgressBar : Panel
    {

        private tbTabPanel OwnerASFF;
        /// <summary>
        /// This is a Windows Forms timer, so its ticks run on the UI thread's message loop. It
        /// therefore cannot fire while the constructor is still creating the dictionaries.
        /// </summary>
        private Timer TimeTimer;
        private int NowProgressIASFF;
        private int AllProgressIASFF;
        /// <summary>
        /// Maps each page name to its runs in the order they were started. The last entry is the
        /// current run, which SetNowProgress and EndProgress act on.
        /// </summary>
        private Dictionary<string, List<tbNavigatingProgress>> navigatingProgressListASFF;
        /// <summary>
        /// The tick fills this with the first open run it meets for each page. It is cleared
        /// together with the run lists.
        /// </summary>
        private Dictionary<string, tbNavigatingProgress> nowtagAndBYTESASFF;
        private Image progressImageASFF;
        public Image ProgressImage
        {
            get
            {
                return this.progressImageASFF;
            }
            set
            {
                this.progressImageASFF = value;
            }
        }
        private Color progressColorASFF;
        public Color ProgressColor
        {
            get
            {
                return this.progressColorASFF;
            }
            set
            {
                this.progressColorASFF = value;
            }
        }
        private int progressHeightASFF;
        /// <summary>
        /// The setter casts its value to int, so assigning anything other than a boxed int throws
        /// InvalidCastException.
        /// </summary>
        public object ProgressHeight
        {
            get
            {
                return this.progressHeightASFF;
            }
            set
            {
                this.progressHeightASFF = (int)value;
            }
        }

        /// <summary>
        /// Set only by the tick, as the average over all runs. It stays within 0 to 100 when the
        /// reported values do.
        /// </summary>
        public int NowProgress
        {
            get;
            private set;
        }

        public tbTabPanelProgressBar(tbTabPanel owner)
        {
            this.OwnerASFF = owner;
            this.TimeTimer = new Timer();
            this.TimeTimer.Tick += new EventHandler(TimeTimer_Tick);
            this.TimeTimer.Interval = 800;
            this.TimeTimer.Start();
            navigatingProgressListASFF = new Dictionary<string, List<tbNavigatingProgress>>();
            nowtagAndBYTESASFF = new Dictionary<string, tbNavigatingProgress>();
            ProgressColor = Color.FromArgb(0x47, 0xa9, 0xf7);
            ProgressImage = quameVik.Resources.bar_disk_all_stop;
        }

        [Category("进度条")]
        [Description("开始使用进度条")]
        public void StartProgress(string pageName)
        {
            // The page's list is created on first use and gets a run straight away, so no list in
            // the dictionary is ever empty.
            if (!navigatingProgressListASFF.ContainsKey(pageName))
            {
                navigatingProgressListASFF[pageName] = new List<tbNavigatingProgress>();
            }
            Visible = true;
            // Each call appends a new run, even if the page's previous run is still open.
            navigatingProgressListASFF[pageName].Add(new tbNavigatingProgress()
            {
                NowProgressNum = 0,
                StartDate = DateTime.Now,
                LastShowDate = DateTime.Now,
            });
        }

        [Description("设置进度条位置 0 - 100")]
        [Category("进度条")]
        public void SetNowProgress(string pageName, int iNow)
        {
            // A fresh run is started when the page is unknown or its last run has ended.
            // EndProgress does nothing for an unknown page.
            var pageEnd = !navigatingProgressListASFF.ContainsKey(pageName) || navigatingProgressListASFF[pageName].Last().IsEnd;
            if (pageEnd)
            {
                EndProgress(pageName);
                StartProgress(pageName);
            }
            var nnw = navigatingProgressListASFF[pageName];
            var endNNW = nnw.Last();
            // StartDate is reset at the end of this method, so each recorded span measures the
            // time since the previous report, not since the start. Example: reports 200 ms and
            // then 700 ms after StartProgress record spans 200 and 500.
            var subTime = DateTime.Now - endNNW.StartDate;
            endNNW.ListProgress.Add(iNow);
            endNNW.listTimeSpanProgress.Add((long)subTime.TotalMilliseconds);
            endNNW.StartDate = DateTime.Now;
        }

        [Category("进度条"), Description("结束进度条使用")]
        public void EndProgress(string pageName)
        {
            if (navigatingProgressListASFF.ContainsKey(pageName))
            {
                var npL = navigatingProgressListASFF[pageName];
                npL.Last().IsEnd = true;
            }
        }

        private void TimeTimer_Tick(object a, EventArgs b)
        {
            if (navigatingProgressListASFF.Count == 0)
            {
                Visible = false;
                return;
            }

            int myProgress = 0;
            int endPregressCount = 0;
            // Counts runs over all pages. Every list holds at least one run, so this count is not
            // zero when it is used as the divisor below.
            int countPregressCount = 0;
            foreach (var v in navigatingProgressListASFF)
            {
                var pageName = v.Key;
                var pL = v.Value;
                countPregressCount += pL.Count;
                foreach (var p in pL)
                {
                    if (p.IsEnd == false)
                    {
                        var listTimeSpan = p.listTimeSpanProgress;
                        // The milliseconds since this run's last report, because SetNowProgress
                        // resets StartDate.
                        var currTimeSpanTicket = (DateTime.Now - p.StartDate).TotalMilliseconds;
                        if (!nowtagAndBYTESASFF.ContainsKey(pageName))
                        {
                            nowtagAndBYTESASFF[pageName] = p;
                        }

                        var list = p.ListProgress;

                        // Interpolates linearly between the last two reported values by elapsed
                        // time. Example: values 20 and 60, spans 0 and 1000 ms, 500 ms elapsed
                        // gives 20 + 40 * 0.5 = 40, rounded up.
                        for (int i = Math.Max(0, list.Count - 2); i < list.Count - 1; i++)
                        {
                            int minp = list[i];
                            int maxp = list[i + 1];
                            long mintimespan = listTimeSpan[i];
                            long maxtimespan = listTimeSpan[i + 1];
                            // Once the elapsed time passes the later span, both ends take the
                            // later value, so the result is exactly the last reported value. A run
                            // with fewer than two reports skips this loop and adds 0.
                            if (currTimeSpanTicket > maxtimespan)
                            {
                                minp = maxp;
                                maxp = list[i + 1];
                                mintimespan = maxtimespan;
                                maxtimespan = listTimeSpan[i + 1];
                            }
                            var maxspanTime = maxtimespan - mintimespan;
                            // If the spans are equal, the fraction becomes 1, which also yields
                            // the later value.
                            var minspanTime = maxspanTime <= 0 ? currTimeSpanTicket : currTimeSpanTicket - mintimespan;
                            var currTimeLeft = maxspanTime > 0 ? (double)minspanTime / (double)maxspanTime : 1;
                            if (currTimeLeft > 1)
                            {
                                currTimeLeft = 1;
                            }

                            var bitp = minp + (maxp - minp) * currTimeLeft;
                            myProgress += (int)Math.Ceiling(bitp);
                        }
                        // This is refreshed on every tick while the run is open. The 4-second wait
                        // for an ended run therefore counts from the last tick that saw it open.
                        p.LastDate = DateTime.Now;

                        p.LastShowDate = p.LastShowDate.AddMilliseconds(1);
                        if ((DateTime.Now - p.LastShowDate).TotalMilliseconds >= 400)
                        {
                            p.LastShowDate = p.LastShowDate.AddMilliseconds(1);
                            break;
                        }
                        if ((DateTime.Now - p.LastShowDate).TotalMilliseconds >= 300)
                        {
                            p.LastShowDate = DateTime.Now;
                        }
                        // Leaves the page's list after the first open run, so runs after it add
                        // nothing to the sum but are still counted in the divisor.
                        break;
                    }
                    else
                    {
                        // An ended run counts as complete. After 4 seconds without an open tick,
                        // it also counts toward clearing.
                        myProgress += 100;
                        if ((DateTime.Now - p.LastDate).TotalSeconds >= 4)
                        {
                            endPregressCount++;
                        }
                    }
                }
            }

            // Averaged over runs. Example: one run ended (100) and one at 40
            // gives 140 / 2 = 70.
            NowProgress = myProgress / countPregressCount;

            // Everything is dropped when the count of runs past the wait equals the run count;
            // the next tick then hides the panel.
            if (countPregressCount == endPregressCount)
            {
                navigatingProgressListASFF.Clear();
                nowtagAndBYTESASFF.Clear();
            }
            // Refresh repaints right away instead of waiting for the queued invalidation.
            Invalidate();
            Refresh();
        }

        protected override void OnPaint(PaintEventArgs g)
        {

            Graphics graphics = g.Graphics;
            Pen pen = new Pen(new SolidBrush(ProgressColor));


            // The bar spans 60% of the width. Example: Width 200 gives 120, and NowProgress 50
            // gives a filled width of 60.
            var progressAllWidth = Width * 0.6;
            // 绘制已经下载的部分
            var currentWidth = progressAllWidth / 100 * NowProgress;


            var currentHeight = Height;
            double imgMaxWH = 16;
            // The bar height is half the control height, capped at 16. Example: Height 40 gives
            // 16, and start1Y centres the bar at (40 - 16) / 2 = 12.
            var height = Height * 0.5 > imgMaxWH ? imgMaxWH : Height * 0.5;
            var imgWH = height;
            double startX = 0;
            double start1Y = currentHeight * 0.5 - height * 0.5;

            Rectangle tagBG = new Rectangle((int)startX, (int)start1Y, (int)currentWidth, (int)height);

            // 填充矩形的区域
            graphics.FillRectangle(pen.Brush, tagBG);


            //绘制剩余部分
            var pen2 = new Pen(new SolidBrush(Color.FromArgb(203, 227, 243)));
            // The remaining part starts where the filled part ends and covers the rest of the 60%
            // width.
            var tagBG2 = new Rectangle((int)(startX + currentWidth), (int)start1Y, (int)(progressAllWidth - currentWidth), (int)height);

            // 填充矩形的区域
            graphics.FillRectangle(pen2.Brush, tagBG2);

            // Half of the unused 40%. Example: Width 200 gives 40, so the start icon spans x 24 to
            // 40 and the stop icon spans x 160 to 176.
            var dpW = (int)((Width - (int)progressAllWidth) * 0.5);


            g.Graphics.DrawImage(quameVik.Resources.bar_disk_all_start, new Rectangle(dpW - (int)imgWH, (int)start1Y, (int)imgWH, (int)imgWH));
            g.Graphics.DrawImage(quameVik.Resources.bar_disk_all_stop, new Rectangle(Width - dpW, (int)start1Y, (int)imgWH, (int)imgWH));
        }


    }
    /// <summary>
    /// One progress run. The two lists are parallel: the same index holds a reported value and the
    /// milliseconds since the previous report.
    /// </summary>
    public class tbNavigatingProgress
    {
        public tbNavigatingProgress()
        {
            listTimeSpanProgress = new List<long>();
            ListProgress = new List<int>();
        }

        public bool IsEnd { get; set; }
        public List<long> listTimeSpanProgress { get; set; }
        public List<int> ListProgress { get; set; }
        public int NowProgressNum { get; set; }

        /// <summary>
        /// Holds the start time at first, then the time of the latest report.
        /// </summary>
        public DateTime StartDate { get; set; }
        public DateTime LastShowDate { get; set; }
        public DateTime LastDate { get; set; }
    }
}
