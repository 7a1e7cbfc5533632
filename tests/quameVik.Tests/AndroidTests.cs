using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading;
using NUnit.Framework;
using quameVik.Android;
using quameVik.CoreFoundation;

namespace quameVik.Tests
{
    [TestFixture]
    public class AndroidTests
    {
        [Test]
        public void LoginReplyFillsTheUser()
        {
            string reply = "{\"code\":\"1\",\"msg\":\"ok\",\"user\":{\"nickname\":\"Amy\",\"name\":\"amy@example.com\"," +
                "\"deviceid\":\"dev-1\",\"country\":\"DE\",\"read_new\":true,\"total_dataflow\":10737418240," +
                "\"used_dataflow\":512,\"account_type\":\"1\",\"TotalDevice\":3}}";
            AirSignIn sign = AirSignIn.Convert(JsonParser.ParseString(reply));
            Assert.AreEqual("1", sign.Code);
            Assert.AreEqual("ok", sign.Msg);
            AirUser user = sign.User;
            Assert.AreEqual("Amy", user.NickName);
            Assert.AreEqual("amy@example.com", user.Account);
            Assert.AreEqual("dev-1", user.DeviceID);
            Assert.AreEqual("DE", user.Country);
            Assert.IsTrue(user.ReadNew);
            Assert.AreEqual(10737418240L, user.TotalDataFlow);
            Assert.AreEqual(512L, user.UsedDataFlow);
            Assert.AreEqual(AirAccountType.PlanPremium, user.AccountType);
            Assert.AreEqual(3, user.MaxDeviceCount);

            Assert.IsNull(AirSignIn.Convert(JsonParser.ParseString("{\"code\":\"-1\",\"msg\":\"bad password\"}")).User);
            Assert.AreEqual("amy_lee", AirSignIn.Convert(JsonParser.ParseString("{\"code\":\"1\",\"user\":{\"nickname\":\"amy_lee\"}}")).User.NickName, "a nickname with an underscore");
        }

        [Test]
        public void PushConfigReplyFillsTheConfig()
        {
            AirPushConfig cfg = AirPushConfig.Convert(JsonParser.ParseString(
                "{\"active_user\":1,\"connecting_timeout\":15,\"cnn_interval\":5,\"cnn_max\":8,\"ping_interval\":30," +
                "\"ping_fail_try\":3,\"ping_timeout\":10,\"ping_device_max\":4,\"ping_device_interval\":60,\"ping_device_offline_expire\":2}"));
            Assert.AreEqual(new[] { 1, 15, 5, 8, 30, 3, 0, 10, 4, 60, 2 }, new[] { cfg.ActiveUser, cfg.ConnectingTimeout, cfg.CnnInterval, cfg.CnnMax,
                cfg.PingInterval, cfg.PingFailTry, cfg.PingFailTryInterval, cfg.PingTimeout, cfg.PingDeviceMax, cfg.PingDeviceInterval, cfg.PingDeviceOfflineExpire });
            Assert.IsNull(AirPushConfig.Convert(null));
        }

        [Test]
        public void PingLoopLivesOnWhileDevicesComeAndGo()
        {
            DevicePushPingMgr mgr = new DevicePushPingMgr(new AirPushConfig { PingDeviceOfflineExpire = int.MaxValue }, new AirSocket(new AirDevice()));
            AirDevice[] devices = Enumerable.Range(0, 20).Select(i => new AirDevice("phone-" + i)).ToArray();
            mgr.AddDevice(devices[0]);
            Exception error = null;
            Thread loop = new Thread(() =>
            {
                try { typeof(DevicePushPingMgr).GetMethod("threadMgr", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic).Invoke(mgr, null); }
                catch (System.Reflection.TargetInvocationException e) { if (!(e.InnerException is ThreadAbortException)) error = e.InnerException; }
            }) { IsBackground = true };
            loop.Start();
            bool done = false;
            Exception refreshError = null;
            Thread refresh = new Thread(() =>
            {
                try { while (!done) mgr.RefreshDevice(); }
                catch (Exception e) { refreshError = e; }
            }) { IsBackground = true };
            refresh.Start();
            DateTime end = DateTime.Now.AddSeconds(3);
            while (DateTime.Now < end && loop.IsAlive)
            {
                foreach (AirDevice dev in devices)
                    mgr.AddDevice(dev);
                foreach (AirDevice dev in devices.Skip(1))
                    mgr.RemoveDevice(dev);
            }
            bool alive = loop.IsAlive;
            loop.Abort();
            loop.Join(5000);
            done = true;
            refresh.Join(5000);
            Assert.IsTrue(alive, "the loop ended: " + error);
            Assert.IsNull(refreshError, "a refresh while devices come and go");
        }

        [Test]
        public void TextCutBetweenTwoReadsArrivesWhole()
        {
            TcpListener phone = new TcpListener(IPAddress.Loopback, 0);
            phone.Start();
            Socket socket = new Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp);
            socket.Connect(phone.LocalEndpoint);
            AirTcpClient client = new AirTcpClient("ws://127.0.0.1") { Client = socket };
            StringBuilder received = new StringBuilder();
            client.MessageReceived += (s, e) => { lock (received) received.Append(e.Message); };
            using (Socket peer = phone.AcceptSocket())
            {
                typeof(AirTcpClient).GetMethod("ConnectCompleted", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic)
                    .Invoke(client, new object[] { socket, new SocketAsyncEventArgs() });
                byte[] text = Encoding.Default.GetBytes("\u4e16\u754c");
                peer.Send(text, 0, 1, SocketFlags.None);
                Thread.Sleep(300);
                peer.Send(text, 1, text.Length - 1, SocketFlags.None);
                Thread.Sleep(300);
                client.Close();
            }
            phone.Stop();
            lock (received)
                Assert.AreEqual("\u4e16\u754c", received.ToString());
        }

        [Test]
        public void UpdateCheckReadsTheServersAnswer()
        {
            string answer = "{\"code\":1,\"msg\":\"\",\"data\":{\"app_ver\":\"3.1.0\",\"inner_ver\":310,\"force_update\":true," +
                "\"url_download\":\"http://127.0.0.1/setup.exe\",\"md5\":\"0a1b\",\"file_index_download_url\":\"http://127.0.0.1/index\",\"file_index_md5\":\"ff\"}}";
            using (TinyHttpServer server = new TinyHttpServer(Encoding.UTF8.GetBytes(answer)))
            {
                ServerArgs<UpdateDetailPhp> reply = ServerTool.GetDataFromServer<UpdateDetailPhp>(server.Url, null, 10, null, DesVersion.v0);
                Assert.AreEqual(1, reply.Code);
                Assert.AreEqual("3.1.0", reply.Data.app_ver);
                Assert.AreEqual(310, reply.Data.inner_ver);
                Assert.IsTrue(reply.Data.force_update);
                Assert.AreEqual("http://127.0.0.1/setup.exe", reply.Data.url_download);
                Assert.IsTrue(reply.Data.incremental_update);
            }
            Assert.IsNull(ServerTool.GetDataFromServer<UpdateDetailPhp>(TinyHttpServer.RefusedUrl(), null, 5, null, DesVersion.v0), "no server, no answer");
        }

        [Test]
        public void ServerRepliesStayReadable()
        {
            using (TinyHttpServer server = new TinyHttpServer(Encoding.UTF8.GetBytes("busy"), 500))
            {
                AirServerRequestErrorArgs err = new AirServerRequestErrorArgs();
                MemoryStream ms = new WebHelperImpl(null).GetData(server.Url, 10, err);
                Assert.AreEqual(-5, err.ErrCode);
                Assert.AreEqual("busy", err.ErrMsg);
                Assert.AreEqual(4, ms.Length, "an error status's body");
            }
            string refused = "{\"error_code\":7,\"msg\":\"no\"}";
            using (TinyHttpServer server = new TinyHttpServer(Encoding.UTF8.GetBytes(refused)))
                Assert.AreEqual(refused, new WebHelperImpl(null).PostData(server.Url, 10, new byte[] { 1 }, new AirServerRequestErrorArgs()), "a server-defined error");
        }

        [Test]
        public void ThreadCheckLeavesARunningThreadRunning()
        {
            Thread worker = new Thread(() => Thread.Sleep(1000)) { IsBackground = true };
            worker.Start();
            Assert.IsFalse(AirHelper.IsThreadStopped(worker), "a running thread is told stopped");
            Assert.IsTrue(worker.IsAlive, "the check ended the thread");
            worker.Join();
            Assert.IsTrue(AirHelper.IsThreadStopped(worker));
        }

        [Test]
        public void StatisticsKeysEachHaveTheirOwnNumber()
        {
            string[] shared = Enum.GetNames(typeof(AirModelKey)).GroupBy(n => (int)Enum.Parse(typeof(AirModelKey), n))
                .Where(g => g.Count() > 1).Select(g => string.Join("/", g)).ToArray();
            Assert.IsEmpty(shared);
        }

        [Test]
        public void DeviceListAnswerFillsTheUsersDevices()
        {
            AirUser user = new AirUser();
            int changes = 0;
            user.OnDeviceChange += (s, e) => changes++;
            AirDevice phone = new AirDevice { Address = "127.0.0.1", Port = 8888, Alias = "Phone" };
            user.RefreshDeviceList(new Dictionary<string, AirDevice> { { phone.Address, phone } }, true);
            Assert.AreSame(phone, user.Devices["127.0.0.1"]);
            Assert.IsTrue(phone.CanShowNotification);
            Assert.AreEqual(1, changes);

            AirDevice again = new AirDevice { Address = "127.0.0.1", Port = 9999, Alias = "Renamed" };
            user.RefreshDeviceList(new Dictionary<string, AirDevice> { { again.Address, again } });
            Assert.AreSame(phone, user.Devices["127.0.0.1"], "a known device is updated, not replaced");
            Assert.AreEqual("Renamed", phone.Alias);
            Assert.AreEqual(9999, phone.Port);
            Assert.AreEqual(1, changes, "an update raises no device change");
        }

        [Test]
        public void SettingsHoldTheirDefaultsAfterTheSettingsFileIsRead()
        {
            Assert.AreEqual(5, AirSetting.MaxCorcurrentDeviceCount);
            Assert.AreEqual(3, AirSetting.ReconnectEnableBackupCount);
        }

        [Test]
        public void AccessCodeHistoryIsKeptInItsFile()
        {
            string old = Environment.GetEnvironmentVariable("XDG_CONFIG_HOME");
            string dir = Path.Combine(Path.GetTempPath(), "qv-history-" + Guid.NewGuid().ToString("N"));
            Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", dir);
            try
            {
                AirSetting.PCCastCode = "111";
                AirSetting.AddPCCastShareCode(new AirRemoteSupportHistory { SCode = "222", CustomCodeName = "Office" });
                AirSetting.AddPCCastShareCode(new AirRemoteSupportHistory { SCode = "333", CustomCodeName = "Home", RemarkType = 1 });
                AirSetting.AddPCCastShareCode(new AirRemoteSupportHistory { SCode = "222", CustomCodeName = "Work" });
                Assert.AreEqual(1, Directory.GetFiles(dir, "RemoteSupportHistory.json", SearchOption.AllDirectories).Length, "saved in the user's settings folder");

                List<AirRemoteSupportHistory> list = AirSetting.GetPCCastShareCode();
                Assert.AreEqual(new[] { "111", "222", "333" }, list.Select(x => x.SCode).ToArray(), "this PC's code first, then the stored order");
                Assert.AreEqual("Work", AirSetting.GetPCCastShareCodeName("222"), "a known code is renamed, not added again");

                AirSetting.UpdatePCCastShareCode(new AirRemoteSupportHistory { SCode = "222", CustomCodeName = "Work", HasUseCount = 4, PubKey = "key" });
                AirRemoteSupportHistory used = AirRemoteSupportHistory.GetRemoteSupportHistory().First(x => x.SCode == "222");
                Assert.AreEqual(5, used.HasUseCount);
                Assert.IsTrue(used.HasPubKey);
                Assert.AreEqual("key", used.PubKey);

                AirSetting.ClearPCCastShareCode();
                Assert.AreEqual(new[] { "333" }, AirRemoteSupportHistory.GetRemoteSupportHistory().Select(x => x.SCode).ToArray(), "clearing keeps the kept codes");
            }
            finally
            {
                Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", old);
                AirSetting.PCCastCode = string.Empty;
                if (Directory.Exists(dir))
                    Directory.Delete(dir, true);
            }
        }

        [Test]
        public void FoldersListedOnSeveralThreadsAtOnceAllArrive()
        {
            // A drop on a phone row lists the folder while its file window lists it too.
            string files = string.Join(",", Enumerable.Range(0, 3000).Select(i => "{\"name\":\"f" + i + "\",\"size\":1,\"dir\":0,\"time\":0}"));
            using (TinyHttpServer phone = new TinyHttpServer(Encoding.UTF8.GetBytes("{\"result\":1,\"files\":[" + files + "]}")))
            {
                AirMobileData data = new AirMobileData(new AirDevice { IPForLan = "127.0.0.1", Port = new Uri(phone.Url).Port });
                Exception failure = null;
                Thread[] threads = Enumerable.Range(0, 8).Select(n => new Thread(() =>
                {
                    try
                    {
                        for (int i = 0; i < 6; i++)
                            Assert.AreEqual(3000, ((List<AndroidFileEntry>)data.GetFiles("/sdcard/d" + n + "-" + i, true).Value).Count);
                    }
                    catch (Exception e) { failure = e; }
                })).ToArray();
                Array.ForEach(threads, t => t.Start());
                Assert.IsTrue(threads.All(t => t.Join(60000)), "a listing never ended");
                Assert.IsNull(failure);
            }
        }

        [Test]
        public void DesHelpersGiveTheTextBackOnlyWithTheRightKey()
        {
            // The saved sign-in token and the user file go through these calls with the user key.
            string text = "Hello, \u4e16\u754c {\"a\":1}";
            string hex = AES.EncryptToHexString(text, AES.UKey, AES.UKey);
            Assert.AreNotEqual(text, hex);
            Assert.AreEqual(hex, Common.ToHexString(Common.FromHexString(hex)), "hex round trip");
            Assert.AreEqual(text, AES.DecryptFromHexString(hex, AES.UKey, AES.UKey));
            Assert.AreNotEqual(text, AES.DecryptFromHexString(hex, AES.PKey, AES.PKey), "another key does not give the text");
            Assert.AreEqual(string.Empty, AES.DecryptFromHexString("zz", AES.UKey, AES.UKey), "text that is not hex gives nothing");
        }
    }

    /// <summary>A one-answer HTTP server on 127.0.0.1 for the tests, stopped with Dispose.</summary>
    internal sealed class TinyHttpServer : IDisposable
    {
        private readonly HttpListener _listener = new HttpListener();
        private readonly byte[] _body;
        private readonly int _status;
        public readonly string Url;

        public TinyHttpServer(byte[] body, int status = 200)
        {
            _body = body;
            _status = status;
            Url = "http://127.0.0.1:" + FreePort() + "/";
            _listener.Prefixes.Add(Url);
            _listener.Start();
            new Thread(Serve) { IsBackground = true }.Start();
        }

        private void Serve()
        {
            try
            {
                while (_listener.IsListening)
                {
                    HttpListenerContext ctx = _listener.GetContext();
                    ctx.Response.StatusCode = _status;
                    ctx.Response.ContentLength64 = _body.Length;
                    ctx.Response.OutputStream.Write(_body, 0, _body.Length);
                    ctx.Response.Close();
                }
            }
            catch (Exception) { }
        }

        public static int FreePort()
        {
            TcpListener l = new TcpListener(IPAddress.Loopback, 0);
            l.Start();
            int port = ((IPEndPoint)l.LocalEndpoint).Port;
            l.Stop();
            return port;
        }

        /// <summary>An address on this machine where nothing listens.</summary>
        public static string RefusedUrl()
        {
            return "http://127.0.0.1:" + FreePort() + "/";
        }

        public void Dispose()
        {
            _listener.Close();
        }
    }
}
