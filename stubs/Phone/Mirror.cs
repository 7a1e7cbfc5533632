// Stand-in phone, its screen (see PhoneServer.cs): the screen is drawn from the phone's state (the
// page shown: home, an app, recent apps; the text typed into the note; the last tap; volume, lock,
// rotation) and served as frames the way the program's mirror asks for them:
// /sdctl/airmirror/start|stop|pause|resume, /sdctl/airmirror/screenshot?quality=q (one region: a
// header line "rect=[0,0,w,h],len=n,rotate=r,end=1,lock=l,ime=i", then the JPEG in Base64), and
// the input: /mouse?event={..,"Location":"X#Y","Type":"Press|Update|Release"} (X, Y are the
// point divided by 0.42), /key?code=<key code of the PC>&shift=, /text (form field text: the text
// being composed, replaced on each call and kept by the next key or tap), /function_key?key=<the
// phone's key code>, /ime?enable=, /remote_control?enable=. Console: "rotate 0..3", "screen".
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Linq;
using System.Web.Script.Serialization;

namespace Phone
{
    public sealed partial class PhoneServer
    {
        public const int ScreenWidth = 360, ScreenHeight = 640;
        private static readonly string[] Apps = { "Notes", "Phone", "Camera", "Files" };
        private readonly object mScreenLock = new object();
        private readonly List<string> mRecent = new List<string>();
        private string mPage = "home";
        private string mNote = string.Empty;
        private string mComposing = string.Empty;
        private Point mLastTap = new Point(-1, -1);
        private Point mPressAt;
        private int mVolume = 7;
        private bool mLocked;
        private bool mPaused;
        private bool mImeShown;
        private bool mSelected;
        private string mClip = string.Empty, mUndo = string.Empty;
        private bool mRemoteControl = true;

        /// <summary>The phone's turn, 0..3 quarter turns clockwise.</summary>
        public int Rotation { get; set; }
        public string Page { get { lock (mScreenLock) return mPage; } }
        public string NoteText { get { lock (mScreenLock) return mNote + mComposing; } }

        partial void AddMirrorHandlers()
        {
            Handlers["/sdctl/airmirror/start"] = req => Mirroring(false, "started at quality " + req["quality"]);
            Handlers["/sdctl/airmirror/resume"] = req => Mirroring(false, "resumed");
            Handlers["/sdctl/airmirror/pause"] = req => Mirroring(true, "paused");
            Handlers["/sdctl/airmirror/stop"] = req => Mirroring(true, "stopped");
            Handlers["/sdctl/airmirror/screenshot"] = req => Frame(req["quality"]);
            Handlers["/sdctl/airmirror/mouse"] = req => Mouse(new JavaScriptSerializer().Deserialize<Dictionary<string, string>>(req["event"]));
            Handlers["/sdctl/airmirror/key"] = req => req["ctrl"] == "1" ? CtrlKey(int.Parse(req["code"])) : Key(int.Parse(req["code"]), req["shift"] == "1");
            Handlers["/sdctl/airmirror/text"] = req => Apply("text " + req["text"], () => mComposing = req["text"] ?? string.Empty);
            Handlers["/sdctl/airmirror/function_key"] = req => FunctionKey(req["key"] != null ? int.Parse(req["key"]) : -1, req["gesture"]);
            Handlers["/sdctl/airmirror/ime"] = req => Apply("keyboard " + req["enable"], () => mImeShown = req["enable"] == "1");
            Handlers["/sdctl/airmirror/remote_control"] = req => Apply("remote control " + req["enable"], () => mRemoteControl = req["enable"] == "1");
            Commands["rotate"] = rest => Apply("rotated " + rest, () => Rotation = int.Parse(rest.Trim()) % 4);
            Commands["screen"] = rest => Console.WriteLine("page " + Page + ", note \"" + NoteText + "\", volume " + mVolume + ", rotation " + Rotation + (mLocked ? ", locked" : "") + (mPaused ? ", paused" : ""));
        }

        private object Apply(string what, Action change)
        {
            lock (mScreenLock) change();
            Log(what);
            return new Dictionary<string, object> { { "result", 1 } };
        }

        private object Mirroring(bool blnPaused, string what)
        {
            Apply("mirror " + what, () => mPaused = blnPaused);
            return new Dictionary<string, object> { { "result", 1 }, { "width", ScreenWidth }, { "height", ScreenHeight }, { "rotation", Rotation } };
        }

        /// <summary>Keeps the text being composed, as a typed key or a tap does.</summary>
        private void Commit()
        {
            mNote += mComposing;
            mComposing = string.Empty;
        }

        private void Open(string page)
        {
            Commit();
            mPage = page;
            mImeShown = page == "Notes";
            if (page != "home" && page != "recent")
            {
                mRecent.Remove(page);
                mRecent.Insert(0, page);
            }
        }

        private object FunctionKey(int key, string gesture)
        {
            return Apply("key " + (gesture ?? key.ToString()), () =>
            {
                if (key == 3 || gesture == "Home") Open("home");
                else if (key == 4 || gesture == "Back") Open("home");
                else if (key == 187 || gesture == "TaskList") Open(mPage == "recent" ? "home" : "recent");
                else if (key == 24) mVolume = Math.Min(15, mVolume + 1);
                else if (key == 25) mVolume = Math.Max(0, mVolume - 1);
                else if (key == 26 || key == -3) mLocked = !mLocked;
            });
        }

        /// <summary>Ctrl with a key: select all, copy, cut, paste and undo in the note; Ctrl+Space shows or hides the keyboard.</summary>
        private object CtrlKey(int code)
        {
            return Apply("key code " + code + " with ctrl", () =>
            {
                Commit();
                if (code == 32) { mImeShown = !mImeShown; return; }
                if (mPage != "Notes") return;
                string before = mNote;
                if (code == 65) mSelected = true;
                else if ((code == 67 || code == 88) && mSelected) mClip = mNote;
                if (code == 88 && mSelected) mNote = string.Empty;
                else if (code == 86) mNote = (mSelected ? string.Empty : mNote) + mClip;
                else if (code == 90) mNote = mUndo;
                if (code != 65 && code != 67) mSelected = false;
                if (mNote != before) mUndo = before;
            });
        }

        /// <summary>A key of the PC's keyboard, typed into the note when it is open.</summary>
        private object Key(int code, bool shift)
        {
            return Apply("key code " + code + (shift ? " with shift" : ""), () =>
            {
                Commit();
                if (mPage != "Notes") return;
                if (code >= 65 && code <= 90) mNote += (char)(shift ? code : code + 32);
                else if (code >= 48 && code <= 57) mNote += (char)code;
                else if (code == 32) mNote += " ";
                else if (code == 13) mNote += "\n";
                else if (code == 190) mNote += ".";
                else if (code == 188) mNote += ",";
                else if (code == 8 && mNote.Length > 0) mNote = mNote.Substring(0, mNote.Length - 1);
            });
        }

        /// <summary>A point the program sent (divided by 0.42), on the turned screen, as a point of the upright screen.</summary>
        private Point ToScreen(string location)
        {
            string[] xy = location.Split('#');
            int x = (int)Math.Round(int.Parse(xy[0]) * 0.42), y = (int)Math.Round(int.Parse(xy[1]) * 0.42);
            switch (Rotation)
            {
                case 1: return new Point(y, ScreenHeight - 1 - x);
                case 2: return new Point(ScreenWidth - 1 - x, ScreenHeight - 1 - y);
                case 3: return new Point(ScreenWidth - 1 - y, x);
                default: return new Point(x, y);
            }
        }

        /// <summary>A press and a release near it is a tap; further apart, a swipe (up from the bottom: home).</summary>
        private object Mouse(Dictionary<string, string> ev)
        {
            Point pt = ToScreen(ev["Location"]);
            if (ev["Type"] == "Press") lock (mScreenLock) mPressAt = pt;
            if (ev["Type"] != "Release") return new Dictionary<string, object> { { "result", 1 } };
            if (!mRemoteControl) return Apply("tap refused: remote control off", () => { });
            if (Math.Abs(pt.X - mPressAt.X) + Math.Abs(pt.Y - mPressAt.Y) > 30)
                return Apply("swipe to " + pt, () => { if (mPressAt.Y > ScreenHeight - 60 && pt.Y < mPressAt.Y) Open("home"); });
            return Apply("tap at " + pt.X + "," + pt.Y, () =>
            {
                Commit();
                mLastTap = pt;
                if (mLocked) { mLocked = false; return; }
                string hit = null;
                if (mPage == "home")
                    hit = Apps.Where((app, i) => AppBounds(i).Contains(pt)).FirstOrDefault();
                else if (mPage == "recent")
                    hit = mRecent.Where((app, i) => new Rectangle(20, 60 + i * 70, ScreenWidth - 40, 60).Contains(pt)).FirstOrDefault();
                if (hit != null) Open(hit);
            });
        }

        private static Rectangle AppBounds(int i)
        {
            return new Rectangle(30 + (i % 2) * 160, 120 + (i / 2) * 160, 140, 140);
        }

        /// <summary>The screen at quality q (4 full, 3 three quarters, 5 half), as one region.</summary>
        private object Frame(string quality)
        {
            double scale = quality == "5" ? 0.5 : quality == "3" ? 0.75 : 1.0;
            using (Bitmap screen = Draw())
            {
                screen.RotateFlip((RotateFlipType)Rotation);
                using (Bitmap scaled = new Bitmap(screen, (int)(screen.Width * scale), (int)(screen.Height * scale)))
                using (MemoryStream ms = new MemoryStream())
                {
                    scaled.Save(ms, ImageFormat.Jpeg);
                    byte[] data = ms.ToArray();
                    return string.Format("rect=[0,0,{0},{1}],len={2},rotate={3},end=1,lock={4},ime={5}\n{6}", scaled.Width, scaled.Height, data.Length,
                        Rotation, mLocked ? 1 : 0, mImeShown ? 1 : 0, Convert.ToBase64String(data));
                }
            }
        }

        private Bitmap Draw()
        {
            Bitmap bmp = new Bitmap(ScreenWidth, ScreenHeight);
            lock (mScreenLock)
            using (Graphics g = Graphics.FromImage(bmp))
            using (Font font = new Font(FontFamily.GenericSansSerif, 14))
            using (Font big = new Font(FontFamily.GenericSansSerif, 22, FontStyle.Bold))
            {
                g.Clear(mLocked ? Color.Black : Color.FromArgb(30, 60, 110));
                g.FillRectangle(Brushes.Black, 0, 0, ScreenWidth, 28);
                g.DrawString(DateTime.Now.ToString("HH:mm:ss") + "   vol " + mVolume, font, Brushes.White, 8, 4);
                if (mLocked)
                    g.DrawString("Locked", big, Brushes.Gray, 110, 300);
                else if (mPage == "home")
                {
                    g.DrawString("Home", big, Brushes.White, 20, 50);
                    for (int i = 0; i < Apps.Length; i++)
                    {
                        g.FillRectangle(Brushes.SteelBlue, AppBounds(i));
                        g.DrawString(Apps[i], font, Brushes.White, AppBounds(i).X + 20, AppBounds(i).Y + 60);
                    }
                }
                else if (mPage == "recent")
                {
                    g.DrawString("Recent apps", big, Brushes.White, 20, 30);
                    for (int i = 0; i < mRecent.Count; i++)
                    {
                        g.FillRectangle(Brushes.LightSlateGray, 20, 60 + i * 70, ScreenWidth - 40, 60);
                        g.DrawString(mRecent[i], font, Brushes.White, 30, 80 + i * 70);
                    }
                }
                else
                {
                    g.FillRectangle(Brushes.WhiteSmoke, 0, 28, ScreenWidth, ScreenHeight - 28);
                    g.FillRectangle(Brushes.DarkOrange, 0, 28, ScreenWidth, 42);
                    g.DrawString(mPage, big, Brushes.White, 20, 30);
                    if (mPage == "Notes")
                    {
                        g.DrawRectangle(Pens.Gray, 15, 90, ScreenWidth - 30, 300);
                        g.DrawString(mNote + mComposing + "|", font, Brushes.Black, new RectangleF(20, 95, ScreenWidth - 40, 290));
                    }
                }
                if (mImeShown && !mLocked)
                    g.FillRectangle(Brushes.DimGray, 0, ScreenHeight - 180, ScreenWidth, 140);
                g.FillRectangle(Brushes.Black, 0, ScreenHeight - 40, ScreenWidth, 40);
                g.DrawString("◁      ○      □", font, Brushes.White, 110, ScreenHeight - 32);
                if (mLastTap.X >= 0)
                    g.DrawEllipse(new Pen(Color.Red, 3), mLastTap.X - 12, mLastTap.Y - 12, 24, 24);
            }
            return bmp;
        }
    }
}
