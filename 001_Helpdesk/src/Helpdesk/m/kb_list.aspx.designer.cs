namespace helpdesk.m {
    public partial class kb_list {
    }
}
