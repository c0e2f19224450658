// Stand-in for the online ordering service: a loopback HTTP server that keeps every posted XML as
// a file posted-NNNN-<path>.xml in its folder and answers a POST to /<path> with the file
// <path>.reply.xml of that folder, when there is one. A mapping request (POSMapping with VERSION)
// gets that file only when its Table2 VERSION is higher than the one posted, else nothing.
// Usage: mono OnlineServiceStandIn.exe PORT FOLDER
using System;
using System.IO;
using System.Linq;
using System.Net;
using System.Text;
using System.Threading;
using System.Xml.Linq;

namespace OnlineServiceStandIn
{
    public class OnlineService
    {
        private readonly HttpListener listener = new HttpListener();
        private readonly string folder;

        public static void Main(string[] args)
        {
            new OnlineService(int.Parse(args[0]), args[1]);
            Console.WriteLine("Online service stand-in on http://127.0.0.1:" + args[0] + "/, folder " + args[1]);
            Thread.Sleep(Timeout.Infinite);
        }

        public OnlineService(int port, string folder)
        {
            this.folder = folder;
            Directory.CreateDirectory(folder);
            listener.Prefixes.Add("http://127.0.0.1:" + port + "/");
            listener.Start();
            new Thread(Serve) { IsBackground = true }.Start();
        }

        public void Stop()
        {
            listener.Close();
        }

        private void Serve()
        {
            while (true)
            {
                HttpListenerContext context;
                try { context = listener.GetContext(); }
                catch (Exception) { return; }
                string body;
                using (StreamReader reader = new StreamReader(context.Request.InputStream))
                    body = reader.ReadToEnd();
                string name = context.Request.Url.AbsolutePath.Trim('/').Replace('/', '_');
                int number = Directory.GetFiles(folder, "posted-*").Length + 1;
                File.WriteAllText(Path.Combine(folder, "posted-" + number.ToString("D4") + "-" + name + ".xml"), body);
                string replyFile = Path.Combine(folder, name + ".reply.xml");
                string reply = File.Exists(replyFile) ? File.ReadAllText(replyFile) : "";
                if (reply != "" && !NewerMapping(reply, body))
                    reply = "";
                byte[] bytes = Encoding.UTF8.GetBytes(reply);
                context.Response.OutputStream.Write(bytes, 0, bytes.Length);
                context.Response.Close();
            }
        }

        /// <summary>
        /// True unless the request asks for a mapping and the reply's mapping is not newer.
        /// </summary>
        private static bool NewerMapping(string reply, string request)
        {
            XElement posted, offered;
            try
            {
                posted = XDocument.Parse(request).Descendants("POSMapping").Elements("VERSION").FirstOrDefault();
                offered = XDocument.Parse(reply).Descendants("Table2").Elements("VERSION").FirstOrDefault();
            }
            catch (System.Xml.XmlException) { return true; }
            return posted == null || offered == null || long.Parse(offered.Value) > long.Parse(posted.Value);
        }
    }
}
