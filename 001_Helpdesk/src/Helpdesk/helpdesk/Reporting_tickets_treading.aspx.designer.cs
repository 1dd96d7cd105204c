namespace Helpdesk.Helpdesk
{
    public partial class Reporting_tickets_treading
    {
        protected global::System.Web.UI.DataVisualization.Charting.Chart Chart5;
    }
}
