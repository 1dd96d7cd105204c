/*
 * Holds the status codes and the static data access for the purchase module: products, purchase
 * applications with their detail rows, audit decisions and stock-in records. Queries are built
 * either with SqlParameter values or with integer ids concatenated in. Most run through
 * DBHelper.Instance; the dated stock-in query fills its own SqlDataAdapter. An application is one
 * purchase_session_lists row, and its id is the sid of its purchase_sessiondetails rows.
 * AddSessionList returns that id for the detail inserts, and the process and auditstatus columns
 * hold the integer values of the two enums.
 */
using System;

using System.Data;


using System.Web;
using System.Data.SqlClient;

/// <summary>
/// Integer codes stored in the process column of purchase_session_lists; GetAuditSessionList leaves
/// out rows whose process is 2 or 4, that is cancelapply and myprocessdone.
/// </summary>
public enum ProcessStatus
{
    all=0,
    applying=1,
    cancelapply=2,
    myprocess=3,
    myprocessdone=4
}
/// <summary>
/// Several names share a value: all and Wait are both 0, and Pass and unaudit are both 1. They are
/// interchangeable once cast to int, and Enum.ToString for 0 or 1 is not guaranteed to return any
/// particular one of the names.
/// </summary>
public enum AuditStatus
{
    all = 0,
    Wait = 0,     // waiting for audit, as the purchase pages store it (1 pass, -1 deny)
    Pass = 1,
    Deny = -1,
    unaudit = 1,
    audited = 2,
    inaudit = 3
}
namespace Purchase.BLL
{
    public class ProductHelper
    {
        /// <summary>
        /// Inserts one product row with every value passed as a parameter; piece and price go in as
        /// strings, and Helper.Refresh is called with the 'products_' prefix only after the insert
        /// completes.
        /// </summary>
        static public void AddProducts(int catid, string productname, string piece,string price, int orderid, string spec, int storein,string note)
        {

            SqlParameter[] para =
            {
                new SqlParameter("@catid",catid),
                new SqlParameter("@productname",productname),
                new SqlParameter("@piece",piece),
                new SqlParameter("@price",price),
                new SqlParameter("@orderid",orderid),
                 new SqlParameter("@spec",spec),
                 new SqlParameter("@storein",storein),
                  new SqlParameter("@note",note)                

            };
            string strsql = @" insert into purchase_products(catid,productname,piece,price,orderid,spec,storein,note)values(@catid,@productname,@piece,@price,@orderid,@spec,@storein,@note) ";
            DBHelper.Instance.ExeNonquery(strsql, para);

            Helper.Refresh("products_");


        }


        /// <summary>
        /// Argument order differs from AddProducts: note comes before storein, and the trailing id
        /// picks the row to change; all other listed columns of that row are overwritten.
        /// </summary>
        static public void UpdateProducts(int catid, string productname, string piece,string price, int orderid, string spec,string note, int storein,int id)
        {

            SqlParameter[] para =
            {
                new SqlParameter("@catid",catid),
                new SqlParameter("@productname",productname),
                new SqlParameter("@piece",piece),
                new SqlParameter("@price",price),
                new SqlParameter("@orderid",orderid),
                 new SqlParameter("@spec",spec),
                 new SqlParameter("@storein",storein),
                  new SqlParameter("@note",note) ,
                  new SqlParameter("@id",id)

            };
            string strsql = @" update purchase_products set catid=@catid,productname=@productname,
piece=@piece,price=@price, orderid=@orderid ,spec=@spec,storein=@storein, note=@note where id=@id  ";
            DBHelper.Instance.ExeNonquery(strsql, para);

            Helper.Refresh("products_");


        }


        static public DataTable GetProductById(int id)
        {

            // The inner join drops products whose catid matches no category, and the category's
            // orderid is renamed catorderid so it does not clash with the product's own orderid
            // column; an empty table comes back when no product has this id.
            string sql = "  select purchase_products.*,[types],catname,purchase_categories.orderid as catorderid from purchase_products inner join  purchase_categories on purchase_products.catid=purchase_categories.id where purchase_products.id=" + id;
            

            return DBHelper.Instance.ExeDataSet(sql).Tables[0];

        }


        /// <summary>
        /// 获取用品列表
        /// </summary>
        static public DataTable GetProducts()
        {

            // Lists every product that has a category, newest id first.
            string sql = "  select purchase_products.*,[types],catname,purchase_categories.orderid as catorderid from purchase_products inner join  purchase_categories on purchase_products.catid=purchase_categories.id  order by id desc ";

            
            return DBHelper.Instance.ExeDataSet(sql).Tables[0];

        }

        /// <summary>
        /// 获取相同物品大类的用品
        /// </summary>
        static public DataTable GetProductsByCatid(int catid)
        {

            // Same columns as GetProducts, limited to one category and newest first.
            string sql = "  select purchase_products.*,[types],catname,purchase_categories.orderid as catorderid from purchase_products inner join  purchase_categories on purchase_products.catid=purchase_categories.id  where purchase_categories.id="+catid+" order by id desc ";

            
            return DBHelper.Instance.ExeDataSet(sql).Tables[0];

        }



        //采购


       

        //发起采购

        /// <summary>
        /// 创建申请单
        /// </summary>
        /// <param name="appusername">申请人姓名</param>
        /// <param name="appdept">申请人部门</param>
        /// <param name="apptel">申请人电话</param>
        /// <param name="appemail">申请人邮箱</param>
        /// <param name="useritname">实际申请人姓名</param>
        /// <param name="useritemail">实际申请人邮箱</param>
        /// <param name="useritdept">实际申请人部门</param>
        /// <param name="isthesame">是否同一人</param>
        /// <param name="reason">原因</param>
        /// <param name="uid">申请生成用户编号</param>
        /// <param name="username">申请生成用户名</param>
        /// <param name="processstatus">当前处理状态</param>
        /// <param name="auditstatus">审核状态</param>
        /// <returns>新申请单编号，失败返回-1</returns>
        static public int AddSessionList(string appusername, string appdept, string apptel, string appemail, string useritname, string useritemail, string useritdept, int isthesame, string reason, int uid, string username, ProcessStatus processstatus, AuditStatus auditstatus)
        {
            // The insert and select scope_identity() run as one batch, so the scalar returned is
            // the id generated by this insert rather than one from another session or a trigger.
            string strsql = @"
insert into purchase_session_lists (appusername,appdept,apptel,appemail,useritname,useritemail,useritdept,isthesame,reason,uid,username,process,auditstatus)
values(@appusername,@appdept,@apptel,@appemail,@useritname,@useritemail,@useritdept,@isthesame,@reason,@uid,@username,@process,@auditstatus)
select  scope_identity();

";

            SqlParameter[] para =
            {
                new SqlParameter("@appusername",appusername),
                new SqlParameter("@appdept",appdept),
                new SqlParameter("@apptel",apptel),
                new SqlParameter("@appemail",appemail),
                new SqlParameter("@useritname",useritname),
                new SqlParameter("@useritemail",useritemail),
                new SqlParameter("@useritdept",useritdept),
                new SqlParameter("@isthesame",isthesame),
                new SqlParameter("@reason",reason),
                new SqlParameter("@uid",uid),
                new SqlParameter("@username",username),
                new SqlParameter("@process",(int)processstatus),
                new SqlParameter("@auditstatus",(int)auditstatus)

            };


            object obj = DBHelper.Instance.ExeScalar(strsql, para);

            // A null or DBNull result becomes -1; otherwise the value is printed and parsed, so a
            // result of 42 becomes the int 42.
            if (obj == null || obj==DBNull.Value) return -1;
            return int.Parse(obj.ToString());

        }


        /// <summary>
        /// 更新申请单
        /// </summary>
        /// <param name="appusername">申请人姓名</param>
        /// <param name="appdept">申请人部门</param>
        /// <param name="apptel">申请人电话</param>
        /// <param name="appemail">申请人邮箱</param>
        /// <param name="useritname">实际申请人姓名</param>
        /// <param name="useritemail">实际申请人邮箱</param>
        /// <param name="useritdept">实际申请人部门</param>
        /// <param name="isthesame">是否同一人</param>
        /// <param name="reason">原因</param>
        /// <param name="processstatus">当前处理状态</param>
        /// <param name="types">类型</param>
        /// <param name="auditstatus">审核状态</param>
        /// <param name="sid">申请单编号</param>
        static public void UpdateSessionList(string appusername, string appdept, string apptel, string appemail, string useritname, string useritemail, string useritdept, int isthesame, string reason, ProcessStatus processstatus,string types, AuditStatus auditstatus,int sid)
        {
            // Rewrites the editable columns, types included, of the list whose id is sid; uid and
            // username, set at creation, are left unchanged.
            string strsql = @"
update purchase_session_lists
set appusername=@appusername,
appdept=@appdept,
apptel=@apptel,
appemail=@appemail,
useritname=@useritname,
useritemail=@useritemail,
useritdept=@useritdept,
isthesame=@isthesame,
reason=@reason,
process=@process,
types=@types,
auditstatus=@auditstatus
where id=@sid



";

            SqlParameter[] para =
            {
                new SqlParameter("@appusername",appusername),
                new SqlParameter("@appdept",appdept),
                new SqlParameter("@apptel",apptel),
                new SqlParameter("@appemail",appemail),
                new SqlParameter("@useritname",useritname),
                new SqlParameter("@useritemail",useritemail),
                new SqlParameter("@useritdept",useritdept),
                new SqlParameter("@isthesame",isthesame),
                new SqlParameter("@reason",reason),
                new SqlParameter("@process",(int)processstatus),
                 new SqlParameter("@types",types),
                new SqlParameter("@auditstatus",(int)auditstatus),
                new SqlParameter("@sid",sid)
            };


            DBHelper.Instance.ExeNonquery(strsql, para);

           

        }

        static public void DeleteSessionDetail(int sid)
        {
            // Removes every detail row of the application; the list row itself stays.
            DBHelper.Instance.ExeNonquery(" delete from purchase_sessiondetails where sid="+sid);
        }


        /// <summary>
        /// 创建申请详细
        /// </summary>
        /// <param name="catname">类别名称</param>
        /// <param name="productname">物品</param>
        /// <param name="number">数量</param>
        /// <param name="intro">说明</param>
        /// <param name="sid">父编号</param>
        static public void AddSessionDetail(string catname, string productname, int number, string intro, int sid,int appuid,string appuname)
        {

            // Each call inserts one detail row, tied to its application by sid.
            string strsql = @"

insert into purchase_sessiondetails(catname,productname,number,intro,sid,appuid,appuname)
values(@catname,@productname,@number,@intro,@sid,@appuid,@appuname)
";

            SqlParameter[] para =
            {
                new SqlParameter("@catname",catname),
                new SqlParameter("@productname",productname),
                new SqlParameter("@number",number),
                new SqlParameter("@intro",intro),
                new SqlParameter("@sid",sid),
                new SqlParameter("@appuid",appuid),
                new SqlParameter("@appuname",appuname)
             };


            DBHelper.Instance.ExeNonquery(strsql, para);

        }

        /// <summary>
        /// Inserts the rows of dt one by one under the same sid; a null table inserts nothing, and
        /// dt must have catname, productname, number, intro, appuid and appuname columns.
        /// </summary>
        static public void AddSessionDetail(DataTable dt,int sid)
        {
            string catname = "";
            string productname = "";
            int number = 0;
            string intro = "";
            int appuid=-1;
            string appuname = "";

            if (dt != null)
            {
                foreach (DataRow dr in dt.Rows)
                {
                    catname = dr["catname"].ToString();
                    productname = dr["productname"].ToString();
                    // number and appuid must print as integers; a failing row throws and stops the
                    // loop, while the rows already inserted by earlier separate calls remain.
                    number = int.Parse(dr["number"].ToString());
                    intro = dr["intro"].ToString();
                    appuid = int.Parse(dr["appuid"].ToString());
                    appuname = dr["appuname"].ToString();

                    AddSessionDetail(catname, productname, number, intro, sid, appuid, appuname);


                }
            }


        }

        /// <summary>
        /// 获取申请单列表
        /// </summary>
        static public DataSet GetSessionList(int uid)
        {
            string strsql="";
            // A uid of zero or less lists every application; a positive uid lists only those
            // created by that user, newest first in both cases.
            if (uid <= 0)
            {
                strsql = " select * from purchase_session_lists order by id desc";
            }
            else {

                strsql = " select * from purchase_session_lists where uid="+uid +" order by id desc";
            }

           
            return DBHelper.Instance.ExeDataSet(strsql);
        }
        /// <summary>
        /// 获取申请单和详细
        /// </summary>
        static public DataSet GetSessionListById(int id)
        {

            // Two statements in one batch give a DataSet whose Tables[0] is the list row and whose
            // Tables[1] holds its detail rows.
            string sql = " select * from purchase_session_lists where id=" + id + "; ";
            sql += " select * from purchase_sessiondetails where sid="+id;

            return DBHelper.Instance.ExeDataSet(sql);
        }


        static public void CancelSession(int sid,ApplyingStatus _as)
        {
            //purchase_session_lists

            string strsql="";

           // Stores the integer value of the given status in process for that one application;
           // nothing is deleted.
           strsql=@" update purchase_session_lists set process="+(int)_as+" where id="+sid;



            DBHelper.Instance.ExeNonquery(strsql);


        }

        static public DataSet GetAuditSessionList(int uid,AuditStatus auditstatus)
        {
            string sql = "";
            // Here only uid 0 means all users, whereas GetSessionList treats any uid of zero or
            // less that way; a negative uid here filters on that value.
            if (uid == 0)
            {
                sql = " select * from purchase_session_lists where  auditstatus=" + (int)auditstatus + "  and process<>2 and process<>4 order by id desc ";
            }
            else
            {
                sql = " select * from purchase_session_lists where  auditstatus=" + (int)auditstatus + " and uid=" + uid + "  and process<>2 and process<>4 order by id desc ";

            }

            return DBHelper.Instance.ExeDataSet(sql);

        }


        static public void UpdateAuditStatus(int sid,int audituid, string auditusername,AuditStatus auditstatus)
        {
            // auditdate comes from the database server clock through getdate(); a null auditor
            // name is stored as an empty string, and the ids are written as integers.
            string sql = " update purchase_session_lists set auditstatus="+(int)auditstatus+", audituid="+audituid+", auditusername=@auditusername , auditdate=getdate()  where id="+sid;

            SqlParameter[] para =
            {
                new SqlParameter("@auditusername",auditusername ?? "")
            };

            DBHelper.Instance.ExeNonquery(sql, para);

        }


        #region 入库出库


        static public DataSet GetAllStoreOut()
        {

            // The left join keeps detail rows whose sid has no list row, with the list columns
            // then null; every detail row is returned, without filtering.
            string sql = @"

select purchase_sessiondetails.*, 
auditstatus,process,
appdept,types,useritname,appusername,isthesame,useritdept
from purchase_sessiondetails left   join purchase_session_lists on
purchase_sessiondetails.sid=purchase_session_lists.id

";
            return DBHelper.Instance.ExeDataSet(sql);

        }


        static public DataSet ProductAllGetOut(AuditStatus auditstatus,ApplyingStatus applystatus)
        {

            // Returns every detail row with its application's audit, process, department and type
            // columns, using the same left join as GetAllStoreOut but fewer list columns.
            string sql = @"

select purchase_sessiondetails.*, 
auditstatus,process,
appdept,types
from purchase_sessiondetails left   join purchase_session_lists on
purchase_sessiondetails.sid=purchase_session_lists.id 

";
            return DBHelper.Instance.ExeDataSet(sql);

        }



        /// <summary>
        /// totalprice arrives already computed; the row is stored under sid, with the product and
        /// category each recorded both by id and by name.
        /// </summary>
        static public void AddStoreinDetail(int catid,string catname, int productid, string productname, int number,string spec, string piece,  string intro, int sid, int appuid, string appuname,float totalprice)
        {

            string strsql = @"

insert into purchase_storeindetails(catid,catname,productid,productname,number,spec,piece,intro,sid,appuid,appuname,totalprice)
values(@catid,@catname,@productid,@productname,@number,@spec,@piece,@intro,@sid,@appuid,@appuname,@totalprice)
";

            SqlParameter[] para =
            {
                new SqlParameter("@catid",catid),
                new SqlParameter("@catname",catname),
                new SqlParameter("@productid",productid),
                new SqlParameter("@productname",productname),
                new SqlParameter("@number",number),
                new SqlParameter("@spec",spec),
                 new SqlParameter("@piece",piece),
                new SqlParameter("@intro",intro),
                new SqlParameter("@sid",sid),
                new SqlParameter("@appuid",appuid),
                new SqlParameter("@appuname",appuname),
                new SqlParameter("@totalprice",totalprice)
             };


            DBHelper.Instance.ExeNonquery(strsql, para);

        }

        /// <summary>
        /// Copies each row of dt into purchase_storeindetails under sid; a null table writes
        /// nothing, and every row needs catid, catname, productid, productname, piece, spec,
        /// number, intro, price, appuid and appuname.
        /// </summary>
        static public void AddStoreinDetail(DataTable dt, int sid)
        {
            int catid = 0;
            string catname="";
            int productid = 0;
            string productname = "";
            string piece = "";
            string spec = "";
            int number = 0;
            string intro = "";
            float price = 0;
            float totalprice = 0;
            int appuid = -1;
            string appuname = "";


            if (dt != null)
            {
                foreach (DataRow dr in dt.Rows)
                {
                    catid = int.Parse(dr["catid"].ToString());
                    catname = dr["catname"].ToString();
                    productid = int.Parse(dr["productid"].ToString());
                    productname = dr["productname"].ToString();

                    piece= dr["piece"].ToString();
                    spec = dr["spec"].ToString();
                    number = int.Parse(dr["number"].ToString());
                    intro = dr["intro"].ToString();

                    // float.Parse uses the current culture, so the price text must use that
                    // culture's decimal separator.
                    price = float.Parse(dr["price"].ToString());

                    // The total is computed in float for each row, so number 3 and price 12.5 give
                    // 37.5; the price itself is not stored.
                    totalprice = number * price;
                    appuid = int.Parse(dr["appuid"].ToString());
                    appuname = dr["appuname"].ToString();

                    AddStoreinDetail(catid,catname,productid,productname, number,spec,piece, intro, sid, appuid, appuname,totalprice);


                }
            }


        }
        /// <summary>
        /// 入库详细
        /// </summary>
        /// <param name="sid"></param>
        static public DataSet GetStoreinDetailBysid(int sid)
        {

            // Stock-in rows recorded under one application id.
            string sql = " select * from purchase_storeindetails where sid=" + sid;
            return DBHelper.Instance.ExeDataSet(sql);
        }
        /// <summary>
        /// 入库详细
        /// </summary>
        /// <param name="categoryid"></param>
        static public DataSet GetStoreinDetailBycatid(int categoryid)
        {

            // All stock-in rows for a category, in no particular order because the query has no
            // order by.
            string sql = " select * from purchase_storeindetails where catid=" + categoryid ;
            return DBHelper.Instance.ExeDataSet(sql);
        }


        /// <summary>
        /// 入库详细
        /// </summary>
        /// <param name="categoryid"></param>
        static public DataSet GetStoreinDetailBycatid(int categoryid,string start,string end)
        {

            string sql ="";

            // Both bounds are inclusive and are bound as string parameters that SQL Server
            // converts for the comparison with createdate; a date without a time means midnight,
            // so an end date excludes later moments of that day.
            sql = " select * from purchase_storeindetails where catid=" + categoryid + " and (createdate>=@start and createdate<=@end)";
            DataSet ds = new DataSet();
            // Fill opens and closes the connection built from Helper.GetCon() itself, so no
            // explicit Open is needed here.
            using (SqlDataAdapter da = new SqlDataAdapter(sql, Helper.GetCon()))
            {
                da.SelectCommand.Parameters.AddWithValue("@start", start ?? "");
                da.SelectCommand.Parameters.AddWithValue("@end", end ?? "");
                da.Fill(ds);
            }
            return ds;
        }

        /// <summary>
        /// 出库详细
        /// </summary>
        /// <param name="sid"></param>
        static public DataSet GetStoreOutDetailBysid(int sid)
        {

            // Outgoing details are read from purchase_sessiondetails, the application detail rows,
            // not from a table of their own.
            string sql = " select * from purchase_sessiondetails where sid=" + sid;
            return DBHelper.Instance.ExeDataSet(sql);
        }





        #endregion

    }
}
