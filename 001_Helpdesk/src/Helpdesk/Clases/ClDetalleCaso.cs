/*
 * Plain data shapes for one case's detail: RootDetalleCasos holds four lists, one for the case
 * record, one for images, one for files and one for history entries, and each item type carries
 * its own Num_Caso. Dates and codes are kept as strings, so nothing here parses or checks them.
 */
using System.Collections.Generic;

namespace HelpDesk.Clases
{
    public class Caso
    {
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
    }

    public class ImgCaso
    {
        public string Num_Caso { get; set; }
        public string Cod_Imagen { get; set; }
        public string Tipo { get; set; }
        public string Extension { get; set; }
        /// <summary>
        /// Typed as object rather than string, unlike FileCaso.Imagen, so whatever value is
        /// assigned is held without conversion to text.
        /// </summary>
        public object Imagen { get; set; }
        public string FechaReg { get; set; }
        public string NombreArchivo { get; set; }
        public string Url { get; set; }
    }

    public class FileCaso
    {
        public string Num_Caso { get; set; }
        public string Cod_Imagen { get; set; }
        public string Tipo { get; set; }
        public string Extension { get; set; }
        public string Imagen { get; set; }
        public string FechaReg { get; set; }
        public string NombreArchivo { get; set; }
        public string Url { get; set; }
    }

    public class DetCaso
    {
        public string Num_Caso { get; set; }
        /// <summary>
        /// The only numeric field in the history type; every other field there is a string.
        /// </summary>
        public int idx { get; set; }
        public string Usuario { get; set; }
        public string Fecha { get; set; }
        public string Cod_Accion { get; set; }
        public string Descripcion { get; set; }
        public string Parametro { get; set; }
        public string NomAccion { get; set; }
        public string NomUsuario { get; set; }
        public string ImgUsuario { get; set; }
    }

    /// <summary>
    /// Each list stays null if never assigned, so callers need a null check before iterating.
    /// </summary>
    public class RootDetalleCasos
    {
        public List<Caso> Caso { get; set; }
        public List<ImgCaso> ImgCaso { get; set; }
        public List<FileCaso> FileCaso { get; set; }
        public List<DetCaso> DetCaso { get; set; }
    }
}
