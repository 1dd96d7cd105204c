/*
 * Maps stored voting setting codes to Chinese display labels. FormatVotingLimit covers codes "0"
 * to "3": limits by IP or by machine name, each with or without a 24-hour window.
 * FormatVotingComment covers codes "0" to "2": comments not allowed, shown at once, or shown after
 * review. Any other code, null included, falls to the default case and returns an empty string.
 */
using System.Web;
using System.Data.SqlClient;

namespace Voting.BLL
{
    public class VotingHelper
    {
        
        public static string FormatVotingLimit(string types)
        {
            string result = "";
            switch (types)
            {
                case "0":
                    result = "根据IP限制";
                    break;
                case "1":
                    result = "根据IP24小时限制";
                    break;
                case "2":
                    result = "根据机器名限";
                    break;
                case "3":
                    result = "根据机器名24小时限制";
                    break;
                default:
                    break;
            }
            return result;
        }

        public static string FormatVotingComment(string types)
        {
            string result = "";
            switch (types)
            {
                case "0":
                    result = "不允许评论";
                    break;
                case "1":
                    result = "允许评论并显示";
                    break;
                case "2":
                    result = "允许评论但审核后显示";
                    break;
                default:
                    break;
            }
            return result;
        }


    }

    }
