// Stand-in for the caltetia_twitter SOAP 1.1 service that 002's service reference calls
// (actions http://tempuri.org/GetAuthenticationUri and http://tempuri.org/Tweet), answering on
// 127.0.0.1. A tweet sent with an access token and secret and 1 to 140 characters of text is
// appended to <data>/tweets.txt and answered Success; anything else is answered Failure with an
// errorMessage. GetAuthenticationUri points at a sign-in page served here, whose callback page
// t_cf_callback.aspx holds the AccessToken and AccessSecret elements twitter_auth reads.
// Usage: dotnet TwitterService.dll --port 14331 --data /tmp/pos-twitter
using System;
using System.IO;
using System.Net;
using System.Text;
using System.Xml.Linq;

namespace TwitterServiceStandIn
{
    static class Program
    {
        static readonly XNamespace Soap = "http://schemas.xmlsoap.org/soap/envelope/";
        static readonly XNamespace Tempuri = "http://tempuri.org/";
        const int MaxLength = 140;

        static string _data;
        static int _port;

        static void Main(string[] args)
        {
            _port = 14331;
            _data = Path.Combine(Path.GetTempPath(), "pos-twitter");
            for (int i = 0; i + 1 < args.Length; i += 2)
            {
                if (args[i] == "--port") _port = int.Parse(args[i + 1]);
                else if (args[i] == "--data") _data = args[i + 1];
            }
            Directory.CreateDirectory(_data);

            var listener = new HttpListener();
            listener.Prefixes.Add("http://127.0.0.1:" + _port + "/");
            listener.Start();
            Console.WriteLine("caltetia_twitter stand-in on http://127.0.0.1:{0}/, tweets in {1}", _port, Path.Combine(_data, "tweets.txt"));
            while (true)
            {
                HttpListenerContext ctx = listener.GetContext();
                try { Handle(ctx); }
                catch (Exception ex) { Console.Error.WriteLine(ex); }
                finally { ctx.Response.Close(); }
            }
        }

        static void Handle(HttpListenerContext ctx)
        {
            string path = ctx.Request.Url.AbsolutePath;
            if (ctx.Request.HttpMethod == "GET")
            {
                if (path.EndsWith("/authorize")) Page(ctx, 200, "<p>Allow this program to post for you?</p>"
                    + "<p><a href=\"t_cf_callback.aspx?allow=1\">Allow</a> <a href=\"t_cf_callback.aspx\">Deny</a></p>");
                else if (path.EndsWith("/t_cf_callback.aspx")) Callback(ctx);
                else Page(ctx, 404, "<p>Not found</p>");
                return;
            }

            string action = (ctx.Request.Headers["SOAPAction"] ?? "").Trim('"');
            XElement body;
            try { body = XDocument.Load(ctx.Request.InputStream).Root.Element(Soap + "Body"); }
            catch (Exception) { body = null; }
            XElement call = body == null ? null : body.Element(Tempuri + action.Substring(action.LastIndexOf('/') + 1));

            if (action == "http://tempuri.org/GetAuthenticationUri" && call != null)
            {
                Reply(ctx, new XElement(Tempuri + "GetAuthenticationUriResponse",
                    new XElement(Tempuri + "GetAuthenticationUriResult", "http://127.0.0.1:" + _port + "/authorize")));
            }
            else if (action == "http://tempuri.org/Tweet" && call != null)
            {
                string token = (string)call.Element(Tempuri + "AccessToken");
                string secret = (string)call.Element(Tempuri + "AccessTokenSecret");
                string text = (string)call.Element(Tempuri + "text") ?? "";
                string error = null;
                if (string.IsNullOrEmpty(token) || string.IsNullOrEmpty(secret)) error = "No access token was given.";
                else if (text.Length == 0) error = "The tweet has no text.";
                else if (text.Length > MaxLength) error = "The tweet is longer than " + MaxLength + " characters.";
                else
                {
                    File.AppendAllText(Path.Combine(_data, "tweets.txt"), string.Format("{0:o}\t{1}\t{2}\n",
                        DateTime.UtcNow, token, text.Replace("\\", "\\\\").Replace("\r", "\\r").Replace("\n", "\\n")));
                }
                var response = new XElement(Tempuri + "TweetResponse", new XElement(Tempuri + "TweetResult", error == null ? "Success" : "Failure"));
                if (error != null) response.Add(new XElement(Tempuri + "errorMessage", error));
                Reply(ctx, response);
            }
            else
            {
                Write(ctx, 500, "text/xml; charset=utf-8", Envelope(new XElement(Soap + "Fault",
                    new XElement("faultcode", "soap:Client"), new XElement("faultstring", "Unknown SOAP action '" + action + "'."))));
            }
        }

        // The callback page twitter_auth reads: a fresh token pair when allowed, "denied" otherwise.
        static void Callback(HttpListenerContext ctx)
        {
            bool allowed = ctx.Request.QueryString["allow"] == "1";
            string token = allowed ? Guid.NewGuid().ToString("N") : "denied";
            string secret = allowed ? Guid.NewGuid().ToString("N") : "";
            Page(ctx, 200, "<span id=\"AccessToken\">" + token + "</span><span id=\"AccessSecret\">" + secret + "</span>");
        }

        static void Reply(HttpListenerContext ctx, XElement result)
        {
            Write(ctx, 200, "text/xml; charset=utf-8", Envelope(result));
        }

        static string Envelope(XElement content)
        {
            return new XDocument(new XElement(Soap + "Envelope", new XAttribute(XNamespace.Xmlns + "soap", Soap),
                new XElement(Soap + "Body", content))).ToString(SaveOptions.DisableFormatting);
        }

        static void Page(HttpListenerContext ctx, int status, string html)
        {
            Write(ctx, status, "text/html; charset=utf-8", "<html><body>" + html + "</body></html>");
        }

        static void Write(HttpListenerContext ctx, int status, string contentType, string text)
        {
            byte[] bytes = Encoding.UTF8.GetBytes(text);
            ctx.Response.StatusCode = status;
            ctx.Response.ContentType = contentType;
            ctx.Response.ContentLength64 = bytes.Length;
            ctx.Response.OutputStream.Write(bytes, 0, bytes.Length);
        }
    }
}
