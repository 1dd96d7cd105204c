/*
 * List wrapper of ResValore entries, each a Nombre with an integer Cantidad.
 */
using System.Collections.Generic;

namespace HelpDesk.Clases
{
    public class ResValore
    {
        public string Nombre { get; set; }
        public int Cantidad { get; set; }
    }

    public class RootResValore
    {
        public List<ResValore> ResValores { get; set; }
    }
}
