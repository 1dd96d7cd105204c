/*
 * Declares an asynchronous contract for helpdesk operations covering account data, profile
 * changes, cases, attachments and login. Every member returns a Task of object array and takes
 * Mensaje last. Thirteen of the fifteen take Usuario and Password first; Reglas and Publicidad
 * take neither.
 */
using System.Threading.Tasks;

namespace HelpDesk.WS
{
    public interface XClsMaestros
    {
        Task<object[]> Reglas(string Listado, string Mensaje);
        Task<object[]> Notificacion(string Usuario, string Password, string Listado, string Mensaje);
        Task<object[]> Publicidad(string Listado, string Mensaje);
        Task<object[]> DatosGenerales(string Usuario, string Password, string Listado, string Mensaje);
        Task<object[]> CambiarPassword(string Usuario, string Password, string PasswordN, string Mensaje);
        Task<object[]> ModificarUsuario(string Usuario, string Password, string Nombre, string Telefono, string Mail, string Mensaje);
        /// <summary>
        /// The image bytes arrive without an extension, unlike AgregarImgCaso.
        /// </summary>
        Task<object[]> ModificarUsuarioImg(string Usuario, string Password, byte[] Archivo, string Mensaje);
        Task<object[]> DatosUsuario(string Usuario, string Password, string UsuarioBusq, string Listado, string Mensaje);
        /// <summary>
        /// Num_Caso is passed in here as well, and the same case identifier is what AgregarImgCaso,
        /// AgregarDetalleCaso and DetalleCasos take.
        /// </summary>
        Task<object[]> CrearCaso(string Usuario, string Password, string Cod_Cliente, string Cod_Proyecto, string Asunto, string Descripcion, string Num_Caso, string Mensaje);
        Task<object[]> AgregarImgCaso(string Usuario, string Password, string Num_Caso, byte[] Archivo, string Ext, string Mensaje);
        Task<object[]> AgregarDetalleCaso(string Usuario, string Password, string Num_Caso, string Cod_Accion, string Descripcion, string Parametro, string Mensaje);
        Task<object[]> ListaCasos(string Usuario, string Password, string Filtro, string Agrupacion, string Orden, string Listado, string Mensaje);
        Task<object[]> DetalleCasos(string Usuario, string Password, string Num_Caso, string Listado, string Mensaje);
        /// <summary>
        /// The operation is chosen by the Funcion string rather than by a typed member, so a caller
        /// can't tell its result layout from this signature.
        /// </summary>
        Task<object[]> EjecutarFuncion(string Usuario, string Password, string Funcion, string Filtro, string Listado, string Mensaje);
        Task<object[]> Login(string Usuario, string Password, string Listado, string Mensaje);
    }
}
