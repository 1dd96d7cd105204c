// Stand-in for the AppMovil SOAP web service: the state it keeps, seeded from datos.json.
using System.Collections.Generic;

namespace AppMovil
{
    public class Datos
    {
        public string AppKey;
        public Dictionary<string, string> Version = new Dictionary<string, string>();
        public List<ReglaD> Reglas = new List<ReglaD>();
        public List<PublicidadD> Publicidad = new List<PublicidadD>();
        public List<EmpresaD> Empresas = new List<EmpresaD>();
        public List<SistemaD> Sistemas = new List<SistemaD>();
        public List<UsuarioD> Usuarios = new List<UsuarioD>();
        public List<CasoD> Casos = new List<CasoD>();
        public List<DetalleD> Detalles = new List<DetalleD>();
        public List<ArchivoD> Archivos = new List<ArchivoD>();
        public List<NotificacionD> Notificaciones = new List<NotificacionD>();
    }

    public class ReglaD { public string Cod_Regla; public string Texto; }
    public class PublicidadD { public string Aleatorio; public string URL; }
    public class EmpresaD { public string Cod_Cliente; public string Nombre; public string Imagen; }
    public class SistemaD { public string Cod_Proyecto; public string Cod_Software; public string Cod_Cliente; public string Nombre; }

    public class UsuarioD
    {
        public string Id_Usuario, Password, Nombre, NomImpresion, Cod_Cliente, Status, Email, Telefono, ReqCambPwd, TipoValid, Imagen, Nivel;
        public int Cod_Perfil;
        /// <summary>Profiles 1 and 2 are the help desk's staff; any other is a customer's user.</summary>
        public bool EsPersonal => Cod_Perfil == 1 || Cod_Perfil == 2;
    }

    public class CasoD
    {
        public string Num_Caso, Id_Usuario, Cod_Cliente, Cod_Proyecto, Asunto, Descripcion, Status, FechaIngreso, UsuarioAsignado;
    }

    public class DetalleD
    {
        public string Num_Caso, Usuario, Fecha, Cod_Accion, Descripcion, Parametro;
        public int idx;
    }

    public class ArchivoD
    {
        public string Num_Caso, Cod_Imagen, Tipo, Extension, FechaReg, NombreArchivo, Url;
    }

    public class NotificacionD
    {
        public string Id_Notificacion, Id_Usuario, Titulo, TipoNotificacion, Status, Fecha, FechaEnvio, FechaLec, Mensaje, ID_Referencia, Origen;
    }
}
