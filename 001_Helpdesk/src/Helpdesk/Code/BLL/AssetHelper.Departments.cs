using System;

namespace Asset.BLL
{
    public partial class AssetHelper
    {
        /// <summary>
        /// 部门 (OU) 树的根: 顶级 OU 的 pcatcode
        /// </summary>
        public static readonly string ROOT = Guid.Empty.ToString();

        /// <summary>
        /// 资产的部门随其计算机在域中的 OU (ad_pcs.oudept) 更新
        /// </summary>
        public static void Fix_VDept_OU()
        {
            DBHelper.Instance.ExeNonquery(@"update helpdesk_asset set dept=ad_pcs.oudept from ad_pcs
where helpdesk_asset.name=ad_pcs.pcname and ad_pcs.oudept<>''");
        }

        /// <summary>
        /// 只能看到自己部门及其下级部门的: table 的 dept 的条件 (参数 @uid)
        /// </summary>
        public static string MyDeptWhere(string table)
        {
            return " and exists (select 1 from users_users u where u.uid=@uid and (" + table + ".dept=u.department or " + table + ".dept like u.department+'/%')) ";
        }
    }
}
