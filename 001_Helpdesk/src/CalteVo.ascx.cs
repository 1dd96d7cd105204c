/*
 * Builds a table of twenty rows for a ticket: each row has a system and role pair of cascading
 * drop-downs fed by CddService.asmx, and an asset drop-down with read and write check boxes.
 * OnInit creates every control on each request, so posted values can be restored into them. Load2
 * then fills rows from the child assets already stored for the ticket. Save writes each filled row
 * as a child asset under one new request asset, and adds an order and a ticket link for that row.
 * All three methods use the same arrays, where one index means one table row, and they do nothing
 * while GLOBAL.m_bQuameNo is false.
 */
using System;
using System.Configuration;
using System.Collections;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Data.OleDb;
using AjaxControlToolkit;
using System.Web.Services;

public partial class CalteVo : System.Web.UI.UserControl
{
    #region Private Declarations
    /// <summary>
    /// Sets the size of every control array below; OnInit builds this many rows and Save scans this
    /// many, so changing it changes both at once.
    /// </summary>
    private const int MAX_CONTROLS = 20;

    /// <summary>
    /// Arrays for the first column; element i of each belongs to table row i, whose control IDs end
    /// in i+1.
    /// </summary>
    private Image[] Status1 = new Image[MAX_CONTROLS];
    private DropDownList[] SystemList = new DropDownList[MAX_CONTROLS];
    private DropDownList[] RoleList = new DropDownList[MAX_CONTROLS];
    /// <summary>
    /// cd0[i] fills SystemList[i], and cd1[i] fills RoleList[i] from the system chosen in the same
    /// row.
    /// </summary>
    private CascadingDropDown[] cd0 = new CascadingDropDown[MAX_CONTROLS];
    private CascadingDropDown[] cd1 = new CascadingDropDown[MAX_CONTROLS];

    /// <summary>
    /// Arrays for the second column, again parallel by row index.
    /// </summary>
    private Image[] Status2 = new Image[MAX_CONTROLS];
    private DropDownList[] AktivumList = new DropDownList[MAX_CONTROLS];
    private CheckBox[] AktivumRead = new CheckBox[MAX_CONTROLS];
    private CheckBox[] AktivumWrite = new CheckBox[MAX_CONTROLS];
    #endregion

    /// <summary>
    /// OnInit
    /// </summary>
    protected override void OnInit(EventArgs e)
    {
        base.OnInit(e);
        
        // With the switch off no controls are created, and Load2 and Save test the same switch, so
        // their array elements are never read as null.
        if (!GLOBAL.m_bQuameNo)
        {
            return;
        }

        // The table is added to Controls last, after Label1, which FrameworkInitialize in the
        // designer part adds earlier, so warnings render above the rows.
        Table t = new Table();

        // záhlaví
        TableRow trTitle = new TableRow();
        t.Rows.Add(trTitle);

        // sloupec Role vs Systémech
        TableCell tdTitle1 = new TableCell();
        trTitle.Cells.Add(tdTitle1);
        Label lblTitle1 = new Label();
        lblTitle1.Text = ConfigurationManager.AppSettings["QuameNo_RoleVSystemech"];
        lblTitle1.SkinID = "LeftLabel";
        tdTitle1.Controls.Add(lblTitle1);
        // The plus image is raw markup that calls the client-side function addSelectorItem1; the
        // alt text comes from the Add resource.
        tdTitle1.Controls.Add(new LiteralControl("<img id='ImgPravo' class='visibleItem' alt='" + Resources.Resource.Add + "' src='images/plus.gif' onclick='addSelectorItem1();' style='cursor: pointer;'>"));

        // sloupec Aktiva
        TableCell tdTitle2 = new TableCell();
        trTitle.Cells.Add(tdTitle2);
        Label lblTitle2 = new Label();
        lblTitle2.Text = ConfigurationManager.AppSettings["QuameNo_Aktiva"];
        lblTitle2.SkinID = "LeftLabel";
        tdTitle2.Controls.Add(lblTitle2);
        tdTitle2.Controls.Add(new LiteralControl("<img id='ImgAddAktivum' class='visibleItem' alt='" + Resources.Resource.Add + "' src='images/plus.gif' onclick='addSelectorItem2();' style='cursor: pointer;'>"));

        // jeden Role vs System, jeden Aktivum
        for (int i = 0; i < MAX_CONTROLS; i++)
        {
            // One row per index, with cell 1 for system/role and cell 2 for the asset.
            TableRow tr;
            TableCell tc;

            tr = new TableRow();
            t.Rows.Add(tr);
            tc = new TableCell();
            tc.BorderStyle = BorderStyle.Solid;
            tc.BorderWidth = 1;
            // IDs are 1-based: for i = 0 the cells are Cell11 and Cell21, and for i = 19 they are
            // Cell120 and Cell220.
            tc.ID = "Cell1" + (i + 1).ToString();
            // Rows are hidden only by CSS class, so server-side Visible keeps its default and the
            // controls still render and post back.
            tc.CssClass = "hiddenItem";
            tr.Cells.Add(tc);

            Status1[i] = new Image();
            Status1[i].ID = "Status1" + (i + 1).ToString();
            // Stays hidden unless Load2 finds a status image URL for this row.
            Status1[i].Visible = false;
            tc.Controls.Add(Status1[i]);

            SystemList[i] = new DropDownList();
            SystemList[i].ID = "SystemList" + (i + 1).ToString();
            SystemList[i].EnableTheming = false;
            // The width keys QuameNo_Width1 to QuameNo_Width3 must exist: a missing key returns
            // null, and ToString on null throws during OnInit.
            SystemList[i].Style["Width"] = ConfigurationManager.AppSettings["QuameNo_Width1"].ToString() + "px";
            tc.Controls.Add(SystemList[i]);

            RoleList[i] = new DropDownList();
            RoleList[i].ID = "RoleList" + (i + 1).ToString();
            RoleList[i].EnableTheming = false;
            RoleList[i].Style["Width"] = ConfigurationManager.AppSettings["QuameNo_Width2"].ToString() + "px";
            tc.Controls.Add(RoleList[i]);

            // This extender has no parent, so it loads the list of systems from KP_GetSystems by
            // itself.
            cd0[i] = new CascadingDropDown();
            cd0[i].ID = "CascadingDropDownSystemList" + (i + 1).ToString();
            cd0[i].TargetControlID = SystemList[i].ID;
            cd0[i].Category = "KP_System";
            // A single space is shown as the prompt, the first entry before any choice is made.
            cd0[i].PromptText = " ";
            cd0[i].LoadingText = Resources.Resource.LoadingItems;
            cd0[i].ServicePath = "CddService.asmx";
            cd0[i].ServiceMethod = "KP_GetSystems";
            tc.Controls.Add(cd0[i]);

            cd1[i] = new CascadingDropDown();
            cd1[i].ID = "CascadingDropDownRoleList" + (i + 1).ToString();
            cd1[i].TargetControlID = RoleList[i].ID;
            // Because SystemList is the parent, roles are requested from KP_GetRoles only after a
            // system is chosen, and again whenever that choice changes.
            cd1[i].ParentControlID = SystemList[i].ID;
            cd1[i].Category = "KP_Role";
            cd1[i].PromptText = " ";
            cd1[i].LoadingText = Resources.Resource.LoadingItems;
            cd1[i].ServicePath = "CddService.asmx";
            cd1[i].ServiceMethod = "KP_GetRoles";
            tc.Controls.Add(cd1[i]);

            tc = new TableCell();
            tc.BorderStyle = BorderStyle.Solid;
            tc.BorderWidth = 1;
            tc.ID = "Cell2" + (i + 1).ToString();
            tc.CssClass = "hiddenItem";
            tr.Cells.Add(tc);

            Status2[i] = new Image();
            Status2[i].ID = "Status2" + (i + 1).ToString();
            Status2[i].Visible = false;
            tc.Controls.Add(Status2[i]);

            // Unlike the system and role lists, assets are bound on the server here; each row
            // calls GLOBAL.KP_GetAktivumList and binds its own copy.
            AktivumList[i] = new DropDownList();
            AktivumList[i].ID = "AktivumList" + (i + 1).ToString();
            AktivumList[i].DataValueField = "ID";
            AktivumList[i].DataTextField = "NAME";
            AktivumList[i].DataSource = GLOBAL.KP_GetAktivumList();
            AktivumList[i].DataBind();
            // The blank item at index 0 with value "0" stands for no asset, and Save skips any row
            // whose SelectedIndex is 0.
            AktivumList[i].Items.Insert(0, "");
            AktivumList[i].Items[0].Value = "0";
            AktivumList[i].SelectedIndex = 0;
            AktivumList[i].EnableTheming = false;
            AktivumList[i].Style["Width"] = ConfigurationManager.AppSettings["QuameNo_Width3"].ToString() + "px";
            tc.Controls.Add(AktivumList[i]);

            AktivumRead[i] = new CheckBox();
            AktivumRead[i].ID = "AktivumRead" + (i + 1).ToString();
            AktivumRead[i].Text = "Čtení";
            // New rows default to read access only.
            AktivumRead[i].Checked = true;
            tc.Controls.Add(AktivumRead[i]);

            AktivumWrite[i] = new CheckBox();
            AktivumWrite[i].ID = "AktivumWrite" + (i + 1).ToString();
            AktivumWrite[i].Text = "Zápis";
            AktivumWrite[i].Checked = false;
            tc.Controls.Add(AktivumWrite[i]);

        }

        this.Controls.Add(t);
    }

    protected void Page_Load(object sender, EventArgs e)
    {
    }

    /// <summary>
    /// Load2
    /// </summary>
    public void Load2(int nTicketID)
    {
        //load z tabulek kP

        if (!GLOBAL.m_bQuameNo)
        {
            // Nothing was built in OnInit, so there are no controls to fill.
            return;
        }

        //kontrola duplicitních definic
        ArrayList list = new ArrayList();
        // Finds names shared by more than one definition two levels under m_nDefinicePrav. The
        // main query below matches definitions by name, so its subqueries need each name to be
        // unique. Example: duplicates X and Y give the text "…: X;Y;", which is shown, logged, and
        // loading stops.
        GLOBAL.SqlGetStringArray("select ATTRIBUTE_STRING from TAsset, TAttribute where ASSET_ID = ATTRIBUTE_ASSET_ID and ATTRIBUTE_ATTRIBUTETYPE_ID = 17" 
            + " and ASSET_PARENT_ID in (select ASSET_ID from TAsset where ASSET_PARENT_ID = " + GLOBAL.m_nDefinicePrav.ToString()
            + " ) group by ATTRIBUTE_STRING having count(*) > 1 order by ATTRIBUTE_STRING", "ATTRIBUTE_STRING", ref list);
        if (list.Count > 0)
        {
            Label1.Visible = true;
            Label1.Text = "Upozornění: Duplicitní definice: ";
            foreach (string s in list)
            {
                Label1.Text += s + ";";
            }
            GLOBAL.LogMsg(Label1.Text);
            return;
        }

		list.Clear();
		// Same check for the asset definitions, the direct children of m_nDefiniceAktiv.
		GLOBAL.SqlGetStringArray("SELECT ATTRIBUTE_STRING FROM TAsset, TAttribute WHERE ASSET_PARENT_ID = " + GLOBAL.m_nDefiniceAktiv.ToString() 
            + " AND ASSET_ID = ATTRIBUTE_ASSET_ID AND ATTRIBUTE_ATTRIBUTETYPE_ID = 17" 
            + " group by ATTRIBUTE_STRING having count(*) > 1 ORDER BY ATTRIBUTE_STRING", "ATTRIBUTE_STRING", ref list);
        if (list.Count > 0)
        {
            Label1.Visible = true;
            Label1.Text = "Upozornění: Duplicitní definice: ";
            foreach (string s in list)
            {
                Label1.Text += s + ";";
            }
            GLOBAL.LogMsg(Label1.Text);
            return;
        }

        // Save stores this number as attribute 2 on the request asset, and the query below finds
        // the ticket's requests through it.
        int nTicketNumber = GLOBAL.SqlGetNumber("select TICKET_NUMBER from TTicket where TICKET_ID = " + nTicketID.ToString());

        // Separate counters let each column fill from its own first row, however role rows and
        // asset rows are interleaved.
        int onRoleVSystuControl = 0;
        int onAktivumControl = 0;

        // Each result row is a child of a request whose attribute 2 equals the ticket number and
        // whose parent's name starts with Evidence. ASSET_PARENT_ID is the parent of the role
        // definition named after the text following the first '/' (or the whole text if there is
        // no '/'). ASSET_ID is the asset definition with the same full name.
        string sqlStr = "SELECT ASSET_ASSETTYPE_ID, ASSET_ID as ASSET_ID0, ATTRIBUTE_STRING, " +
            "(select distinct ASSET_PARENT_ID from TAsset a0, TAttribute a1 where ASSET_ID = ATTRIBUTE_ASSET_ID " +
            "and ATTRIBUTE_ATTRIBUTETYPE_ID = 17" +
            " and ASSET_PARENT_ID in (select ASSET_ID from TAsset where ASSET_PARENT_ID = " + GLOBAL.m_nDefinicePrav.ToString() +
            ") and SUBSTRING(a3.ATTRIBUTE_STRING,1+CHARINDEX('/',a3.ATTRIBUTE_STRING),50) = a1.ATTRIBUTE_STRING) as ASSET_PARENT_ID, " +  // ASSET_PARENT_ID = ASSET_ID z Definice systémů pro Přidělení práv
            "(SELECT CONVERT(varchar, ASSET_ID) AS ID FROM TAsset a4, TAttribute a5 WHERE ASSET_PARENT_ID = " +
            GLOBAL.m_nDefiniceAktiv.ToString() + " AND ASSET_ID = ATTRIBUTE_ASSET_ID " +
            "AND ATTRIBUTE_ATTRIBUTETYPE_ID = 17" +
            " and a5.ATTRIBUTE_STRING = a3.ATTRIBUTE_STRING)" +
            " as ASSET_ID FROM TAsset a2, TAttribute a3 WHERE ATTRIBUTE_ASSET_ID = a2.ASSET_ID " +
            "AND ATTRIBUTE_ATTRIBUTETYPE_ID = 17 AND ASSET_PARENT_ID IN " +       // ASSET_PARENT_ID aktiva - pokud je vazba na systém, jinak NULL
            "(SELECT DISTINCT ASSET_ID FROM TAttribute, TAsset WHERE ATTRIBUTE_ASSET_ID = ASSET_ID " + 
            " and ASSET_PARENT_ID in (select ASSET_ID from TAsset, TAttribute where ASSET_ID = ATTRIBUTE_ASSET_ID and ATTRIBUTE_STRING like '" +
            "Evidence%' and ATTRIBUTE_ATTRIBUTETYPE_ID = 17" +
            ") AND ATTRIBUTE_ATTRIBUTETYPE_ID = 2 AND ATTRIBUTE_NUMBER = " + nTicketNumber.ToString() + ")";
        OleDbConnection conn = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        try
        {
            conn.Open();
            OleDbCommand command = new OleDbCommand(sqlStr, conn);
            OleDbDataReader dr = command.ExecuteReader();
            // The query has no ORDER BY, so the order of rows in the form follows whatever order
            // the database returns.
            while (dr.Read())
            {
                int nAssetTypeID = GLOBAL.GetObjectInt(dr["ASSET_ASSETTYPE_ID"]);
                if (nAssetTypeID == GLOBAL.m_nRoleVSystemuID)
                {
                    string sSystemID = GLOBAL.GetObjectString(dr["ASSET_PARENT_ID"]);
                    string sName = GLOBAL.GetObjectString(dr["ATTRIBUTE_STRING"]);
                    // The selections are set on the extenders, not on the lists, because the
                    // extenders fill the lists on the client: the system is chosen by ID and the
                    // role by name.
                    cd0[onRoleVSystuControl].SelectedValue = sSystemID;
                    // Save stores role rows as "system/role", so "S/R" splits into ["S","R"] and
                    // arr[1] is R. A name without '/' makes arr[1] throw, and the catch reports
                    // it.
                    string[] arr = sName.Split('/');
                    cd1[onRoleVSystuControl].SelectedValue = arr[1];

                    //Status
                    int nID = GLOBAL.GetObjectInt(dr["ASSET_ID0"]);
                    // Finds the link that Save creates for this ticket and child asset: the child
                    // asset ID is compared with ENTITYLINK_FLAGS. The ENTITY2 value returned is
                    // what GetConfirmationStringAndImgUrl turns into the tooltip and icon.
                    int nConfirmation = GLOBAL.SqlGetNumber("select ENTITYLINK_ENTITY2_ID from TEntityLink where ENTITYLINK_ENTITY1_ID = " + nTicketID.ToString() 
                        + " and ENTITYLINK_ENTITYTYPE1_FLAG = " + ((int)GLOBAL.EntitylinkEntityType.Ticket).ToString() + " and ENTITYLINK_FLAGS = " + nID.ToString());
                    string sText = "";
                    string sImgUrl = "";
                    GLOBAL.GetConfirmationStringAndImgUrl(nConfirmation, (int)GLOBAL.EntitylinkFlag.Order, ref sText, ref sImgUrl);
                    Status1[onRoleVSystuControl].ToolTip = sText;
                    Status1[onRoleVSystuControl].ImageUrl = sImgUrl;
                    // An empty URL keeps the status image hidden, as OnInit left it.
                    if (sImgUrl.Length > 0)
                    {
                        Status1[onRoleVSystuControl].Visible = true;
                    }

                    // In OnInit the list was added directly to its cell, so Parent is that cell.
                    // Showing it and disabling the cell makes the stored pair visible but
                    // read-only, because child controls render disabled with it.
                    TableCell td = (TableCell)SystemList[onRoleVSystuControl].Parent;
                    td.CssClass = "visibleItem";
                    td.Enabled = false;

                    onRoleVSystuControl++;
                }
                if (nAssetTypeID == GLOBAL.m_nAktivum)
                {
                    // ASSET_ID comes back as varchar; converting it to int and back gives the same
                    // form as the list's ID values, so SelectedValue can match one.
                    int nID = GLOBAL.GetObjectInt(dr["ASSET_ID"]);
                    string sAktivumID = GLOBAL.GetObjectString(nID);
                    AktivumList[onAktivumControl].SelectedValue = sAktivumID;
                    AktivumList[onAktivumControl].Enabled = false;

                    // nID now holds the stored child asset; Save wrote read and write as 1 or 0,
                    // so a value above 0 restores a checked box.
                    nID = GLOBAL.GetObjectInt(dr["ASSET_ID0"]);

                    AktivumRead[onAktivumControl].Checked = (GLOBAL.GetAttributeNumber(nID, GLOBAL.m_nAttributeTypeRead) > 0);
                    AktivumRead[onAktivumControl].Enabled = false;
                    AktivumWrite[onAktivumControl].Checked = (GLOBAL.GetAttributeNumber(nID, GLOBAL.m_nAttributeTypeWrite) > 0);
                    AktivumWrite[onAktivumControl].Enabled = false;

                    int nConfirmation = GLOBAL.SqlGetNumber("select ENTITYLINK_ENTITY2_ID from TEntityLink where ENTITYLINK_ENTITY1_ID = " + nTicketID.ToString()
                        + " and ENTITYLINK_ENTITYTYPE1_FLAG = " + ((int)GLOBAL.EntitylinkEntityType.Ticket).ToString() + " and ENTITYLINK_FLAGS = " + nID.ToString());
                    string sText = "";
                    string sImgUrl = "";
                    GLOBAL.GetConfirmationStringAndImgUrl(nConfirmation, (int)GLOBAL.EntitylinkFlag.Order, ref sText, ref sImgUrl);
                    Status2[onAktivumControl].ToolTip = sText;
                    Status2[onAktivumControl].ImageUrl = sImgUrl;
                    if (sImgUrl.Length > 0)
                    {
                        Status2[onAktivumControl].Visible = true;
                    }

                    // The cell is only made visible here; the asset controls were disabled one by
                    // one above.
                    TableCell td = (TableCell)AktivumList[onAktivumControl].Parent;
                    td.CssClass = "visibleItem";

                    onAktivumControl++;
                }
            }
            dr.Close();
        }
        catch (Exception ex)
        {
            // Any exception ends reading; rows already filled stay in place and the message is
            // shown and logged.
            Label1.Visible = true;
            Label1.Text = Resources.Resource.Error + ": " + ex.Message.ToString();
            GLOBAL.LogMsg(Label1.Text);
        }
        // Placed after the catch, so the connection is closed after a handled error too.
        conn.Close();
    }

    /// <summary>
    /// Save
    /// </summary>
    public void Save(int nTicketID, int nNumber, int nUserID)
    {
        //ulož do tabulek kP

        if (!GLOBAL.m_bQuameNo)
        {
            return;
        }

        // Every call creates a new request asset under m_nEvidencePrav, even when no row has a
        // selection.
        int nPozadavek = GLOBAL.AddAsset(GLOBAL.m_nAssetTypePozadavek, 0, GLOBAL.m_nEvidencePrav, (int)GLOBAL.AssetState.Current);

        // Load2 finds this request by comparing attribute 2 with the ticket number, so nNumber
        // must be that number; the current time is also stored.
        GLOBAL.SetAttributeNumber(nPozadavek, 0, 2, nNumber);
        GLOBAL.SetAttributeDate(nPozadavek, 0, 45, DateTime.Now);

        // Each row can add up to two children to the request: one for its role and one for its
        // asset.
        for (int i = 0; i < MAX_CONTROLS; i++)
        {
            int nAssetType = 0;
            string sName = "";

            // An empty SelectedValue means no role was chosen in this row, so nothing is saved for
            // it.
            if (RoleList[i].Visible && RoleList[i].SelectedValue.Length > 0)  // pokud je viditeln a ma vybranou hodnotu
            {
                nAssetType = GLOBAL.m_nRoleVSystemuID;
                int nAssetID = GLOBAL.AddAsset(nAssetType, 0, nPozadavek, (int)GLOBAL.AssetState.Current);

                // pokud nemám prava k danemu pozadavku jich ziskam
                GLOBAL.AddAssetShare(nAssetID, nUserID, (int)GLOBAL.AssetShareType.Full);

                int nSystemID;
                // A value that is not a number leaves nSystemID at 0.
                int.TryParse(SystemList[i].SelectedValue, out nSystemID);
                string sResult = GLOBAL.SqlGetString("select ATTRIBUTE_STRING from TAsset, TAttribute where ASSET_PARENT_ID = " + GLOBAL.m_nDefinicePrav.ToString()
                        + " and ASSET_ID = ATTRIBUTE_ASSET_ID and ATTRIBUTE_ATTRIBUTETYPE_ID = 17" 
                        + " and ASSET_ID = " + nSystemID.ToString());  // ASSET_NAME
                // Example: system name S and role value R give "S/R", the form Load2 splits on
                // '/'.
                sName = sResult + "/" + RoleList[i].SelectedValue;
                GLOBAL.SetAttributeString(nAssetID, 0, 17, sName);

                // žádost o přidělení práv
                int nContact = 0;
                // One order per row. With nNumber 42 the subject ends in "(42)".
                int nOrderID = GLOBAL.AddOrder(0, nUserID, nContact, GLOBAL.GetCurrentOrgUnit(), nAssetType, sName, 0, 0, GLOBAL.m_nCategoryPrideleniPrav, "Žádost o přidělení práv (" + nNumber.ToString() + ")", "", DateTime.Now);
                // The child asset ID is passed last; Load2 later finds the link by ticket and that
                // asset ID to show the row's status.
                GLOBAL.AddEntityLink((int)GLOBAL.EntitylinkEntityType.Ticket, nTicketID, (int)GLOBAL.EntitylinkFlag.Order, nOrderID, nAssetID);
            }

            if (AktivumList[i].Visible && AktivumList[i].SelectedIndex > 0)  // pokud je viditeln a hodnota je jiná než prázdná
            {
                nAssetType = GLOBAL.m_nAktivum;
                int nAssetID = GLOBAL.AddAsset(nAssetType, 0, nPozadavek, (int)GLOBAL.AssetState.Current);

                // pokud nemám prava k danemu pozadavku jich ziskam
                GLOBAL.AddAssetShare(nAssetID, nUserID, (int)GLOBAL.AssetShareType.Full);

                // The display text is saved as the name; Load2 maps it back to a definition ID by
                // comparing it with the names under m_nDefiniceAktiv.
                sName = AktivumList[i].SelectedItem.Text;
                GLOBAL.SetAttributeString(nAssetID, 0, 17, sName);
                // Stored as 1 or 0, which Load2 reads back as checked when the value is above 0.
                GLOBAL.SetAttributeNumber(nAssetID, GLOBAL.m_nAttributeTypeRead, 0, AktivumRead[i].Checked ? 1 : 0);
                GLOBAL.SetAttributeNumber(nAssetID, GLOBAL.m_nAttributeTypeWrite, 0, AktivumWrite[i].Checked ? 1 : 0);

                // žádost o přidělení práv
                int nContact = 0;
                // Same order and link as for a role row, keyed to this asset child.
                int nOrderID = GLOBAL.AddOrder(0, nUserID, nContact, GLOBAL.GetCurrentOrgUnit(), nAssetType, sName, 0, 0, GLOBAL.m_nCategoryPrideleniPrav, "Žádost o přidělení práv (" + nNumber.ToString() + ")", "", DateTime.Now);
                GLOBAL.AddEntityLink((int)GLOBAL.EntitylinkEntityType.Ticket, nTicketID, (int)GLOBAL.EntitylinkFlag.Order, nOrderID, nAssetID);
            }
        }
    }
}
