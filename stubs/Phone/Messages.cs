// Stand-in phone, messages, contacts and calls (a part of the stand-in for the phone, an outside
// device): the data requests of the program's messages and contacts, answered from the folder's
// sms.json (the messages: id, threadId, address, name, body, date in ms, type 1 received / 2 sent,
// read 0/1), contacts.json and calls.json (number, date, type 1 in / 2 out / 3 missed; a call the program
// asks for is added); console commands push a received message, a call's state and a notification.
using System;
using System.Collections.Generic;
using System.Linq;

namespace Phone
{
    public sealed partial class PhoneServer
    {
        private List<Dictionary<string, object>> Messages()
        {
            object[] list = Load("sms.json") as object[];
            return list == null ? new List<Dictionary<string, object>>() : list.Cast<Dictionary<string, object>>().ToList();
        }

        private static long Num(Dictionary<string, object> d, string key)
        {
            object v;
            return d.TryGetValue(key, out v) && v != null ? Convert.ToInt64(v) : 0;
        }

        private static string Text(Dictionary<string, object> d, string key)
        {
            object v;
            return d.TryGetValue(key, out v) && v != null ? Convert.ToString(v) : "";
        }

        /// <summary>A thread as the program's thread list reads it: its newest message, counts.</summary>
        private static Dictionary<string, object> ThreadOf(IGrouping<long, Dictionary<string, object>> thread)
        {
            Dictionary<string, object> last = thread.OrderBy(m => Num(m, "date")).Last();
            string name = thread.Select(m => Text(m, "name")).FirstOrDefault(n => n.Length > 0) ?? Text(last, "address");
            return new Dictionary<string, object>
            {
                { "thread_id", thread.Key }, { "title", name }, { "recipients", Text(last, "address") },
                { "id", thread.Key }, { "size", thread.Count() }, { "unreadCount", thread.Count(m => Num(m, "read") == 0) },
                { "address", name }, { "phoneNumber", Text(last, "address") }, { "body", Text(last, "body") },
                { "type", Num(last, "type") }, { "date", DateTimeOffset.FromUnixTimeMilliseconds(Num(last, "date")).LocalDateTime.ToString("yyyy-MM-dd HH:mm:ss") },
                { "lastTimestamp", Num(last, "date") }, { "hasPhoto", "false" },
            };
        }

        private Dictionary<string, object> Threads(IEnumerable<Dictionary<string, object>> messages)
        {
            List<Dictionary<string, object>> threads = messages.GroupBy(m => Num(m, "threadId")).Select(ThreadOf)
                .OrderByDescending(t => (long)t["lastTimestamp"]).ToList();
            return new Dictionary<string, object>
            {
                { "code", 200 }, { "count", threads.Count }, { "total", threads.Count },
                { "min_timestamp", threads.Count == 0 ? 0 : threads.Min(t => (long)t["lastTimestamp"]) }, { "recipients", threads },
            };
        }

        /// <summary>Stores a message (a new id; the thread of its number, else a new one) and returns it.</summary>
        private Dictionary<string, object> AddMessage(string address, string name, string body, int type)
        {
            List<Dictionary<string, object>> all = Messages();
            string key = Digits(address);
            Dictionary<string, object> same = all.FirstOrDefault(m => Digits(Text(m, "address")) == key);
            long thread = same != null ? Num(same, "threadId") : all.Select(m => Num(m, "threadId")).DefaultIfEmpty(0).Max() + 1;
            Dictionary<string, object> sms = new Dictionary<string, object>
            {
                { "id", all.Select(m => Num(m, "id")).DefaultIfEmpty(0).Max() + 1 }, { "threadId", thread }, { "address", address },
                { "name", name ?? (same != null ? Text(same, "name") : "") }, { "body", body },
                { "date", DateTimeOffset.Now.ToUnixTimeMilliseconds() }, { "type", type }, { "read", type == 1 ? 0 : 1 },
            };
            all.Add(sms);
            Save("sms.json", all);
            return sms;
        }

        private static string Digits(string number)
        {
            return new string((number ?? "").Where(char.IsDigit).ToArray());
        }

        partial void AddMessageHandlers()
        {
            Handlers["/sdctl/sms/threads"] = req => Threads(Messages());
            Handlers["/sdctl/sms/search"] = req =>
                Threads(Messages().Where(m => Text(m, "body").IndexOf(req["keyword"] ?? "", StringComparison.OrdinalIgnoreCase) >= 0));
            Handlers["/sdctl/sms/messages"] = req =>
            {
                long thread = Convert.ToInt64(req["threadId"]);
                List<Dictionary<string, object>> list = Messages().Where(m => Num(m, "threadId") == thread).OrderBy(m => Num(m, "date")).ToList();
                return new Dictionary<string, object>
                {
                    { "id", thread }, { "order", 0 }, { "size", list.Count }, { "count", list.Count },
                    { "min", list.Count == 0 ? 0 : Num(list[0], "date") }, { "selectedTimestamp", 0 }, { "selectId", 0 }, { "smss", list },
                };
            };
            Handlers["/sdctl/sms/send"] = req =>
            {
                Dictionary<string, object> sms = AddMessage(req["address"], null, req["body"], 2);
                sms["pid"] = req["pid"];
                Log("sent to " + req["address"] + ": " + req["body"]);
                return sms;
            };
            Handlers["/sdctl/sms/delete"] = req =>
            {
                List<Dictionary<string, object>> all = Messages();
                int removed = all.RemoveAll(m => Text(m, "id") == req["id"] || (req["id"] == null && Text(m, "threadId") == req["threadId"]));
                Save("sms.json", all);
                return new Dictionary<string, object> { { "code", 200 }, { "count", removed } };
            };
            Handlers["/sdctl/sms/read"] = req =>
            {
                List<Dictionary<string, object>> all = Messages();
                foreach (Dictionary<string, object> m in all.Where(m => Text(m, "threadId") == req["threadId"]))
                    m["read"] = 1;
                Save("sms.json", all);
                return new Dictionary<string, object> { { "code", 200 } };
            };
            Handlers["/sdctl/contact/list"] = req => new Dictionary<string, object> { { "code", 200 }, { "contacts", Load("contacts.json") ?? new object[0] } };
            Handlers["/sdctl/calllog/list"] = req => new Dictionary<string, object> { { "code", 200 }, { "calls", Load("calls.json") ?? new object[0] } };
            // The phone calls a number: an outgoing call (type 2) in its call log.
            Handlers["/sdctl/call/dial"] = req =>
            {
                List<object> calls = (Load("calls.json") as object[] ?? new object[0]).ToList();
                calls.Add(new Dictionary<string, object> { { "number", req["number"] }, { "date", DateTimeOffset.Now.ToUnixTimeMilliseconds() }, { "type", 2 } });
                Save("calls.json", calls);
                Log("calling " + req["number"]);
                return new Dictionary<string, object> { { "code", 200 } };
            };

            // sms <number> <text>: the phone receives a message and tells the program.
            Commands["sms"] = rest =>
            {
                string[] parts = rest.Split(new[] { ' ' }, 2);
                Dictionary<string, object> sms = AddMessage(parts[0], null, parts.Length > 1 ? parts[1] : "", 1);
                sms["type"] = "sms";
                Push(sms);
            };
            // call <number> ringing|hookoff|endcall|misscall: a call's state.
            Commands["call"] = rest =>
            {
                string[] parts = rest.Split(' ');
                string number = parts[0];
                string state = parts.Length > 1 ? parts[1] : "ringing";
                object[] contacts = Load("contacts.json") as object[] ?? new object[0];
                List<object> match = contacts.Cast<Dictionary<string, object>>()
                    .Where(c => c.ContainsKey("phones") && ((object[])c["phones"]).Cast<Dictionary<string, object>>().Any(p => Digits(Text(p, "number")).EndsWith(Digits(number))))
                    .Select(c => (object)new Dictionary<string, object> { { "name", c["name"] }, { "number", number } }).ToList();
                if (state == "misscall")
                {
                    List<object> calls = (Load("calls.json") as object[] ?? new object[0]).ToList();
                    calls.Add(new Dictionary<string, object> { { "number", number }, { "date", DateTimeOffset.Now.ToUnixTimeMilliseconds() }, { "type", 3 } });
                    Save("calls.json", calls);
                }
                Push(new Dictionary<string, object>
                {
                    { "type", "call" }, { "number", number }, { "state", state }, { "contacts", match },
                    { "name", match.Count > 0 ? ((Dictionary<string, object>)match[0])["name"] : number },
                    { "missedCount", (Load("calls.json") as object[] ?? new object[0]).Cast<Dictionary<string, object>>().Count(c => Num(c, "type") == 3) },
                });
            };
        }
    }
}
