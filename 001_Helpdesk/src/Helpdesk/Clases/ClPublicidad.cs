/*
 * List wrapper of Publicidad entries, each pairing an Aleatorio string with a URL string.
 */
using System.Collections.Generic;

namespace HelpDesk.Clases
{
    public class Publicidad
    {
        public string Aleatorio { get; set; }
        public string URL { get; set; }
    }

    public class RootPublicidad
    {
        public List<Publicidad> Publicidad { get; set; }
    }
}
