/*
 * Carries one comment as it is read for a ticket's comment list: its id, CHILD_ID, the date
 * already turned into text, the comment text and the author's user name.
 */
using System.Web;
using System.Security.Cryptography;

public class CComment
{
    private int _COMMENT_ID = 0;
    /// <summary>
    /// Defaults to 0; AddChild in TicketList fills it from the query's CHILD_ID column.
    /// </summary>
    private int _CHILD_ID = 0;
    private string _COMMENT_DATE;
    private string _COMMENT_TEXT;
    private string _USER_USERNAME;
    
    public CComment()
	{
	}
    
    public int COMMENT_ID
    {	         
		get { return _COMMENT_ID; }
		set { _COMMENT_ID = value; }
    }        

    public int CHILD_ID
    {	         
		get { return _CHILD_ID; }
		set { _CHILD_ID = value; }
    }    
    
    public string COMMENT_DATE
    {	         
		get { return _COMMENT_DATE; }
		set { _COMMENT_DATE = value; }
    }    

    public string COMMENT_TEXT
    {	         
		get { return _COMMENT_TEXT; }
		set { _COMMENT_TEXT = value; }
    }    
    
    public string USER_USERNAME
    {	         
		get { return _USER_USERNAME; }
		set { _USER_USERNAME = value; }
    }        
}
