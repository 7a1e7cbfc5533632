/*
 * Runs a localhost HTTP service on a background thread for a browser-side script: it stores posted
 * subtitle text in a cache file and serves it back, answers card queries from the current
 * AnkiSession, serves crossdomain.xml and cached .srt files, and turns .mp3/.mp4 requests into
 * notifications. Start creates at most one listener thread at a time, guarded by the running flag
 * under padlock. That thread handles one request at a time in an endless loop. Each branch writes
 * its reply through callScriptBackInBrowser or straight to the output stream, and the finally
 * block closes that stream to send the response.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Net;
using System.Text;
using System.Threading;
using quameVik.CoreFoundation;

namespace quameVik.Android
{
    /// <summary>
    /// 本地化HTTP服务,旨在提供跨进程的UI依赖类的访问服务
    /// </summary>
    public class AirLocalHttpServer
    {
        /// <summary>
        /// Read and written only under padlock. It is set before the thread starts, so overlapping
        /// Start calls create one listener, and it is cleared only when listener.Start fails, so a
        /// later Start can try again.
        /// </summary>
        private static bool running;
        private static int m_port;
        private static object padlock = new object();

        public static void Start()
        {
            lock (padlock)
            {
                if (running)
                    return;

                running = true;

                Thread t = new Thread(StartListener);
                t.Start();
            }
        }

        private static void StartListener()
        {
            Random r = new Random();
            // Random.Next excludes the upper bound, so the port falls in 49152..65534; a new port
            // is drawn each time the thread starts.
            m_port = r.Next(49152, 65535);

            HttpListener listener = new HttpListener();
            // Only the localhost host name is registered, so requests are matched against that
            // prefix alone.
            listener.Prefixes.Add("http://localhost:" + m_port.ToString() + "/");

            CancelHttpListenerWhenMainExit(listener);

            try
            {
                // Start throws if the prefix cannot be registered, for example when the random
                // port is already taken. The catch closes the listener and resets running so that
                // another Start call can draw a new port.
                listener.Start();
                Console.WriteLine("Listening for connections on {0}", listener.Prefixes);
            }
            catch (Exception e)
            {
                Console.WriteLine("Observe that the Firefox AddOn is out of sync with this code in quameVik.exe \nMessageException={0}", e.Message);
                listener.Close();
                lock (padlock)
                {
                    running = false;
                }
                return;
            }

            Console.WriteLine("same/AirLocalHttpServer.StartListener m_port={0}", m_port);


            // Requests are served one after another on this thread, so a slow branch delays every
            // later request; the loop has no exit.
            while (true)
            {
                // Note: The GetContext method blocks while waiting for a request.
                HttpListenerContext context = listener.GetContext();
                HttpListenerRequest request = context.Request;
                // Obtain a response object.
                HttpListenerResponse response = context.Response;
                // Construct a response.

                try
                {
                    response.AddHeader("Access-Control-Allow-Origin", "*");

                    // Strips the leading '/', so "/fetch.vtt" becomes "fetch.vtt" and the root
                    // path "/" becomes an empty string; the result is the key compared in the
                    // branches below.
                    string sLocalPath = request.Url.LocalPath.Substring(1);// /query.srt -> query.srt

                    // Every POST comes here whatever its path; only query.vtt is handled
                    // specially, and any other POST path is treated as a publisher registration.
                    if (request.HttpMethod == "POST")// POST
                    {
                        try
                        {
                            if (sLocalPath == "query.vtt")
                            {
                                // Same cache path that the fetch.vtt GET branch reads, so a POST
                                // to query.vtt followed by GET fetch.vtt returns the text that was
                                // just posted.
                                string loadPath = Path.Combine(AirApp.GetCacheDirectory(), Assets.Strings.Query_Subtitle_FileName);


                                using (StreamReader reader = new StreamReader(request.InputStream))
                                {
                                    // Rewinds only when the stream supports seeking; otherwise
                                    // reading starts from the current position.
                                    if (reader.BaseStream.CanSeek)
                                        reader.BaseStream.Seek(0, SeekOrigin.Begin);

                                    string content = reader.ReadToEnd();

                                    _overwriteSubtitleSrtFile(loadPath, content);
                                }

                                response.ContentType = "application/json"; //设置返回的文件类型是 json
                                callScriptBackInBrowser(response, new JsonObject
                                    {
                                        {"cmd", "ping"},
                                        {"content", "success"}
                                    });
                                // continue leaves the try block, but the finally below still runs,
                                // so the output stream is closed before the next GetContext.
                                continue;
                            }

                            // The address is the caller's, but the port is always 39517, not the
                            // caller's real port.
                            InetSocketAddress requester = new InetSocketAddress(request.RemoteEndPoint.Address, 39517);//模拟
                            // The publisher is given the request body stream, and its
                            // FeedbackChannel is sent back to the caller as the content of the
                            // register reply.
                            PostDataPublisher publisher = new PostDataPublisher(requester, request.InputStream);

                            response.ContentType = "application/json"; //设置返回的文件类型是 json
                            callScriptBackInBrowser(response, new JsonObject
                            {
                                {"cmd", "register"},
                                {"content", publisher.FeedbackChannel}
                            });

                        }
                        catch (Exception e)
                        {
                            // POST failures are only logged; the finally block then closes the
                            // response with whatever status and body were already set.
                            Console.WriteLine("same/AirLocalHttpServer.StartListener Exception={0}", e.ToString());

                        }




                    }
                    else if (sLocalPath == RuntimeData.CrossDomainPath)// GET /crossdomain.xml
                    {
                        response.ContentType = "text/xml";
                        // ContentLength64 must be set before anything is written; it equals the
                        // byte count of the crossdomain payload copied below.
                        response.ContentLength64 = RuntimeData.CrossDomain.Length; //总共的数据大小，不加要报错

                        Console.WriteLine("same/AirLocalHttpServer.StartListener crossdomain.xml");

                        using (Stream water = new MemoryStream(RuntimeData.CrossDomain))
                        {
                            water.CopyTo(response.OutputStream);
                        }
                    }
                    else // GET
                    {

                        try
                        {
                            if (sLocalPath == Assets.Strings.File_LocalServerFeedback)
                            {
                                response.ContentType = "application/json";
                                callScriptBackInBrowser(response, new JsonObject
                                {
                                    {"cmd", "feedback"},
{"content", string.Format("{0}(3456)", request.RemoteEndPoint.ToString())}

                                });
                                continue;
                            }
                            else
                            if (sLocalPath == Assets.Strings.File_LocalServerPreviousCard)
                            {

                                AnkiSession ankiSession = AnkiSession.Instance();
                                if (ankiSession.IsAnkiWebViewPage)
                                {
                                    // If the session is on an Anki page but neither a question nor
                                    // an answer page, nothing is written, and the client receives
                                    // an empty 200 response when finally closes the stream.
                                    if (ankiSession.IsQuestionPage || ankiSession.IsAnswerPage)
                                    {

                                        Anki.Backside backside = ankiSession.DistortedContent.GetBackside();

                                        JsonObject jso = new JsonObject();
                                        jso.Put("errorCode", 0);

                                        jso.Put("word", backside.Word);
                                        jso.Put("raw", backside.Raw);
                                        // Milliseconds with whole-second precision: 1700000000
                                        // seconds becomes 1700000000000.
                                        jso.Put("timestamp", DateTimeOffset.Now.ToUnixTimeSeconds() * 1000);

                                        callScriptBackInBrowser(response, new JsonObject
                                        {
                                            {"cmd", "previous-card"},
                                            {"content", jso.ToString()}
                                        });

                                    }
                                    else
                                    {
                                        //此时是review主界面,很少见,但发现过
                                    }
                                }
                                else
                                {
                                    callScriptBackInBrowser(response, new JsonObject
                                    {
                                        {"cmd", "previous-card"},
                                        {"content", "{\"errorCode\":-1, \"errorString\":\"not anki page\"}"}
                                    });
                                }

                                continue;
                            }
                            else
                            if (sLocalPath == Assets.Strings.File_LocalServerAnswerCard)
                            {

                                AnkiSession ankiSession = AnkiSession.Instance();
                                if (ankiSession.IsAnkiWebViewPage)
                                {
                                    // Stays 0 when the query has no timestamp, so such a request
                                    // is reported as not the newest whenever LastQueryTimestamp is
                                    // positive.
                                    long reqTimestamp = 0;
                                    // "?timestamp=123&x=1" becomes ["timestamp=123", "x=1"]. The
                                    // first key equal to "timestamp", ignoring case, wins. A value
                                    // that is not a number makes long.Parse throw, and the outer
                                    // catch turns that into a 500 response.
                                    string[] items = request.Url.Query.TrimStart('?').Split('&');

                                    if (items != null)
                                    {
                                        foreach (string item in items)
                                        {
                                            string[] strings = item.Split('=');
                                            if (strings.Length == 2)
                                            {
                                                if (strings[0].ToLower() == "timestamp")
                                                {
                                                    reqTimestamp = long.Parse(strings[1]);
                                                    break;
                                                }
                                            }
                                        }
                                    }



                                    if (ankiSession.IsQuestionPage || ankiSession.IsAnswerPage)
                                    {

                                        Anki.Backside backside = ankiSession.DistortedContent.GetBackside();

                                        JsonObject jso = new JsonObject();
                                        jso.Put("errorCode", 0);

                                        jso.Put("word", backside.Word);
                                        jso.Put("raw", backside.Raw);
                                        jso.Put("timestamp", DateTimeOffset.Now.ToUnixTimeSeconds() * 1000);

                                        // Card data is sent only when the caller's timestamp is at
                                        // least the session's last query time; an older request
                                        // gets errorCode -1 instead.
                                        if (reqTimestamp >= ankiSession.LastQueryTimestamp)
                                        {
                                            callScriptBackInBrowser(response, new JsonObject
                                            {
                                                {"cmd", "answer-card"},
                                                {"content", jso.ToString()}
                                            });
                                        }
                                        else
                                        {
                                            Console.WriteLine("not the newest content {0} vs {1}", reqTimestamp, ankiSession.LastQueryTimestamp);
                                            callScriptBackInBrowser(response, new JsonObject
                                            {
                                                {"cmd", "answer-card"},
                                                {"content", "{\"errorCode\":-1, \"errorString\":\"not the newest content\"}"}
                                            });
                                        }
                                    }
                                    else
                                    {
                                        //此时是review主界面,很少见,但发现过
                                    }
                                }
                                else
                                {
                                    callScriptBackInBrowser(response, new JsonObject
                                    {
                                        {"cmd", "answer-card"},
                                        {"content", "{\"errorCode\":-1, \"errorString\":\"not anki page\"}"}
                                    });
                                }

                                continue;
                            }
                            else
                            if (sLocalPath == Assets.Strings.File_LocalServerHeartBeat)
                            {
                                // No ContentType is set here, unlike the other JSON replies; only
                                // the UTF-8 encoding and length are set by
                                // callScriptBackInBrowser.
                                callScriptBackInBrowser(response, new JsonObject
                                {
                                    {"cmd", "heartbeat"},
                                    {"content", "{\"errorCode\":0, \"errorString\":\"OK\"}"}
                                });


                                continue;
                            }
                            else
                            if (sLocalPath == "fetch.vtt")
                            {
                                string loadPath = Path.Combine(AirApp.GetCacheDirectory(), Assets.Strings.Query_Subtitle_FileName);

                                response.ContentType = "text/vtt";

                                response.AddHeader("Cache-Control", "no-cache");
                                response.AddHeader("Pragma", "no-cache");
                                // FileInfo.Length throws when the cache file does not exist. That
                                // happens outside the inner try, so a fetch before any query.vtt
                                // POST ends in the 500 response of the outer catch.
                                response.ContentLength64 = new FileInfo(loadPath).Length;//设置返回的数据大小

                                // Copy errors are ignored, so the response is still closed with
                                // the Content-Length already declared above.
                                try
                                {
                                    using (FileStream fs = new FileStream(loadPath, FileMode.Open, FileAccess.Read, FileShare.Read))
                                    {
                                        fs.CopyTo(response.OutputStream);
                                    }
                                }
                                catch
                                {
                                }


                                continue;
                            }
                            else
                            {
                                if (sLocalPath.EndsWith(".srt"))
                                {

                                    string cacheDirectory = AirApp.GetCacheDirectory();
                                    // Drops the first nine characters (the length of ":content:")
                                    // and resolves the rest against the cache directory, so
                                    // "abcdefghisub.srt" maps to cache/sub.srt. A path shorter
                                    // than nine characters makes Substring throw, and the outer
                                    // catch answers 500.
                                    string loadPath = Path.Combine(cacheDirectory, sLocalPath.Substring(":content:".Length));

                                    response.ContentType = "application/json";
                                    try
                                    {
                                        // The path is served only when it resolves inside the
                                        // cache directory and exists, so ".." segments cannot
                                        // reach files elsewhere. Otherwise the reply is 204 No
                                        // Content.
                                        if (_isInsideDirectory(cacheDirectory, loadPath) && File.Exists(loadPath))
                                        {
                                            using (FileStream fs = new FileStream(loadPath, FileMode.Open, FileAccess.Read, FileShare.Read))
                                            {
                                                fs.CopyTo(response.OutputStream);
                                            }
                                        }
                                        else
                                        {
                                            response.StatusCode = (int)HttpStatusCode.NoContent;
                                        }
                                    }
                                    catch
                                    {
                                        response.StatusCode = (int)HttpStatusCode.NoContent;
                                    }
                                    continue;
                                }
                                else if (sLocalPath.EndsWith(".mp3"))
                                {

                                    // Removes the four-character extension, so "song.mp3" yields
                                    // "song". Afterwards control falls through to the "test" reply
                                    // below.
                                    InetSocketAddress requester = new InetSocketAddress(request.RemoteEndPoint.Address, 39517);//模拟
                                    PostDataNotification d = new PostDataNotification(
requester, "mp3-download", sLocalPath.Substring(0, sLocalPath.Length - 4));
                                }
                                else if (sLocalPath.EndsWith(".mp4"))
                                {

                                    InetSocketAddress requester = new InetSocketAddress(request.RemoteEndPoint.Address, 39517);//模拟
                                    PostDataNotification d = new PostDataNotification(
requester, "mp4-download", sLocalPath.Substring(0, sLocalPath.Length - 4));
                                }



                                // Reached by .mp3 and .mp4 requests after their notification, and
                                // by any GET path not matched above.
                                callScriptBackInBrowser(response, new JsonObject
                                {
                                    {"cmd", "test"},
                                    {"content", "none"}
                                });

                            }

                        }
                        catch (Exception e)
                        {
                            // A failure in any GET branch ends as a 500 with an empty body; the
                            // exception itself is not logged.
                            response.ContentType = "application/json";
                            response.StatusCode = (int)HttpStatusCode.InternalServerError;

                        }


                    }
                }
                catch (Exception e)
                {
                    Console.WriteLine("StartListener {0}", e.ToString());
                }
                finally
                {

                    //response.OutputStream中途可能会报错,但最后一定要关闭

                    try
                    {
                        Console.WriteLine("AirLocalHttpServer close {0}", response.OutputStream);

                        // Closing the output stream is what completes and sends the response, so
                        // it runs for every request, including branches that left early with
                        // continue.
                        response.OutputStream.Close();
                    }
                    catch (Exception e)
                    {
                        Console.WriteLine("full fire retest {0}", e.ToString());
                    }

                }


            }
        }

        private static void CancelHttpListenerWhenMainExit(HttpListener listener)
        {
        }

        /// <summary>
        /// Both paths are normalised with GetFullPath, which resolves ".." segments. A separator is
        /// appended to the root so that "/cache" does not match "/cache2/x". The prefix comparison
        /// ignores case, and an empty or null base means the current directory.
        /// </summary>
        private static bool _isInsideDirectory(string baseDirectory, string path)
        {
            string root = Path.GetFullPath(string.IsNullOrEmpty(baseDirectory) ? "." : baseDirectory);
            if (!root.EndsWith(Path.DirectorySeparatorChar.ToString()))
                root += Path.DirectorySeparatorChar;

            string fullPath = Path.GetFullPath(path);
            return fullPath.StartsWith(root, StringComparison.OrdinalIgnoreCase);
        }

        /// <summary>
        /// Serialises the object, encodes it as UTF-8 and sets ContentLength64 to the byte count
        /// before writing. Errors are only logged, and the stream is left open for the caller's
        /// finally block to close.
        /// </summary>
        private static void callScriptBackInBrowser(HttpListenerResponse response, JsonObject jsonObject)
        {
            string json = jsonObject.ToString();

            try
            {
                response.ContentEncoding = Encoding.UTF8;
                byte[] buffer = Encoding.UTF8.GetBytes(json);

                response.ContentLength64 = buffer.Length; //总共的数据大小，

                using (Stream water = new MemoryStream(buffer))
                {
                    water.CopyTo(response.OutputStream);
                }
            }
            catch (Exception e)
            {
                Console.WriteLine("callScriptBackInFireFox(JsonObject jsonObject) {0}", e.ToString());
            }

        }

        /// <summary>
        /// The file is deleted and then recreated; FileMode.Create would also truncate it.
        /// WriteLine adds a line terminator after the posted content.
        /// </summary>
        private static void _overwriteSubtitleSrtFile(string sServerLoadFile, string content)
        {
            Console.WriteLine("same/AirLocalHttpServer._overwriteSubtitleSrtFile={0}", sServerLoadFile);

            //write to file
            if (File.Exists(sServerLoadFile))
            {
                // If file found, delete it    
                File.Delete(sServerLoadFile);
            }


            // StreamWriter with no encoding argument writes UTF-8 without a byte-order mark.
            using (StreamWriter writer = new StreamWriter(new FileStream(sServerLoadFile, FileMode.Create)))
            {
                writer.WriteLine(content);
            }
        }
    }
}
