/*
 * Shows one image at a time from a horizontal stack (PanC) and lets the user move between images
 * with buttons (cmdizq, cmdder) or a horizontal pan. It draws one indicator dot per image and
 * resets a zoom container (PanZoom) whenever the page changes. VPos holds the current index, and
 * every method shares it. Whenever VPos may have changed, a positioning method hides every image
 * except the current one, and then Pagineo rebuilds the dots. At either end, the carousel wraps
 * around when Cicliclo is set; otherwise it raises PrimeroOut or UltimoOut. AgregarImagen sizes
 * each new image from VWidth and VHeight as they are at that moment, so set CWidth and CHeight
 * before adding images.
 */
using System;
using System.Linq;
using FFImageLoading.Forms;
using Xamarin.Forms;
using Xamarin.Forms.Xaml;

namespace HelpDesk.Objetos
{
    [XamlCompilation(XamlCompilationOptions.Compile)]
    public partial class ObjCarouselZoom : FlexLayout
    {
        /// <summary>
        /// Resting horizontal translation of PanC. Both positioning methods reset it to 0, and a
        /// running pan offsets the stack from this value.
        /// </summary>
        double X;
        /// <summary>
        /// Last TotalX seen while a pan is running. It is read when the pan completes and then
        /// cleared.
        /// </summary>
        double MovX;
        double VWidth = 100;
        double VHeight = 100;
        /// <summary>
        /// Index of the visible image. The Idx setter stores it without a bounds check, and nothing
        /// is redrawn until a positioning method and Pagineo run.
        /// </summary>
        int VPos;
        bool VCiclico = false;
        /// <summary>
        /// Duration in milliseconds of the slide-back animation in PosicionarImagenes2.
        /// </summary>
        uint VTimer = 100;
        /// <summary>
        /// Size of each indicator dot. The indicator's width is this value times the number of
        /// images.
        /// </summary>
        int VTIndicador = 20;
        double posx;
        double posy;

        double VScreenWidth;
        double VScreenHeight;

        public event EventHandler Click;
        public event EventHandler PrimeroOut;
        public event EventHandler UltimoOut;

        protected virtual void OnClick(EventArgs e)
        {
            // Copying the delegate to a local means the null check and the invocation use the same
            // handler.
            EventHandler handler = Click;
            if (handler != null)
                handler(this, e);
        }

        protected virtual void OnPrimeroOut(EventArgs e)
        {
            EventHandler handler = PrimeroOut;
            if (handler != null)
                handler(this, e);
        }

        protected virtual void OnUltimoOut(EventArgs e)
        {
            EventHandler handler = UltimoOut;
            if (handler != null)
                handler(this, e);
        }

        public uint Timer
        {
            get { return VTimer; }
            set
            {
                VTimer = value;
            }
        }

        public bool IndicadorVisible
        {
            get { return Indicator.IsVisible; }
            set
            {
                Indicator.IsVisible = value;
                // Pagineo does nothing while the indicator is hidden, so showing it rebuilds the
                // dots straight away.
                Pagineo();
            }
        }

        public int TamanioIndicador
        {
            get { return VTIndicador; }
            set
            {
                VTIndicador = value;
                Pagineo();
            }
        }

        public Color Backcolor
        {
            get { return Obj.BackgroundColor; }
            set { Obj.BackgroundColor = value; }
        }

        public int Idx
        {
            get { return VPos; }
            set { VPos = value; }
        }

        public double ScreenWidth
        {
            get { return VScreenWidth; }
            set
            {
                VScreenWidth = value;
                PanZoom.ScreenWidth = VScreenWidth;
            }
        }

        public double ScreenHeight
        {
            get { return VScreenHeight; }
            set
            {
                VScreenHeight = value;
                PanZoom.ScreenHeight = VScreenHeight;
            }
        }

        public double CWidth
        {
            get { return VWidth; }
            set
            {
                VWidth = value;
                // Resizes the control, Obj and PanC, but images that were already added keep their
                // old size.
                base.WidthRequest = VWidth;
                Obj.WidthRequest = VWidth;
                PanC.WidthRequest = VWidth;
            }
        }

        public double CHeight
        {
            get { return VHeight; }
            set
            {
                VHeight = value;
                base.HeightRequest = VHeight;
                Obj.HeightRequest = VHeight;
                PanC.HeightRequest = VHeight;
            }
        }

        public bool BotonesVisibles
        {
            get { return cmdder.IsVisible; }
            set
            {
                // Both buttons share one visibility value, and the getter reads only cmdder.
                // PosicionarImagenes2 later overrides each button according to the position.
                cmdder.IsVisible = value;
                cmdizq.IsVisible = value;
            }
        }

        public bool Cicliclo
        {
            get { return VCiclico; }
            set { VCiclico = value; }
        }

        public ObjCarouselZoom()
        {
            InitializeComponent();

            // Applies the 100 by 100 defaults until CWidth or CHeight is set.
            base.WidthRequest = VWidth;
            base.HeightRequest = VHeight;

            PanC.WidthRequest = VWidth;
            PanC.HeightRequest = VHeight;

            PanC.Orientation = StackOrientation.Horizontal;

            // Clipping PanBase hides the parts of PanC that are dragged outside the control during
            // a pan.
            PanBase.IsClippedToBounds = true;

        }

        public void AgregarImagen(string SName)
        {
            var imgX = new CachedImage
            {
                WidthRequest = VWidth,
                HeightRequest = VHeight,
                HorizontalOptions = LayoutOptions.CenterAndExpand,
                VerticalOptions = LayoutOptions.CenterAndExpand,
                CacheDuration = TimeSpan.FromDays(5),
                DownsampleToViewSize = true,
                RetryCount = 0,
                RetryDelay = 250,
                FadeAnimationDuration = 5,
                Source = SName
            };


            // The count is taken before the add, so only the first three images get high loading
            // priority.
            if (PanC.Children.Count <= 2)
            { imgX.LoadingPriority = FFImageLoading.Work.LoadingPriority.High; }
            PanC.Children.Add(imgX);

            // The new image stays hidden unless its index equals VPos. For example, the first
            // image is shown while VPos is 0.
            PosicionarImagenes();
            Pagineo();
        }

        public void Pagineo()
        {
            int i = 0;
            double VAltoIndicator = 0;

            if (Indicator.IsVisible)
            {
                // For example, 5 images with a dot size of 20 give an indicator 100 wide and 20
                // high, placed at 0.5, 0.95.
                VAltoIndicator = TamanioIndicador * PanC.Children.Count;

                Indicator.Children.Clear();
                AbsoluteLayout.SetLayoutBounds(Indicator, new Rectangle(0.5, 0.95, VAltoIndicator, TamanioIndicador));

                i = 0;

                while (i <= PanC.Children.Count - 1)
                {
                    // The current index gets the ic_pag_amarillo image and every other index gets
                    // ic_pag_gris.
                    if (VPos == i)
                    {
                        Image img1 = new Image
                        {
                            Source = "ic_pag_amarillo"
                        };
                        Indicator.Children.Add(img1);

                    }
                    else
                    {
                        Image img2 = new Image
                        {
                            Source = "ic_pag_gris"
                        };
                        Indicator.Children.Add(img2);
                    }

                    i = i + 1;
                }
            }
        }

        public void PosicionarImagenes()
        {
            int i = 0;
            X = 0;

            // Snaps PanC back at once, which undoes any offset left by a drag.
            PanC.TranslationX = X;

            while (i <= PanC.Children.Count - 1)
            {
                // The cast assumes every child was added through AgregarImagen. Any other child
                // type throws InvalidCastException.
                var imgn = (CachedImage)PanC.Children[i];

                if (VPos == i)
                {
                    imgn.IsVisible = true;
                }
                else
                {
                    imgn.IsVisible = false;
                }

                i = i + 1;
            }

        }

        public void PosicionarImagenes2()
        {
            int i = 0;
            X = 0;

            // The animation is not awaited, so the visibility changes below apply while PanC is
            // still sliding back.
            PanC.TranslateTo(X, 0, VTimer);

            while (i <= PanC.Children.Count - 1)
            {
                var imgn = (CachedImage)PanC.Children[i];

                if (VPos == i)
                {
                    imgn.IsVisible = true;
                }
                else
                {
                    imgn.IsVisible = false;
                }

                i = i + 1;
            }

            // The buttons are hidden at the ends even when Cicliclo is true. For example, with 3
            // images, VPos 2 hides cmdder.
            if (VPos == 0)
            { cmdizq.IsVisible = false; }
            else
            { cmdizq.IsVisible = true; }

            if (VPos == PanC.Children.Count() - 1)
            { cmdder.IsVisible = false; }
            else
            { cmdder.IsVisible = true; }


        }

        void Cmdder_Clicked(object sender, EventArgs e)
        {
            // Changes the index first, then repositions with animation and button updates, then
            // redraws the dots.
            MoverDerecha();
            PosicionarImagenes2();

            Pagineo();
        }

        void Cmdizq_Clicked(object sender, EventArgs e)
        {
            MoverIzquierda();
            PosicionarImagenes2();

            Pagineo();
        }

        void MoverDerecha()
        {
            // At the last index, cyclic mode wraps to 0. Otherwise UltimoOut is raised with null
            // arguments and VPos stays the same.
            if (VPos < PanC.Children.Count - 1)
            { VPos = VPos + 1; }
            else
            {
                if (VCiclico)
                { VPos = 0; }
                else
                { OnUltimoOut(null); }
            }

            // Zoom is reset even when the index did not change, for example at a non-cyclic end.
            PanZoom.Scale = 1;
        }

        void MoverIzquierda()
        {
            if (VPos > 0)
            { VPos = VPos - 1; }
            else
            {
                if (VCiclico)
                { VPos = PanC.Children.Count - 1; }
                else
                { OnPrimeroOut(null); }
            }

            PanZoom.Scale = 1;
        }

        protected void ImgClick(object sender, EventArgs e)
        {
            OnClick(e);
        }

        void PanGestureRecognizer_PanUpdated(object sender, PanUpdatedEventArgs e)
        {
            switch (e.StatusType)
            {
                case GestureStatus.Running:
                    // PanC follows the finger, offset from X. The visible image moves while its
                    // hidden neighbours stay hidden.
                    PanC.TranslationX = X + e.TotalX;

                    MovX = e.TotalX;
                    break;

                case GestureStatus.Completed:
                    // A negative drag means a swipe to the left, which goes to the next image. It
                    // must cover at least 35 percent of VWidth; with the default 100 that is 35
                    // units.
                    if (MovX < 0)
                    {
                        if (-1 * MovX >= VWidth * 0.35)
                        {
                            MoverDerecha();
                            // The swipe path uses PosicionarImagenes, so it snaps back without
                            // animation and does not update the buttons' visibility.
                            PosicionarImagenes();
                            Pagineo();
                        }
                        else
                        {
                            // A drag that is too short changes nothing, and the image just snaps
                            // back into place.
                            PosicionarImagenes();
                            Pagineo();
                        }
                    }
                    else
                    {
                        // A rightward drag of at least 35 percent of VWidth goes to the previous
                        // image.
                        if (MovX >= VWidth * 0.35)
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

                    // Clearing MovX means a later Completed event without any Running updates is
                    // not acted on again.
                    MovX = 0;
                    break;
            }
        }

    }
}
