/*
 * Code-behind for a page that maintains organisation units. A tree lists the units, selecting a
 * node fills the edit fields, and the buttons insert, update or delete through OrgUnitManager.
 * Every OrgUnitManager call returns a status string: "0" means success, and anything else is shown
 * as the message in Label1. After a successful change the fields are cleared and the tree is
 * rebuilt. Results come back through OrgUnitManager's tables (OrgUnitBaseList, dtMain, ChildDt,
 * dt), and each one is read right after the call that fills it.
 */
using System;
using System.Data;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;

using System.Data.SqlClient;
using helpdesk;
using System.Net.Mail;
using System.Net.Mime;
using System.ComponentModel;
using AjaxControlToolkit;
using System.Web.Services;
using System.IO;
using FredCK.FCKeditorV2;

using System.Data.Odbc;
using Microsoft.Win32;
using Lucene.Net.Analysis;
using Lucene.Net.Analysis.Standard;
using Lucene.Net.Documents;
using Lucene.Net.QueryParsers;
using Lucene.Net.Index;
using Lucene.Net.Search;
using Lucene.Net.Store;
using Lucene.Net.Util;



using Directory = Lucene.Net.Store.Directory;

using BitVector = Lucene.Net.Util.OpenBitSet;

using Lucene.Net.Search.Highlight;
using System.Security.Principal;
using Microsoft.VisualBasic;

using SessionManagement;
using ASPNET.StarterKit.Configuration;

public partial class OrgUnitList : TMSManager.Pages.TMSBaseWebForm
{



    protected void TreeView_OrgUnits_SelectedNodeChanged(object sender, EventArgs e)
    {

        // Label1 is cleared only when a node is selected, but Load_OrgUnit runs either way.
        if (TreeView_OrgUnits.SelectedValue != null)
        {
            Label1.Text = "";
        }

        Load_OrgUnit(TreeView_OrgUnits.SelectedValue);

    }

    protected void Button_Insert_Click(object sender, EventArgs e)
    {
        // Insert takes the key from the OrgUnitID text box, whereas update takes it from the
        // tree's selected node.
        string msg = OrgUnitManager.InsertOrgUnit(OrgUnitID.Text, Name.Text, UID.Text, Description.Text, ParentOrgUnit.SelectedValue);

        if (msg == "0")
        {
            Load_TreeView();
            Clear_Fields();
            Label1.Visible = false;

        }
        else
        {
            Label1.Visible = true;
            Label1.Text = msg;
        }
        
    }


    protected void Button_Update_Click(object sender, EventArgs e)
    {
        string msg = OrgUnitManager.UpdateOrgUnit(TreeView_OrgUnits.SelectedValue, Name.Text, UID.Text, Description.Text, ParentOrgUnit.SelectedValue);

        if (msg == "0")
        {
            Clear_Fields();
            Load_TreeView();
            Label1.Visible = false;

            // A "0" status with an UpdateResult of 0 means the call succeeded but changed no unit,
            // so the label hidden just above is shown again as a red warning.
            if (OrgUnitManager.UpdateResult == 0)
            {
                Label1.Text = "No Organization Was Updated";
                Label1.ForeColor = System.Drawing.Color.Red;
                Label1.Font.Bold = true;
                Label1.Visible = true;
            }
            else
            {
                Label1.Text = "Organization Updated";
                Label1.ForeColor = System.Drawing.Color.Blue;
                Label1.Font.Bold = true;
                Label1.Visible = true;


            }


        }
        else
        {
            Label1.Visible = true;
            Label1.Text = msg;
        }
    }


    protected void Button_Delete_Click(object sender, EventArgs e)
    {
        // Delete keys on the OrgUnitID field, which Load_OrgUnit fills from the selected unit's
        // row.
        string msg = OrgUnitManager.DeleteOrgUnit(OrgUnitID.Text);

        if (msg == "0")
        {
            Clear_Fields();
            Load_TreeView();
            Label1.Visible = false;

        }
        else
        {
            Label1.Visible = true;
            Label1.Text = msg;
        }


    }





    private void Clear_Fields()
    {
        OrgUnitID.Text = "";
        UID.Text = "";
        Description.Text = "";
        Name.Text="";
        // Rebuilding the parent list also resets the dropdown to its leading blank entry.
        Load_ParentOrgUnit();
    }






    #region "ORG_UNIT"


    private void Load_TreeView()
    {
        string msg = OrgUnitManager.LoadTreeView();

        if (msg == "0")
        {
            TreeView_OrgUnits.Nodes.Clear();

            TreeView_OrgUnits.ShowLines = true;

            // Each row of OrgUnitBaseList becomes a root. Its direct children are found by
            // scanning dtMain for a matching parentunitid, and deeper levels come from
            // load_child_node. For example, root 1 gains every dtMain row whose parentunitid is 1,
            // and each of those is expanded in turn.
            foreach (DataRow drow_baseOrgUnit in OrgUnitManager.OrgUnitBaseList.Rows)
            {

                TreeNode aNode;
                aNode = new TreeNode();
                aNode.ImageUrl = OrgUnitManager.OrgUnitImage;
                // Text is HTML-encoded because TreeNode text is rendered as markup, while Value
                // keeps the raw id used for lookups.
                aNode.Text = HttpUtility.HtmlEncode(drow_baseOrgUnit["UID"].ToString());
                aNode.Value = drow_baseOrgUnit["orgunitid"].ToString();


                foreach (DataRow drow in OrgUnitManager.dtMain.Rows)
                {

                    if (drow["parentunitid"].ToString().Equals(drow_baseOrgUnit["orgunitid"].ToString()))
                    {
                        TreeNode aNodeChild;

                        aNodeChild = new TreeNode();
                        aNodeChild.Text = HttpUtility.HtmlEncode(drow["UID"].ToString());
                        aNodeChild.ImageUrl = OrgUnitManager.OrgUnitImage;
                        aNodeChild.Value = drow["orgunitid"].ToString();

                        aNode.ChildNodes.Add(aNodeChild);

                        load_child_node(aNodeChild, drow["orgunitid"].ToString());
                    }
                }


                TreeView_OrgUnits.Nodes.Add(aNode);
            }


        }





    }


    /// <summary>
    /// Builds depth-first: each returned child is added and then expanded before its next sibling.
    /// Recursion ends at units whose query returns no rows.
    /// </summary>
    private void load_child_node(TreeNode aNode, string ParentUnitID)
    {


        string msg = OrgUnitManager.LoadChildNode(ParentUnitID);
        
        if (msg == "0")
        {

            foreach (DataRow drow in OrgUnitManager.ChildDt.Rows)
            {

                // Rows with an empty id are skipped, so no blank node is added or expanded.
                if (!String.IsNullOrEmpty(drow["orgunitid"].ToString()))
                {
                    TreeNode aNodeChild;



                    aNodeChild = new TreeNode();
                    aNodeChild.Text = HttpUtility.HtmlEncode(drow["UID"].ToString());
                    aNodeChild.Value = drow["orgunitid"].ToString();
                    aNodeChild.ImageUrl = OrgUnitManager.OrgUnitImage;
                    aNode.ChildNodes.Add(aNodeChild);

                    load_child_node(aNodeChild, drow["orgunitid"].ToString());


                }
            }

        }






    }


    private void Load_OrgUnit(string OrgUnitID)
    {
        string msg = OrgUnitManager.LoadOrgUnit(OrgUnitID);

        if (msg == "0")
        {

            // Zero rows leave the fields unchanged; with several rows, the last row's values win.
            foreach (DataRow drow in OrgUnitManager.dt.Rows)
            {
                Name.Text = drow["name"].ToString();
                UID.Text = drow["uid"].ToString();
                this.OrgUnitID.Text = drow["orgunitid"].ToString();
                Description.Text = drow["description"].ToString();
                // The parent id must already be in the dropdown, since ListControl throws when
                // SelectedValue matches no item. A null parentunitid converts to "" and selects
                // the blank entry.
                ParentOrgUnit.SelectedValue = drow["parentunitid"].ToString();
                Label1.Visible = false;
            }




        }
        else
        {
            Label1.Visible = true;
            Label1.Text = msg;
        }
    }

    private void Load_ParentOrgUnit()
    {

        // On a non-"0" status the dropdown keeps its old items and no message is shown.
        string msg = OrgUnitManager.LoadParentOrgUnit();

        if (msg == "0")
        {
            ParentOrgUnit.Items.Clear();
            // The blank first item lets a unit be saved without a parent.
            ParentOrgUnit.Items.Add(new ListItem("",""));  
            
            foreach (DataRow drow in OrgUnitManager.dt.Rows)
            {
                ParentOrgUnit.Items.Add(new ListItem(drow["uid"].ToString(), drow["orgunitid"].ToString()));


            }

        }
    }

    #endregion


}
