/*
 * A Xamarin.Forms FlexLayout card that shows a title, an address, an optional centre image and an
 * optional total, and raises events when its two buttons are tapped. Most properties forward
 * straight to named child views built by InitializeComponent, while others keep their value in a
 * backing field and update those views when set. Latitude, longitude, value and the enabled flag
 * are only stored here for callers to read back. The title colour depends on the selection flag,
 * so either colour setter re-applies whichever colour currently matches that flag.
 */
using System;

using Xamarin.Forms;
using Xamarin.Forms.Xaml;

namespace HelpDesk.Objetos
{
    [XamlCompilation(XamlCompilationOptions.Compile)]
    public partial class ObjDireccion : FlexLayout
    {
        private double VWidth = 300;
        private double VHeight = 100;
        private Color VColorText = Color.Gray;
        private Color VColorTextS = Color.Black;
        private Color VFondoS = Color.Yellow;
        private bool VInforme = true;
        private String VTexto = "";
        private string Valor = "";
        private string VImagen = "";

        private bool VSeleccionado = false;
        private bool VHabilitado = true;

        private string VTotalE = "";

        private double Lat;
        private double Long;

        public ObjDireccion()
        {
            // InitializeComponent creates PanContent and the other named children, so it has to
            // run before any of them is touched.
            InitializeComponent();
            PanContent.BackgroundColor = Color.Transparent;
        }

        #region Propiedades
        public string Text
        {
            get
            {
                return TxtTitulo.Text;
            }
            set
            {
                TxtTitulo.Text = value;
            }
        }

        /// <summary>
        /// Setting an empty string hides the image; a null value would fail at the Length check, so
        /// callers must pass a string.
        /// </summary>
        public string ImagenCentro
        {
            get
            {
                return VImagen;
            }
            set
            {
                VImagen = value;
                ImgCentro.Source = VImagen;
                // Only the hide case is handled here, so a later non-empty value keeps the image's
                // current visibility as it is.
                if (VImagen.Length <= 0)
                {
                    ImgCentro.IsVisible = false;
                }
            }
        }

        public bool Informe
        {
            get
            {
                return VInforme;
            }
            set
            {
                VInforme = value;
                // The report button's visibility always follows this flag, so false hides it and
                // true shows it again.
                CmdInforme.IsVisible = VInforme;
            }
        }

        public string Direccion
        {
            get
            {
                return TxtDireccion.Text;
            }
            set
            {
                TxtDireccion.Text = value;
            }
        }

        public double TextSize
        {
            get
            {
                return TxtTitulo.FontSize;
            }
            set
            {
                TxtTitulo.FontSize = value;
            }
        }

        public string TextFamily
        {
            get
            {
                return TxtTitulo.FontFamily;
            }
            set
            {
                TxtTitulo.FontFamily = value;
            }
        }

        public string Value
        {
            get
            {
                return Valor;
            }
            set
            {
                Valor = value;
            }
        }


        public Color TextColorSeleccionado
        {
            get { return VColorTextS; }
            set
            {
                VColorTextS = value;
                // With VSeleccionado false, setting this stores the new colour but leaves the
                // title in the unselected colour.
                if (VSeleccionado) { TxtTitulo.TextColor = VColorTextS; } else { TxtTitulo.TextColor = VColorText; };
            }
        }

        public Color TextColorNoSeleccionado
        {
            get { return VColorText; }

            set
            {
                VColorText = value;
                if (VSeleccionado) { TxtTitulo.TextColor = VColorTextS; } else { TxtTitulo.TextColor = VColorText; };
            }
        }


        /// <summary>
        /// Like ImagenCentro, an empty string hides PanEmpadronado, and a null value would fail at
        /// the Length check.
        /// </summary>
        public string TotalEmpadronado
        {
            get
            {
                return VTotalE;
            }
            set
            {
                VTotalE = value;
                TxtEmpadronado.Text = VTotalE;
                if (VTotalE.Length <= 0)
                {
                    PanEmpadronado.IsVisible = false;
                }
            }
        }


        public double Latitud
        {
            get
            {
                return Lat;
            }
            set
            {
                Lat = value;
            }
        }

        public double Longitud
        {
            get
            {
                return Long;
            }
            set
            {
                Long = value;
            }
        }


        public bool Habilitado
        {
            get
            {
                return VHabilitado;
            }
            set
            {
                VHabilitado = value;
            }
        }

        /// <summary>
        /// One value sizes four views together, so setting 250 makes the layout, PanContent, the
        /// title and Separador2 all request a width of 250.
        /// </summary>
        public double CWidth
        {
            get { return VWidth; }
            set
            {
                VWidth = value;
                WidthRequest = VWidth;
                PanContent.WidthRequest = VWidth;
                TxtTitulo.WidthRequest = VWidth;
                Separador2.WidthRequest = VWidth;
            }
        }

        /// <summary>
        /// Unlike CWidth, only the layout and PanContent get the height; the title and separator
        /// keep their own.
        /// </summary>
        public double CHeight
        {
            get { return VHeight; }
            set
            {
                VHeight = value;
                HeightRequest = VHeight;
                PanContent.HeightRequest = VHeight;
            }
        }


        #endregion


        #region eventos
        public event EventHandler ClickInforme;

        protected virtual void OnClickInforme(EventArgs e)
        {
            // Copying the delegate to a local means a handler removed between the null check and
            // the call cannot leave a null reference to invoke.
            EventHandler handler = ClickInforme;
            if (handler != null)
                handler(this, e);
        }

        public event EventHandler ClickUbicacion;

        protected virtual void OnClickUbicacion(EventArgs e)
        {
            EventHandler handler = ClickUbicacion;
            if (handler != null)
                handler(this, e);
        }

        #endregion

        #region clicks
        private void CmdUbicacion_Click(object sender, EventArgs e)
        {
            // The tap's EventArgs pass through the protected virtual raiser, so a subclass can
            // override OnClickUbicacion to change or extend how the event is raised.
            OnClickUbicacion(e);
        }

        private void CmdInforme_Click(object sender, EventArgs e)
        {
            OnClickInforme(e);
        }
        #endregion

    }
}
