/*
 * Maps the asset table to a LINQ to SQL entity and exposes it, together with the parts and
 * software tables, through one DataContext. The mapping is attribute-based: each property's Column
 * attribute gives its SQL type, and every context instance reads these attributes through one
 * static AttributeMappingSource. Callers create a context from either a connection string or an
 * existing connection, then query or insert through the Table properties and call SubmitChanges.
 */
using System;
using System.Data.Linq;
using System.Data.Linq.Mapping;
using System.Data.SqlClient;

namespace helpdesk.Code.LingDB
{
    /// <summary>
    /// 资产 (PC) 表 helpdesk_asset
    /// </summary>
    [Table(Name = "dbo.helpdesk_asset")]
    public class helpdesk_asset
    {
        /// <summary>
        /// Because the column is IDENTITY, LINQ to SQL leaves it out of the INSERT. With
        /// AutoSync.OnInsert it also reads the new value back, so after InsertOnSubmit and
        /// SubmitChanges the object's id holds the value the database assigned.
        /// </summary>
        [Column(IsPrimaryKey = true, IsDbGenerated = true, AutoSync = AutoSync.OnInsert, DbType = "Int NOT NULL IDENTITY")]
        public int id { get; set; }
        /// <summary>
        /// Every text column is NVarChar(500), including hardware figures such as os_mem, cpu_num
        /// and os_diskfree. Those figures are strings, so ordering or comparing them in a query is
        /// textual, and "16" sorts before "8".
        /// </summary>
        [Column(DbType = "NVarChar(500)")]
        public string name { get; set; }
        [Column(DbType = "NVarChar(500)")]
        public string code { get; set; }
        [Column(DbType = "NVarChar(500)")]
        public string fincode { get; set; }
        [Column(DbType = "NVarChar(500)")]
        public string catname { get; set; }
        [Column(DbType = "NVarChar(500)")]
        public string usetype { get; set; }
        [Column(DbType = "NVarChar(500)")]
        public string usestatus { get; set; }
        [Column(DbType = "NVarChar(500)")]
        public string spec { get; set; }
        [Column(DbType = "NVarChar(500)")]
        public string maker { get; set; }
        [Column(DbType = "NVarChar(500)")]
        public string serial { get; set; }
        [Column(DbType = "NVarChar(500)")]
        public string enduser { get; set; }
        [Column(DbType = "NVarChar(500)")]
        public string displayname { get; set; }
        [Column(DbType = "NVarChar(500)")]
        public string dept { get; set; }
        [Column(DbType = "NVarChar(500)")]
        public string storeplace { get; set; }
        [Column(DbType = "NVarChar(500)")]
        public string supplyname { get; set; }
        [Column(DbType = "NVarChar(500)")]
        public string contactname { get; set; }
        [Column(DbType = "NVarChar(500)")]
        public string contacttel { get; set; }
        [Column(DbType = "NVarChar(500)")]
        public string purchasenote { get; set; }
        [Column(DbType = "NVarChar(500)")]
        public string purchaselogs { get; set; }
        [Column(DbType = "NVarChar(500)")]
        public string lastpdusername { get; set; }
        [Column(DbType = "NVarChar(500)")]
        public string lastpdresult { get; set; }
        [Column(DbType = "NVarChar(500)")]
        public string lastpdnote { get; set; }
        [Column(DbType = "NVarChar(500)")]
        public string lastpdlogs { get; set; }
        [Column(DbType = "NVarChar(500)")]
        public string ip { get; set; }
        [Column(DbType = "NVarChar(500)")]
        public string mac { get; set; }
        [Column(DbType = "NVarChar(500)")]
        public string os { get; set; }
        [Column(DbType = "NVarChar(500)")]
        public string os_name { get; set; }
        [Column(DbType = "NVarChar(500)")]
        public string os_installdate { get; set; }
        [Column(DbType = "NVarChar(500)")]
        public string os_mem { get; set; }
        [Column(DbType = "NVarChar(500)")]
        public string os_windir { get; set; }
        [Column(DbType = "NVarChar(500)")]
        public string os_version { get; set; }
        [Column(DbType = "NVarChar(500)")]
        public string os_serial { get; set; }
        [Column(DbType = "NVarChar(500)")]
        public string os_disk { get; set; }
        [Column(DbType = "NVarChar(500)")]
        public string os_diskfree { get; set; }
        [Column(DbType = "NVarChar(500)")]
        public string cpu_name { get; set; }
        [Column(DbType = "NVarChar(500)")]
        public string cpu_maker { get; set; }
        [Column(DbType = "NVarChar(500)")]
        public string cpu_num { get; set; }
        [Column(DbType = "NVarChar(500)")]
        public string cs_maker { get; set; }
        [Column(DbType = "NVarChar(500)")]
        public string cs_model { get; set; }
        [Column(DbType = "NVarChar(500)")]
        public string board_name { get; set; }
        [Column(DbType = "NVarChar(500)")]
        public string board_maker { get; set; }
        [Column(DbType = "NVarChar(500)")]
        public string board_version { get; set; }
        [Column(DbType = "NVarChar(500)")]
        public string board_serial { get; set; }
        [Column(DbType = "NVarChar(500)")]
        public string bios_name { get; set; }
        [Column(DbType = "NVarChar(500)")]
        public string bios_maker { get; set; }
        [Column(DbType = "NVarChar(500)")]
        public string bios_serial { get; set; }
        [Column(DbType = "NVarChar(500)")]
        public string bios_smversion { get; set; }
        [Column(DbType = "NVarChar(500)")]
        public string attachments { get; set; }
        [Column(DbType = "NVarChar(500)")]
        public string note { get; set; }
        [Column(DbType = "NVarChar(500)")]
        public string opname { get; set; }
        /// <summary>
        /// The date columns are nullable, so a NULL loads as null and readers must check HasValue.
        /// SQL Server's DateTime type cannot hold dates before 1753, so saving DateTime.MinValue
        /// here fails at SubmitChanges.
        /// </summary>
        [Column(DbType = "DateTime")]
        public DateTime? purchasedate { get; set; }
        [Column(DbType = "DateTime")]
        public DateTime? expiredate { get; set; }
        [Column(DbType = "DateTime")]
        public DateTime? lastpddate { get; set; }
        [Column(DbType = "DateTime")]
        public DateTime? scandate { get; set; }
        [Column(DbType = "DateTime")]
        public DateTime? opdate { get; set; }
        [Column(DbType = "DateTime")]
        public DateTime? createdate { get; set; }
        /// <summary>
        /// Decimal(18,2) keeps two places after the point and up to sixteen digits before it.
        /// </summary>
        [Column(DbType = "Decimal(18,2)")]
        public decimal? amount { get; set; }
        /// <summary>
        /// The column is nullable, so a query filtering on isclose == 0 translates to a plain SQL
        /// equality and leaves out rows where isclose is NULL.
        /// </summary>
        [Column(DbType = "Int")]
        public int? isclose { get; set; }
    }

    /// <summary>
    /// 资产, 配件与软件的 LINQ 上下文. 以连接串建立时用本站的 SqlConnection
    /// </summary>
    [Database(Name = "helpdesk_enterprise")]
    public class AssetDataClassesDataContext : DataContext
    {
        /// <summary>
        /// The field is static, so one mapping source serves every context instance and the
        /// attribute model is not rebuilt for each new context.
        /// </summary>
        private static MappingSource mappingSource = new AttributeMappingSource();

        /// <summary>
        /// The string must be a SQL Server connection string; the SqlConnection constructor throws
        /// ArgumentException when the string is malformed.
        /// </summary>
        public AssetDataClassesDataContext(string connection) :
            base(new SqlConnection(connection), mappingSource)
        {
        }

        /// <summary>
        /// This overload takes a connection the caller already holds, so queries can run on that
        /// connection.
        /// </summary>
        public AssetDataClassesDataContext(System.Data.IDbConnection connection) :
            base(connection, mappingSource)
        {
        }

        /// <summary>
        /// Each get calls GetTable, which the context caches per entity type, so repeated reads
        /// return the same Table object; queries built on it run only when they are enumerated.
        /// </summary>
        public Table<helpdesk_asset> helpdesk_asset
        {
            get { return this.GetTable<helpdesk_asset>(); }
        }

        /// <summary>
        /// The parts and software tables follow the same pattern, and their entity types need Table
        /// and Column attributes for the shared mapping source, or GetTable throws.
        /// </summary>
        public Table<helpdesk_asset_pj> helpdesk_asset_pj
        {
            get { return this.GetTable<helpdesk_asset_pj>(); }
        }

        public Table<helpdesk_asset_software> helpdesk_asset_software
        {
            get { return this.GetTable<helpdesk_asset_software>(); }
        }
    }
}
