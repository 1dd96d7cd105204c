/*
 * Holds one email record together with the customer, user, admin, ticket and answer data linked to
 * it, with a comparer that orders such records by EMAIL_ID. The class only stores values through
 * plain get/set properties and does no validation or loading of its own.
 */
using System;
using System.Collections;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;
using System.Collections.Generic;

/// <summary>
/// Orders emails by ascending EMAIL_ID, for example when passed to List&lt;CEmail&gt;.Sort.
/// </summary>
public class EmailComparer : IComparer<CEmail>
{
    public int Compare(CEmail x, CEmail y)
    {
        // Int32.CompareTo gives a negative result when x's id is smaller, so ids 3 and 7 put 3
        // first. Equal ids return 0, and List.Sort does not keep the input order of such ties. A
        // null x or y throws when its EMAIL_ID is read.
        return x.EMAIL_ID.CompareTo(y.EMAIL_ID);
    }
}
public class CEmail
{
    private int _EMAIL_ID;
    private string _EMAIL_FROMNAME;
    private string _EMAIL_FROMEMAIL;
    private string _EMAIL_SUBJECT;
    /// <summary>
    /// Dates here and in TICKET_DATE and ANSWER_DATE are stored as strings, so any comparison on
    /// them is textual rather than chronological.
    /// </summary>
    private string _EMAIL_DATE;
    private string _EMAIL_TO;
    private int _ATTACHMENTS;
    private int _CUSTOMER_ID;
    private int _USER_ID;
    private int _ADMIN_ID;
    private int _TICKET_ID;
    private int _ANSWER_ID;
    private string _CUSTOMER_NAME;
    private string _USER_USERNAME;
    private string _ADMIN_USERNAME;
    private string _TICKET_DATE;
    private string _ANSWER_DATE;
    private int _EMAIL_FLAGS;

    /// <summary>
    /// Sets nothing, so every int property starts at 0 and every string property at null until a
    /// caller assigns it.
    /// </summary>
    public CEmail()
    {
    }
    public int EMAIL_ID
    {
        get { return this._EMAIL_ID; }
        set { this._EMAIL_ID = value; }
    }
    public string EMAIL_FROMNAME
    {
        get { return this._EMAIL_FROMNAME; }
        set { this._EMAIL_FROMNAME = value; }
    }
    public string EMAIL_SUBJECT
    {
        get { return this._EMAIL_SUBJECT; }
        set { this._EMAIL_SUBJECT = value; }
    }
    public string EMAIL_FROMEMAIL
    {
        get { return this._EMAIL_FROMEMAIL; }
        set { this._EMAIL_FROMEMAIL = value; }
    }
    public string EMAIL_DATE
    {
        get { return this._EMAIL_DATE; }
        set { this._EMAIL_DATE = value; }
    }
    public string EMAIL_TO
    {
        get { return this._EMAIL_TO; }
        set { this._EMAIL_TO = value; }
    }
    public int ATTACHMENTS
    {
        get { return this._ATTACHMENTS; }
        set { this._ATTACHMENTS = value; }
    }
    public int CUSTOMER_ID
    {
        get { return this._CUSTOMER_ID; }
        set { this._CUSTOMER_ID = value; }
    }
    public int USER_ID
    {
        get { return this._USER_ID; }
        set { this._USER_ID = value; }
    }
    public int ADMIN_ID
    {
        get { return this._ADMIN_ID; }
        set { this._ADMIN_ID = value; }
    }
    public int TICKET_ID
    {
        get { return this._TICKET_ID; }
        set { this._TICKET_ID = value; }
    }
    public int ANSWER_ID
    {
        get { return this._ANSWER_ID; }
        set { this._ANSWER_ID = value; }
    }
    public string CUSTOMER_NAME
    {
        get { return this._CUSTOMER_NAME; }
        set { this._CUSTOMER_NAME = value; }
    }
    public string USER_USERNAME
    {
        get { return this._USER_USERNAME; }
        set { this._USER_USERNAME = value; }
    }
    public string ADMIN_USERNAME
    {
        get { return this._ADMIN_USERNAME; }
        set { this._ADMIN_USERNAME = value; }
    }
    public string TICKET_DATE
    {
        get { return this._TICKET_DATE; }
        set { this._TICKET_DATE = value; }
    }
    public string ANSWER_DATE
    {
        get { return this._ANSWER_DATE; }
        set { this._ANSWER_DATE = value; }
    }
    /// <summary>
    /// The setter stores any integer as given, with no range or bit checks.
    /// </summary>
    public int EMAIL_FLAGS
    {
        get { return this._EMAIL_FLAGS; }
        set { this._EMAIL_FLAGS = value; }
    }
    
}
