/*
 * Builds a voting form for one survey activity and stores a submission. Page_Init takes the
 * activity from the query string, or else the highest id. It checks that the activity is public
 * and within its time window, and, when repeat votes are not allowed, that the user has no vote
 * yet. It then creates one control per subject, with ID "ctrl" plus the subject id, inside the
 * content panel. Because they are created in Page_Init, the controls exist before posted data is
 * loaded, so Button1_Click can find them by the same IDs, collect the answers and insert one row
 * with up to 30 answer columns plus contact fields.
 */
using System;
using System.Collections;
using System.Data;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Data.SqlClient;
namespace Survery
{
public partial  class Pages : System.Web.UI.Page
{

    /// <summary>
    /// Kept as a string because it is concatenated into query text.
    /// </summary>
    public string activeid = "0";//活动ID
    protected void Page_Load(object sender, EventArgs e)
    {
       
    }
    protected void Page_Init(object sender, EventArgs e)
    {
        if (Request.QueryString["activeid"] != null)
        {
            // Parsing and reformatting means only a number reaches the queries; a non-numeric
            // value throws.
            activeid = int.Parse(Request.QueryString["activeid"]).ToString();
        }
        else
        {
            try {
                // Any exception leaves activeid at "0", which matches no activity unless one has
                // that id, so the button is then disabled.
                activeid =DBHelper.Instance.ExeScalar(" select max(id) from survery_defineactive ").ToString();
            }
            catch { }
        
        }

        SqlDataReader rd = DBHelper.Instance.ExeDataReader(" select * from survery_defineactive where id=" + activeid);
        rd.Read();
        // Without a row, the button is disabled and no subject controls are built.
        if (!rd.HasRows)
        {
            rd.Close();
            Button1.Enabled = false;
        }
        else
        {
            lbl_title.Text = rd["title"].ToString();
            DateTime begintime = DateTime.Parse(rd["begintime"].ToString());
            DateTime endtime = DateTime.Parse(rd["endtime"].ToString());
            // Both flags are stored as "1" for true.
            bool ispublic = rd["ispublic"].ToString() == "1" ? true : false;
            bool allowvote = rd["allowmultivote"].ToString() == "1" ? true : false;
            rd.Close();
            if (!ispublic)
            {
                Button1.Enabled = false; Helper.Result(this, "该投票还未启用，无法投票");                
            }
            else
            {
                // The fixed default date compared here marks an unset bound, so no start check is
                // made for it.
                if (begintime != DateTime.Parse("1900-01-01"))
                {
                    if (begintime > DateTime.Now)
                    {
                        Button1.Enabled = false;
                        Helper.Result(this, "投票还未开始");
                        return;
                    }
                }
                // The same default date means the activity has no end limit.
                if (endtime != DateTime.Parse("1900-01-01"))
                {
                    if (endtime < DateTime.Now)
                    {
                        Button1.Enabled = false;
                        Helper.Result(this, "投票已经结束");
                        return;
                    }
                }

                #region
                //判断重复投票
                int votecount;
                if (!allowvote)
                {
                   // Counts this user's earlier submissions for the activity; any count above zero
                   // blocks another vote.
                   votecount = Int32.Parse( DBHelper.Instance.ExeScalar(" select count(*) from survery_lists where uid="+UserHelper.GetUserId+" and activeid=" + activeid).ToString());
                   if (votecount > 0)
                   {
                       Button1.Enabled = false;
                       Helper.Result(this, "您已经投过票了");
                       return;
                   }
 
                }


                #endregion

                #region 动态生成其他选票
               // One row per subject; the order of the rows sets the order of the controls, and no
               // ORDER BY is given.
               string chanelCommand = "SELECT  \r\n             distinct  \r\n             id,  \r\n            types,  \r\n            subject FROM       \r\n            survery_subjects  \r\n            where activeid=" + activeid;
               DataSet chanelDataSet = DBHelper.Instance.ExeDataSet( chanelCommand);
               foreach (DataRow dr in chanelDataSet.Tables[0].Rows)
               {
                   string types = dr["types"].ToString();
                   string subject = dr["subject"].ToString();
                   string subjectid = dr["id"].ToString();
                  
                   // The ID links the control to the column of the same name at insert: subject id
                   // 7 gives ctrl7, stored in column ctrl7. Subjects with ids above 30 have no
                   // column.
                   string ctrlstring = "ctrl" + subjectid;

                   if (types == "TextBox")
                   {
                
                       Label lbl1 = new Label();
                       // Labels carry the raw table markup that opens the row and cell before the
                       // control and closes them after it.
                       lbl1.Text = "  <tr bgColor=#ffffff> <td class=gwTdLabel height=30>" + subject + "</td>  <td class='gwTdInput'  colSpan=3> ";
                       this.content.Controls.Add(lbl1);

                       TextBox txt = new TextBox();
                       txt.ID = ctrlstring;
                       this.content.Controls.Add(txt);
                       Label lbl2 = new Label();
                       lbl2.Text =  "</td></tr> ";
                       this.content.Controls.Add(lbl2);

                   }
                   else if (types == "Label")
                   {
                       // A Label subject has an empty caption cell; its text is read back as the
                       // answer, since it has no input.
                       Label lbl1 = new Label();
                       lbl1.Text = "  <tr bgColor=#ffffff> <td class=gwTdLabel height=30>&nbsp;</td>  <td  class='gwTdInput'  colSpan=3> ";
                       this.content.Controls.Add(lbl1);

                       Label lb = new Label();
                       lb.ID = ctrlstring;
                       lb.Text = subject;
                       this.content.Controls.Add(lb);

                       Label lbl2 = new Label();
                       lbl2.Text =  "</td></tr> ";
                       this.content.Controls.Add(lbl2);
                   }
                   else if (types == "CheckBoxList")
                   {
                       Label lbl1 = new Label();
                       lbl1.Text = "  <tr bgColor=#ffffff> <td class=gwTdLabel height=30>" + subject + "</td>  <td  class='gwTdInput'  colSpan=3> ";
                       this.content.Controls.Add(lbl1);

                       CheckBoxList chl = new CheckBoxList();
                       chl.RepeatColumns = 3;
                       chl.CssClass = "checkboxliststyle";
                       chl.RepeatDirection = RepeatDirection.Horizontal;
                       chl.ID = ctrlstring;

                       // Options are read on a separate connection from Helper.GetCon; each item's
                       // text is also its value.
                       SqlCommand cmd = new SqlCommand();
                       SqlConnection con = new SqlConnection(Helper.GetCon());
                       cmd.Connection = con;

                       cmd.CommandText=     "select  itemid,  id, item from  survery_options where activeid="+activeid+" and id="+subjectid;

                       con.Open();
                       SqlDataReader rd1 = cmd.ExecuteReader();

                        while (rd1.Read())
                       {
                           ListItem item = new ListItem(rd1["item"].ToString());
                           chl.Items.Add(item);
                       }
                       // Closing the connection also closes the reader that is still open on it.
                       con.Close();
                       content.Controls.Add(chl);

                       Label lbl2 = new Label();
                       lbl2.Text =  "</td></tr> ";
                       this.content.Controls.Add(lbl2);
                   }
                   else if (types == "RadioButtonList")
                   {
                       Label lbl1 = new Label();
                       lbl1.Text = "  <tr bgColor=#ffffff> <td class=gwTdLabel height=30>" + subject + "</td>  <td  class='gwTdInput'   colSpan=3> ";
                       this.content.Controls.Add(lbl1);


                       RadioButtonList rbl = new RadioButtonList();
                       rbl.ID = ctrlstring;
                       rbl.RepeatColumns = 3;
                       rbl.CssClass = "radiobuttonliststyle";
                       rbl.RepeatDirection = RepeatDirection.Horizontal;

                       SqlCommand cmd = new SqlCommand();
                       SqlConnection con = new SqlConnection(Helper.GetCon());
                       cmd.Connection = con;
                       // Same options query as the checkbox case, so both list types draw from
                       // survery_options by activity and subject id.
                       cmd.CommandText =    "select  itemid,  id, item from  survery_options where activeid="+activeid+" and id="+subjectid;

                       con.Open();
                       SqlDataReader rd1 = cmd.ExecuteReader();
                       while (rd1.Read())
                       {
                           ListItem item = new ListItem(rd1["item"].ToString());
                           rbl.Items.Add(item);
                       }
                       con.Close();
                       content.Controls.Add(rbl);

                       Label lbl2 = new Label();
                       lbl2.Text =   "   </td></tr> ";
                       this.content.Controls.Add(lbl2);

                   }
                
               }
               #endregion
            }
        }
    }
    /// <summary>
    /// Repeats Page_Init's resolution of the activity, so the answers are saved under the same
    /// activity the form was built for.
    /// </summary>
    protected void Button1_Click(object sender, EventArgs e)
    {
        #region 获取动态控件的值

        if (Request.QueryString["activeid"] != null)
        {
            activeid = int.Parse(Request.QueryString["activeid"]).ToString();
        }
        else
        {
            try
            {
                activeid = DBHelper.Instance.ExeScalar(" select max(id) from survery_defineactive ").ToString();
            }
            catch { }

        }
      // Maps each control ID to its answer text; Add throws if the subject query returns the same
      // id twice.
      System.Collections.Hashtable ht=new Hashtable();
      string chanelCommand = "SELECT  \r\n             distinct  \r\n             id,  \r\n            types,  \r\n            subject FROM       \r\n            survery_subjects  \r\n            where activeid=" + activeid;
      DataSet chanelDataSet = DBHelper.Instance.ExeDataSet(chanelCommand);
      foreach (DataRow dr in chanelDataSet.Tables[0].Rows)
      {
          string types = dr["types"].ToString();
          string subject = dr["subject"].ToString();
          string subjectid = dr["id"].ToString();

          string ctrlstring = "ctrl" + subjectid;
          string key = ctrlstring;
          string value = "";

          switch (types)
          {
              case "TextBox":
                  TextBox txt=(TextBox) this.content.FindControl(ctrlstring);
                  value=txt.Text;
                  break;
              case "Label":
                  Label lab=(Label) this.content.FindControl(ctrlstring);
                  value=lab.Text;
                  break;
              case "CheckBoxList":
                  CheckBoxList chl = (CheckBoxList)this.content.FindControl(ctrlstring);
                  foreach (ListItem item in chl.Items)
                  {
                      if (item.Selected)
                      {
                          // Selected boxes are joined with commas, so choosing A and C stores
                          // 'A,C'.
                          value += (value == "" ? "" : ",") + item.Text;
                      }
                  }
                  break;
              case "RadioButtonList":
                  RadioButtonList rbl = (RadioButtonList)this.content.FindControl(ctrlstring);
                  foreach (ListItem item in rbl.Items)
                  {
                      if (item.Selected)
                      {
                          // A radio list allows one selection, so this yields that item's text or
                          // an empty string.
                          value += item.Text;
                      }
                  }
                  break;
          }
          ht.Add(key,value);


      }
        #endregion


      
        #region 插入数据
        SqlCommand cmd = new SqlCommand();
            SqlConnection con = new SqlConnection(Helper.GetCon());
            cmd.Connection = con;
            // The 36 placeholders must each get a parameter, or ExecuteNonQuery fails.
            cmd.CommandText =
                "insert into survery_lists(uid,activeid,username,dept,email,mobile,ctrl1,ctrl2,ctrl3,ctrl4,ctrl5,ctrl6,ctrl7,ctrl8,ctrl9,ctrl10,ctrl11,ctrl12,ctrl13,ctrl14,ctrl15,ctrl16,ctrl17,ctrl18,ctrl19,ctrl20,ctrl21,ctrl22,ctrl23,ctrl24,ctrl25,ctrl26,ctrl27,ctrl28,ctrl29,ctrl30) values(@uid,@activeid,@username,@dept,@email,@mobile,@ctrl1,@ctrl2,@ctrl3,@ctrl4,@ctrl5,@ctrl6,@ctrl7,@ctrl8,@ctrl9,@ctrl10,@ctrl11,@ctrl12,@ctrl13,@ctrl14,@ctrl15,@ctrl16,@ctrl17,@ctrl18,@ctrl19,@ctrl20,@ctrl21,@ctrl22,@ctrl23,@ctrl24,@ctrl25,@ctrl26,@ctrl27,@ctrl28,@ctrl29,@ctrl30)";
            cmd.Parameters.AddWithValue("activeid", Int32.Parse(activeid));
            cmd.Parameters.AddWithValue("username", this.truename.Text);
            cmd.Parameters.AddWithValue("dept", this.dept.Text);
            cmd.Parameters.AddWithValue("email", this.email.Text);
            cmd.Parameters.AddWithValue("mobile", this.mobile.Text);
            cmd.Parameters.AddWithValue("uid", UserHelper.GetUserId);
            bool writed = false;
            // Fills ctrl1 to ctrl30 from the answers, or with an empty string: with subjects 2 and
            // 5, only ctrl2 and ctrl5 carry answers and the other 28 are empty.
            for (int i = 1; i < 31; i++)
            {
                writed = false;
                foreach(DictionaryEntry dd in ht)
                {
                    if (dd.Key.ToString() == ("ctrl" + i) )
                    {
                        // SqlClient adds the missing '@' prefix, so the name matches the
                        // placeholder in the insert text.
                        cmd.Parameters.AddWithValue(dd.Key.ToString(), dd.Value.ToString());
                        writed = true;        
                        break;
                    } 
                }
                
                if (!writed)
                {
                    cmd.Parameters.AddWithValue(("ctrl" + i), "");
                }
            }
            con.Open();
            cmd.ExecuteNonQuery();
            con.Close();
            // Disables the button against a second submit, shows the result and emits a script
            // that closes the window.
            Button1.Enabled = false;
            Helper.Result(this, "投票成功");
            this.Page.RegisterClientScriptBlock("close", "<script>window.close()</script>");

        #endregion


    }
}
}
