/*
 * Reads two on/off switches from the web config and sends text messages to users. SendNotice turns
 * the recipient list into a "|"-separated string. It serialises a message object with the agent id
 * from QywxParam and posts it as JSON to QywxParam.Msg_URL. The int overload first resolves a uid
 * to a username.
 */
using System;
using System.Linq;

namespace BRARITOR.HelpDesk
{
    public class WxHelper
    {
        public static bool IsSendWxNotice
        {
            get
            {
                // Only the exact config value "1" turns the option on.
                return Helper.GetWebconfig("is_qywx_notice") == "1";
            }
        }

        public static bool IsWriteToCalendar
        {
            get
            {
                return Helper.GetWebconfig("is_write_calendar") == "1";
            }
        }
        /// <summary>
        /// A uid of 0 or less does nothing. An unknown uid gives an empty username, which the
        /// string overload rejects. The response text from the string overload is not returned to
        /// the caller.
        /// </summary>
        public static void SendNotice(int uid, string msgContent)
        {
            if (uid>0)
            {
                string sql = "select username from users_users where uid=" + uid;
                string username = DBHelper.Instance.ExeScalar(sql)?.ToString()??"";
                SendNotice(username, msgContent);
            }
        }
        public static string SendNotice(string toUser, string msgContent)
        {
            if (toUser == "")
            {
                return "收件人为空";
            }

            // Commas, semicolons and full-width commas become "|" separators, while full-width
            // semicolons are removed rather than treated as separators. For example, "a,b;c"
            // becomes "a|b|c".
            string[] arr = toUser.Replace(",", "|").Replace(";", "|").Replace("，", "|").Replace("；", "").Split('|');
            string tmp = "";
            // Empty pieces are dropped, so "a;;b;" ends up as "a|b". A list of only separators
            // gives "" and is rejected below.
            foreach (string s in arr)
            {
                if (s != "")
                {
                    tmp += s + "|";
                }
            }

            if (tmp.EndsWith("|"))
            {
                tmp = tmp.Substring(0, tmp.Length - 1);
            }
            if (tmp.StartsWith("|"))
            {
                tmp = tmp.Substring(1, tmp.Length - 1);
            }
            if (tmp == "")
            {
                return "收件人为空";
            }

            string msgUrl = QywxParam.Msg_URL;
            string agentid = QywxParam.AgentId;

            _MsgNS._Msg msg = new _MsgNS._Msg();
            msg.touser = tmp;
            _MsgNS._content c = new _MsgNS._content();
            c.content = msgContent;
            msg.text = c;
            // int.Parse throws if the configured agent id is not numeric.
            msg.agentid = int.Parse(agentid);

            System.Web.Script.Serialization.JavaScriptSerializer Serializer = new System.Web.Script.Serialization.JavaScriptSerializer();
            string strmessage = Serializer.Serialize(msg);

            // The raw response body from the POST is returned to the caller unchanged.
            string res = HttpUtility2.SendPostHttpRequest(msgUrl, strmessage);
            return res;
        }
    }
}
