/*
 * MyInit must run before SaveColumns, because it sets the panel and the setting-name prefix that
 * SaveColumns and LoadHidden read. Columns are keyed by their index, both in the check box IDs
 * (Column3) and in the saved setting names (prefix plus index). Reordering the grid's columns
 * therefore moves saved choices to other columns.
 */
using System;
using System.Collections;
using System.Configuration;
using System.Data;
using System.Data.OleDb;
using System.Web.UI;
using System.Web.UI.WebControls;

namespace MyGridView
{
    // The lists' grid: a GridView whose columns a user can show or hide with the ListColumns control.
    // MyInit puts one check box per column into the ListColumns panel and hides the columns saved
    // as hidden for the list (T2Settings, per org unit, through CSettings.SaveColumns); SaveColumns
    // stores the check boxes' state and applies it.
    public class GridView : System.Web.UI.WebControls.GridView
    {
        private Panel m_panel;
        private string m_sName = "";

        public void MyInit(Panel panel, string sPageName)
        {
            m_panel = panel;
            // For sPageName "RuleList_aspx" the prefix is "Columns_RuleList_", and a saved name
            // "Columns_RuleList_3" hides column 3.
            m_sName = "Columns_" + sPageName.Replace("_aspx", "") + "_";

            ArrayList hidden = LoadHidden();
            for (int i = 0; i < Columns.Count; i++)
            {
                string sHeader = Columns[i].HeaderText;
                // A column without header text gets no check box and keeps its declared
                // visibility, even if a saved name lists its index.
                if (sHeader == null || sHeader.Length == 0)
                {
                    continue;
                }
                if (hidden.Contains(i))
                {
                    Columns[i].Visible = false;
                }
                if (panel == null)
                {
                    continue;
                }
                CheckBox cb = panel.FindControl("Column" + i.ToString()) as CheckBox;
                // The check box is created only when the panel lacks one, so calling MyInit again
                // on the same panel adds no duplicate IDs. Its first state is the column's
                // visibility after the saved hidden list has been applied.
                if (cb == null)
                {
                    cb = new CheckBox();
                    cb.ID = "Column" + i.ToString();
                    cb.Text = sHeader;
                    cb.Checked = Columns[i].Visible;
                    panel.Controls.Add(cb);
                    panel.Controls.Add(new LiteralControl("<br/>"));
                }
            }
        }

        public void SaveColumns()
        {
            ArrayList listVisibleColumns = new ArrayList();
            for (int i = 0; i < Columns.Count; i++)
            {
                CheckBox cb = m_panel == null ? null : m_panel.FindControl("Column" + i.ToString()) as CheckBox;
                // A column without a check box (no header text, or no panel) keeps its current
                // visibility, so the list still holds one entry per column index.
                bool bVisible = cb == null ? Columns[i].Visible : cb.Checked;
                listVisibleColumns.Add(bVisible ? 1 : 0);
                Columns[i].Visible = bVisible;
            }
            CSettings.SaveColumns(m_sName, ref listVisibleColumns);
        }

        private ArrayList LoadHidden()
        {
            ArrayList hidden = new ArrayList();
            OleDbConnection conn = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
            try
            {
                conn.Open();
                OleDbCommand cmd = new OleDbCommand("select SETTINGS_NAME from T2Settings where SETTINGS_NAME like ? and SETTINGS_ORGUNIT_ID = ?", conn);
                cmd.Parameters.Add("SETTINGS_NAME", OleDbType.VarChar, 256).Value = m_sName + "%";
                cmd.Parameters.Add("SETTINGS_ORGUNIT_ID", OleDbType.Integer).Value = GLOBAL.GetCurrentOrgUnit();
                OleDbDataReader dr = cmd.ExecuteReader();
                while (dr.Read())
                {
                    int n;
                    // The part of the name after the prefix is the column index; a name whose
                    // remainder is not an integer is skipped.
                    if (int.TryParse(GLOBAL.GetObjectString(dr[0]).Substring(m_sName.Length), out n))
                    {
                        hidden.Add(n);
                    }
                }
                dr.Close();
            }
            catch (Exception e)
            {
                // On a database error the indexes gathered so far are returned, so any column not
                // yet read stays visible.
                GLOBAL.LogMsg(Resources.Resource.Error + ": " + e.Message);
            }
            finally
            {
                if (conn.State == ConnectionState.Open) conn.Close();
            }
            return hidden;
        }
    }
}
