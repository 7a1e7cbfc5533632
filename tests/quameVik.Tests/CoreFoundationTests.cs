using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SQLite;
using System.IO;
using System.Linq;
using System.Text;
using System.Threading;
using NUnit.Framework;
using quameVik.CoreFoundation;

namespace quameVik.Tests
{
    [TestFixture]
    public class CoreFoundationTests
    {
        private string _dir;

        [OneTimeSetUp]
        public void MakeFolder()
        {
            _dir = Path.Combine(Path.GetTempPath(), "qv-cf-" + Guid.NewGuid().ToString("N"));
            Directory.CreateDirectory(_dir);
        }

        [OneTimeTearDown]
        public void RemoveFolder()
        {
            try { Directory.Delete(_dir, true); } catch (IOException) { }
        }

        #region JSON
        [Test]
        public void JsonTextReadsAndWritesBack()
        {
            string text = "{\"name\":\"a \\\"q\\\" \\\\ \\n \\u00e9\",\"big\":9007199254740993,\"neg\":-5,\"real\":1.5," +
                "\"list\":[1,[2,3],{\"deep\":true}],\"none\":null,\"inner\":{\"x\":{\"y\":\"z\"}}}";
            JsonObject obj = JsonParser.ParseString(text);
            Assert.AreEqual("a \"q\" \\ \n \u00e9", obj.getString("name"));
            Assert.AreEqual(9007199254740993L, obj.getLong("big"), "64-bit whole numbers keep every digit");
            Assert.AreEqual(-5, obj.getInt("neg"));
            Assert.AreEqual(1.5, obj.GetValue<double>("real"));
            Assert.AreEqual(3, obj["list"][1][1].AsInt32);
            Assert.IsTrue(obj["list"][2]["deep"].AsBoolean);
            Assert.IsNull(obj.get("none"));
            Assert.AreEqual("z", obj["inner"]["x"]["y"].AsString);

            string written = JsonParser.SaveString(obj);
            Assert.AreEqual(written, JsonParser.SaveString(JsonParser.ParseString(written)), "written text reads back the same");
            Assert.AreEqual(9007199254740993L, JsonParser.ParseString(written).getLong("big"));
            Assert.AreEqual("a \"q\" \\ \n \u00e9", JsonParser.ParseString(written).getString("name"));
        }

        [Test]
        public void BadJsonTextIsRefused()
        {
            foreach (string bad in new[] { "{\"a\":}", "[1,2", "{'a':1}", "{\"a\":1} x", "{\"a\":\"\\q\"}", "tru" })
            {
                Assert.IsNull(JsonParser.ParseJson(bad), bad);
                Assert.Throws<FormatException>(() => JsonParser.Parse(bad), bad);
            }
            Assert.IsNull(JsonParser.ParseString("[1]"), "an array is not an object");
            Assert.IsNull(JsonParser.ParseString(""));
        }

        public class Sample
        {
            public string Name;
            public long Id;
            public List<int> Items;
            public Dictionary<string, string> Tags;
            public Sample Child;
            public TaskState State { get; set; }
        }

        [Test]
        public void ObjectsSerializeAndDeserialize()
        {
            Sample s = new Sample
            {
                Name = "<b>&'", Id = long.MaxValue, Items = new List<int> { 1, 2 },
                Tags = new Dictionary<string, string> { { "k", "v" } }, Child = new Sample { Name = "c" }, State = TaskState.Stopped
            };
            string json = MyJson.SerializeToJsonString(s);
            Sample back = MyJson.DeserializeFromJsonString<Sample>(json);
            Assert.AreEqual("<b>&'", back.Name);
            Assert.AreEqual(long.MaxValue, back.Id);
            Assert.AreEqual(new[] { 1, 2 }, back.Items);
            Assert.AreEqual("v", back.Tags["k"]);
            Assert.AreEqual("c", back.Child.Name);
            Assert.AreEqual(TaskState.Stopped, back.State);

            Assert.IsFalse(MyJson.SerializeToJsonString(new Sample(), true).Contains("Child"), "null members left out");
            string web = MyJson.SerializeToJsonString("<b>&'", false, true);
            Assert.IsFalse(web.Contains("<") || web.Contains("&") || web.Contains("'"), web);
            Assert.AreEqual("<b>&'", MyJson.ConvertFromJsonString(web));

            Dictionary<object, object> dict = MyJson.ConvertFromJsonStringAsDictionary("{\"a\":[1,\"x\"],\"b\":{\"c\":2}}");
            Assert.AreEqual(new object[] { 1, "x" }, ((List<object>)dict["a"]).ToArray());
            Assert.AreEqual(2, ((Dictionary<object, object>)dict["b"])["c"]);
            Assert.IsNull(MyJson.DeserializeFromJsonString<Sample>("not json"));
        }

        [Test]
        public void PlistBooleanReadsTheTrueAndFalseElements()
        {
            string plist = "<?xml version=\"1.0\"?><plist version=\"1.0\"><dict><key>On</key><true/><key>Off</key><false/></dict></plist>";
            Assert.IsTrue(Utility.SearchXmlByKeyAsBoolean(plist, "On"));
            Assert.IsFalse(Utility.SearchXmlByKeyAsBoolean(plist, "Off"));
        }
        #endregion

        #region Downloads
        private static MultiThreadDownloadItemInfo Task(string url, string dir)
        {
            return new MultiThreadDownloadItemInfo
            {
                ItemID = Guid.NewGuid().ToString("N"), FileGuid = "f", Url = url, DirectoryName = dir, FileName = "file.bin",
                State = TaskState.Stopped
            };
        }

        private static List<TaskState> Follow(MultiThreadDownload queue, MultiThreadDownloadItemInfo info, out MultiThreadDownloadItem item)
        {
            List<TaskState> states = new List<TaskState>();
            ManualResetEvent done = new ManualResetEvent(false);
            TaskChangedHandler seen = x => { if (x.ItemID == info.ItemID) lock (states) states.Add(x.State); };
            MultiThreadDownloadCompletedHandler completed = (s, e) => done.Set();
            queue.TaskAdd += seen;
            queue.TaskUpdate += seen;
            queue.DownloadItemCompleted += completed;
            try
            {
                item = queue.NewTask(info);
                Assert.IsTrue(done.WaitOne(15000), "the task ends in time");
            }
            finally
            {
                queue.TaskAdd -= seen;
                queue.TaskUpdate -= seen;
                queue.DownloadItemCompleted -= completed;
            }
            lock (states) return states.Distinct().ToList();
        }

        [Test]
        public void DownloadQueueRunsATaskToTheEnd()
        {
            byte[] body = Encoding.ASCII.GetBytes("tiny file body");
            MultiThreadDownload queue = MultiThreadDownload.Instance();
            string dir = Path.Combine(_dir, "dl");
            MultiThreadDownloadItem item;
            using (TinyHttpServer server = new TinyHttpServer(body))
            {
                MultiThreadDownloadItemInfo info = Task(server.Url + "file.bin", dir);
                List<TaskState> states = Follow(queue, info, out item);
                Assert.AreEqual(new[] { TaskState.Waiting, TaskState.Downloading, TaskState.DownloadSucceed }, states.ToArray());
            }
            Assert.AreEqual(TaskState.DownloadSucceed, item.State);
            Assert.AreEqual(body, File.ReadAllBytes(Path.Combine(dir, "file.bin")));
            Assert.AreEqual(body.Length, item.ResourceSize);
            Assert.AreEqual(TaskState.DownloadSucceed, DatebaseInterface._Instance.getTasks().Single(x => x.ItemID == item.ItemID).State, "the stored task");
            queue.Stop(item);
            Assert.AreEqual(TaskState.Stopped, item.State, "a finished task is only marked stopped");
            queue.Delete(item);
            Assert.AreEqual(TaskState.DeleteWaiting, item.State);
            Assert.IsFalse(DatebaseInterface._Instance.getTasks().Any(x => x.ItemID == item.ItemID), "a deleted task leaves the table");

            MultiThreadDownloadItemInfo refused = Task(TinyHttpServer.RefusedUrl() + "file.bin", Path.Combine(_dir, "dl2"));
            List<TaskState> failed = Follow(queue, refused, out item);
            Assert.AreEqual(TaskState.NetworkError, failed.Last());
            Assert.AreEqual(TaskState.NetworkError, item.State);
            Assert.IsNotEmpty(item.ErrorMessage);
        }
        #endregion

        #region SQLite
        [Test]
        public void SqliteStoresParameterValues()
        {
            string err = string.Empty;
            using (SQLiteConnection conn = SQLiteClass.CreateConnectionFromFile(Path.Combine(_dir, "db", "t.db")))
            {
                Assert.IsFalse(SQLiteClass.CheckTableExist(conn, "People"));
                SQLiteClass.ExecuteNoneQuery("CREATE TABLE People (Name TEXT, Age INTEGER)", conn);
                Assert.IsTrue(SQLiteClass.CheckTableExist(conn, "People"));
                int n = SQLiteClass.ExecuteNoneQuery("INSERT INTO People (Name, Age) VALUES (@n, @a)", conn,
                    new[] { new SQLiteParameter("@n", "O'Brien"), new SQLiteParameter("@a", 40) }, null, ref err);
                Assert.AreEqual(1, n, err);
                DataTable dt = SQLiteClass.ExecuteSQL("SELECT Name, Age FROM People", conn);
                Assert.AreEqual("O'Brien", dt.Rows[0]["Name"]);
                Assert.AreEqual(40L, dt.Rows[0]["Age"]);
                Assert.IsTrue(SQLiteClass.CheckExistData("SELECT * FROM People", conn, ref err));

                Assert.AreEqual(-1, SQLiteClass.ExecuteNoneQuery("INSERT INTO Missing VALUES (1)", conn, null, null, ref err));
                Assert.IsNotEmpty(err, "the error text reaches the caller");
                Assert.IsNull(SQLiteClass.ExecuteSQL("SELECT * FROM Missing", conn));
            }
        }

        [Test]
        public void DownloadTableKeepsOneRowPerTask()
        {
            MultiThreadDownloadDB db = new MultiThreadDownloadDB(Path.Combine(_dir, "db", "Download.db"));
            MultiThreadDownloadItem item = new MultiThreadDownloadItem(new MultiThreadDownloadItemInfo
            {
                ItemID = "id'1", FileGuid = "g", ItemName = "it's", Url = "http://127.0.0.1/a", FileName = "a.bin", Sort = 2, State = TaskState.Waiting
            });
            db.insertOrUpdateItem(item);
            item.ReceiveSize = 7;
            item.State = TaskState.Downloading;
            db.insertOrUpdateItem(item);
            MultiThreadDownloadItem read = db.getTasks().Single();
            Assert.AreEqual("it's", read.ItemName);
            Assert.AreEqual(TaskState.Downloading, read.State);
            Assert.AreEqual(7, read.ReceiveSize);
            Assert.AreEqual(1, db.getItems(ResourceClass.None, ResourceType.None, TaskState.Downloading).Count);

            item.ResourceSize = 10;
            item.State = TaskState.DownloadSucceed;
            db.setDownloadSuccessfulProgress(item);
            read = db.getTasks().Single();
            Assert.AreEqual(TaskState.DownloadSucceed, read.State);
            Assert.AreEqual(10, read.ReceiveSize);

            db.deleteItem(item);
            Assert.IsEmpty(db.getTasks());
            Assert.AreEqual(-1, db.SearchSoftFileInfos("http://127.0.0.1/a", ResourceClass.None, ResourceType.None));
        }
        #endregion

        #region Media
        private static byte[] Id3Frame(string id, string text)
        {
            byte[] body = Encoding.ASCII.GetBytes("\0" + text);
            int n = body.Length;
            return Encoding.ASCII.GetBytes(id).Concat(new byte[] { (byte)(n >> 24), (byte)(n >> 16), (byte)(n >> 8), (byte)n, 0, 0 }).Concat(body).ToArray();
        }

        [Test]
        public void Mp3InfoReadsTagsAndFrames()
        {
            byte[] frames = Id3Frame("TIT2", "Song").Concat(Id3Frame("TPE1", "Singer")).Concat(Id3Frame("TALB", "Album"))
                .Concat(Id3Frame("TRCK", "3/12")).ToArray();
            int size = frames.Length;
            List<byte> file = new List<byte>(Encoding.ASCII.GetBytes("ID3"));
            file.AddRange(new byte[] { 3, 0, 0, (byte)((size >> 21) & 127), (byte)((size >> 14) & 127), (byte)((size >> 7) & 127), (byte)(size & 127) });
            file.AddRange(frames);
            for (int i = 0; i < 20; i++)
            {
                // MPEG-1 layer III, 128 kbit/s, 44100 Hz, padded, stereo: 418 bytes a frame.
                byte[] frame = new byte[418];
                frame[0] = 0xFF; frame[1] = 0xFB; frame[2] = 0x92; frame[3] = 0x00;
                file.AddRange(frame);
            }
            string path = Path.Combine(_dir, "song.mp3");
            File.WriteAllBytes(path, file.ToArray());

            using (Mp3Info mp3 = new Mp3Info(path))
            {
                Assert.AreEqual("Song", mp3.Title);
                Assert.AreEqual("Singer", mp3.Artist);
                Assert.AreEqual("Album", mp3.Album);
                Assert.AreEqual("3", mp3.TrackNumber);
                Assert.AreEqual("12", mp3.TrackCount);
                Assert.AreEqual("03", mp3.Sort);
                Assert.AreEqual("1", mp3.MpegVersion);
                Assert.AreEqual("3", mp3.LayerVersion);
                Assert.AreEqual(44100, mp3.Sampling);
                Assert.AreEqual(128000, mp3.BitRate);
                Assert.AreEqual(20 * 1152 * 1000.0 / 44100, mp3.Duration, 10, "a constant-bitrate file plays for its bytes at its bitrate");
            }
        }

        [Test]
        public void MediaInfoTimesAVbrStreamByItsFrames()
        {
            // MPEG-1 layer III, 64 kbit/s, 44100 Hz, padded, joint stereo, with a Xing header.
            byte[] stream = new byte[4096];
            stream[0] = 0xFF; stream[1] = 0xFB; stream[2] = 0x52; stream[3] = 0x40;
            Encoding.ASCII.GetBytes("Xing").CopyTo(stream, 36);
            MediaInfo info = new MediaInfo(stream);
            Assert.AreEqual((info.FrameLength - 1) * 1152 * 1000.0 / 44100, info.GetMp3Duration(ref stream), 1, "1152 samples a frame at 44100 Hz");
            Assert.AreEqual(16, info.Tail, "the tail is worked out from the header, not left at the tag offset");
            Assert.AreEqual(0, info.GetAPELength(ref stream), "no APE tag, no length");

            // The same stream after an empty ID3 tag is timed from the frame where it is found.
            byte[] tagged = Encoding.ASCII.GetBytes("ID3\u0003\0\0\0\0\0\0").Concat(stream).Take(4096).ToArray();
            info = new MediaInfo(tagged);
            Assert.AreEqual((info.FrameLength - 1) * 1152 * 1000.0 / 44100, info.GetMp3Duration(ref tagged), 1, "a leading tag moves the first frame");
        }

        [Test]
        public void MediaMasterConvertsATaskOnce()
        {
            // 0.1 s of silence, 8000 Hz, mono, 16-bit PCM.
            byte[] pcm = new byte[1600];
            byte[] wav = Encoding.ASCII.GetBytes("RIFF").Concat(BitConverter.GetBytes(36 + pcm.Length)).Concat(Encoding.ASCII.GetBytes("WAVEfmt "))
                .Concat(BitConverter.GetBytes(16)).Concat(BitConverter.GetBytes((short)1)).Concat(BitConverter.GetBytes((short)1))
                .Concat(BitConverter.GetBytes(8000)).Concat(BitConverter.GetBytes(16000)).Concat(BitConverter.GetBytes((short)2))
                .Concat(BitConverter.GetBytes((short)16)).Concat(Encoding.ASCII.GetBytes("data")).Concat(BitConverter.GetBytes(pcm.Length)).Concat(pcm).ToArray();
            string path = Path.Combine(_dir, "tone.wav");
            File.WriteAllBytes(path, wav);
            MediaMaster master = new MediaMaster();
            List<string> ends = new List<string>();
            using (ManualResetEvent ended = new ManualResetEvent(false))
            {
                master.ConvertEnd += (s, e) => { lock (ends) { ends.Add(e.FilePath); if (ends.Count == 3) ended.Set(); } };
                // A task ahead of it that is not waiting does not hold up the list.
                master.CreateMp4(Path.Combine(_dir, "busy.wav"), "u").State = MediaTaskState.Converting;
                master.CreateM4r(path, false, "u");
                // An mp3 task is exported through Bass alone; the ringtone after it is a second conversion.
                MediaTask mp3 = master.CreateMp4(path, "u");
                mp3.OutputFile = Path.Combine(_dir, "tone.mp3");
                mp3.CodecName = "libmp3lame";
                master.CreateM4r(path, false, "u");
                Assert.IsTrue(ended.WaitOne(20000), "the timer converts the tasks");
                Thread.Sleep(3000);
                master.Dispose();
                string m4r = Path.ChangeExtension(path, ".m4r");
                CollectionAssert.AreEqual(new[] { m4r, mp3.OutputFile, m4r }, ends, "each task ends once, a converted one is not converted again on the next tick");
            }
            Assert.IsTrue(File.Exists(Path.ChangeExtension(path, ".m4r")), "the ringtone is written beside the source");
        }

        [Test]
        public void VersionCompareWeighsEveryDottedNumber()
        {
            Assert.AreEqual("-1", VersionCompare.CompareVersion("1.2.3_5", "1.2.4_5"));
            Assert.AreEqual("1", VersionCompare.CompareVersion("1.3.0_1", "1.2.9_7"));
            Assert.AreEqual("1", VersionCompare.CompareVersion("1.2.4", "1.2.3"));
            Assert.AreEqual("-1", VersionCompare.CompareVersion("3.7_7", "3.7_12"), "equal numbers leave it to the tag");
        }

        [Test, Timeout(10000)]
        public void MusicManageDisposeOnTheWindowThreadReturns()
        {
            // A worker's completion is posted to the window thread that started it, here this one.
            SynchronizationContext old = SynchronizationContext.Current;
            SynchronizationContext.SetSynchronizationContext(new System.Windows.Forms.WindowsFormsSynchronizationContext());
            try
            {
                MusicManage music = MusicManage.Instance();
                music.DeleteAnalysisFolder(new List<string>());
                music.Dispose();
            }
            finally
            {
                SynchronizationContext.SetSynchronizationContext(old);
            }
        }

        [Test]
        public void ExifReaderFindsTheExifSegment()
        {
            // SOI, APP1 "Exif" with a little-endian TIFF header and one entry (orientation 1), EOI.
            byte[] tiff = { 0x49, 0x49, 0x2A, 0, 8, 0, 0, 0, 1, 0, 0x12, 0x01, 3, 0, 1, 0, 0, 0, 1, 0, 0, 0, 0, 0, 0, 0 };
            int length = 2 + 6 + tiff.Length;
            byte[] jpeg = new byte[] { 0xFF, 0xD8, 0xFF, 0xE1, (byte)(length >> 8), (byte)length }
                .Concat(Encoding.ASCII.GetBytes("Exif\0\0")).Concat(tiff).Concat(new byte[] { 0xFF, 0xD9 }).ToArray();
            string path = Path.Combine(_dir, "photo.jpg");
            File.WriteAllBytes(path, jpeg);
            Assert.AreEqual(length, new ExifReader().Reader(path).SegmentLength);

            File.WriteAllBytes(path, jpeg.Take(jpeg.Length - 2).ToArray());
            Assert.AreEqual(0, new ExifReader().Reader(path).SegmentLength, "a file without the end marker is not read");
        }
        #endregion
    }
}
