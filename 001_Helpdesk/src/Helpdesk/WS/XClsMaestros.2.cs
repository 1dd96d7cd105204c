/*
 * Declares a contract of asynchronous operations, each returning a Task that completes with an
 * untyped object array, so callers must know and cast each element's type themselves. Credentials
 * and a trailing Mensaje string recur across the signatures, but the interface fixes no call order
 * or shared state.
 */
using System;
using System.Threading.Tasks;

namespace HelpDesk.WS
{
    public interface XClsMaestros
    {
        /// <summary>
        /// Reglas and Publicidad are the only members that take no Usuario and Password pair; every
        /// member ends with a Mensaje string.
        /// </summary>
        Task<Object[]> Reglas(string Listado, string Mensaje);
        Task<Object[]> Notificacion(string Usuario, string Password, string Listado, string Mensaje);
        Task<Object[]> Publicidad(string Listado, string Mensaje);
        Task<Object[]> DatosGenerales(string Usuario, string Password, string Listado, string Mensaje);
        Task<Object[]> CambiarPassword(string Usuario, string Password, string PasswordN, string Mensaje);
        Task<Object[]> ModificarUsuario(string Usuario, string Password, string Nombre, string Telefono, string Mail, string Mensaje);
        /// <summary>
        /// ModificarUsuarioImg and AgregarImgCaso are the only members taking raw bytes;
        /// AgregarImgCaso also passes Ext alongside its array.
        /// </summary>
        Task<Object[]> ModificarUsuarioImg(string Usuario, string Password, Byte[] Archivo, string Mensaje);
        Task<Object[]> DatosUsuario(string Usuario, string Password, string UsuarioBusq, string Listado, string Mensaje);
        /// <summary>
        /// CrearCaso receives Num_Caso as a string input, the same parameter name that
        /// AgregarImgCaso, AgregarDetalleCaso and DetalleCasos take.
        /// </summary>
        Task<Object[]> CrearCaso(string Usuario, string Password, string Cod_Cliente, string Cod_Proyecto, string Asunto, string Descripcion, string Num_Caso, string Mensaje);
        Task<Object[]> AgregarImgCaso(string Usuario, string Password, string Num_Caso, Byte[] Archivo, string Ext, string Mensaje);
        Task<Object[]> AgregarDetalleCaso(string Usuario, string Password, string Num_Caso, string Cod_Accion, string Descripcion, string Parametro, string Mensaje);
        Task<Object[]> ListaCasos(string Usuario, string Password, string Filtro, string Agrupacion, string Orden, string Listado, string Mensaje);
        Task<Object[]> DetalleCasos(string Usuario, string Password, string Num_Caso, string Listado, string Mensaje);
        Task<Object[]> EjecutarFuncion(string Usuario, string Password, string Funcion, string Filtro, string Listado, string Mensaje);
        Task<Object[]> Login(string Usuario, string Password, string Listado, string Mensaje);
    }
}
