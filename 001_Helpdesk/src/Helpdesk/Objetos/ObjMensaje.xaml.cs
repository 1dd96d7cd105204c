/*
 * A message view built on a StackLayout, where each property setter stores its value in a backing
 * field and pushes it straight into a named child view from the XAML layout. Setters touch those
 * child views, so they work only after the constructor's InitializeComponent has created them.
 * Getters return the raw stored values rather than what is displayed.
 */
using System;
using System.Globalization;
using Xamarin.Forms;
using Xamarin.Forms.Xaml;

namespace HelpDesk.Objetos
{
    [XamlCompilation(XamlCompilationOptions.Compile)]
    public partial class ObjMensaje : StackLayout
    {
        private string VMensaje;
        private string VFecha;
        private Color VColor;
        private double VAncho;
        private string VUsuario;
        private string VPerfil;

        public double Ancho
        {
            get
            {
                return this.VAncho;
            }
            set
            {
                // Only stored; no view reads this width in this class.
                this.VAncho = value;
            }
        }
        public string Mensaje
        {
            get
            {
                return this.VMensaje;
            }
            set
            {
                this.VMensaje = value;
                // Texts longer than 15 characters stack the panel vertically, so a 20-character
                // message goes vertical while one of exactly 15 stays horizontal; a null value
                // fails on Length.
                if(VMensaje.Length > 15)
                {
                    this.PanMensaje.Orientation = StackOrientation.Vertical;
                }
                else
                {
                    this.PanMensaje.Orientation = StackOrientation.Horizontal;
                }
                LblMensaje.Text = VMensaje;
                
            }
        }
        public string Usuario
        {
            get
            {
                return this.VUsuario;
            }
            set
            {
                this.VUsuario = value;
                LblUsuario.Text = VUsuario;
            }
        }
        public string Perfil
        {
            get
            {
                return this.VPerfil;
            }
            set
            {
                this.VPerfil = value;
                // The string converts implicitly to an ImageSource, read as a file name or URI.
                ImgPerfil.Source = VPerfil;
            }
        }
        public string Fecha
        {
            get
            {
                return this.VFecha;
            }
            set
            {
                CultureInfo MyDTFI = CultureInfo.InvariantCulture;

                this.VFecha = value;
                // Parsing follows the current culture while the label uses the invariant one, and
                // VFecha keeps the full raw string although only hours and minutes are shown.
                DateTime Fecha = Convert.ToDateTime(VFecha);
                LblFecha.Text = Fecha.ToString("hh:mm", MyDTFI);
            }
        }
        public Xamarin.Forms.Color Color
        {
            get
            {
                return this.VColor;
            }
            set
            {
                this.VColor = value;
                PanContent.BackgroundColor = VColor;
            }
        }
        public ObjMensaje()
        {
            InitializeComponent();
        }
    }
}
