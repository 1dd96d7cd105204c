/*
 * Shows a horizontally sliding image carousel. Each added image becomes a child of the PanC strip,
 * and the strip is shifted left by the current index times the carousel width. Arrow buttons, an
 * optional five-second timer and a pan gesture all change the index VPos through MoverDerecha or
 * MoverIzquierda. Each then repositions the strip and rebuilds the page indicator. Set CWidth
 * before adding images, because AgregarImagen and the offset math read VWidth.
 */
using System;

using Xamarin.Forms;
using Xamarin.Forms.Xaml;

using FFImageLoading.Forms;

namespace HelpDesk.Objetos
{
    [XamlCompilation(XamlCompilationOptions.Compile)]
    public partial class ObjCarousel : StackLayout
    {
        #region Variales

        /// <summary>
        /// Resting horizontal offset of PanC for the current index; a pan gesture measures its drag
        /// from here.
        /// </summary>
        private double X;

        /// <summary>
        /// Total horizontal drag of the pan gesture in progress, read when the gesture completes.
        /// </summary>
        private double MovX;

        private int VPos;
        private double VWidth;
        private double VHeight;

        public event EventHandler Click;

        public event EventHandler PrimeroOut;

        public event EventHandler UltimoOut;

        private bool VCiclico;

        private Color Fondo;

        private bool VCompleto;

        private bool VTemporizador;

        /// <summary>
        /// Length of the slide animation in milliseconds, passed to TranslateTo.
        /// </summary>
        private uint VTimer=100;

        /// <summary>
        /// Edge length of each indicator image; the indicator row is this times the image count.
        /// </summary>
        private int VTIndicador = 20;
        #endregion

        #region Propiedades

        public bool Temporizador
        {
            get
            {
                return VTemporizador;
            }
            set
            {
                VTemporizador = value;

                // Each time true is assigned, a new repeating timer is started.
                Automatico();
            }
        }


        public uint Timer
        {
            get
            {
                return VTimer;
            }
            set
            {
                VTimer = value;
            }
        }

        public bool IndicadorVisible
        {
            get
            {
                return Indicator.IsVisible;
            }
            set
            {
                Indicator.IsVisible = value;

                Pagineo();
            }
        }

        public int TamanioIndicador
        {
            get
            {
                return VTIndicador;
            }
            set {
                VTIndicador = value;

                Pagineo();
                }
        }


        public Color Backcolor
        {
            get
            {
                return Fondo;
            }
            set
            {
                Fondo = value;
                Obj.BackgroundColor = Fondo;
            }
        }
        
        public int Idx
        {
            get
            {
                return VPos;
            }
            // Only stores the index; the strip and indicator move on the next PosicionarImagenes
            // and Pagineo call.
            set
            {
                VPos = value;

            }
        }

        public double CWidth
        {
            get
            {
                return VWidth;
            }
            set
            {
                // The field is stored even when it is zero or negative, so offsets still use it;
                // only the size requests are skipped.
                VWidth = value;
                if (VWidth > 0)
                {
                    this.WidthRequest = VWidth;
                    Obj.WidthRequest = VWidth;
                    PanC.WidthRequest = VWidth;
                }
                    
            }
        }

        public double CHeight
        {
            get
            {
                return VHeight;
            }
            set
            {
                VHeight = value;
                if (value > 0)
                {
                    this.HeightRequest = VHeight;
                    Obj.HeightRequest = VHeight;
                    PanC.HeightRequest = VHeight;
                }
                    
            }
        }

        public bool BotonesVisibles
        {
            get
            {
                return cmdder.IsVisible;
            }
            set
            {
                cmdder.IsVisible = value;
                cmdizq.IsVisible = value;
            }
        }

        public bool Completo
        {
            get
            {
                return VCompleto;
                
            }
            set
            {
                VCompleto = value;
            }
        }

        public bool Cicliclo
        {
            get
            {
                return VCiclico;
            }
            set
            {
                VCiclico = value;
            }
        }
        #endregion
        #region Eventos
        protected virtual void OnClick(EventArgs e)
        {
            // Copied to a local so a handler removed between the null check and the call cannot
            // cause a null invocation.
            EventHandler handler = Click;
            if (handler != null)
            {
                handler(this, e);
            }
            
        }

        protected virtual void OnPrimeroOut(EventArgs e)
        {
            EventHandler handler = PrimeroOut;
            if (handler != null)
            {
                handler(this, e);
            }
        }

        protected virtual void OnUltimoOut(EventArgs e)
        {
            EventHandler handler = UltimoOut;
            if (handler != null)
            {
                handler(this, e);
            }
        }
        #endregion

        public ObjCarousel()
        {
            InitializeComponent();
           
        }

        public void Automatico()
        {
            if (VTemporizador)
            {
                // Returning true keeps the timer repeating every five seconds, advancing one image
                // with the animated slide.
                Device.StartTimer(TimeSpan.FromSeconds(5), () =>
                {
                    MoverDerecha();
                    PosicionarImagenes2();
                    Pagineo();
                    return true;
                });
            }

            
        }

        public void AgregarImagen(string SName)
        {
            Image I = new Image();

            I.VerticalOptions = LayoutOptions.FillAndExpand;

            // Images take the current VWidth, so images added before CWidth is set keep the old
            // width.
            I.WidthRequest = VWidth;

            I.Aspect = Aspect.Fill;

            I.Source = SName;

            PanC.Children.Add(I);

            PosicionarImagenes();

            Pagineo();
        }

        /// <summary>
        /// Rebuilds the indicator from scratch on each call, using one image per carousel image
        /// with the active one at VPos. With 4 images and size 20, the row is 80 by 20.
        /// </summary>
        public void Pagineo()
        {

            int i=0;
            double W=0;

            if (Indicator.IsVisible)
            {
                W = TamanioIndicador * PanC.Children.Count;
                // Cleared first so repeated calls do not pile up indicator images.
                Indicator.Children.Clear();
                AbsoluteLayout.SetLayoutBounds(Indicator, new Rectangle(.5, .95, W, TamanioIndicador));
                for (i = 0; i <= PanC.Children.Count-1; i++)
                {
                    if (VPos == i)
                    {
                        Image img = new Image
                        {
                            Source = "pag_activo"
                        };
                        Indicator.Children.Add(img);
                    }
                    else
                    {
                        Image img = new Image
                        {
                            Source = "pag_desactivo"
                        };
                        Indicator.Children.Add(img);
                    }
                }
            }
        }

        /// <summary>
        /// Jumps the strip without animation. With VPos 2 and width 300, X is -600, which brings
        /// the third image into view.
        /// </summary>
        public void PosicionarImagenes()
        {
            X = -1 * VPos * VWidth;

            PanC.TranslationX = X;
        }

        /// <summary>
        /// Same offset as PosicionarImagenes, but it slides there over VTimer milliseconds.
        /// </summary>
        public void PosicionarImagenes2()
        {
            X = -1 * VPos * VWidth;

            PanC.TranslateTo(X, 0, VTimer) ;
        }

        void Cmdder_Clicked(System.Object sender, System.EventArgs e)
        {
            MoverDerecha();

            PosicionarImagenes2();

            Pagineo();
        }

        void Cmdizq_Clicked(System.Object sender, System.EventArgs e)
        {
            MoverIzquierda();

            PosicionarImagenes2();

            Pagineo();
        }

        /// <summary>
        /// Past the last image, cyclic mode wraps to 0. Otherwise UltimoOut is raised with null
        /// arguments and VPos stays put. With no images, Count-1 is -1, so the else branch runs.
        /// </summary>
        private void MoverDerecha()
        {
            if (VPos < PanC.Children.Count-1)
            {
                VPos += 1;
            }
            else
            {
                if (VCiclico)
                {
                    VPos = 0;
                }
                else
                {
                    OnUltimoOut(null);
                }
                
            }
        }

        /// <summary>
        /// Before the first image, cyclic mode wraps to the last index. Otherwise PrimeroOut is
        /// raised with null arguments and the index is unchanged.
        /// </summary>
        private void MoverIzquierda()
        {
            if (VPos > 0)
            {
                VPos -= 1;
            }
            else
            {
                if (VCiclico)
                {
                    VPos = PanC.Children.Count-1;
                }
                else
                {
                    OnPrimeroOut(null);
                }
            }
            
        }

        protected void ImgClick(object sender, EventArgs e)
        {
            OnClick(e);
        }

        void PanGestureRecognizer_PanUpdated(System.Object sender, Xamarin.Forms.PanUpdatedEventArgs e)
        {
            switch (e.StatusType)
            {
                case GestureStatus.Running:
                    // While dragging, the strip follows the finger from its resting offset X.
                    PanC.TranslationX = X + e.TotalX;
                    MovX = e.TotalX;
                    break;
                case GestureStatus.Completed:
                    // A negative drag means the finger moved left, which asks for the next image.
                    if (MovX < 0)
                    {
                        // The drag must cover at least 35% of the width. With width 300 the
                        // threshold is 105, so a drag of -120 advances and a drag of -80 snaps
                        // back.
                        if (-1 * MovX >= (VWidth * .35))
                        {
                            MoverDerecha();
                            // Uses the instant reposition, since the strip is already near the
                            // target after the drag.
                            PosicionarImagenes();
                            Pagineo();
                        }
                        else
                        {
                            PosicionarImagenes();
                            Pagineo();
                        }
                    }
                    else
                    {
                        // A zero drag also lands here and only snaps back, because 0 is below any
                        // positive threshold.
                        if ((MovX >= (VWidth * .35)))
                        {
                            MoverIzquierda();
                            PosicionarImagenes();
                            Pagineo();
                        }
                        else
                        {
                            PosicionarImagenes();
                            Pagineo();
                        }


                    }
                    // Reset so a later gesture that completes without a Running update does not
                    // reuse this drag.
                    MovX = 0;
                    break;

            }
        }
    }
}
