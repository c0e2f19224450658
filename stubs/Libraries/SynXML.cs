// Stand-in for the maker's SynXML library: Transform.PostXML posts an XML text to a URL and
// hands back the reply's text.
using System.IO;
using System.Net;
using System.Text;

namespace SynXML
{
    public class Transform
    {
        public static string PostXML(string url, string xml)
        {
            HttpWebRequest request = (HttpWebRequest)WebRequest.Create(url);
            request.Method = "POST";
            request.ContentType = "text/xml";
            byte[] body = Encoding.UTF8.GetBytes(xml ?? "");
            request.ContentLength = body.Length;
            using (Stream stream = request.GetRequestStream())
                stream.Write(body, 0, body.Length);
            using (WebResponse response = request.GetResponse())
            using (StreamReader reader = new StreamReader(response.GetResponseStream()))
                return reader.ReadToEnd();
        }
    }
}
