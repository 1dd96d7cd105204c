/*
 * Builds a question card: a number label and a question label above a set of ObjImageButton
 * answers, with the chosen answer gathered into ValorRespuesta. The OrientacionRespuesta and
 * TipoRespuesta bindable properties set the flags VVertical and VTipoRes. AgregarRespuesta reads
 * those flags, plus Ancho, Alto and the answer colors, at the moment it creates each button, so
 * they have to be set before answers are added. Each button's Select event goes either to the
 * single-choice handler, which leaves one button locked as the answer, or to the multiple-choice
 * handler, which rebuilds a pipe-joined list of the selected values.
 */
namespace HelpDesk.Objetos
{
    using System.Linq;
    using Xamarin.Forms;
    using Xamarin.Forms.Xaml;

    [XamlCompilation(XamlCompilationOptions.Compile)]
    public partial class ObjPregunta : FlexLayout
    {
        /// <summary>
        /// The property-changed callback is not invoked for the default value Vertical. The
        /// starting vertical state therefore comes from the field initializer VVertical = true, not
        /// from OnOrientacionChanged.
        /// </summary>
        public static readonly BindableProperty OrientacionProperty = BindableProperty.Create("OrientacionRespuesta", typeof(eOrientacionRespuesta), typeof(ObjImageButton), eOrientacionRespuesta.Vertical, BindingMode.TwoWay, null, OnOrientacionChanged, null, null, null);

        public eOrientacionRespuesta OrientacionRespuesta
        {
            get
            {
                return (eOrientacionRespuesta)GetValue(OrientacionProperty);
            }

            set
            {
                SetValue(OrientacionProperty, value);
            }
        }



        /// <summary>
        /// By the time this runs, control.OrientacionRespuesta already holds the new value, so the
        /// switch reads the property instead of newvalue.
        /// </summary>
        private static void OnOrientacionChanged(BindableObject bindable, object oldvalue, object newvalue)
        {
            ObjPregunta control = bindable as ObjPregunta;

            switch (control.OrientacionRespuesta)
            {
                case eOrientacionRespuesta.Vertical:
                    control.PanContent.Orientation = StackOrientation.Vertical;
                    control.PanRespuesta.Orientation = StackOrientation.Vertical;
                    control.VVertical = true;
                    break;

                // Horizontal mode sets both labels to size 16 and gives the question label a fixed
                // width of 125. The Vertical case does not reset these, so switching back keeps
                // them.
                case eOrientacionRespuesta.Horizontal:
                    control.PanContent.Orientation = StackOrientation.Horizontal;
                    control.PanRespuesta.Orientation = StackOrientation.Horizontal;
                    control.LblNumero.FontSize = 16;
                    control.LblPregunta.FontSize = 16;
                    control.LblPregunta.WidthRequest = 125;
                    control.LblPregunta.HorizontalTextAlignment = TextAlignment.Start;
                    control.LblPregunta.VerticalOptions = LayoutOptions.Center;

                    // An empty question number is hidden, so it takes no room in the horizontal
                    // row.
                    if (control.LblNumero.Text.Length <= 0)
                    {
                        control.LblNumero.IsVisible = false;
                    }

                    control.VVertical = false;
                    break;
            }
        }

        public static readonly BindableProperty TipoRespuestaProperty = BindableProperty.Create("TipoRespuesta", typeof(eTipoRespuesta), typeof(ObjPregunta), eTipoRespuesta.Unica, BindingMode.TwoWay, null, OnTipoRespuestaChanged, null, null, null);

        public eTipoRespuesta TipoRespuesta
        {
            get
            {
                return (eTipoRespuesta)GetValue(TipoRespuestaProperty);
            }

            set
            {
                SetValue(TipoRespuestaProperty, value);
            }
        }

        /// <summary>
        /// This only flips VTipoRes. Buttons that were already added keep the handler they were
        /// wired to in AgregarRespuesta.
        /// </summary>
        private static void OnTipoRespuestaChanged(BindableObject bindable, object oldvalue, object newvalue)
        {
            ObjPregunta control = bindable as ObjPregunta;

            switch (control.TipoRespuesta)
            {
                case eTipoRespuesta.Unica:
                    control.VTipoRes = true;
                    break;

                case eTipoRespuesta.Multiple:
                    control.VTipoRes = false;
                    break;
            }
        }

        /// <summary>
        /// These default sizes of 100 drive the answer-button sizing until Ancho or Alto is set.
        /// </summary>
        double VWidth = 100;

        double VHeight = 100;

        bool VVertical = true;

        bool VTipoRes = true;

        string VRespuesta = "";

        public enum eOrientacionRespuesta
        {
            Vertical,

            Horizontal,
        }

        public enum eTipoRespuesta
        {
            Unica,

            Multiple,
        }

        Color VColorBorde;

        public Color ColorBorde
        {
            get
            {
                return VColorBorde;
            }

            set
            {
                VColorBorde = value;
            }
        }

        /// <summary>
        /// Single-choice handler: it walks every StackLayout inside Respuestas and compares each
        /// answer button with the pressed one. Example: values A, B and C, and B is pressed and
        /// selected. VRespuesta becomes "B", B is disabled, and A and C are re-enabled and
        /// deselected.
        /// </summary>
        private void onSelectedResp(object sender, System.EventArgs e)
        {
            ObjImageButton send = ((ObjImageButton)sender);
            for (int z = 0; z <= Respuestas.Children.Count - 1; z += 1)
            {
                StackLayout tmplayout = (StackLayout)Respuestas.Children[z];
                for (int x = 0; x <= tmplayout.Children.Count() - 1; x += 1)
                {
                    // A child that is not an ObjImageButton fails the cast, and the empty catch
                    // skips it.
                    try
                    {
                        ObjImageButton control = ((ObjImageButton)tmplayout.Children[x]);

                        // Buttons are matched by Value, not by reference, so several buttons
                        // sharing a Value would all be handled as the pressed one.
                        if (send.Value == control.Value)
                        {
                            // If the pressed button is not selected after the press, VRespuesta
                            // keeps its previous value.
                            if (control.Selected)
                            {
                                VRespuesta = control.Value;
                            }

                            // The matched button is marked not Habilitado while every other button
                            // is re-enabled and cleared, which leaves the pressed one as the only
                            // locked answer.
                            control.Habilitado = false;
                        }
                        else
                        {
                            control.Habilitado = true;
                            control.Selected = false;
                        }
                    }
                    catch
                    {
                    }
                }
            }
        }

        /// <summary>
        /// Multiple-choice handler. It rebuilds the answer from scratch on every press, reading
        /// PanRespuesta and then PanRespuesta2.
        /// </summary>
        private void onSelectedRespV(object sender, System.EventArgs e)
        {
            VRespuesta = "";
            ObjImageButton send = ((ObjImageButton)sender);
            // One index runs across both panels. With 2 buttons in PanRespuesta and 1 in
            // PanRespuesta2, x = 0 and 1 read the first panel and x = 2 maps to PanRespuesta2[0].
            for (int x = 0; x <= PanRespuesta.Children.Count + PanRespuesta2.Children.Count - 1; x += 1)
            {
                try
                {
                    ObjImageButton control = ((ObjImageButton)(x < PanRespuesta.Children.Count ? PanRespuesta.Children[x] : PanRespuesta2.Children[x - PanRespuesta.Children.Count]));

                    if (control.Selected)
                    {
                        VRespuesta = VRespuesta + control.Value + "|";
                    }
                }
                catch
                {
                }
            }

            // Selected values "1" and "3" give "1|3|", which is trimmed to "1|3". With none
            // selected the result is "". TrimEnd removes every trailing '|', including one that
            // ends the last Value.
            VRespuesta = VRespuesta.TrimEnd(new char[] { '|' });
        }

        public event System.EventHandler Select;

        /// <summary>
        /// The handler is copied to a local first so the null check and the call see the same
        /// delegate.
        /// </summary>
        protected virtual void OnSelect(System.EventArgs e)
        {
            System.EventHandler handler = Select;

            if (handler != null)
            {
                handler(this, e);
            }
        }

        double VBorde;

        public double Borde
        {
            get
            {
                return VBorde;
            }

            set
            {
                VBorde = value;
            }
        }

        string VTexto = "";

        string VNPregunta = "";

        public string TextPregunta
        {
            get
            {
                return LblPregunta.Text;
            }

            set
            {
                LblPregunta.Text = value;
            }
        }

        public string NumeroPregunta
        {
            get
            {
                return LblNumero.Text;
            }

            set
            {
                LblNumero.Text = value;
            }
        }

        /// <summary>
        /// The getter reports only the number label's size, while the setter applies the value to
        /// both labels.
        /// </summary>
        public double TextSize
        {
            get
            {
                return LblNumero.FontSize;
            }

            set
            {
                LblNumero.FontSize = value;
                LblPregunta.FontSize = value;
            }
        }

        /// <summary>
        /// Only the number label gets the font family; the question label keeps its own.
        /// </summary>
        public string TextFamily
        {
            get
            {
                return LblNumero.FontFamily;
            }

            set
            {
                LblNumero.FontFamily = value;
            }
        }

        string Valor = "";

        public string Codigo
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

        Color VColorTitulo = Color.White;

        public Color ColorTitulo
        {
            get
            {
                return VColorTitulo;
            }

            set
            {
                VColorTitulo = value;
                LblNumero.TextColor = VColorTitulo;
                LblPregunta.TextColor = VColorTitulo;
            }
        }

        /// <summary>
        /// The answer text and background colors are copied into each button when AgregarRespuesta
        /// creates it. Changing them later does not restyle buttons that already exist.
        /// </summary>
        Color VColorRespS = Color.White;

        public Color ColorTextoRespS
        {
            get
            {
                return VColorRespS;
            }

            set
            {
                VColorRespS = value;
            }
        }

        Color VColorRespNS = Color.Gray;

        public Color ColorTextoRespNS
        {
            get
            {
                return VColorRespNS;
            }

            set
            {
                VColorRespNS = value;
            }
        }

        bool VSeleccionado;

        public bool Selected
        {
            get
            {
                return VSeleccionado;
            }

            set
            {
                VSeleccionado = value;
            }
        }


        bool VHabilitado = true;


        /// <summary>
        /// When false, OnSeleccionado neither toggles Selected nor raises Select.
        /// </summary>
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

        Color VColorFondoT = Color.Red;

        /// <summary>
        /// Unlike the answer colors, this applies at once to PanPregunta.
        /// </summary>
        public Color FondoTitulo
        {
            get
            {
                return VColorFondoT;
            }

            set
            {
                VColorFondoT = value;
                PanPregunta.BackgroundColor = VColorFondoT;
            }
        }

        Color VFondoRespS = Color.GreenYellow;

        public Color FondoRespS
        {
            get
            {
                return VFondoRespS;
            }

            set
            {
                VFondoRespS = value;
            }
        }

        Color VFondoRespNS = Color.White;

        public Color FondoRespNS
        {
            get
            {
                return VFondoRespNS;
            }

            set
            {
                VFondoRespNS = value;
            }
        }

        public string ValorRespuesta
        {
            get
            {
                return VRespuesta;
            }

            set
            {
                VRespuesta = value;
            }
        }

        /// <summary>
        /// Creates one answer button, styles and sizes it from the current state, wires it to the
        /// handler matching VTipoRes, and places it. The Horizontal argument sets both the button's
        /// own orientation and which panel it goes into.
        /// </summary>
        public void AgregarRespuesta(string Respuesta, string ImagenSelect, string ImagenNoSelect, string Valor, bool Horizontal)
        {
            ObjImageButton xx = new ObjImageButton();
            xx.Text = Respuesta;
            xx.TextColorSeleccionado = VColorRespS;
            xx.TextColorNoSeleccionado = VColorRespNS;
            xx.ImgNoSeleccionado = ImagenNoSelect;
            xx.ImgSeleccionado = ImagenSelect;
            xx.ColorActivado = VFondoRespS;
            xx.ColorDesactivado = VFondoRespNS;
            xx.Value = Valor;

            xx.CHeightImage = 30;
            xx.CWidthImage = 30;

            // Answers longer than 40 characters get a font 4 points smaller than the button
            // default.
            if (Respuesta.Length > 40)
            {
                xx.TextSize = xx.TextSize - 4;
            }
            

           

            // With VWidth = 100 in vertical mode the button is 93 wide. In horizontal mode
            // "Siempre" (7 characters, more than 5) gets 40, and "Sí" gets 23.
            if (VVertical)
            {
                xx.CWidth = VWidth * 0.93;
            }
            else
            {
                if (Respuesta.Length > 5)
                {
                    xx.CWidth = VWidth * 0.40;
                }
                else
                {
                    xx.CWidth = VWidth * 0.23;
                }
            }

            // The height is a fifth of Alto, so 20 with the default of 100.
            xx.CHeight = VHeight * 0.2;

            if (Horizontal)
            {
                xx.Orientacion = ObjImageButton.eOrientacion.Horizontal;
            }
            else
            {
                xx.Orientacion = ObjImageButton.eOrientacion.Vertical;
            }

            // The handler is chosen once, here, from the TipoRespuesta in effect when the answer
            // is added.
            if (VTipoRes)
            {
                xx.Select += onSelectedResp;
            }
            else
            {
                xx.Select += onSelectedRespV;
            }

            // With horizontal buttons, the first two go into PanRespuesta and every later one into
            // PanRespuesta2, which is why onSelectedRespV reads both panels.
            if (Horizontal)
            {
                if (PanRespuesta.Children.Count < 2)
                {
                    PanRespuesta.Children.Add(xx);
                }
                else
                {
                    PanRespuesta2.Children.Add(xx);
                }
            }
            else
            {
                PanRespuesta.Children.Add(xx);
            }
        }

        public double Ancho
        {
            get
            {
                return VWidth;
            }

            // The width is pushed to this layout, Obj and PanContent. VWidth also sizes answers
            // added after this point.
            set
            {
                VWidth = value;
                WidthRequest = VWidth;
                Obj.WidthRequest = VWidth;
                PanContent.WidthRequest = VWidth;
            }
        }

        public double Alto
        {
            get
            {
                return VHeight;
            }

            set
            {
                // This is only stored, and only buttons added afterwards use it for their height.
                VHeight = value;
            }
        }



        public ObjPregunta()
        {
            // InitializeComponent must run first, because the named elements used here and by the
            // properties are created by it.
            InitializeComponent();
            PanContent.BackgroundColor = Color.Transparent;
        }

        /// <summary>
        /// When enabled, each call toggles Selected and then raises Select, so subscribers see the
        /// new state.
        /// </summary>
        protected void OnSeleccionado(object sender, System.EventArgs e)
        {
            if (VHabilitado)
            {
                VSeleccionado = !VSeleccionado;
                this.OnSelect(e);
            }
        }
    }
}
