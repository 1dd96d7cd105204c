/*
 * Code-behind for a StackLayout whose XAML children are reached by name; its properties store a
 * value and push it into those children, OnVer hands Url to the device to open, and Click is
 * raised only through OnClick.
 */
using System;
using HelpDesk.Clases;
using Xamarin.Forms;
using Xamarin.Forms.Xaml;

namespace HelpDesk.Objetos
{
    [XamlCompilation(XamlCompilationOptions.Compile)]
    public partial class ObjReproductor : StackLayout
    {
        private string VUrl = "";
        private WebViewSource VSource = "";
        private double VWidth = 100;
        private double VHeight = 100;
        private string VImagen;

        public event EventHandler Click;

        /// <summary>
        /// Copies one value to this layout, Obj, PanContent and ObjWeb alike; the getter returns
        /// the stored value, not a measured size.
        /// </summary>
        public double CWidth
        {
            get { return VWidth; }
            set {
                VWidth = value;
                this.WidthRequest = VWidth;
                Obj.WidthRequest = VWidth;
                PanContent.WidthRequest = VWidth;
                ObjWeb.WidthRequest = VWidth;
            }
        }

        public double CHeight
        {
            get { return VHeight; }
            set
            {
                VHeight = value;
                this.HeightRequest = VHeight;
                Obj.HeightRequest = VHeight;
                PanContent.HeightRequest = VHeight;
                ObjWeb.HeightRequest = VHeight;
            }
        }

        public string Imagen
        {
            get
            {
                return VImagen;
            }
            set
            {
                VImagen = value;
                ObjImagen.Source = VImagen;
            }
        }

        /// <summary>
        /// Setting Url updates no child; it is read only when OnVer runs.
        /// </summary>
        public string Url
        {
            get
            {
                return VUrl;
            }
            set
            {
                VUrl = value;
            }
        }

        public WebViewSource Source
        {
            get
            {
                return VSource;
            }
            set
            {
                VSource = value;
                ObjWeb.Source = VSource;
            }
        }

        protected virtual void OnClick(EventArgs e)
        {
            EventHandler handler = Click;

            if (handler != null)
            {
                handler(this, e);
            }
        }

        public ObjReproductor()
        {
            InitializeComponent();
            // Must follow InitializeComponent, which creates ObjWeb.
            ObjWeb.Source = VSource;
        }

        protected void OnVer(object sender, EventArgs e)
        {
           // new Uri throws if Url is still empty or is not an absolute address.
           Device.OpenUri(new Uri(VUrl));
        }
    }
}
