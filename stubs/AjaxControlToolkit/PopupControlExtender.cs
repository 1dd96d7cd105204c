// Stand-in for AjaxControlToolkit.PopupControlExtender: clicking the target shows the popup panel
// beside it; Commit on the server writes a value into the target and hides the panel.
using System.Web.UI;

namespace AjaxControlToolkit
{
    public enum PopupControlPopupPosition
    {
        Center,
        Top,
        Left,
        Bottom,
        Right
    }

    [TargetControlType(typeof(Control))]
    public class PopupControlExtender : ExtenderControlBase
    {
        private string m_sCommitValue;
        private bool m_bCommitted;

        public string PopupControlID { get; set; }

        /// <summary>
        /// No CommitScript runs after the value is written here, unlike the toolkit.
        /// </summary>
        public string CommitProperty { get; set; }

        /// <summary>
        /// The toolkit can shift the popup by OffsetX and OffsetY; this stub always places it flush
        /// with the target.
        /// </summary>
        public PopupControlPopupPosition Position { get; set; } = PopupControlPopupPosition.Bottom;

        /// <summary>Writes the value into the target's CommitProperty (if one is set) and closes the popup.</summary>
        public void Commit(string result)
        {
            m_sCommitValue = result;
            m_bCommitted = true;
        }

        protected override string BuildScript()
        {
            string target = ClientIdOf(TargetControlID);
            string popup = ClientIdOf(PopupControlID);
            string s = "var t=document.getElementById(" + Js(target) + "),p=document.getElementById(" + Js(popup) + ");if(!t||!p)return;";
            if (m_bCommitted)
            {
                if (!string.IsNullOrEmpty(CommitProperty))
                    s += "t[" + Js(CommitProperty) + "]=" + Js(m_sCommitValue) + ";";
                s += "p.style.display='none';";
            }
            else
            {
                s += "p.style.display='none';";
            }
            s += "p.style.position='absolute';p.style.zIndex=1000;" +
                 "function place(){var r=t.getBoundingClientRect(),x=r.left+window.pageXOffset,y=r.top+window.pageYOffset;" +
                 "switch(" + Js(Position.ToString()) + "){case 'Top':y-=p.offsetHeight;break;case 'Left':x-=p.offsetWidth;break;" +
                 "case 'Right':x+=r.width;break;case 'Center':x+=r.width/2-p.offsetWidth/2;y+=r.height/2-p.offsetHeight/2;break;default:y+=r.height;}" +
                 "p.style.left=x+'px';p.style.top=y+'px';}" +
                 "t.addEventListener('click',function(e){e.preventDefault();var show=p.style.display==='none';p.style.display=show?'block':'none';if(show)place();});";
            return OnLoad(s);
        }
    }
}
