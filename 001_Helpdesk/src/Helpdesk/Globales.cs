/*
 * Holds app-wide static settings and session state, such as a URL, an app key, user name, login
 * flag, password, profile and version, readable and writable from anywhere in the app. Nothing
 * here assigns defaults, so strings start as null, bools as false and numbers as zero until other
 * code sets them.
 */
using Xamarin.Forms;

namespace HelpDesk
{
    public static class Globales
    {
        public static string GblURL { get; set; }
        public static string GblAppKey { get; set; }
        public static double GblSW { get; set; }
        public static double GblSH { get; set; }
        public static string GblDatoUsuario { get; set; }
        public static string GblNombreUsuario { get; set; }
        public static string GblUsuario { get; set; }
        public static string GblPassword { get; set; }
        public static bool GblLogin { get; set; }
        public static string GblReglas { get; set; }
        public static bool Inicializado { get; set; }
        public static string GblMensaje { get; set; }
        public static int GblPerfil { get; set; }
        public static string GblVersion { get; set; }
        public static bool GblForzar { get; set; }
        public static bool GblValidando { get; set; }
    }
 }
