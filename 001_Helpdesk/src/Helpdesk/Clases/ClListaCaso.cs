/*
 * Shape of one row in a case list and the wrapper that holds those rows; a row repeats every case
 * field of Caso and adds Agrupacion and ImgCliente.
 */
using System.Collections.Generic;

namespace HelpDesk.Clases
{
    public class ListaCaso
    {
        public string Agrupacion { get; set; }
        public string Num_Caso { get; set; }
        public string NomUsuario { get; set; }
        public string ImgUsuario { get; set; }
        public string NomCliente { get; set; }
        public string Asunto { get; set; }
        public string Descripcion { get; set; }
        public string Status { get; set; }
        public string Alerta { get; set; }
        public string Cod_Proyecto { get; set; }
        public string Nombre { get; set; }
        public string Cod_Software { get; set; }
        public string FechaIngreso { get; set; }
        public string FechaUltAct { get; set; }
        public string ColorUltAct { get; set; }
        public string UsuarioAsignado { get; set; }
        public string NomUsuarioAsignado { get; set; }

        public string ImgUsuarioAsignado { get; set; }
        public string ImgCliente { get; set; }
    }

    public class RootListaCasos
    {
        /// <summary>
        /// Stays null unless assigned, so readers must check it before counting rows.
        /// </summary>
        public List<ListaCaso> ListaCasos { get; set; }
    }
}
