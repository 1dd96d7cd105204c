/*
 * Edits an advertisement setting stored in two places: the raw contents of ad.xml under app_data,
 * shown and edited in txt_ad, and a web.config flag "isusead" bound to the usead check box, which
 * also decides whether panel pnl is visible. On first load Read fills both controls from storage
 * and InitPage matches the panel to the check box. Saving writes both back and then reads them
 * again, so the page shows what was actually stored.
 */
using System;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;

using System.IO;

using System.Web.Configuration;

namespace Book.Admin
{
    public partial class AdConfig : System.Web.UI.Page
    {
        /// <summary>
        /// 程序配置文件
        /// </summary>
        public string xmlpath = "~/app_data/ad.xml";
        protected void Page_Load(object sender, EventArgs e)
        {
            if (!Page.IsPostBack)
            {
                Read();
                InitPage();
            }
        }

        /// <summary>
        /// Keeps the panel in step with the check box when its change event is handled; the stored
        /// flag changes only when Button1_Click saves.
        /// </summary>
        protected void usead_CheckedChanged(object sender, EventArgs e)
        {
            if (usead.Checked)
            {
                pnl.Visible = true;

            }
            else
            {
                pnl.Visible = false;

            }
        }



        /// <summary>
        /// Loads the entire file into the text box; the flag counts as on only when the stored
        /// value is exactly "1", and any other value leaves it unchecked.
        /// </summary>
        public void Read()
        {
            FileStream fs = new FileStream(HttpContext.Current.Server.MapPath("~/app_data/ad.xml"), FileMode.OpenOrCreate, FileAccess.Read);
            StreamReader sr = new StreamReader(fs);
            txt_ad.Text = sr.ReadToEnd();
            sr.Dispose();

            if (Helper.GetWebconfig("isusead") == "1")
            {
                usead.Checked = true;
            }
            else
            {
                usead.Checked = false;
            }

        }


        public void InitPage()
        {
            if (usead.Checked)
            {
                pnl.Visible = true;
            }
            else
            {
                pnl.Visible = false;
            }

        }

        protected void Update()
        {

            // Passing false for append replaces the whole file with the text box contents.
            StreamWriter re = new StreamWriter(Server.MapPath(xmlpath), false);
            re.Write(txt_ad.Text);
            re.Close();


            if (usead.Checked)
            {
                Helper.UpdateWebconfig("isusead", "1");
            }
            else
            {
                Helper.UpdateWebconfig("isusead", "0");
            }

        }

        protected void ad_Click(object sender, EventArgs e)
        {
            Helper.Result(this, "无法使用");
        }

        protected void Button1_Click(object sender, EventArgs e)
        {
            Update();
            Read();
            Helper.Result(this, "操作成功");
        }
    }
}
