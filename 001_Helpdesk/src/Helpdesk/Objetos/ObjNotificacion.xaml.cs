/*
 * A notification row: each display property keeps its value in a backing field and copies it to a
 * named element (image, labels, background). Referencia, ID, Tipo and AnchoSeparador are only
 * stored. Notificacion forwards its event args through OnNotificacion to ClickNotificacion
 * subscribers, with this control as sender.
 */
using System;
using Xamarin.Forms;
using Xamarin.Forms.Xaml;

namespace HelpDesk.Objetos
{
    [XamlCompilation(XamlCompilationOptions.Compile)]
    public partial class ObjNotificacion : StackLayout
    {
        //Variables para poder propagar evento
        public event EventHandler ClickNotificacion;
        protected virtual void OnNotificacion(EventArgs e)
        {
            // Copying the delegate to a local first keeps the null check and the call on the same
            // subscriber list.
            EventHandler handler = ClickNotificacion;
            if (handler != null)
            {
                handler(this, e);
            }
        }
        private string VImagen, VCaso, VDescripcion, VFecha, VReferencia,VTipo, VID;
        /// <summary>
        /// These defaults are not pushed to ImgEmpresa; only the Alto and Ancho setters apply
        /// sizes.
        /// </summary>
        double VAlto = 30, VAncho = 30;
        Color VFondo = Color.Transparent;
        string VCantidad = "";
        double VAnchoSep = 100;
        //Propiedades
        public string Imagen { get { return VImagen; } set { VImagen = value;ImgEmpresa.Source = VImagen; } }
        public string Caso { get { return VCaso; } set { VCaso = value;LblCaso.Text = VCaso;} }
        public string Descripcion { get { return VDescripcion; } set {
                VDescripcion = value;
                // Text over 55 characters keeps its first 55 plus "...", so 60 characters become
                // 58; null passes straight to the label.
                if (VDescripcion != null && VDescripcion.Length > 55)
                {
                    VDescripcion = VDescripcion.Substring(0, 55)+"...";
                    LblDecripcion.Text = VDescripcion;
                } LblDecripcion.Text = VDescripcion; } }
        public string Fecha { get { return VFecha; } set { VFecha = value; LblFecha.Text = VFecha; } }
        public double Alto { get { return VAlto; } set { VAlto = value; ImgEmpresa.HeightRequest= VAlto; } }
        public double AnchoSeparador { get { return VAnchoSep; } set { VAnchoSep = value;    } }
        public double Ancho { get { return VAncho; } set { VAncho = value;ImgEmpresa.WidthRequest= VAncho; } }
        public string Referencia { get { return VReferencia; } set { VReferencia = value; } }
        public string ID { get { return VID; } set { VID = value; } }
        public string Tipo { get { return VTipo; } set { VTipo = value; } }
        public Color Fondo { get { return VFondo; } set {VFondo = value;ObjNoti.BackgroundColor = VFondo; } }

        //Constructor
        public ObjNotificacion()
        {
            // Builds the named elements that the property setters write to.
            InitializeComponent();
        }

        private void Notificacion(object sender, EventArgs e)
        {
            OnNotificacion(e);
        }
    }
}
