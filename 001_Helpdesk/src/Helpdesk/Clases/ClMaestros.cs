/*
 * Master-data shapes grouped under RootDatosGenerales as three lists: companies, systems and
 * staff. Sistema repeats Cod_Cliente and NomCliente, so a system carries its company's code and
 * name alongside its own fields.
 */
using System.Collections.Generic;

namespace HelpDesk.Clases
{
    public class Empresa
    {
        public string Cod_Cliente { get; set; }
        public string Nombre { get; set; }
    }

    public class Sistema
    {
        public string Cod_Proyecto { get; set; }
        public string Cod_Software { get; set; }
        public string Cod_Cliente { get; set; }
        public string NomCliente { get; set; }
        public string Nombre { get; set; }
    }

    public class Personal
    {
        public string Id_Usuario { get; set; }
        public string Nombre { get; set; }
        public string Nivel { get; set; }
    }

    public class RootDatosGenerales
    {
        public List<Empresa> Empresas { get; set; }
        public List<Sistema> Sistemas { get; set; }
        public List<Personal> Personal { get; set; }
    }
}
