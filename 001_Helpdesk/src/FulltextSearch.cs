/*
 * Builds a Lucene full-text index on disk from helpdesk tables and searches it. Init clears the
 * index folder, creates an empty index and calls InsertIndexData once per org unit and source
 * table. Each call adds one document per row, holding the unit, an entity type code, the row ID,
 * an optional parent, a header and a body. Search combines the user's text with an entity-type
 * filter built from session flags and a filter on the current unit's tree, then drops hits that
 * the user's role may not read. Search needs an index built by Init, and both methods use the
 * folder from IndexLocation.
 */
using System;
using System.Collections.Generic;
using System.Web;
using System.IO;
using System.Text;
using System.Data;
using System.Data.OleDb;
using System.Configuration;
using Lucene.Net.Analysis;
using Lucene.Net.Analysis.Standard;
using Lucene.Net.Index;
using Lucene.Net.QueryParsers.Classic;
using Lucene.Net.Util;
using Lucene.Net.Search;
using Lucene.Net.Store;
using Lucene.Net.Documents;
using System.Collections;

public class FulltextSearch
{
    public FulltextSearch()
	{
  	}

    /// <summary>
    /// Uses the SearchIndexPath app setting when it is set and the system temp folder otherwise,
    /// and always appends the same fixed subfolder, so Init and Search work on one folder.
    /// </summary>
    private string IndexLocation()
    {
        string sPath = ConfigurationManager.AppSettings["SearchIndexPath"];
        return System.IO.Path.Combine(string.IsNullOrEmpty(sPath) ? System.IO.Path.GetTempPath() : sPath, "SelriRo_Helpdesk_SearchIndex");
    }

    public void Init()
    {
        try
        {
            string sIndexPath = IndexLocation();
            // Only files directly inside the folder are deleted, and the folder itself stays. With
            // the index files gone, the existence check below normally finds no index, so each
            // Init rebuilds the index.
            if (System.IO.Directory.Exists(sIndexPath))
            {
                string[] files = System.IO.Directory.GetFiles(sIndexPath);
                foreach (string file in files)
                {
                    System.IO.File.Delete(file);
                }
            }

            bool bRebuildIndexes = false;
            if (!DirectoryReader.IndexExists(FSDirectory.Open(sIndexPath)))
            {
                // CREATE writes an empty index so the APPEND writers in InsertIndexData have one
                // to open. Disposing this writer commits it and frees the write lock before they
                // start.
                IndexWriter indexerWriter = new IndexWriter(FSDirectory.Open(sIndexPath), new IndexWriterConfig(LuceneVersion.LUCENE_48, new StandardAnalyzer(LuceneVersion.LUCENE_48)) { OpenMode = OpenMode.CREATE });
                bRebuildIndexes = true;
                indexerWriter.Dispose();
            }

            if (bRebuildIndexes == true)
            {
                ArrayList listOrgUnitIDs = new ArrayList();
                GLOBAL.SqlGetIntArray("select ORGUNIT_ID from TOrgUnit", "ORGUNIT_ID", ref listOrgUnitIDs);
                // Each call indexes one table for one unit. The code passed here is stored as
                // EntityType and must match the codes that Search uses in its type filter and role
                // checks. The arguments after the table name are the ID column, two header
                // columns, two body columns, and whether the unit column carries the table prefix;
                // an empty column name skips that part.
                for (int i = 0; i < listOrgUnitIDs.Count; i++)
                {
                    InsertIndexData(sIndexPath, Convert.ToInt32(listOrgUnitIDs[i]), 512, "TAnnouncement", "ANNOUNCEMENT_ID", "ANNOUNCEMENT_NAME", "", "ANNOUNCEMENT_BODY", "", true);
                    InsertIndexData(sIndexPath, Convert.ToInt32(listOrgUnitIDs[i]), 64, "TFaq", "FAQ_ID", "FAQ_NUMBER", "", "FAQ_PROBLEMDESC", "FAQ_RESOLUTIONDESC", true);
                    InsertIndexData(sIndexPath, Convert.ToInt32(listOrgUnitIDs[i]), 32, "TEmail", "EMAIL_ID", "EMAIL_SUBJECT", "", "EMAIL_BODY", "", true);
                    InsertIndexData(sIndexPath, Convert.ToInt32(listOrgUnitIDs[i]), 1, "TTicket", "TICKET_ID", "TICKET_SUBJECT", "", "TICKET_BODY", "", true);
                    InsertIndexData(sIndexPath, Convert.ToInt32(listOrgUnitIDs[i]), 131072, "TOrder", "ORDER_ID", "ORDER_SUBJECT", "", "ORDER_BODY", "", true);
                    InsertIndexData(sIndexPath, Convert.ToInt32(listOrgUnitIDs[i]), 4, "TJob", "JOB_ID", "JOB_NAME", "JOB_SUBJECT", "JOB_BODY", "", true);
                    InsertIndexData(sIndexPath, Convert.ToInt32(listOrgUnitIDs[i]), 16, "TDownload", "DOWNLOAD_ID", "DOWNLOAD_NAME", "DOWNLOAD_DESCRIPTION", "", "", true);
                    InsertIndexData(sIndexPath, Convert.ToInt32(listOrgUnitIDs[i]), 16384, "vCommentOrgUnit", "COMMENT_ID", "COMMENT_TEXT", "", "", "", false);
                }
            }
        }
        catch (Exception e) { GLOBAL.LogMsg(e.Message.ToString()); }
    }

    /// <summary>
    /// Adds one document per row of sTable for one unit. It opens its own APPEND writer, so an
    /// index must already exist, and no other writer on the folder can open while this one holds
    /// the lock.
    /// </summary>
    private void InsertIndexData(string sIndexPath, int nOrgUnitID, int nEntityType, string sTable, string sColumn, string sColumn1, string sColumn2, string sColumn3, string sColumn4, bool bColOrgUnit)
    {
        IndexWriter indexerWriter = new IndexWriter(FSDirectory.Open(sIndexPath), new IndexWriterConfig(LuceneVersion.LUCENE_48, new StandardAnalyzer(LuceneVersion.LUCENE_48)) { OpenMode = OpenMode.APPEND });
        System.Data.OleDb.OleDbConnection conn = new System.Data.OleDb.OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        try
        {
            conn.Open();
            // Derives the unit column from the table name without its first character: TFaq gives
            // FAQ_ORGUNIT_ID and TDownload gives DOWNLOAD_ORGUNIT_ID. Sources passed with
            // bColOrgUnit false use plain ORGUNIT_ID.
            string sTableUpper = sTable.Substring(1).ToUpper();

            string sCOLUMN_ORGUNIT_ID = sTableUpper + "_ORGUNIT_ID";
            if (bColOrgUnit == false)
            {
                sCOLUMN_ORGUNIT_ID = "ORGUNIT_ID";
            }

            string sqlCommand = "select * from " + sTable + " where " + sCOLUMN_ORGUNIT_ID + " = " + nOrgUnitID.ToString();
            System.Data.OleDb.OleDbCommand cmd = new System.Data.OleDb.OleDbCommand(sqlCommand, conn);
            System.Data.OleDb.OleDbDataReader dr = cmd.ExecuteReader();
            while (dr.Read())
            {
                string sEntityID = Convert.ToString(dr[sColumn]);
                string sHeader = "";
                // The header joins the first and second header columns with a space, for example
                // JOB_NAME and JOB_SUBJECT for TJob.
                if (sColumn1.Length > 0)
                {
                    sHeader = Convert.ToString(dr[sColumn1]);
                }
                if (sColumn2.Length > 0)
                {
                    sHeader = sHeader + " " + Convert.ToString(dr[sColumn2]);
                }
                // DBNull marks a body column that was not requested or holds no value. Body
                // columns that are present are cast to byte[] below.
                Object data1 = System.DBNull.Value;
                if (sColumn3.Length > 0)
                {
                    data1 = dr[sColumn3];
                }
                Object data2 = System.DBNull.Value;
                if (sColumn4.Length > 0)
                {
                    data2 = dr[sColumn4];
                }

                int nParentEntityType = 0;
                int nParentEntityID = 0;
                // Only rows of code 16384 (comments) and code 32768 carry a parent, whose type and
                // ID are read from the row. All other entries store 0 for both.
                switch (nEntityType)
                {
                    case 16384:
                        nParentEntityType = Convert.ToInt32(dr["COMMENT_ENTITYTYPE_FLAG"]);
                        nParentEntityID = Convert.ToInt32(dr["COMMENT_ENTITY_ID"]);
                        break;
                    case 32768:
                        nParentEntityType = Convert.ToInt32(dr["ATTACHMENT_ENTITYTYPE_FLAG"]);
                        nParentEntityID = Convert.ToInt32(dr["ATTACHMENT_ENTITY_ID"]);
                        break;
                }

                Document luceneDoc = new Document();
                // Every field is stored, so Search can rebuild a result from the document, and
                // analyzed, so the query parser can match it, including the numeric filter fields.
                luceneDoc.Add(new Field("OrgUnitID", nOrgUnitID.ToString(), Field.Store.YES, Field.Index.ANALYZED));
                luceneDoc.Add(new Field("EntityType", nEntityType.ToString(), Field.Store.YES, Field.Index.ANALYZED));
                luceneDoc.Add(new Field("EntityID", sEntityID, Field.Store.YES, Field.Index.ANALYZED));
                luceneDoc.Add(new Field("ParentEntityType", nParentEntityType.ToString(), Field.Store.YES, Field.Index.ANALYZED));
                luceneDoc.Add(new Field("ParentEntityID", nParentEntityID.ToString(), Field.Store.YES, Field.Index.ANALYZED));
                // Bytes are decoded with the system default code page and then passed through
                // GLOBAL.ParseHtml. Two body columns are joined with no separator, as with the FAQ
                // problem and resolution. If only the second column holds a value, the body is
                // left empty.
                if (data1 != System.DBNull.Value && data2 != System.DBNull.Value)
                {
                    luceneDoc.Add(new Field("Header", sHeader, Field.Store.YES, Field.Index.ANALYZED));
                    luceneDoc.Add(new Field("Body", GLOBAL.ParseHtml(Encoding.Default.GetString((byte[])data1) + Encoding.Default.GetString((byte[])data2)), Field.Store.YES, Field.Index.ANALYZED));
                }
                else if (data1 != System.DBNull.Value)
                {
                    luceneDoc.Add(new Field("Header", sHeader, Field.Store.YES, Field.Index.ANALYZED));
                    luceneDoc.Add(new Field("Body", GLOBAL.ParseHtml(Encoding.Default.GetString((byte[])data1)), Field.Store.YES, Field.Index.ANALYZED));
                }
                else
                {
                    luceneDoc.Add(new Field("Header", sHeader, Field.Store.YES, Field.Index.ANALYZED));
                    luceneDoc.Add(new Field("Body", "", Field.Store.YES, Field.Index.ANALYZED));
                }
                indexerWriter.AddDocument(luceneDoc);
            }
            dr.Close(); conn.Close();
        }
        catch (Exception e) { GLOBAL.LogMsg(e.Message.ToString());  if (conn.State == ConnectionState.Open) { conn.Close(); } }
        // Merging into one segment after every table keeps the index compact. Dispose commits the
        // added documents and releases the write lock.
        indexerWriter.ForceMerge(1);
        indexerWriter.Dispose();
    }

    public void Delete(string sEntityType, string sEntityID)
    {

    }

    /// <summary>
    /// Appends to results every hit that matches sText in Header or Body within the current unit's
    /// tree and that the user may read. It reads session values, so it needs a current HttpContext
    /// with a session.
    /// </summary>
    public void Search(string sText, List<CSearchResult> results)
    {
        // Strips leading asterisks because the classic query parser rejects a leading wildcard by
        // default; for example, **printer becomes printer.
        while(sText.Length > 0 && sText[0] == '*')
        {
            sText = sText.Substring(1, sText.Length - 1);
        }

        IndexSearcher Searcher = new IndexSearcher(DirectoryReader.Open(FSDirectory.Open(IndexLocation())));
        string[] ParsedFields = { "Header", "Body" };
        MultiFieldQueryParser Parser = new MultiFieldQueryParser(LuceneVersion.LUCENE_48, ParsedFields, new StandardAnalyzer(LuceneVersion.LUCENE_48));
        // Wraps the text in parentheses so its own OR terms stay grouped when it is combined with
        // the filters as a MUST clause.
        string sQuery = "(" + sText + ")";
        BooleanQuery bqQuery = new BooleanQuery();
        bqQuery.Add(Parser.Parse(sQuery), Occur.MUST);

        bool bSearchTickets = Convert.ToBoolean(HttpContext.Current.Session["SearchTickets"]);
        bool bSearchEmails = Convert.ToBoolean(HttpContext.Current.Session["SearchEmails"]);
        bool bSearchJobs = Convert.ToBoolean(HttpContext.Current.Session["SearchJobs"]);
        bool bSearchOrders = Convert.ToBoolean(HttpContext.Current.Session["SearchOrders"]);
        bool bSearchAnnouncements = Convert.ToBoolean(HttpContext.Current.Session["SearchAnnouncements"]);
        bool bSearchFAQ = Convert.ToBoolean(HttpContext.Current.Session["SearchFAQ"]);
        bool bSearchDownloads = Convert.ToBoolean(HttpContext.Current.Session["SearchDownloads"]);
        bool bSearchAttachments = Convert.ToBoolean(HttpContext.Current.Session["SearchAttachments"]);
        bool bSearchComments = Convert.ToBoolean(HttpContext.Current.Session["SearchComments"]);
        // The type filter is added only when some flag is off. With tickets and FAQ on and all
        // others off, it becomes (EntityType:1 OR EntityType:64). If every flag is on, or every
        // flag is off, no type clause is added and all types match.
        if (bSearchTickets == false || bSearchEmails == false || bSearchJobs == false || bSearchOrders == false || bSearchAnnouncements == false || bSearchFAQ == false || bSearchDownloads == false || bSearchAttachments == false || bSearchComments == false)
        {
            string sLogicalOperator = "";
            string sTypeQuery = "";
            if (bSearchTickets == true)
            {
                sTypeQuery = sTypeQuery + sLogicalOperator + "EntityType:" + 1.ToString();
                sLogicalOperator = " OR ";
            }
            if (bSearchEmails == true)
            {
                sTypeQuery = sTypeQuery + sLogicalOperator + "EntityType:" + 32.ToString();
                sLogicalOperator = " OR ";
            }
            if (bSearchJobs == true)
            {
                sTypeQuery = sTypeQuery + sLogicalOperator + "EntityType:" + 4.ToString();
                sLogicalOperator = " OR ";
            }
            if (bSearchOrders == true)
            {
                sTypeQuery = sTypeQuery + sLogicalOperator + "EntityType:" + 131072.ToString();
                sLogicalOperator = " OR ";
            }
            if (bSearchAnnouncements == true)
            {
                sTypeQuery = sTypeQuery + sLogicalOperator + "EntityType:" + 512.ToString();
                sLogicalOperator = " OR ";
            }
            if (bSearchFAQ == true)
            {
                sTypeQuery = sTypeQuery + sLogicalOperator + "EntityType:" + 64.ToString();
                sLogicalOperator = " OR ";
            }
            if (bSearchDownloads == true)
            {
                sTypeQuery = sTypeQuery + sLogicalOperator + "EntityType:" + 16.ToString();
                sLogicalOperator = " OR ";
            }
            if (bSearchAttachments == true)
            {
                sTypeQuery = sTypeQuery + sLogicalOperator + "EntityType:" + 32768.ToString();
                sLogicalOperator = " OR ";
            }
            if (bSearchComments == true)
            {
                sTypeQuery = sTypeQuery + sLogicalOperator + "EntityType:" + 16384.ToString();
                sLogicalOperator = " OR ";
            }
            if (sLogicalOperator.Length > 0)
            {
                bqQuery.Add(Parser.Parse("(" + sTypeQuery + ")"), Occur.MUST);
            }
        }

        // Condition on OrgUnit
        string sOrgUnitQuery = "(";
        // The unit IDs come from GLOBAL.GetAllOrgUnitChild for the current unit. With IDs 3 and 7,
        // the clause is (OrgUnitID:3 OR OrgUnitID:7).
        Stack s = new Stack();
        GLOBAL.GetAllOrgUnitChild(GLOBAL.GetCurrentOrgUnit(), ref s);
        string sOrLogicalOperator = "";
        IEnumerator i = s.GetEnumerator();
        while (i.MoveNext())
        {
            sOrgUnitQuery = sOrgUnitQuery + sOrLogicalOperator + "OrgUnitID:" + i.Current.ToString();
            sOrLogicalOperator = " OR ";
        }
        sOrgUnitQuery = sOrgUnitQuery + ") ";

        bqQuery.Add(Parser.Parse(sOrgUnitQuery), Occur.MUST);

        // Asks for up to MaxDoc hits, which returns every match in score order. Math.Max keeps the
        // count at least 1, because Lucene rejects a request for zero hits, which an empty index
        // would otherwise produce.
        ScoreDoc[] Hits = Searcher.Search(bqQuery, Math.Max(1, Searcher.IndexReader.MaxDoc)).ScoreDocs;

        for (int i2 = 0; i2 < Hits.Length; i2++)
        {
            Document LuceneDocument = Searcher.Doc(Hits[i2].Doc);
            CSearchResult result = new CSearchResult();
            result.EntityID = Convert.ToInt32(LuceneDocument.Get("EntityID"));
            result.EntityType = Convert.ToInt32(LuceneDocument.Get("EntityType"));
            result.ParentEntityType = Convert.ToInt32(LuceneDocument.Get("ParentEntityType"));
            // The role check runs on the entry's type and, for entries with a parent, on the
            // parent type as well. Codes of zero or below skip the check, so an entry with no
            // parent is judged on its own type alone.
            if (result.EntityType <= 0 ||  CRoles.ValidateAccess(GLOBAL.GetObjectInt(HttpContext.Current.Session["RoleID"]), 0, result.EntityType, 0, 1) == true)
            {
                if (result.ParentEntityType <= 0 || CRoles.ValidateAccess(GLOBAL.GetObjectInt(HttpContext.Current.Session["RoleID"]), 0, result.ParentEntityType, 0, 1) == true)
                {
                    result.Header = LuceneDocument.Get("Header");
                    result.Body = LuceneDocument.Get("Body");
                    result.ParentEntityType = Convert.ToInt32(LuceneDocument.Get("ParentEntityType"));
                    result.ParentEntityID = Convert.ToInt32(LuceneDocument.Get("ParentEntityID"));
                    result.OrgUnitID = Convert.ToInt32(LuceneDocument.Get("OrgUnitID"));
                    results.Add(result);
                }
            }
        }
        // Disposing the reader closes the index files opened for this search; each call opens its
        // own reader.
        Searcher.IndexReader.Dispose();
    }
}
