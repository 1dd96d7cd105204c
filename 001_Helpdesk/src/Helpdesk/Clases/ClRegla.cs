/*
 * List wrapper of Regla entries, each a Cod_Regla code with its Texto.
 */
using System.Collections.Generic;

namespace HelpDesk.Clases
{
    public class Regla
    {
        public string Cod_Regla { get; set; }
        public string Texto { get; set; }
    }

    public class RootRegla
    {
        public List<Regla> Reglas { get; set; }
    }
}
