// Stand-in for the SqlClient provider factory that ASP.NET's SqlDataSource opens: Mono's SqlDataSource
// takes the framework's System.Data.SqlClient.SqlClientFactory when no ProviderName is set, which would
// reach no SQL Server here. The site's web.config maps the <asp:SqlDataSource> tag to StandInSqlDataSource
// (<pages><tagMapping>), whose factory makes the stand-in's SqlConnection/SqlCommand/SqlParameter.
using System.Data.Common;
using System.Data.SqlClient;

namespace SqlServerStandIn
{
    public sealed class StandInSqlClientFactory : DbProviderFactory
    {
        public static readonly StandInSqlClientFactory Instance = new StandInSqlClientFactory();

        public override DbConnection CreateConnection() { return new SqlConnection(); }
        public override DbCommand CreateCommand() { return new SqlCommand(); }
        public override DbParameter CreateParameter() { return new SqlParameter(); }
        public override DbDataAdapter CreateDataAdapter() { return new SqlDataAdapter(); }
    }

    /// <summary>asp:SqlDataSource over the stand-in (mapped in web.config).</summary>
    public class StandInSqlDataSource : System.Web.UI.WebControls.SqlDataSource
    {
        protected override DbProviderFactory GetDbProviderFactory()
        {
            return StandInSqlClientFactory.Instance;
        }
    }
}
