// Stand-in for adb, Android's debug bridge: an outside program that reaches a phone on USB. No phone
// is attached here; the stand-in phone (stubs/Phone) at ADB_PHONE (host:port, default
// 127.0.0.1:8090) counts as the one phone on USB, its serial being its device id (its ping answers it):
//   adb devices                             lists it ("<serial>\tdevice") while the phone answers
//   adb [-s serial] forward tcp:L tcp:R     relays local port L to the phone (one relay process each; fails when L is taken)
//   adb [-s serial] forward --remove-all    stops the relays
//   adb [-s serial] shell getprop NAME      the phone's property (its /sdctl/comm/getprop)
//   adb start-server | kill-server | version
// The script `adb` beside this file runs it; the README's start puts this folder first on the PATH.
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Threading;
using System.Web.Script.Serialization;

namespace Adb
{
    internal static class Program
    {
        private static string Phone
        {
            get { return Environment.GetEnvironmentVariable("ADB_PHONE") ?? "127.0.0.1:8090"; }
        }

        private static string RelayFolder
        {
            get { return Path.Combine(Path.GetTempPath(), "adb-standin-" + Phone.Replace(':', '-')); }
        }

        // Environment.Exit ends the process at once: when Main just returns, Mono (6.8) now and then
        // stays in its shutdown for many seconds, waiting beside the idle thread-pool worker that the
        // phone's ping left, and the program's adb call times out.
        private static void Main(string[] args)
        {
            Environment.Exit(Run(args));
        }

        private static int Run(string[] args)
        {
            List<string> a = args.ToList();
            string serial = null;
            if (a.Count > 1 && a[0] == "-s")
            {
                serial = a[1];
                a.RemoveRange(0, 2);
            }
            if (a.Count == 0)
                return Fail("no command");
            if (a[0] == "--relay")
                return Relay(int.Parse(a[1]));
            string id = PhoneSerial();
            switch (a[0])
            {
                case "devices":
                    Console.WriteLine("List of devices attached");
                    if (id != null)
                        Console.WriteLine(id + "\tdevice");
                    Console.WriteLine();
                    return 0;
                case "start-server":
                case "kill-server":
                    return 0;
                case "version":
                    Console.WriteLine("Android Debug Bridge (stand-in)");
                    return 0;
            }
            if (id == null || (serial != null && serial != id))
                return Fail("device '" + (serial ?? "") + "' not found");
            if (a[0] == "forward" && a.Count > 1 && a[1] == "--remove-all")
            {
                if (Directory.Exists(RelayFolder))
                    foreach (string f in Directory.GetFiles(RelayFolder))
                    {
                        try { Process.GetProcessById(int.Parse(File.ReadAllText(f))).Kill(); }
                        catch (Exception) { }
                        File.Delete(f);
                    }
                return 0;
            }
            if (a[0] == "forward" && a.Count > 2 && a[1].StartsWith("tcp:") && a[2].StartsWith("tcp:"))
            {
                int local = int.Parse(a[1].Substring(4));
                // The relay gets its own standard streams, so that whoever reads this command's
                // output to its end is not kept waiting by the relay.
                Process p = Process.Start(new ProcessStartInfo("mono", "\"" + typeof(Program).Assembly.Location + "\" --relay " + local)
                    { UseShellExecute = false, RedirectStandardInput = true, RedirectStandardOutput = true, RedirectStandardError = true });
                Directory.CreateDirectory(RelayFolder);
                File.WriteAllText(Path.Combine(RelayFolder, local + ".pid"), p.Id.ToString());
                // The relay says when it listens; it ends without a word when the port is taken.
                return p.StandardOutput.ReadLine() != null ? 0 : Fail("cannot bind listener on tcp:" + local);
            }
            if (a[0] == "shell" && a.Count > 2 && a[1] == "getprop")
            {
                Console.WriteLine(Get("/sdctl/comm/getprop/?name=" + Uri.EscapeDataString(a[2])));
                return 0;
            }
            return Fail("unknown command " + string.Join(" ", a));
        }

        private static int Fail(string msg)
        {
            Console.Error.WriteLine("error: " + msg);
            return 1;
        }

        /// <summary>The phone's device id, or null when it does not answer.</summary>
        private static string PhoneSerial()
        {
            string ping = Get("/sdctl/comm/ping/");
            Dictionary<string, object> d = ping == null ? null : new JavaScriptSerializer().DeserializeObject(ping) as Dictionary<string, object>;
            return d != null && d.ContainsKey("device_id") ? Convert.ToString(d["device_id"]) : null;
        }

        private static string Get(string path)
        {
            try
            {
                using (WebClient wc = new WebClient())
                    return wc.DownloadString("http://" + Phone + path);
            }
            catch (WebException)
            {
                return null;
            }
        }

        /// <summary>The relay of one forward: each connection to 127.0.0.1:local goes on to the phone.</summary>
        private static int Relay(int local)
        {
            TcpListener listener = new TcpListener(IPAddress.Loopback, local);
            listener.Start();
            Console.WriteLine("listening");
            string[] phone = Phone.Split(':');
            while (true)
            {
                TcpClient client = listener.AcceptTcpClient();
                new Thread(() =>
                {
                    using (client)
                    using (TcpClient target = new TcpClient(phone[0], int.Parse(phone[1])))
                    {
                        // Both streams are taken before either pump runs: a pump that ends closes the other
                        // socket, and GetStream on it then throws, which would end the whole relay.
                        NetworkStream fromClient = client.GetStream(), fromPhone = target.GetStream();
                        Thread back = new Thread(() => Pump(fromPhone, fromClient)) { IsBackground = true };
                        back.Start();
                        Pump(fromClient, fromPhone);
                        back.Join();
                    }
                }) { IsBackground = true }.Start();
            }
        }

        private static void Pump(Stream from, Stream to)
        {
            try
            {
                from.CopyTo(to);
            }
            catch (Exception) { }
            try { to.Close(); } catch (Exception) { }
        }
    }
}
