/*
 * Orders comments by ascending COMMENT_ID, for use with List.Sort.
 */
using System;
using System.Collections.Generic;
using System.Web;

public class CCommentComparer : IComparer<CComment>
{
    public int Compare(CComment x, CComment y)
    {
         return x.COMMENT_ID.CompareTo(y.COMMENT_ID);
    }       
}
