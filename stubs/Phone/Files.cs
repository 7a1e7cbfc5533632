// Stand-in phone, its files (part of the phone stand-in, see PhoneServer.cs): the phone's storage is
// the folder's storage/, seen by the program as /sdcard. Requests (the GetDataFromPhone family):
// - /sdctl/file/list?path=        the folder's entries: files[{name, size, dir, time}]
// - /sdctl/file/upload?path=&offset=&total=, form data=<base64>: a piece of a file sent to the phone
// - /sdctl/file/download?path=&offset=&len=: a piece of one of its files, data=<base64>, size
// - /sdctl/file/text, form text=: a text sent to the phone, kept in texts.json
// Console: "offer <path>" offers one of its files to the program (a "file" event); "files [path]" lists.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;

namespace Phone
{
    public sealed partial class PhoneServer
    {
        /// <summary>The file of storage/ that a phone path (/sdcard/...) names.</summary>
        public string StoragePath(string phonePath)
        {
            string rel = (phonePath ?? string.Empty).Trim();
            if (rel.StartsWith("/sdcard")) rel = rel.Substring("/sdcard".Length);
            string full = Path.GetFullPath(Path.Combine(StorageRoot, rel.TrimStart('/').Replace('/', Path.DirectorySeparatorChar)));
            if (!full.StartsWith(StorageRoot))
                throw new ArgumentException("outside storage: " + phonePath);
            return full;
        }

        private static Dictionary<string, object> Ok(params object[] pairs)
        {
            Dictionary<string, object> d = new Dictionary<string, object> { { "result", 1 } };
            for (int i = 0; i + 1 < pairs.Length; i += 2) d[(string)pairs[i]] = pairs[i + 1];
            return d;
        }

        private static long Millis(DateTime t)
        {
            return (long)(t.ToUniversalTime() - new DateTime(1970, 1, 1, 0, 0, 0, DateTimeKind.Utc)).TotalMilliseconds;
        }

        partial void AddFileHandlers()
        {
            Handlers["/sdctl/file/list"] = req =>
            {
                string dir = StoragePath(req["path"]);
                if (!Directory.Exists(dir)) return new Dictionary<string, object> { { "result", 0 }, { "msg", "no such folder" } };
                object[] files = new DirectoryInfo(dir).GetFileSystemInfos().OrderBy(f => f.Name).Select(f => (object)new Dictionary<string, object> {
                    { "name", f.Name }, { "size", f is FileInfo ? ((FileInfo)f).Length : 0L }, { "dir", f is DirectoryInfo ? 1 : 0 }, { "time", Millis(f.LastWriteTime) } }).ToArray();
                return Ok("path", req["path"], "files", files);
            };
            Handlers["/sdctl/file/upload"] = req =>
            {
                string file = StoragePath(req["path"]);
                long offset = long.Parse(req["offset"] ?? "0");
                byte[] data = Convert.FromBase64String((req["data"] ?? string.Empty).Replace(' ', '+'));
                Directory.CreateDirectory(Path.GetDirectoryName(file));
                using (FileStream fs = new FileStream(file, offset == 0 ? FileMode.Create : FileMode.Open, FileAccess.Write))
                {
                    if (fs.Length != offset) return new Dictionary<string, object> { { "result", 0 }, { "msg", "piece out of order" } };
                    fs.Position = offset;
                    fs.Write(data, 0, data.Length);
                }
                long size = offset + data.Length;
                if (size >= long.Parse(req["total"] ?? "0")) Log("received " + req["path"] + " (" + size + " bytes)");
                return Ok("size", size);
            };
            Handlers["/sdctl/file/download"] = req =>
            {
                string file = StoragePath(req["path"]);
                if (!File.Exists(file)) return new Dictionary<string, object> { { "result", 0 }, { "msg", "no such file" } };
                using (FileStream fs = File.OpenRead(file))
                {
                    fs.Position = Math.Min(long.Parse(req["offset"] ?? "0"), fs.Length);
                    byte[] data = new byte[Math.Min(long.Parse(req["len"] ?? "65536"), fs.Length - fs.Position)];
                    fs.Read(data, 0, data.Length);
                    return Ok("size", fs.Length, "data", Convert.ToBase64String(data));
                }
            };
            Handlers["/sdctl/file/text"] = req =>
            {
                List<object> texts = (Load("texts.json") as object[] ?? new object[0]).ToList();
                texts.Add(new Dictionary<string, object> { { "text", req["text"] }, { "time", Millis(DateTime.Now) } });
                Save("texts.json", texts);
                Log("text received: " + req["text"]);
                return Ok();
            };
            Commands["offer"] = rest =>
            {
                string path = "/sdcard/" + rest.Trim().TrimStart('/').Replace("sdcard/", string.Empty);
                FileInfo f = new FileInfo(StoragePath(path));
                if (!f.Exists) { Console.WriteLine("no such file: " + path); return; }
                Push(new Dictionary<string, object> { { "type", "file" }, { "path", path }, { "name", f.Name }, { "size", f.Length } });
            };
            Commands["files"] = rest =>
            {
                foreach (FileSystemInfo f in new DirectoryInfo(StoragePath(rest.Length > 0 ? rest : "/sdcard")).GetFileSystemInfos())
                    Console.WriteLine((f is DirectoryInfo ? "[dir] " : "") + f.Name + (f is FileInfo ? " " + ((FileInfo)f).Length : ""));
            };
        }
    }
}
