/*
 * Shape of a notification and its list wrapper, which ClPeriodicTask reads to show each entry's
 * Titulo and Mensaje as a local notification.
 */
using System.Collections.Generic;

namespace HelpDesk.Clases
{
    public class Notificacion
    {
        public string Titulo { get; set; }
        public string Id_Notificacion { get; set; }
        public string Id_Usuario { get; set; }
        public string TipoNotificacion { get; set; }
        public string Status { get; set; }
        public string Fecha { get; set; }
        public string FechaEnvio { get; set; }
        /// <summary>
        /// Unlike the other dates, typed as object, so any value, null included, can be held.
        /// </summary>
        public object FechaLec { get; set; }
        public string Mensaje { get; set; }
        public string ID_Referencia { get; set; }
        public string Origen { get; set; }
    }

    public class RootNotificacion
    {
        public List<Notificacion> Notificacion { get; set; }
    }
}
