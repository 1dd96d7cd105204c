namespace Helpdesk.Helpdesk {

    public partial class AnswerCalendar {

        protected global::System.Web.UI.WebControls.TextBox txt_data;

        protected global::System.Web.UI.WebControls.Panel pnl_sup;

        protected global::DayPilot.Web.Ui.DayPilotMonth DayPilotMonth1;

        protected global::System.Web.UI.WebControls.Repeater rpt_user;
    }
}
