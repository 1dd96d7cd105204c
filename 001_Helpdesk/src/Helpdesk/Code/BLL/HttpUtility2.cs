/*
 * Sends simple HTTP requests and returns the response body as a string. The two public wrappers
 * fix the method and, for POST, a JSON content type, then pass on to Send. Error replies that
 * carry a body come back like successful ones, so callers must inspect the text.
 */
using System;
using System.IO;
using System.Net;
using System.Text;

namespace BRARITOR.HelpDesk
{
    /// <summary>
    /// 简单的 HTTP 请求 (企业微信与钉钉接口)
    /// </summary>
    public class HttpUtility2
    {
        public static string SendPostHttpRequest(string url, string data)
        {
            return Send("POST", url, "application/json", data);
        }

        public static string SendGetHttpRequest(string url)
        {
            return Send("GET", url, null, null);
        }

        public static string Send(string method, string url, string contentType, string data)
        {
            HttpWebRequest req = (HttpWebRequest)WebRequest.Create(url);
            req.Method = method;
            // 30 seconds, given in milliseconds.
            req.Timeout = 30000;
            if (contentType != null) req.ContentType = contentType;
            if (data != null)
            {
                byte[] bytes = Encoding.UTF8.GetBytes(data);
                // The body is UTF-8, and its byte length, not its character count, is the content
                // length.
                req.ContentLength = bytes.Length;
                using (Stream s = req.GetRequestStream())
                {
                    s.Write(bytes, 0, bytes.Length);
                }
            }
            try
            {
                using (HttpWebResponse resp = (HttpWebResponse)req.GetResponse())
                using (StreamReader sr = new StreamReader(resp.GetResponseStream(), Encoding.UTF8))
                {
                    return sr.ReadToEnd();
                }
            }
            catch (WebException ex)
            {
                // With no response at all (timeout, name or connection failure) the exception
                // propagates. With one, e.g. a 400 reply, its body is read and returned.
                if (ex.Response == null) throw;
                using (StreamReader sr = new StreamReader(ex.Response.GetResponseStream(), Encoding.UTF8))
                {
                    return sr.ReadToEnd();
                }
            }
        }
    }
}
