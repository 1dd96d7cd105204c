/*
 * Shape of a user record and its list wrapper; FileUser serializes a single Usuario, with all its
 * properties, Password included, to the local data file.
 */
using System.Collections.Generic;

namespace HelpDesk.Clases
{
    public class Usuario
    {
        public string Id_Usuario { get; set; }
        public string Nombre { get; set; }
        public string NomImpresion { get; set; }
        public string NomCliente { get; set; }
        public string Status { get; set; }
        public string Email { get; set; }
        public string Telefono { get; set; }
        /// <summary>
        /// Cod_Perfil is the only integer field; the rest are strings.
        /// </summary>
        public int Cod_Perfil { get; set; }
        public string ReqCambPwd { get; set; }
        public string TipoValid { get; set; }
        public string Imagen { get; set; }
        public string Password { get; set; }
    }

    public class RootUsuario
    {
        public List<Usuario> Usuario { get; set; }
    }
}
