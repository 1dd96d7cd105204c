// Stand-in for AjaxControlToolkit.CascadingDropDown. Instead of calling the web service from the
// browser, it calls the service method on the server while the page is rendered and fills the
// target drop-down list with the result; a change in the parent list posts the page back so that
// the child list is filled anew for the chosen parent value.
using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.Reflection;
using System.Web.Compilation;
using System.Web.UI;
using System.Web.UI.WebControls;

namespace AjaxControlToolkit
{
    [TargetControlType(typeof(DropDownList))]
    public class CascadingDropDown : ExtenderControlBase
    {
        private string m_sSelectedValue;

        public string ParentControlID { get; set; }

        public string Category { get; set; }

        public string PromptText { get; set; }

        /// <summary>
        /// LoadingText is stored but never shown in this stub, whereas the toolkit puts it in the
        /// target list while the service call runs.
        /// </summary>
        public string LoadingText { get; set; }

        public string ServicePath { get; set; }

        public string ServiceMethod { get; set; }

        /// <summary>The value chosen in the target list; set before rendering, it is selected once the list is filled.</summary>
        public string SelectedValue
        {
            get
            {
                if (m_sSelectedValue != null)
                    return m_sSelectedValue;
                DropDownList list = FindTarget(TargetControlID) as DropDownList;
                return list != null ? list.SelectedValue : "";
            }
            set { m_sSelectedValue = value; }
        }

        /// <summary>Splits "Category1:value1;Category2:value2;" into a dictionary.</summary>
        public static StringDictionary ParseKnownCategoryValuesString(string knownCategoryValues)
        {
            StringDictionary dictionary = new StringDictionary();
            if (knownCategoryValues == null)
                return dictionary;
            foreach (string pair in knownCategoryValues.Split(new char[] { ';' }, StringSplitOptions.RemoveEmptyEntries))
            {
                int n = pair.IndexOf(':');
                if (n > 0)
                    dictionary[pair.Substring(0, n)] = pair.Substring(n + 1);
            }
            return dictionary;
        }

        protected override void OnLoad(EventArgs e)
        {
            base.OnLoad(e);
            // Setting AutoPostBack here overrides the parent list's own setting; the toolkit
            // leaves it alone and refreshes the child list in the browser.
            DropDownList parent = FindTarget(ParentControlID) as DropDownList;
            if (parent != null)
                parent.AutoPostBack = true;
        }

        /// <summary>The categories and chosen values of the parent lists, outermost first.</summary>
        private string KnownCategoryValues(HashSet<CascadingDropDown> seen)
        {
            if (string.IsNullOrEmpty(ParentControlID) || !seen.Add(this))
                return "";
            DropDownList parent = FindTarget(ParentControlID) as DropDownList;
            if (parent == null)
                return "";
            CascadingDropDown parentExtender = FindExtenderOf(Page, parent.ID);
            string known = parentExtender != null ? parentExtender.KnownCategoryValues(seen) : "";
            if (string.IsNullOrEmpty(parent.SelectedValue))
                return null;
            string category = parentExtender != null ? parentExtender.Category : parent.ID;
            return known == null ? null : known + category + ":" + parent.SelectedValue + ";";
        }

        private static CascadingDropDown FindExtenderOf(Control root, string targetID)
        {
            foreach (Control c in root.Controls)
            {
                CascadingDropDown cdd = c as CascadingDropDown;
                if (cdd != null && cdd.TargetControlID == targetID)
                    return cdd;
                cdd = FindExtenderOf(c, targetID);
                if (cdd != null)
                    return cdd;
            }
            return null;
        }

        private CascadingDropDownNameValue[] CallService(string knownCategoryValues)
        {
            if (string.IsNullOrEmpty(ServiceMethod))
                return null;
            Type serviceType = null;
            if (!string.IsNullOrEmpty(ServicePath))
            {
                try
                {
                    serviceType = BuildManager.GetCompiledType(ResolveUrl(ServicePath));
                }
                catch (Exception)
                {
                    serviceType = null;
                }
                if (serviceType == null)
                {
                    string name = System.IO.Path.GetFileNameWithoutExtension(ServicePath);
                    serviceType = BuildManager.GetType(name, false, true);
                }
            }
            else
            {
                // No path: the method is a static page method.
                serviceType = Page.GetType();
            }
            if (serviceType == null)
                return null;
            MethodInfo method = serviceType.GetMethod(ServiceMethod, BindingFlags.Public | BindingFlags.Instance | BindingFlags.Static | BindingFlags.IgnoreCase);
            if (method == null)
                return null;
            object instance = method.IsStatic ? null : Activator.CreateInstance(serviceType);
            // An exception from the service method comes out of this call wrapped in a
            // TargetInvocationException and stops the page render, unlike the toolkit, which shows
            // a method error entry in the list.
            return method.Invoke(instance, new object[] { knownCategoryValues, Category }) as CascadingDropDownNameValue[];
        }

        protected override void OnPreRender(EventArgs e)
        {
            base.OnPreRender(e);
            DropDownList list = FindTarget(TargetControlID) as DropDownList;
            if (list == null)
                return;
            string wanted = m_sSelectedValue ?? list.SelectedValue;
            string known = KnownCategoryValues(new HashSet<CascadingDropDown>());
            list.Items.Clear();
            if (PromptText != null)
                list.Items.Add(new ListItem(PromptText, ""));
            if (known == null)
            {
                // The parent has no value chosen: nothing to offer yet.
                list.Enabled = false;
                return;
            }
            list.Enabled = true;
            CascadingDropDownNameValue[] values = CallService(known);
            string defaultValue = null;
            if (values != null)
            {
                foreach (CascadingDropDownNameValue v in values)
                {
                    if (v == null)
                        continue;
                    list.Items.Add(new ListItem(v.name, v.value));
                    if (v.isDefaultValue && defaultValue == null)
                        defaultValue = v.value;
                }
            }
            ListItem item = !string.IsNullOrEmpty(wanted) ? list.Items.FindByValue(wanted) : null;
            if (item == null && defaultValue != null)
                item = list.Items.FindByValue(defaultValue);
            list.ClearSelection();
            if (item != null)
                item.Selected = true;
            m_sSelectedValue = null;
        }

        protected override string BuildScript()
        {
            return null;
        }
    }

    /// <summary>One entry of a cascading list, as the web service methods return it.</summary>
    [Serializable]
    public class CascadingDropDownNameValue
    {
        public string name;
        public string value;
        public bool isDefaultValue;

        public CascadingDropDownNameValue()
        {
        }

        public CascadingDropDownNameValue(string name, string value)
        {
            this.name = name;
            this.value = value;
        }

        public CascadingDropDownNameValue(string name, string value, bool defaultValue)
            : this(name, value)
        {
            isDefaultValue = defaultValue;
        }
    }
}
