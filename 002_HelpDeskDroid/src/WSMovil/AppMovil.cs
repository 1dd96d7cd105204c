namespace HelpDesk.Droid.WSMovil {
    using System;
    using System.Web.Services;
    using System.Diagnostics;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    using System.ComponentModel;
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Web.Services.WebServiceBindingAttribute(Name="AppMovilSoap", Namespace="http://tempuri.org/WSShowRooms/Clientes")]
    public class AppMovil : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        private System.Threading.SendOrPostCallback ReglasOperationCompleted;
        
        private System.Threading.SendOrPostCallback NotificacionOperationCompleted;
        
        private System.Threading.SendOrPostCallback PublicidadOperationCompleted;
        
        private System.Threading.SendOrPostCallback DatosGeneralesOperationCompleted;
        
        private System.Threading.SendOrPostCallback LoginOperationCompleted;
        
        private System.Threading.SendOrPostCallback CambiarPasswordOperationCompleted;
        
        private System.Threading.SendOrPostCallback ModificarUsuarioOperationCompleted;
        
        private System.Threading.SendOrPostCallback ModificarUsuarioImgOperationCompleted;
        
        private System.Threading.SendOrPostCallback DatosUsuarioOperationCompleted;
        
        private System.Threading.SendOrPostCallback CrearCasoOperationCompleted;
        
        private System.Threading.SendOrPostCallback AgregarImgCasoOperationCompleted;
        
        private System.Threading.SendOrPostCallback AgregarDetalleCasoOperationCompleted;
        
        private System.Threading.SendOrPostCallback ListaCasosOperationCompleted;
        
        private System.Threading.SendOrPostCallback DetalleCasosOperationCompleted;
        
        private System.Threading.SendOrPostCallback EjecutarFuncionOperationCompleted;
        
        private bool useDefaultCredentialsSetExplicitly;
        
        /// <summary>
        /// The AppMovilUrl setting, read before the first proxy exists: under mono the base constructor
        /// switches the configuration system, after which the application's settings no longer show.
        /// </summary>
        private static readonly string UrlConfigurada;
        
        static AppMovil() {
            UrlConfigurada = System.Configuration.ConfigurationManager.AppSettings["AppMovilUrl"];
        }
        
        public AppMovil() {
            this.Url = UrlConfigurada ?? "https://service.example/wsmovil/appmovil.asmx";
            if ((this.IsLocalFileSystemWebService(this.Url) == true)) {
                this.UseDefaultCredentials = true;
                this.useDefaultCredentialsSetExplicitly = false;
            }
            else {
                this.useDefaultCredentialsSetExplicitly = true;
            }
        }
        
        public new string Url {
            get {
                return base.Url;
            }
            set {
                if ((((this.IsLocalFileSystemWebService(base.Url) == true) 
                            && (this.useDefaultCredentialsSetExplicitly == false)) 
                            && (this.IsLocalFileSystemWebService(value) == false))) {
                    base.UseDefaultCredentials = false;
                }
                base.Url = value;
            }
        }
        
        public new bool UseDefaultCredentials {
            get {
                return base.UseDefaultCredentials;
            }
            set {
                base.UseDefaultCredentials = value;
                this.useDefaultCredentialsSetExplicitly = true;
            }
        }
        
        public event ReglasCompletedEventHandler ReglasCompleted;
        
        public event NotificacionCompletedEventHandler NotificacionCompleted;
        
        public event PublicidadCompletedEventHandler PublicidadCompleted;
        
        public event DatosGeneralesCompletedEventHandler DatosGeneralesCompleted;
        
        public event LoginCompletedEventHandler LoginCompleted;
        
        public event CambiarPasswordCompletedEventHandler CambiarPasswordCompleted;
        
        public event ModificarUsuarioCompletedEventHandler ModificarUsuarioCompleted;
        
        public event ModificarUsuarioImgCompletedEventHandler ModificarUsuarioImgCompleted;
        
        public event DatosUsuarioCompletedEventHandler DatosUsuarioCompleted;
        
        public event CrearCasoCompletedEventHandler CrearCasoCompleted;
        
        public event AgregarImgCasoCompletedEventHandler AgregarImgCasoCompleted;
        
        public event AgregarDetalleCasoCompletedEventHandler AgregarDetalleCasoCompleted;
        
        public event ListaCasosCompletedEventHandler ListaCasosCompleted;
        
        public event DetalleCasosCompletedEventHandler DetalleCasosCompleted;
        
        public event EjecutarFuncionCompletedEventHandler EjecutarFuncionCompleted;
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/WSShowRooms/Clientes/Reglas", RequestNamespace="http://tempuri.org/WSShowRooms/Clientes", ResponseNamespace="http://tempuri.org/WSShowRooms/Clientes", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool Reglas(ref string Listado, ref string Mensaje) {
            object[] results = this.Invoke("Reglas", new object[] {
                        Listado,
                        Mensaje});
            Listado = ((string)(results[1]));
            Mensaje = ((string)(results[2]));
            return ((bool)(results[0]));
        }
        
        public void ReglasAsync(string Listado, string Mensaje) {
            this.ReglasAsync(Listado, Mensaje, null);
        }
        
        public void ReglasAsync(string Listado, string Mensaje, object userState) {
            if ((this.ReglasOperationCompleted == null)) {
                this.ReglasOperationCompleted = new System.Threading.SendOrPostCallback(this.OnReglasOperationCompleted);
            }
            this.InvokeAsync("Reglas", new object[] {
                        Listado,
                        Mensaje}, this.ReglasOperationCompleted, userState);
        }
        
        private void OnReglasOperationCompleted(object arg) {
            if ((this.ReglasCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ReglasCompleted(this, new ReglasCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/WSShowRooms/Clientes/Notificacion", RequestNamespace="http://tempuri.org/WSShowRooms/Clientes", ResponseNamespace="http://tempuri.org/WSShowRooms/Clientes", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool Notificacion(string Usuario, string Password, ref string Listado, ref string Mensaje) {
            object[] results = this.Invoke("Notificacion", new object[] {
                        Usuario,
                        Password,
                        Listado,
                        Mensaje});
            Listado = ((string)(results[1]));
            Mensaje = ((string)(results[2]));
            return ((bool)(results[0]));
        }
        
        public void NotificacionAsync(string Usuario, string Password, string Listado, string Mensaje) {
            this.NotificacionAsync(Usuario, Password, Listado, Mensaje, null);
        }
        
        public void NotificacionAsync(string Usuario, string Password, string Listado, string Mensaje, object userState) {
            if ((this.NotificacionOperationCompleted == null)) {
                this.NotificacionOperationCompleted = new System.Threading.SendOrPostCallback(this.OnNotificacionOperationCompleted);
            }
            this.InvokeAsync("Notificacion", new object[] {
                        Usuario,
                        Password,
                        Listado,
                        Mensaje}, this.NotificacionOperationCompleted, userState);
        }
        
        private void OnNotificacionOperationCompleted(object arg) {
            if ((this.NotificacionCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.NotificacionCompleted(this, new NotificacionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/WSShowRooms/Clientes/Publicidad", RequestNamespace="http://tempuri.org/WSShowRooms/Clientes", ResponseNamespace="http://tempuri.org/WSShowRooms/Clientes", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool Publicidad(ref string Listado, ref string Mensaje) {
            object[] results = this.Invoke("Publicidad", new object[] {
                        Listado,
                        Mensaje});
            Listado = ((string)(results[1]));
            Mensaje = ((string)(results[2]));
            return ((bool)(results[0]));
        }
        
        public void PublicidadAsync(string Listado, string Mensaje) {
            this.PublicidadAsync(Listado, Mensaje, null);
        }
        
        public void PublicidadAsync(string Listado, string Mensaje, object userState) {
            if ((this.PublicidadOperationCompleted == null)) {
                this.PublicidadOperationCompleted = new System.Threading.SendOrPostCallback(this.OnPublicidadOperationCompleted);
            }
            this.InvokeAsync("Publicidad", new object[] {
                        Listado,
                        Mensaje}, this.PublicidadOperationCompleted, userState);
        }
        
        private void OnPublicidadOperationCompleted(object arg) {
            if ((this.PublicidadCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.PublicidadCompleted(this, new PublicidadCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/WSShowRooms/Clientes/DatosGenerales", RequestNamespace="http://tempuri.org/WSShowRooms/Clientes", ResponseNamespace="http://tempuri.org/WSShowRooms/Clientes", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool DatosGenerales(string Usuario, string Password, ref string Listado, ref string Mensaje) {
            object[] results = this.Invoke("DatosGenerales", new object[] {
                        Usuario,
                        Password,
                        Listado,
                        Mensaje});
            Listado = ((string)(results[1]));
            Mensaje = ((string)(results[2]));
            return ((bool)(results[0]));
        }
        
        public void DatosGeneralesAsync(string Usuario, string Password, string Listado, string Mensaje) {
            this.DatosGeneralesAsync(Usuario, Password, Listado, Mensaje, null);
        }
        
        public void DatosGeneralesAsync(string Usuario, string Password, string Listado, string Mensaje, object userState) {
            if ((this.DatosGeneralesOperationCompleted == null)) {
                this.DatosGeneralesOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDatosGeneralesOperationCompleted);
            }
            this.InvokeAsync("DatosGenerales", new object[] {
                        Usuario,
                        Password,
                        Listado,
                        Mensaje}, this.DatosGeneralesOperationCompleted, userState);
        }
        
        private void OnDatosGeneralesOperationCompleted(object arg) {
            if ((this.DatosGeneralesCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.DatosGeneralesCompleted(this, new DatosGeneralesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/WSShowRooms/Clientes/Login", RequestNamespace="http://tempuri.org/WSShowRooms/Clientes", ResponseNamespace="http://tempuri.org/WSShowRooms/Clientes", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool Login(string Usuario, string Password, ref string Listado, ref string Mensaje) {
            object[] results = this.Invoke("Login", new object[] {
                        Usuario,
                        Password,
                        Listado,
                        Mensaje});
            Listado = ((string)(results[1]));
            Mensaje = ((string)(results[2]));
            return ((bool)(results[0]));
        }
        
        public void LoginAsync(string Usuario, string Password, string Listado, string Mensaje) {
            this.LoginAsync(Usuario, Password, Listado, Mensaje, null);
        }
        
        public void LoginAsync(string Usuario, string Password, string Listado, string Mensaje, object userState) {
            if ((this.LoginOperationCompleted == null)) {
                this.LoginOperationCompleted = new System.Threading.SendOrPostCallback(this.OnLoginOperationCompleted);
            }
            this.InvokeAsync("Login", new object[] {
                        Usuario,
                        Password,
                        Listado,
                        Mensaje}, this.LoginOperationCompleted, userState);
        }
        
        private void OnLoginOperationCompleted(object arg) {
            if ((this.LoginCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.LoginCompleted(this, new LoginCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/WSShowRooms/Clientes/CambiarPassword", RequestNamespace="http://tempuri.org/WSShowRooms/Clientes", ResponseNamespace="http://tempuri.org/WSShowRooms/Clientes", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool CambiarPassword(string Usuario, string Password, string PasswordN, ref string Mensaje) {
            object[] results = this.Invoke("CambiarPassword", new object[] {
                        Usuario,
                        Password,
                        PasswordN,
                        Mensaje});
            Mensaje = ((string)(results[1]));
            return ((bool)(results[0]));
        }
        
        public void CambiarPasswordAsync(string Usuario, string Password, string PasswordN, string Mensaje) {
            this.CambiarPasswordAsync(Usuario, Password, PasswordN, Mensaje, null);
        }
        
        public void CambiarPasswordAsync(string Usuario, string Password, string PasswordN, string Mensaje, object userState) {
            if ((this.CambiarPasswordOperationCompleted == null)) {
                this.CambiarPasswordOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCambiarPasswordOperationCompleted);
            }
            this.InvokeAsync("CambiarPassword", new object[] {
                        Usuario,
                        Password,
                        PasswordN,
                        Mensaje}, this.CambiarPasswordOperationCompleted, userState);
        }
        
        private void OnCambiarPasswordOperationCompleted(object arg) {
            if ((this.CambiarPasswordCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CambiarPasswordCompleted(this, new CambiarPasswordCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/WSShowRooms/Clientes/ModificarUsuario", RequestNamespace="http://tempuri.org/WSShowRooms/Clientes", ResponseNamespace="http://tempuri.org/WSShowRooms/Clientes", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool ModificarUsuario(string Usuario, string Password, string Nombre, string Telefono, string Mail, ref string Mensaje) {
            object[] results = this.Invoke("ModificarUsuario", new object[] {
                        Usuario,
                        Password,
                        Nombre,
                        Telefono,
                        Mail,
                        Mensaje});
            Mensaje = ((string)(results[1]));
            return ((bool)(results[0]));
        }
        
        public void ModificarUsuarioAsync(string Usuario, string Password, string Nombre, string Telefono, string Mail, string Mensaje) {
            this.ModificarUsuarioAsync(Usuario, Password, Nombre, Telefono, Mail, Mensaje, null);
        }
        
        public void ModificarUsuarioAsync(string Usuario, string Password, string Nombre, string Telefono, string Mail, string Mensaje, object userState) {
            if ((this.ModificarUsuarioOperationCompleted == null)) {
                this.ModificarUsuarioOperationCompleted = new System.Threading.SendOrPostCallback(this.OnModificarUsuarioOperationCompleted);
            }
            this.InvokeAsync("ModificarUsuario", new object[] {
                        Usuario,
                        Password,
                        Nombre,
                        Telefono,
                        Mail,
                        Mensaje}, this.ModificarUsuarioOperationCompleted, userState);
        }
        
        private void OnModificarUsuarioOperationCompleted(object arg) {
            if ((this.ModificarUsuarioCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ModificarUsuarioCompleted(this, new ModificarUsuarioCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/WSShowRooms/Clientes/ModificarUsuarioImg", RequestNamespace="http://tempuri.org/WSShowRooms/Clientes", ResponseNamespace="http://tempuri.org/WSShowRooms/Clientes", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool ModificarUsuarioImg(string Usuario, string Password, [System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")] byte[] Archivo, ref string Mensaje) {
            object[] results = this.Invoke("ModificarUsuarioImg", new object[] {
                        Usuario,
                        Password,
                        Archivo,
                        Mensaje});
            Mensaje = ((string)(results[1]));
            return ((bool)(results[0]));
        }
        
        public void ModificarUsuarioImgAsync(string Usuario, string Password, byte[] Archivo, string Mensaje) {
            this.ModificarUsuarioImgAsync(Usuario, Password, Archivo, Mensaje, null);
        }
        
        public void ModificarUsuarioImgAsync(string Usuario, string Password, byte[] Archivo, string Mensaje, object userState) {
            if ((this.ModificarUsuarioImgOperationCompleted == null)) {
                this.ModificarUsuarioImgOperationCompleted = new System.Threading.SendOrPostCallback(this.OnModificarUsuarioImgOperationCompleted);
            }
            this.InvokeAsync("ModificarUsuarioImg", new object[] {
                        Usuario,
                        Password,
                        Archivo,
                        Mensaje}, this.ModificarUsuarioImgOperationCompleted, userState);
        }
        
        private void OnModificarUsuarioImgOperationCompleted(object arg) {
            if ((this.ModificarUsuarioImgCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ModificarUsuarioImgCompleted(this, new ModificarUsuarioImgCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/WSShowRooms/Clientes/DatosUsuario", RequestNamespace="http://tempuri.org/WSShowRooms/Clientes", ResponseNamespace="http://tempuri.org/WSShowRooms/Clientes", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool DatosUsuario(string Usuario, string Password, string UsuarioBusq, ref string Listado, ref string Mensaje) {
            object[] results = this.Invoke("DatosUsuario", new object[] {
                        Usuario,
                        Password,
                        UsuarioBusq,
                        Listado,
                        Mensaje});
            Listado = ((string)(results[1]));
            Mensaje = ((string)(results[2]));
            return ((bool)(results[0]));
        }
        
        public void DatosUsuarioAsync(string Usuario, string Password, string UsuarioBusq, string Listado, string Mensaje) {
            this.DatosUsuarioAsync(Usuario, Password, UsuarioBusq, Listado, Mensaje, null);
        }
        
        public void DatosUsuarioAsync(string Usuario, string Password, string UsuarioBusq, string Listado, string Mensaje, object userState) {
            if ((this.DatosUsuarioOperationCompleted == null)) {
                this.DatosUsuarioOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDatosUsuarioOperationCompleted);
            }
            this.InvokeAsync("DatosUsuario", new object[] {
                        Usuario,
                        Password,
                        UsuarioBusq,
                        Listado,
                        Mensaje}, this.DatosUsuarioOperationCompleted, userState);
        }
        
        private void OnDatosUsuarioOperationCompleted(object arg) {
            if ((this.DatosUsuarioCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.DatosUsuarioCompleted(this, new DatosUsuarioCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/WSShowRooms/Clientes/CrearCaso", RequestNamespace="http://tempuri.org/WSShowRooms/Clientes", ResponseNamespace="http://tempuri.org/WSShowRooms/Clientes", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool CrearCaso(string Usuario, string Password, string Cod_Cliente, string Cod_Proyecto, string Asunto, string Descripcion, ref string Num_Caso, ref string Mensaje) {
            object[] results = this.Invoke("CrearCaso", new object[] {
                        Usuario,
                        Password,
                        Cod_Cliente,
                        Cod_Proyecto,
                        Asunto,
                        Descripcion,
                        Num_Caso,
                        Mensaje});
            Num_Caso = ((string)(results[1]));
            Mensaje = ((string)(results[2]));
            return ((bool)(results[0]));
        }
        
        public void CrearCasoAsync(string Usuario, string Password, string Cod_Cliente, string Cod_Proyecto, string Asunto, string Descripcion, string Num_Caso, string Mensaje) {
            this.CrearCasoAsync(Usuario, Password, Cod_Cliente, Cod_Proyecto, Asunto, Descripcion, Num_Caso, Mensaje, null);
        }
        
        public void CrearCasoAsync(string Usuario, string Password, string Cod_Cliente, string Cod_Proyecto, string Asunto, string Descripcion, string Num_Caso, string Mensaje, object userState) {
            if ((this.CrearCasoOperationCompleted == null)) {
                this.CrearCasoOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCrearCasoOperationCompleted);
            }
            this.InvokeAsync("CrearCaso", new object[] {
                        Usuario,
                        Password,
                        Cod_Cliente,
                        Cod_Proyecto,
                        Asunto,
                        Descripcion,
                        Num_Caso,
                        Mensaje}, this.CrearCasoOperationCompleted, userState);
        }
        
        private void OnCrearCasoOperationCompleted(object arg) {
            if ((this.CrearCasoCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CrearCasoCompleted(this, new CrearCasoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/WSShowRooms/Clientes/AgregarImgCaso", RequestNamespace="http://tempuri.org/WSShowRooms/Clientes", ResponseNamespace="http://tempuri.org/WSShowRooms/Clientes", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool AgregarImgCaso(string Usuario, string Password, string Num_Caso, [System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")] byte[] Archivo, string Ext, ref string Mensaje) {
            object[] results = this.Invoke("AgregarImgCaso", new object[] {
                        Usuario,
                        Password,
                        Num_Caso,
                        Archivo,
                        Ext,
                        Mensaje});
            Mensaje = ((string)(results[1]));
            return ((bool)(results[0]));
        }
        
        public void AgregarImgCasoAsync(string Usuario, string Password, string Num_Caso, byte[] Archivo, string Ext, string Mensaje) {
            this.AgregarImgCasoAsync(Usuario, Password, Num_Caso, Archivo, Ext, Mensaje, null);
        }
        
        public void AgregarImgCasoAsync(string Usuario, string Password, string Num_Caso, byte[] Archivo, string Ext, string Mensaje, object userState) {
            if ((this.AgregarImgCasoOperationCompleted == null)) {
                this.AgregarImgCasoOperationCompleted = new System.Threading.SendOrPostCallback(this.OnAgregarImgCasoOperationCompleted);
            }
            this.InvokeAsync("AgregarImgCaso", new object[] {
                        Usuario,
                        Password,
                        Num_Caso,
                        Archivo,
                        Ext,
                        Mensaje}, this.AgregarImgCasoOperationCompleted, userState);
        }
        
        private void OnAgregarImgCasoOperationCompleted(object arg) {
            if ((this.AgregarImgCasoCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.AgregarImgCasoCompleted(this, new AgregarImgCasoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/WSShowRooms/Clientes/AgregarDetalleCaso", RequestNamespace="http://tempuri.org/WSShowRooms/Clientes", ResponseNamespace="http://tempuri.org/WSShowRooms/Clientes", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool AgregarDetalleCaso(string Usuario, string Password, string Num_Caso, string Cod_Accion, string Descripcion, string Parametro, ref string Mensaje) {
            object[] results = this.Invoke("AgregarDetalleCaso", new object[] {
                        Usuario,
                        Password,
                        Num_Caso,
                        Cod_Accion,
                        Descripcion,
                        Parametro,
                        Mensaje});
            Mensaje = ((string)(results[1]));
            return ((bool)(results[0]));
        }
        
        public void AgregarDetalleCasoAsync(string Usuario, string Password, string Num_Caso, string Cod_Accion, string Descripcion, string Parametro, string Mensaje) {
            this.AgregarDetalleCasoAsync(Usuario, Password, Num_Caso, Cod_Accion, Descripcion, Parametro, Mensaje, null);
        }
        
        public void AgregarDetalleCasoAsync(string Usuario, string Password, string Num_Caso, string Cod_Accion, string Descripcion, string Parametro, string Mensaje, object userState) {
            if ((this.AgregarDetalleCasoOperationCompleted == null)) {
                this.AgregarDetalleCasoOperationCompleted = new System.Threading.SendOrPostCallback(this.OnAgregarDetalleCasoOperationCompleted);
            }
            this.InvokeAsync("AgregarDetalleCaso", new object[] {
                        Usuario,
                        Password,
                        Num_Caso,
                        Cod_Accion,
                        Descripcion,
                        Parametro,
                        Mensaje}, this.AgregarDetalleCasoOperationCompleted, userState);
        }
        
        private void OnAgregarDetalleCasoOperationCompleted(object arg) {
            if ((this.AgregarDetalleCasoCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.AgregarDetalleCasoCompleted(this, new AgregarDetalleCasoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/WSShowRooms/Clientes/ListaCasos", RequestNamespace="http://tempuri.org/WSShowRooms/Clientes", ResponseNamespace="http://tempuri.org/WSShowRooms/Clientes", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool ListaCasos(string Usuario, string Password, string Filtro, string Agrupacion, string Orden, ref string Listado, ref string Mensaje) {
            object[] results = this.Invoke("ListaCasos", new object[] {
                        Usuario,
                        Password,
                        Filtro,
                        Agrupacion,
                        Orden,
                        Listado,
                        Mensaje});
            Listado = ((string)(results[1]));
            Mensaje = ((string)(results[2]));
            return ((bool)(results[0]));
        }
        
        public void ListaCasosAsync(string Usuario, string Password, string Filtro, string Agrupacion, string Orden, string Listado, string Mensaje) {
            this.ListaCasosAsync(Usuario, Password, Filtro, Agrupacion, Orden, Listado, Mensaje, null);
        }
        
        public void ListaCasosAsync(string Usuario, string Password, string Filtro, string Agrupacion, string Orden, string Listado, string Mensaje, object userState) {
            if ((this.ListaCasosOperationCompleted == null)) {
                this.ListaCasosOperationCompleted = new System.Threading.SendOrPostCallback(this.OnListaCasosOperationCompleted);
            }
            this.InvokeAsync("ListaCasos", new object[] {
                        Usuario,
                        Password,
                        Filtro,
                        Agrupacion,
                        Orden,
                        Listado,
                        Mensaje}, this.ListaCasosOperationCompleted, userState);
        }
        
        private void OnListaCasosOperationCompleted(object arg) {
            if ((this.ListaCasosCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ListaCasosCompleted(this, new ListaCasosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/WSShowRooms/Clientes/DetalleCasos", RequestNamespace="http://tempuri.org/WSShowRooms/Clientes", ResponseNamespace="http://tempuri.org/WSShowRooms/Clientes", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool DetalleCasos(string Usuario, string Password, string Num_Caso, ref string Listado, ref string Mensaje) {
            object[] results = this.Invoke("DetalleCasos", new object[] {
                        Usuario,
                        Password,
                        Num_Caso,
                        Listado,
                        Mensaje});
            Listado = ((string)(results[1]));
            Mensaje = ((string)(results[2]));
            return ((bool)(results[0]));
        }
        
        public void DetalleCasosAsync(string Usuario, string Password, string Num_Caso, string Listado, string Mensaje) {
            this.DetalleCasosAsync(Usuario, Password, Num_Caso, Listado, Mensaje, null);
        }
        
        public void DetalleCasosAsync(string Usuario, string Password, string Num_Caso, string Listado, string Mensaje, object userState) {
            if ((this.DetalleCasosOperationCompleted == null)) {
                this.DetalleCasosOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDetalleCasosOperationCompleted);
            }
            this.InvokeAsync("DetalleCasos", new object[] {
                        Usuario,
                        Password,
                        Num_Caso,
                        Listado,
                        Mensaje}, this.DetalleCasosOperationCompleted, userState);
        }
        
        private void OnDetalleCasosOperationCompleted(object arg) {
            if ((this.DetalleCasosCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.DetalleCasosCompleted(this, new DetalleCasosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/WSShowRooms/Clientes/EjecutarFuncion", RequestNamespace="http://tempuri.org/WSShowRooms/Clientes", ResponseNamespace="http://tempuri.org/WSShowRooms/Clientes", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool EjecutarFuncion(string Usuario, string Password, string Funcion, string Filtro, ref string Listado, ref string Mensaje) {
            object[] results = this.Invoke("EjecutarFuncion", new object[] {
                        Usuario,
                        Password,
                        Funcion,
                        Filtro,
                        Listado,
                        Mensaje});
            Listado = ((string)(results[1]));
            Mensaje = ((string)(results[2]));
            return ((bool)(results[0]));
        }
        
        public void EjecutarFuncionAsync(string Usuario, string Password, string Funcion, string Filtro, string Listado, string Mensaje) {
            this.EjecutarFuncionAsync(Usuario, Password, Funcion, Filtro, Listado, Mensaje, null);
        }
        
        public void EjecutarFuncionAsync(string Usuario, string Password, string Funcion, string Filtro, string Listado, string Mensaje, object userState) {
            if ((this.EjecutarFuncionOperationCompleted == null)) {
                this.EjecutarFuncionOperationCompleted = new System.Threading.SendOrPostCallback(this.OnEjecutarFuncionOperationCompleted);
            }
            this.InvokeAsync("EjecutarFuncion", new object[] {
                        Usuario,
                        Password,
                        Funcion,
                        Filtro,
                        Listado,
                        Mensaje}, this.EjecutarFuncionOperationCompleted, userState);
        }
        
        private void OnEjecutarFuncionOperationCompleted(object arg) {
            if ((this.EjecutarFuncionCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.EjecutarFuncionCompleted(this, new EjecutarFuncionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        public System.IAsyncResult BeginReglas(string Listado, string Mensaje, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("Reglas", new object[] {
                        Listado,
                        Mensaje}, callback, asyncState);
        }
        
        public object[] EndReglas(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((object[])(results));
        }
        
        public System.IAsyncResult BeginNotificacion(string Usuario, string Password, string Listado, string Mensaje, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("Notificacion", new object[] {
                        Usuario,
                        Password,
                        Listado,
                        Mensaje}, callback, asyncState);
        }
        
        public object[] EndNotificacion(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((object[])(results));
        }
        
        public System.IAsyncResult BeginPublicidad(string Listado, string Mensaje, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("Publicidad", new object[] {
                        Listado,
                        Mensaje}, callback, asyncState);
        }
        
        public object[] EndPublicidad(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((object[])(results));
        }
        
        public System.IAsyncResult BeginDatosGenerales(string Usuario, string Password, string Listado, string Mensaje, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("DatosGenerales", new object[] {
                        Usuario,
                        Password,
                        Listado,
                        Mensaje}, callback, asyncState);
        }
        
        public object[] EndDatosGenerales(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((object[])(results));
        }
        
        public System.IAsyncResult BeginCambiarPassword(string Usuario, string Password, string PasswordN, string Mensaje, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("CambiarPassword", new object[] {
                        Usuario,
                        Password,
                        PasswordN,
                        Mensaje}, callback, asyncState);
        }
        
        public object[] EndCambiarPassword(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((object[])(results));
        }
        
        public System.IAsyncResult BeginModificarUsuario(string Usuario, string Password, string Nombre, string Telefono, string Mail, string Mensaje, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("ModificarUsuario", new object[] {
                        Usuario,
                        Password,
                        Nombre,
                        Telefono,
                        Mail,
                        Mensaje}, callback, asyncState);
        }
        
        public object[] EndModificarUsuario(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((object[])(results));
        }
        
        public System.IAsyncResult BeginModificarUsuarioImg(string Usuario, string Password, byte[] Archivo, string Mensaje, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("ModificarUsuarioImg", new object[] {
                        Usuario,
                        Password,
                        Archivo,
                        Mensaje}, callback, asyncState);
        }
        
        public object[] EndModificarUsuarioImg(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((object[])(results));
        }
        
        public System.IAsyncResult BeginDatosUsuario(string Usuario, string Password, string UsuarioBusq, string Listado, string Mensaje, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("DatosUsuario", new object[] {
                        Usuario,
                        Password,
                        UsuarioBusq,
                        Listado,
                        Mensaje}, callback, asyncState);
        }
        
        public object[] EndDatosUsuario(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((object[])(results));
        }
        
        public System.IAsyncResult BeginCrearCaso(string Usuario, string Password, string Cod_Cliente, string Cod_Proyecto, string Asunto, string Descripcion, string Num_Caso, string Mensaje, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("CrearCaso", new object[] {
                        Usuario,
                        Password,
                        Cod_Cliente,
                        Cod_Proyecto,
                        Asunto,
                        Descripcion,
                        Num_Caso,
                        Mensaje}, callback, asyncState);
        }
        
        public object[] EndCrearCaso(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((object[])(results));
        }
        
        public System.IAsyncResult BeginAgregarImgCaso(string Usuario, string Password, string Num_Caso, byte[] Archivo, string Ext, string Mensaje, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("AgregarImgCaso", new object[] {
                        Usuario,
                        Password,
                        Num_Caso,
                        Archivo,
                        Ext,
                        Mensaje}, callback, asyncState);
        }
        
        public object[] EndAgregarImgCaso(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((object[])(results));
        }
        
        public System.IAsyncResult BeginAgregarDetalleCaso(string Usuario, string Password, string Num_Caso, string Cod_Accion, string Descripcion, string Parametro, string Mensaje, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("AgregarDetalleCaso", new object[] {
                        Usuario,
                        Password,
                        Num_Caso,
                        Cod_Accion,
                        Descripcion,
                        Parametro,
                        Mensaje}, callback, asyncState);
        }
        
        public object[] EndAgregarDetalleCaso(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((object[])(results));
        }
        
        public System.IAsyncResult BeginListaCasos(string Usuario, string Password, string Filtro, string Agrupacion, string Orden, string Listado, string Mensaje, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("ListaCasos", new object[] {
                        Usuario,
                        Password,
                        Filtro,
                        Agrupacion,
                        Orden,
                        Listado,
                        Mensaje}, callback, asyncState);
        }
        
        public object[] EndListaCasos(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((object[])(results));
        }
        
        public System.IAsyncResult BeginDetalleCasos(string Usuario, string Password, string Num_Caso, string Listado, string Mensaje, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("DetalleCasos", new object[] {
                        Usuario,
                        Password,
                        Num_Caso,
                        Listado,
                        Mensaje}, callback, asyncState);
        }
        
        public object[] EndDetalleCasos(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((object[])(results));
        }
        
        public System.IAsyncResult BeginEjecutarFuncion(string Usuario, string Password, string Funcion, string Filtro, string Listado, string Mensaje, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("EjecutarFuncion", new object[] {
                        Usuario,
                        Password,
                        Funcion,
                        Filtro,
                        Listado,
                        Mensaje}, callback, asyncState);
        }
        
        public object[] EndEjecutarFuncion(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((object[])(results));
        }
        
        public System.IAsyncResult BeginLogin(string Usuario, string Password, string Listado, string Mensaje, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("Login", new object[] {
                        Usuario,
                        Password,
                        Listado,
                        Mensaje}, callback, asyncState);
        }
        
        public object[] EndLogin(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((object[])(results));
        }
        
        public new void CancelAsync(object userState) {
            base.CancelAsync(userState);
        }
        
        private bool IsLocalFileSystemWebService(string url) {
            if (((url == null) 
                        || (url == string.Empty))) {
                return false;
            }
            System.Uri wsUri = new System.Uri(url);
            if (((wsUri.Port >= 1024) 
                        && (string.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) == 0))) {
                return true;
            }
            return false;
        }
    }
}

namespace HelpDesk.Droid.WSMovil {
    
    // The delegates and event argument classes of the proxy's ...Async calls: each result holds the
    // operation's return value first, then its ref parameters in order.
    public delegate void ReglasCompletedEventHandler(object sender, ReglasCompletedEventArgs e);
    
    public partial class ReglasCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        
        private object[] results;
        
        internal ReglasCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }
        
        public bool Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((bool)(this.results[0]));
            }
        }
        
        public string Listado {
            get {
                this.RaiseExceptionIfNecessary();
                return ((string)(this.results[1]));
            }
        }
        
        public string Mensaje {
            get {
                this.RaiseExceptionIfNecessary();
                return ((string)(this.results[2]));
            }
        }
    }
    
    public delegate void NotificacionCompletedEventHandler(object sender, NotificacionCompletedEventArgs e);
    
    public partial class NotificacionCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        
        private object[] results;
        
        internal NotificacionCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }
        
        public bool Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((bool)(this.results[0]));
            }
        }
        
        public string Listado {
            get {
                this.RaiseExceptionIfNecessary();
                return ((string)(this.results[1]));
            }
        }
        
        public string Mensaje {
            get {
                this.RaiseExceptionIfNecessary();
                return ((string)(this.results[2]));
            }
        }
    }
    
    public delegate void PublicidadCompletedEventHandler(object sender, PublicidadCompletedEventArgs e);
    
    public partial class PublicidadCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        
        private object[] results;
        
        internal PublicidadCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }
        
        public bool Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((bool)(this.results[0]));
            }
        }
        
        public string Listado {
            get {
                this.RaiseExceptionIfNecessary();
                return ((string)(this.results[1]));
            }
        }
        
        public string Mensaje {
            get {
                this.RaiseExceptionIfNecessary();
                return ((string)(this.results[2]));
            }
        }
    }
    
    public delegate void DatosGeneralesCompletedEventHandler(object sender, DatosGeneralesCompletedEventArgs e);
    
    public partial class DatosGeneralesCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        
        private object[] results;
        
        internal DatosGeneralesCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }
        
        public bool Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((bool)(this.results[0]));
            }
        }
        
        public string Listado {
            get {
                this.RaiseExceptionIfNecessary();
                return ((string)(this.results[1]));
            }
        }
        
        public string Mensaje {
            get {
                this.RaiseExceptionIfNecessary();
                return ((string)(this.results[2]));
            }
        }
    }
    
    public delegate void LoginCompletedEventHandler(object sender, LoginCompletedEventArgs e);
    
    public partial class LoginCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        
        private object[] results;
        
        internal LoginCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }
        
        public bool Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((bool)(this.results[0]));
            }
        }
        
        public string Listado {
            get {
                this.RaiseExceptionIfNecessary();
                return ((string)(this.results[1]));
            }
        }
        
        public string Mensaje {
            get {
                this.RaiseExceptionIfNecessary();
                return ((string)(this.results[2]));
            }
        }
    }
    
    public delegate void CambiarPasswordCompletedEventHandler(object sender, CambiarPasswordCompletedEventArgs e);
    
    public partial class CambiarPasswordCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        
        private object[] results;
        
        internal CambiarPasswordCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }
        
        public bool Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((bool)(this.results[0]));
            }
        }
        
        public string Mensaje {
            get {
                this.RaiseExceptionIfNecessary();
                return ((string)(this.results[1]));
            }
        }
    }
    
    public delegate void ModificarUsuarioCompletedEventHandler(object sender, ModificarUsuarioCompletedEventArgs e);
    
    public partial class ModificarUsuarioCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        
        private object[] results;
        
        internal ModificarUsuarioCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }
        
        public bool Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((bool)(this.results[0]));
            }
        }
        
        public string Mensaje {
            get {
                this.RaiseExceptionIfNecessary();
                return ((string)(this.results[1]));
            }
        }
    }
    
    public delegate void ModificarUsuarioImgCompletedEventHandler(object sender, ModificarUsuarioImgCompletedEventArgs e);
    
    public partial class ModificarUsuarioImgCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        
        private object[] results;
        
        internal ModificarUsuarioImgCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }
        
        public bool Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((bool)(this.results[0]));
            }
        }
        
        public string Mensaje {
            get {
                this.RaiseExceptionIfNecessary();
                return ((string)(this.results[1]));
            }
        }
    }
    
    public delegate void DatosUsuarioCompletedEventHandler(object sender, DatosUsuarioCompletedEventArgs e);
    
    public partial class DatosUsuarioCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        
        private object[] results;
        
        internal DatosUsuarioCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }
        
        public bool Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((bool)(this.results[0]));
            }
        }
        
        public string Listado {
            get {
                this.RaiseExceptionIfNecessary();
                return ((string)(this.results[1]));
            }
        }
        
        public string Mensaje {
            get {
                this.RaiseExceptionIfNecessary();
                return ((string)(this.results[2]));
            }
        }
    }
    
    public delegate void CrearCasoCompletedEventHandler(object sender, CrearCasoCompletedEventArgs e);
    
    public partial class CrearCasoCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        
        private object[] results;
        
        internal CrearCasoCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }
        
        public bool Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((bool)(this.results[0]));
            }
        }
        
        public string Num_Caso {
            get {
                this.RaiseExceptionIfNecessary();
                return ((string)(this.results[1]));
            }
        }
        
        public string Mensaje {
            get {
                this.RaiseExceptionIfNecessary();
                return ((string)(this.results[2]));
            }
        }
    }
    
    public delegate void AgregarImgCasoCompletedEventHandler(object sender, AgregarImgCasoCompletedEventArgs e);
    
    public partial class AgregarImgCasoCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        
        private object[] results;
        
        internal AgregarImgCasoCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }
        
        public bool Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((bool)(this.results[0]));
            }
        }
        
        public string Mensaje {
            get {
                this.RaiseExceptionIfNecessary();
                return ((string)(this.results[1]));
            }
        }
    }
    
    public delegate void AgregarDetalleCasoCompletedEventHandler(object sender, AgregarDetalleCasoCompletedEventArgs e);
    
    public partial class AgregarDetalleCasoCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        
        private object[] results;
        
        internal AgregarDetalleCasoCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }
        
        public bool Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((bool)(this.results[0]));
            }
        }
        
        public string Mensaje {
            get {
                this.RaiseExceptionIfNecessary();
                return ((string)(this.results[1]));
            }
        }
    }
    
    public delegate void ListaCasosCompletedEventHandler(object sender, ListaCasosCompletedEventArgs e);
    
    public partial class ListaCasosCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        
        private object[] results;
        
        internal ListaCasosCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }
        
        public bool Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((bool)(this.results[0]));
            }
        }
        
        public string Listado {
            get {
                this.RaiseExceptionIfNecessary();
                return ((string)(this.results[1]));
            }
        }
        
        public string Mensaje {
            get {
                this.RaiseExceptionIfNecessary();
                return ((string)(this.results[2]));
            }
        }
    }
    
    public delegate void DetalleCasosCompletedEventHandler(object sender, DetalleCasosCompletedEventArgs e);
    
    public partial class DetalleCasosCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        
        private object[] results;
        
        internal DetalleCasosCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }
        
        public bool Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((bool)(this.results[0]));
            }
        }
        
        public string Listado {
            get {
                this.RaiseExceptionIfNecessary();
                return ((string)(this.results[1]));
            }
        }
        
        public string Mensaje {
            get {
                this.RaiseExceptionIfNecessary();
                return ((string)(this.results[2]));
            }
        }
    }
    
    public delegate void EjecutarFuncionCompletedEventHandler(object sender, EjecutarFuncionCompletedEventArgs e);
    
    public partial class EjecutarFuncionCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        
        private object[] results;
        
        internal EjecutarFuncionCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }
        
        public bool Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((bool)(this.results[0]));
            }
        }
        
        public string Listado {
            get {
                this.RaiseExceptionIfNecessary();
                return ((string)(this.results[1]));
            }
        }
        
        public string Mensaje {
            get {
                this.RaiseExceptionIfNecessary();
                return ((string)(this.results[2]));
            }
        }
    }
    
}
