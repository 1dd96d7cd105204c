/*
 * List wrapper of ResValidar entries, each an integer Cod_Parametro with a Nombre and a string
 * Valor.
 */
using System.Collections.Generic;

namespace HelpDesk.Clases
{
    public class ResValidar
    {
        public int Cod_Parametro { get; set; }
        public string Nombre { get; set; }
        public string Valor { get; set; }
    }
    public class RootResValidar
    {
        public List<ResValidar> ResValidar { get; set; }
    }
}
