// The compiled controls (ASP/*_ascx) read their literal markup from the site assembly's string
// resource (SiteCode/PageStrings.txt). A page that registers such a control by its .ascx file gets a
// run-time subclass of it in another assembly, where the run-time's ReadStringResource() (which looks
// in the assembly of GetType()) finds nothing; these look in the site's assembly instead.
public partial class ListColumns
{
    protected new object ReadStringResource()
    {
        return ReadStringResource(typeof(ListColumns));
    }
}

public partial class Comments
{
    protected new object ReadStringResource()
    {
        return ReadStringResource(typeof(Comments));
    }
}

public partial class ResolutionTime
{
    protected new object ReadStringResource()
    {
        return ReadStringResource(typeof(ResolutionTime));
    }
}
