// Stand-in for the account server, an outside host that can't be had here: starts AccountListener on
// 127.0.0.1 at the port given on the command line (default 18080), with the accounts of accounts.json
// beside the program.
using System;
using System.IO;
using System.Threading;

namespace AccountServer
{
    internal static class Program
    {
        private static void Main(string[] args)
        {
            int port = args.Length > 0 ? int.Parse(args[0]) : 18080;
            string accounts = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "accounts.json");
            using (AccountListener listener = new AccountListener(port, accounts))
            {
                listener.Start();
                Console.WriteLine("account server on http://127.0.0.1:" + port + "/");
                Thread.Sleep(Timeout.Infinite);
            }
        }
    }
}
