/*
 * A toggle button, built on a FlexLayout, that swaps its image, text color and background between
 * a selected look and an unselected look. Most properties keep a backing field and push the value
 * straight into named child views (PanBoton, TxtTitulo, ImgObj, PanBorder, PanContent, Obj). Those
 * views are created by InitializeComponent. OnSeleccionado flips the state when Habilitado is
 * true, redraws through CambiarSeleccion and raises Select, while setting Selected only redraws.
 * Orientacion is the only bindable property, and it rearranges the inner stack when it changes.
 */
using System;

using Xamarin.Forms;
using Xamarin.Forms.Xaml;

namespace HelpDesk.Objetos
{
	[XamlCompilation(XamlCompilationOptions.Compile)]
	public partial class ObjImageButton : FlexLayout
	{
		public static readonly BindableProperty OrientacionProperty =
            BindableProperty.Create(nameof(Orientacion), typeof(eOrientacion), typeof(ObjImageButton), eOrientacion.Vertical, BindingMode.TwoWay, propertyChanged: OnOrientacionChanged);  

        public enum eOrientacion { Vertical, Horizontal }
        public eOrientacion Orientacion
        {
            get
            {
                return (eOrientacion)GetValue(ObjImageButton.OrientacionProperty);
            }
            set
            {
                SetValue(ObjImageButton.OrientacionProperty, value);
            }
        }

        /// <summary>
        /// Runs only when the value actually changes, so with the Vertical default the vertical
        /// branch runs only after a switch from Horizontal. That branch resets orientation and
        /// spacing but does not touch the margin, text alignment or layout options that the
        /// horizontal branch set.
        /// </summary>
        private static void OnOrientacionChanged(BindableObject bindable, object oldvalue, object newvalue)
        {
            var mybindable = bindable as ObjImageButton;
            // Reads the new value back through the property rather than from newvalue; both hold
            // the same value at this point.
            switch (mybindable.Orientacion)
            {
                case eOrientacion.Vertical:
                    mybindable.PanBoton.Orientation = StackOrientation.Vertical;
                    mybindable.PanBoton.Spacing = 0;
                    break;
                case eOrientacion.Horizontal:
                    mybindable.PanBoton.Orientation = StackOrientation.Horizontal;
                    mybindable.PanBoton.Spacing = 10;
                    mybindable.PanBoton.Margin = 5;
                    mybindable.TxtTitulo.HorizontalTextAlignment = TextAlignment.Start;
                    mybindable.TxtTitulo.HorizontalOptions = LayoutOptions.StartAndExpand;
                    mybindable.ImgObj.HorizontalOptions = LayoutOptions.Start;
                    break;
            }
        }

        Color VColorBorde; double VBorde;
        public Color ColorBorde
        {
            get { return VColorBorde; }
            set { VColorBorde = value; PanBorder.BackgroundColor = VColorBorde; }
        }

        public double Borde
        {
            get { return VBorde; }
            set { VBorde = value; PanBorder.Padding = VBorde; }
        }

        /// <summary>
        /// These defaults are only stored; sizes reach the child views only when the matching C*
        /// setter runs.
        /// </summary>
        double VWidth = 100, VHeight = 100, VWidthImage = 100, VHeightImage = 100;
        Color VColorText = Color.Gray;
        Color VColorTextS = Color.FromHex("#455A64");
        Color VFondoS = Color.Yellow;
        Color VFondoD = Color.Transparent;
        string VImagen = "", VNImagen = "";
        string VTexto = "", Valor = "";
        bool VSeleccionado = false, VHabilitado = true;

        public string Text
        {
            get { return TxtTitulo.Text; }
            set
            {
                TxtTitulo.Text = value;
                // Hides the label when the text is empty: "" makes it invisible, "Ok" makes it
                // visible.
                if (TxtTitulo.Text.Length > 0)
                    TxtTitulo.IsVisible = true; else TxtTitulo.IsVisible = false;
            }
        }

        public double TextSize
        {
            get { return TxtTitulo.FontSize; }
            set { TxtTitulo.FontSize = value; }
        }

        public string TextFamily
        {
            get { return TxtTitulo.FontFamily; }
            set { TxtTitulo.FontFamily = value; }
        }

        public string Value
        {
            get { return Valor; }
            set { Valor = value; }
        }

        public string ImgNoSeleccionado
        {
            get { return VNImagen; }
            // Shown immediately whatever the current state, so setting this while selected
            // replaces the selected image until the next redraw.
            set { VNImagen = value; ImgObj.Source = VNImagen; } 
        }

        public string ImgSeleccionado
        {
            get { return VImagen; }
            // Only stored; it appears the next time CambiarSeleccion runs with the button
            // selected.
            set { VImagen = value; } 
        }

        public Color TextColorSeleccionado
        {
            get { return VColorTextS; }
            // Both color setters choose by the current state, so a change to the color in use
            // shows at once, and a change to the other color waits for a toggle.
            set { VColorTextS = value; if (VSeleccionado) TxtTitulo.TextColor = VColorTextS; else TxtTitulo.TextColor = VColorText; } 
        }

        public Color TextColorNoSeleccionado
        {
            get { return VColorText; }
            set { VColorText = value; if (VSeleccionado) TxtTitulo.TextColor = VColorTextS; else TxtTitulo.TextColor = VColorText; } 
        }

        public bool Selected
        {
            get { return VSeleccionado; }
            // Redraws without raising Select, so code can set the state without triggering
            // handlers.
            set { VSeleccionado = value; CambiarSeleccion(); }
        }

        public bool Habilitado
        {
            get { return VHabilitado; }
            // Checked only in OnSeleccionado; the Selected setter ignores it.
            set { VHabilitado = value; }
        }

        public Color ColorDesactivado
        {
            get { return VFondoD; }
            // Applied to the background at once even while selected, until the next redraw
            // restores the selected color.
            set { VFondoD = value; PanContent.BackgroundColor = VFondoD; }
        }

        public Color ColorActivado
        {
            get { return VFondoS; }
            // Only stored; used when the button becomes selected.
            set { VFondoS = value; } 
        }

        public double CWidth
        {
            get { return VWidth; }
            // Sets the size on this layout, on Obj and on PanContent so all three stay the same
            // width.
            set { VWidth = value; WidthRequest = VWidth; Obj.WidthRequest = VWidth; PanContent.WidthRequest = VWidth; }
        }

        public double CHeight
        {
            get { return VHeight; }
            set { VHeight = value; HeightRequest = VHeight; Obj.HeightRequest = VHeight; PanContent.HeightRequest = VHeight; }
        }

        public double CWidthImage
        {
            get { return VWidthImage; }
            set { VWidthImage = value; ImgObj.WidthRequest = VWidthImage; }
        }

        public double CHeightImage
        {
            get { return VHeightImage; }
            set { VHeightImage = value; ImgObj.HeightRequest = VHeightImage; }
        }

        public event EventHandler Select;

        protected virtual void OnSelect(EventArgs e)
        {
            // Copies the delegate to a local before the null check, so an unsubscribe between the
            // check and the call cannot leave a null to invoke.
            EventHandler handler = Select;
            if (handler != null)
            {
                handler(this, e);
            }
        }

        public ObjImageButton ()
		{
            InitializeComponent();
            // Applies the initial unselected look, because the child views exist only after
            // InitializeComponent.
            ImgObj.Source = VNImagen;
            TxtTitulo.TextColor = VColorText;
            PanContent.BackgroundColor = Color.Transparent;
        }

        private void CambiarSeleccion()
        {
            if (VSeleccionado)
            {
                ImgObj.Source = VImagen;
                TxtTitulo.TextColor = VColorTextS;
                PanContent.BackgroundColor = VFondoS;
            }
            else
            {
                ImgObj.Source = VNImagen;
                TxtTitulo.TextColor = VColorText;
                PanContent.BackgroundColor = VFondoD;
            }
        }


        protected void OnSeleccionado(object sender, EventArgs e)
        {
            if (VHabilitado)
            {
                // A tap toggles the state: an unselected button becomes selected, and a second tap
                // unselects it. Each tap raises Select once.
                VSeleccionado = !VSeleccionado;
                CambiarSeleccion();
                OnSelect(e);
            }
        }

    }
}
