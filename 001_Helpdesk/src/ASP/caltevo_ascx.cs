#pragma warning disable 1591
namespace ASP {
    /// <summary>
    /// Compiled form of CalteVo.ascx (the asset drop-downs of a ticket); its code-behind CalteVo
    /// builds its own controls.
    /// </summary>
    [global::System.Runtime.CompilerServices.CompilerGlobalScopeAttribute()]
    public class caltevo_ascx : global::CalteVo {

        public caltevo_ascx() {
            this.AppRelativeVirtualPath = "~/CalteVo.ascx";
        }
    }
}
#pragma warning restore 1591
