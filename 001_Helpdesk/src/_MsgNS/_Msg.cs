using System.Web;

namespace _MsgNS
{
    public class _Msg
    {
        public string touser;//员工OA帐号
        public string msgtype="text";//文本类型 text
        public int agentid;//应用id
        public _content text;//内容体 _content
    }


    public class _content
    {
        public string content;//消息内容
    }
}
