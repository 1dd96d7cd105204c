/*
 * Wraps an XClsMaestros supplied at construction and forwards every call to it with the same
 * arguments, returning its Task<object[]> unchanged. It adds no logic, caching or error handling,
 * so the result shape and failure behavior come entirely from the wrapped object. Callers such as
 * MainPage read element 0 of the array as a success flag and element 1 as a JSON string.
 */
using HelpDesk.WS;
using System.Threading.Tasks;
using Newtonsoft.Json;

namespace HelpDesk.WS
{
    public class ClsMaestrosManager
    {
        /// <summary>
        /// Set once in the constructor and never replaced; every method dereferences it.
        /// </summary>
        private XClsMaestros ClMaestros;

        /// <summary>
        /// There is no null check here, so a null Clase makes the first call of any method throw
        /// NullReferenceException, not the constructor.
        /// </summary>
        public ClsMaestrosManager(XClsMaestros Clase)
        {
            ClMaestros = Clase;
        }


        /// <summary>
        /// Methods without Usuario and Password forward no credentials; the rest pass them on each
        /// call, as MainPage does with Globales.GblUsuario and GblPassword.
        /// </summary>
        public Task<object[]> Reglas(string Listado, string Mensaje)
        {
            // The Task is returned without awaiting, so any exception from the wrapped call
            // reaches the caller, either at once or when it awaits.
            return ClMaestros.Reglas(Listado, Mensaje);
        }

        public Task<object[]> Notificacion(string Usuario, string Password, string Listado, string Mensaje) 
        {
            return ClMaestros.Notificacion(Usuario, Password, Listado, Mensaje);
        }

        public Task<object[]> Publicidad(string Listado, string Mensaje)
        {
            return ClMaestros.Publicidad(Listado, Mensaje);
        }

        public Task<object[]> DatosGenerales(string Usuario, string Password, string Listado, string Mensaje)
        {
            return ClMaestros.DatosGenerales(Usuario, Password, Listado, Mensaje);
        }

        public Task<object[]> CambiarPassword(string Usuario, string Password, string PasswordN, string Mensaje)
        {
            return ClMaestros.CambiarPassword(Usuario, Password, PasswordN, Mensaje);
        }

        public Task<object[]> ModificarUsuario(string Usuario, string Password, string Nombre, string Telefono, string Mail, string Mensaje)
        {
            return ClMaestros.ModificarUsuario(Usuario, Password, Nombre, Telefono, Mail, Mensaje);
        }

        /// <summary>
        /// File contents travel as a raw byte array; AgregarImgCaso also forwards an extension
        /// string alongside it.
        /// </summary>
        public Task<object[]> ModificarUsuarioImg(string Usuario, string Password, byte[] Archivo, string Mensaje)
        {
            return ClMaestros.ModificarUsuarioImg(Usuario, Password, Archivo, Mensaje);
        }

        public Task<object[]> DatosUsuario(string Usuario, string Password, string UsuarioBusq, string Listado, string Mensaje)
        {
            return ClMaestros.DatosUsuario(Usuario, Password, UsuarioBusq, Listado, Mensaje);
        }

        public Task<object[]> CrearCaso(string Usuario, string Password, string Cod_Cliente, string Cod_Proyecto, string Asunto, string Descripcion, string Num_Caso, string Mensaje)
        {
            return ClMaestros.CrearCaso(Usuario, Password, Cod_Cliente, Cod_Proyecto, Asunto, Descripcion, Num_Caso, Mensaje);
        }

        public Task<object[]> AgregarImgCaso(string Usuario, string Password, string Num_Caso, byte[] Archivo, string Ext, string Mensaje)
        {
            return ClMaestros.AgregarImgCaso(Usuario, Password, Num_Caso, Archivo, Ext, Mensaje);
        }

        public Task<object[]> AgregarDetalleCaso(string Usuario, string Password, string Num_Caso, string Cod_Accion, string Descripcion, string Parametro, string Mensaje)
        {
            return ClMaestros.AgregarDetalleCaso(Usuario, Password, Num_Caso, Cod_Accion, Descripcion, Parametro, Mensaje);
        }

        public Task<object[]> ListaCasos(string Usuario, string Password, string Filtro, string Agrupacion, string Orden, string Listado, string Mensaje)
        {
            return ClMaestros.ListaCasos(Usuario, Password, Filtro, Agrupacion, Orden, Listado, Mensaje);
        }

        public Task<object[]> DetalleCasos(string Usuario, string Password, string Num_Caso, string Listado, string Mensaje)
        {
            return ClMaestros.DetalleCasos(Usuario, Password, Num_Caso, Listado, Mensaje);
        }

        /// <summary>
        /// Generic entry point selected by the Funcion name; MainPage calls it with
        /// "ValidarVersion" and an empty filter to fetch version parameters.
        /// </summary>
        public Task<object[]> EjecutarFuncion(string Usuario, string Password, string Funcion, string Filtro, string Listado, string Mensaje)
        {
            return ClMaestros.EjecutarFuncion(Usuario, Password, Funcion, Filtro, Listado, Mensaje);
        }

        public Task<object[]> Login(string Usuario, string Password, string Listado, string Mensaje)
        {
            return ClMaestros.Login(Usuario, Password, Listado, Mensaje);
        }

    }
}
