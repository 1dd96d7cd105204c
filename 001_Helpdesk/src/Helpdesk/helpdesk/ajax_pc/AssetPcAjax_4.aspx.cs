/*
 * Copies scanned hardware rows, chosen by id, into helpdesk_pc. For each scan row it finds the
 * department of the matching login name among the loaded users. It then runs one batch that
 * inserts a helpdesk_pc row when none has that pcname and updates the existing row otherwise. All
 * rows share one open connection and one command whose parameters are reset each pass. The isname
 * parameter decides whether an update also overwrites enduser; an insert always sets it.
 */
using System;
using System.Linq;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Data;
using System.Data.SqlClient;

namespace helpdesk.helpdesk.ajax_pc
{
    public class update_pc_from_scan : System.Web.UI.Page
    {
        protected void Page_Load(object sender, EventArgs e)
        {
            U.CheckRight();

            // All users are loaded once, so each scan row is matched in memory instead of with a
            // query per row.
            DataTable dtt = DBHelper.Instance.ExeDataSet("select username, department from users_users ").Tables[0];

            string isname = Request["isname"];



            string ids = Server.UrlDecode(Request["ids"]);
            ids = Helper.FormatIds(ids);


            string _sql = @" 
select 
 id,
pcname,
loginname,
bios_serialnumber , 
bios_manufacturer ,
board_manufacturer ,
board_serialnumber,
os_caption ,
os_totalvirtualmemorysize ,
processor,
processorcount,
ip,
mac,
disks   From helpdesk_loginscan_hardware where  id in (" + ids + ")";


            DataSet dts = DBHelper.Instance.ExeDataSet(_sql);

            _sql = "";
            string username = "";
            // The connection is opened before the loop and closed after it, so every upsert in the
            // loop reuses it.
            System.Data.SqlClient.SqlConnection sqlcon = new System.Data.SqlClient.SqlConnection(Helper.GetCon());
            SqlCommand sqlcomm = new SqlCommand();
            sqlcomm.Connection = sqlcon;
            sqlcon.Open();
            foreach (DataRow dr in dts.Tables[0].Rows)
            {

                //先进行修改 ，里面没有，再插入
                username = "";
                DataView dw = new DataView(dtt);
                // RowFilter has its own expression syntax, so quotes in the login name are
                // doubled. username here holds the department and stays empty when no user
                // matches.
                dw.RowFilter = "username='" + dr["loginname"].ToString().Replace("'", "''") + "'";
                if (dw.Count > 0)
                {
                    username = dw[0]["department"].ToString();

                }





                // pcname is the match key. If several scan rows share a pcname, whichever comes
                // later in the loop overwrites the earlier one. $$ marks where the optional
                // enduser assignment goes.
                _sql = @" if( not  exists ( select * from helpdesk_pc where pcname =@pcname ))

 begin
 insert into helpdesk_pc (dept,pcname,enduser,serial,mainboardmanufacture,mainboardserialno,os,mem, cpu,ip, mac, harddisk,usestatus ) 
 values (@dept, @pcname, @enduser, @serial, @manufacture, @boardserial, @os, @mem, @cpu, @ip, @mac, @disks, '在用') 
end
else
begin
update helpdesk_pc set  dept=@dept, pcname=@pcname,  $$  serial=@serial, mainboardmanufacture=@manufacture, mainboardserialno=@boardserial, os=@os, mem=@mem, cpu=@cpu, ip=@ip, mac=@mac, harddisk=@disks where pcname=@pcname
 end 

";

                // With isname=1, $$ becomes "enduser=@enduser,", keeping the comma before serial.
                // Any other value removes it, so an update leaves the existing end user as it is.
                if (isname == "1")
                {
                    _sql = _sql.Replace("$$", "enduser=@enduser,");
                }
                else
                {
                    _sql = _sql.Replace("$$", "");
                }
                sqlcomm.CommandText = _sql;
                // The command object is reused, so the parameters are cleared; adding the same
                // names again on top of the old ones would fail.
                sqlcomm.Parameters.Clear();
                sqlcomm.Parameters.AddWithValue("@dept", username);
                sqlcomm.Parameters.AddWithValue("@pcname", dr["pcname"].ToString());
                sqlcomm.Parameters.AddWithValue("@enduser", dr["loginname"].ToString());
                sqlcomm.Parameters.AddWithValue("@serial", dr["bios_serialnumber"].ToString());
                sqlcomm.Parameters.AddWithValue("@manufacture", dr["bios_manufacturer"].ToString());
                sqlcomm.Parameters.AddWithValue("@boardserial", dr["board_serialnumber"].ToString());
                sqlcomm.Parameters.AddWithValue("@os", dr["os_caption"].ToString());
                // The scanned os_totalvirtualmemorysize value is what gets stored in the mem
                // column.
                sqlcomm.Parameters.AddWithValue("@mem", dr["os_totalvirtualmemorysize"].ToString());
                sqlcomm.Parameters.AddWithValue("@cpu", dr["processor"].ToString());
                sqlcomm.Parameters.AddWithValue("@ip", dr["ip"].ToString());
                sqlcomm.Parameters.AddWithValue("@mac", dr["mac"].ToString());
                sqlcomm.Parameters.AddWithValue("@disks", dr["disks"].ToString());
                sqlcomm.ExecuteNonQuery();

            }

            sqlcon.Close();
        }



    }

}
