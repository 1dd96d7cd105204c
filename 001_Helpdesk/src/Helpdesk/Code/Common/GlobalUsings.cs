// The site's pages call the shared helpers (Helpdesk.BLL) and BRARITOR's R, U, UserHelper,
// WxHelper and ReportingHelper without a using of their own: the project imports them for all files.
global using Helpdesk.BLL;
global using BRARITOR.HelpDesk;
global using Asset.BLL;

// Namespaces the files name in usings whose classes now live in Helpdesk.BLL: they only need to exist.
namespace DNHelper { internal static class NamespaceFill { } }
namespace DotNet.Utilities { internal static class NamespaceFill { } }
namespace Dorado.DBUtility { internal static class NamespaceFill { } }
namespace Helpdesk.DAL { internal static class NamespaceFill { } }
namespace Helpdesk.Model { internal static class NamespaceFill { } }
namespace Helpdesk.Entity { internal static class NamespaceFill { } }
namespace HelpDeskLib { internal static class NamespaceFill { } }
namespace Book.BLL { internal static class NamespaceFill { } }
namespace helpdesk.BLL { internal static class NamespaceFill { } }
namespace helpdesk.helpdesk.Model { internal static class NamespaceFill { } }
