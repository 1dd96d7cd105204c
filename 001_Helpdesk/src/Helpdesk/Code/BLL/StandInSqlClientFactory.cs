using System.Data.Common;
using System.Data.SqlClient;

namespace Helpdesk.BLL
{
    /// <summary>
    /// 供 SqlDataSource (providerName="System.Data.SqlClient") 建立本站的 SqlConnection, SqlCommand ...,
    /// 在 web.config 的 system.data/DbProviderFactories 中登记
    /// </summary>
    public sealed class StandInSqlClientFactory : DbProviderFactory
    {
        public static readonly StandInSqlClientFactory Instance = new StandInSqlClientFactory();

        public override DbConnection CreateConnection() { return new SqlConnection(); }
        public override DbCommand CreateCommand() { return new SqlCommand(); }
        public override DbParameter CreateParameter() { return new SqlParameter(); }
        public override DbDataAdapter CreateDataAdapter() { return new SqlDataAdapter(); }
    }
}
