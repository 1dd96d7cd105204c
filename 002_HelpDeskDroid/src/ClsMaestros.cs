/*
 * Turns each operation of the AppMovil web service proxy into an awaitable call that returns the
 * service's object[] reply. Every public method follows the same path: it calls the proxy's Begin
 * method with its arguments and a null callback and state, hands the resulting IAsyncResult and
 * the matching End method to Task.Factory.FromAsync, and awaits the task. Any exception, whether
 * thrown by Begin or surfacing from End, is caught and turned into a three-slot fallback array, so
 * callers get an array back instead of the exception. All methods share one proxy instance, built
 * with its timeout in the constructor, and one field that holds the last fallback array built.
 */
using System;
using System.Threading.Tasks;

namespace HelpDesk.Droid
{
    /// <summary>
    /// Callers can test slot 0 for false to spot the fallback array; a reply from the service is
    /// passed back exactly as the End method returns it, with no checking here.
    /// </summary>
    public class ClsMaestros:HelpDesk.WS.XClsMaestros
    {
        public ClsMaestros()
        {
            // The proxy is built once per ClsMaestros, so every call through one instance shares
            // its settings, including the timeout set on the next line before any request is made.
            ClsDatos = new HelpDesk.Droid.WSMovil.AppMovil();
            this.ClsDatos.Timeout = 99999999;
        }

        /// <summary>
        /// Proxy exposing the Begin/End pairs used below; it is private, so all service access from
        /// this class goes through these wrapper methods.
        /// </summary>
        private HelpDesk.Droid.WSMovil.AppMovil ClsDatos;
        /// <summary>
        /// Reused by every catch block: each failure replaces it with a new three-slot array and
        /// returns that array, so after a failure it holds the most recent fallback.
        /// </summary>
        private object[] resultado;

        #region Reglas, Login

        //Reglas
        public async Task<object[]> Reglas(string Listado, string Mensaje)
        {
            // The try covers the whole call, so a synchronous exception from BeginReglas, raised
            // while FromAsync's arguments are evaluated, is handled the same way as an
            // asynchronous one from EndReglas.
            try
            {
                // BeginReglas starts the request at once; FromAsync calls EndReglas when the
                // IAsyncResult completes, and its object[] becomes the awaited result.
                return await Task.Factory
                .FromAsync(ClsDatos.BeginReglas(Listado, Mensaje, null, null), ClsDatos.EndReglas);
            }
            catch (Exception ex)
            {
                // Fallback shape shared by every method: slot 0 false, slot 1 an empty string,
                // slot 2 the message; for example a failure with message "timeout" yields {false,
                // "", "Catch Android: timeout"}.
                resultado = new object[3];
                resultado[0] = false;
                resultado[1] = "";
                resultado[2] = "Catch Android: " + ex.Message;
                return resultado;
            }
        }

        //Notificación
        public async Task<object[]> Notificacion(string Usuario, string Password, string Listado, string Mensaje)
        {
            try
            {
                // Same Begin/End bridge as Reglas, with Usuario and Password sent ahead of Listado
                // and Mensaje.
                return await Task.Factory
                .FromAsync(ClsDatos.BeginNotificacion(Usuario, Password, Listado, Mensaje, null, null), ClsDatos.EndNotificacion);
            }
            catch (Exception ex)
            {
                resultado = new object[3];
                resultado[0] = false;
                resultado[1] = "";
                resultado[2] = "Catch Android: " + ex.Message;
                return resultado;
            }
        }

        //Publicidad
        public async Task<object[]> Publicidad(string Listado, string Mensaje)
        {
            try
            {
                // Takes the same two arguments as Reglas and follows its path exactly, only
                // against the Publicidad operation.
                return await Task.Factory
                .FromAsync(ClsDatos.BeginPublicidad(Listado, Mensaje, null, null), ClsDatos.EndPublicidad);
            }
            catch (Exception ex)
            {
                resultado = new object[3];
                resultado[0] = false;
                resultado[1] = "";
                resultado[2] = "Catch Android: " + ex.Message;
                return resultado;
            }
        }

        //DatosGenerales
        public async Task<object[]> DatosGenerales(string Usuario, string Password, string Listado, string Mensaje)
        {
            try
            {
                // Argument order must match BeginDatosGenerales; all four are strings, so a swap
                // would still compile.
                return await Task.Factory
                .FromAsync(ClsDatos.BeginDatosGenerales(Usuario, Password, Listado, Mensaje, null, null), ClsDatos.EndDatosGenerales);
            }
            catch (Exception ex)
            {
                resultado = new object[3];
                resultado[0] = false;
                resultado[1] = "";
                resultado[2] = "Catch Android: " + ex.Message;
                return resultado;
            }
        }

        //CambiarPassword
        public async Task<object[]> CambiarPassword(string Usuario, string Password, string PasswordN, string Mensaje)
        {
            try
            {
                // PasswordN travels in the third slot after the current Password; the compiler
                // cannot tell the two strings apart, so keep their order.
                return await Task.Factory
                .FromAsync(ClsDatos.BeginCambiarPassword(Usuario, Password, PasswordN, Mensaje, null, null), ClsDatos.EndCambiarPassword);
            }
            catch (Exception ex)
            {
                resultado = new object[3];
                resultado[0] = false;
                resultado[1] = "";
                resultado[2] = "Catch Android: " + ex.Message;
                return resultado;
            }
        }

        //ModificarUsuario
        public async Task<object[]> ModificarUsuario(string Usuario, string Password, string Nombre, string Telefono, string Mail, string Mensaje)
        {
            try
            {
                // Six strings are forwarded by position; Nombre, Telefono and Mail sit between the
                // credentials and Mensaje.
                return await Task.Factory
                .FromAsync(ClsDatos.BeginModificarUsuario(Usuario, Password, Nombre, Telefono, Mail, Mensaje, null, null), ClsDatos.EndModificarUsuario);
            }
            catch (Exception ex)
            {
                resultado = new object[3];
                resultado[0] = false;
                resultado[1] = "";
                resultado[2] = "Catch Android: " + ex.Message;
                return resultado;
            }
        }

        //ModificarUsuarioImg
        public async Task<object[]> ModificarUsuarioImg(string Usuario, string Password, byte[] Archivo, string Mensaje)
        {
            try
            {
                // Archivo is passed to the proxy as given, with no size or null check here; any
                // failure during the request lands in the fallback array below.
                return await Task.Factory
                .FromAsync(ClsDatos.BeginModificarUsuarioImg(Usuario, Password, Archivo, Mensaje, null, null), ClsDatos.EndModificarUsuarioImg);
            }
            catch (Exception ex)
            {
                resultado = new object[3];
                resultado[0] = false;
                resultado[1] = "";
                resultado[2] = "Catch Android: " + ex.Message;
                return resultado;
            }
        }

        //DatosUsuario
        public async Task<object[]> DatosUsuario(string Usuario, string Password, string UsuarioBusq, string Listado, string Mensaje)
        {
            try
            {
                // UsuarioBusq is a separate argument from Usuario, so the caller's credentials and
                // the searched user travel apart.
                return await Task.Factory
                .FromAsync(ClsDatos.BeginDatosUsuario(Usuario, Password, UsuarioBusq, Listado, Mensaje, null, null), ClsDatos.EndDatosUsuario);
            }
            catch (Exception ex)
            {
                resultado = new object[3];
                resultado[0] = false;
                resultado[1] = "";
                resultado[2] = "Catch Android: " + ex.Message;
                return resultado;
            }
        }

        //CrearCaso
        public async Task<object[]> CrearCaso(string Usuario, string Password, string Cod_Cliente, string Cod_Proyecto, string Asunto, string Descripcion, string Num_Caso, string Mensaje)
        {
            try
            {
                // Seven strings go straight to BeginCrearCaso ahead of Mensaje; a failure returns
                // the standard fallback array rather than a case result.
                return await Task.Factory
                .FromAsync(ClsDatos.BeginCrearCaso(Usuario, Password, Cod_Cliente, Cod_Proyecto, Asunto, Descripcion, Num_Caso, Mensaje, null, null), ClsDatos.EndCrearCaso);             
            }
            catch(Exception ex)
            {
                resultado = new object[3];
                resultado[0] = false;
                resultado[1] = "";
                resultado[2] = "Catch Android: " + ex.Message;
                return resultado;
            }
        }

        //AgregarImgCaso
        public async Task<object[]> AgregarImgCaso(string Usuario, string Password, string Num_Caso, byte[] Archivo, string Ext ,string Mensaje)
        {
            try
            {
                // Archivo and Ext are passed side by side after Num_Caso; nothing here checks that
                // Ext fits the bytes.
                return await Task.Factory.FromAsync(ClsDatos.BeginAgregarImgCaso(Usuario, Password, Num_Caso, Archivo, Ext, Mensaje, null, null), ClsDatos.EndAgregarImgCaso);
            }
            catch(Exception ex)
            {
                resultado = new object[3];
                resultado[0] = false;
                resultado[1] = "";
                resultado[2] = "Catch Android: " + ex.Message;
                return resultado;
            }
        }

        //AgregarDetalleCaso
        public async Task<object[]> AgregarDetalleCaso(string Usuario, string Password, string Num_Caso, string Cod_Accion, string Descripcion, string Parametro,string Mensaje)
        {
            try
            {
                // Cod_Accion, Descripcion and Parametro follow Num_Caso in that order before
                // Mensaje.
                return await Task.Factory
                .FromAsync(ClsDatos.BeginAgregarDetalleCaso(Usuario, Password, Num_Caso, Cod_Accion, Descripcion, Parametro, Mensaje, null, null), ClsDatos.EndAgregarDetalleCaso);
            }
            catch(Exception ex)
            {
                resultado = new object[3];
                resultado[0] = false;
                resultado[1] = "";
                resultado[2] = "Catch Android: " + ex.Message;
                return resultado;
            }
        }

        //ListaCasos
        public async Task<object[]> ListaCasos(string Usuario, string Password, string Filtro, string Agrupacion, string Orden, string Listado, string Mensaje)
        {
            try
            {
                // Filtro, Agrupacion and Orden are passed through unaltered; this method does no
                // filtering or ordering of its own.
                return await Task.Factory
                .FromAsync(ClsDatos.BeginListaCasos(Usuario, Password,Filtro ,Agrupacion ,Orden, Listado, Mensaje, null, null), ClsDatos.EndListaCasos);
            }
            catch (Exception ex)
            {
                resultado = new object[3];
                resultado[0] = false;
                resultado[1] = "";
                resultado[2] = "Catch Android: " + ex.Message;
                return resultado;
            }
        }

        //DetalleCasos
        public async Task<object[]> DetalleCasos(string Usuario, string Password, string Num_Caso, string Listado, string Mensaje)
        {
            try
            {
                // The result is handed back exactly as EndDetalleCasos produces it for the given
                // Num_Caso.
                return await Task.Factory
                .FromAsync(ClsDatos.BeginDetalleCasos(Usuario, Password, Num_Caso, Listado, Mensaje, null, null), ClsDatos.EndDetalleCasos);
            }
            catch (Exception ex)
            {
                resultado = new object[3];
                resultado[0] = false;
                resultado[1] = "";
                resultado[2] = "Catch Android: " + ex.Message;
                return resultado;
            }
        }

        //EjecutarFuncion
        public async Task<object[]> EjecutarFuncion(string Usuario, string Password, string Funcion, string Filtro, string Listado, string Mensaje)
        {
            try
            {
                // Funcion and Filtro are forwarded as plain strings; this class neither inspects
                // nor restricts the value Funcion holds.
                return await Task.Factory
                .FromAsync(ClsDatos.BeginEjecutarFuncion(Usuario, Password,Funcion ,Filtro , Listado, Mensaje, null, null), ClsDatos.EndEjecutarFuncion);
            }
            catch (Exception ex)
            {
                resultado = new object[3];
                resultado[0] = false;
                resultado[1] = "";
                resultado[2] = "Catch Android: " + ex.Message;
                return resultado;
            }
        }

        //Login
        public async Task<object[]> Login(string Usuario, string Password, string Listado, string Mensaje )
        {
            try
            {
                // A failed login request yields slot 0 false, the same signal as a failure in any
                // other method here.
                return await Task.Factory
                .FromAsync(ClsDatos.BeginLogin(Usuario, Password, Listado, Mensaje, null, null), ClsDatos.EndLogin);
            }
            catch (Exception ex)
            {
                resultado = new object[3];
                resultado[0] = false;
                resultado[1] = "";
                resultado[2] = "Catch Android: " + ex.Message;
                return resultado;
            }
        }
        #endregion
    }
    
}
