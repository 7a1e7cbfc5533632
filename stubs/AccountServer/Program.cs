// Stand-in for the account server, an outside host that can't be had here: starts AccountListener on
// 127.0.0.1 at the port given on the command line (default 18080), with the accounts of accounts.json
// beside the program, and the live-broadcast server (LivingRoutes.cs) at the second port (default 9090).
// Its console sends notices to the program (see AccountRoutes.cs) and scans the third-party sign-in
// page's code (RegisterRoutes.cs).
using System;
using System.IO;
using System.Linq;
using System.Threading;

namespace AccountServer
{
    internal static class Program
    {
        private static void Main(string[] args)
        {
            int port = args.Length > 0 ? int.Parse(args[0]) : 18080;
            string accounts = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "accounts.json");
            using (AccountListener listener = new AccountListener(port, accounts, args.Length > 1 ? int.Parse(args[1]) : 9090))
            {
                listener.Start();
                Console.WriteLine("account server on http://127.0.0.1:" + port + "/, push channel on port " + listener.PushPort + ", live broadcasts on port " + listener.LivingPort);
                Console.WriteLine("console: notice <account> <title>|<body>, scan <account> (a phone scans the third-party sign-in page)");
                string line;
                while ((line = Console.ReadLine()) != null)
                {
                    string[] words = line.Split(new[] { ' ' }, 3);
                    if (words.Length >= 2 && words[0] == "scan")
                        listener.ScanThirdParty(words[1]);
                    if (words.Length == 3 && words[0] == "notice")
                        Console.WriteLine("sent to " + listener.Notice(words[1], words[2].Split('|')[0], words[2].Split('|').Last()) + " channel(s)");
                }
                Thread.Sleep(Timeout.Infinite);
            }
        }
    }
}
