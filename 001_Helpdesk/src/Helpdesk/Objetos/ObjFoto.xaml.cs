/*
 * A photo field built on a FlexLayout. It shows a placeholder image (ImgObj) until a photo is set.
 * Tapping ImgFoto opens the camera, tapping ImgGal opens the gallery, and tapping ImgEliminar
 * clears the photo. The chosen photo's bytes are kept in FotoArray once its stream is read. The
 * property setters write straight to the XAML-named children, so they work only after the
 * constructor's InitializeComponent. OnSeleccionado toggles selection, opens the camera when
 * capture is on, and raises Select.
 */
using System;
using System.Collections.Generic;
using System.IO;
using Plugin.Media;
using Plugin.Media.Abstractions;
using Xamarin.Forms;
using Xamarin.Forms.PlatformConfiguration;
using Xamarin.Forms.Xaml;

namespace HelpDesk.Objetos
{
    [XamlCompilation(XamlCompilationOptions.Compile)]
    public partial class ObjFoto : FlexLayout
    {
        /// <summary>
        /// Each size starts at 100 and reaches the child elements only when its matching C-property
        /// setter runs.
        /// </summary>
        private double VWidth = 100;
        private double VHeight = 100;
        private double VWidthImage = 100;
        private double VHeightImage = 100;
        /// <summary>
        /// This flag controls both whether the delete and gallery icons show and whether a
        /// selection change opens the camera.
        /// </summary>
        private bool VCaptura = true;
        private Color VFondoS = Color.FromHex("#D7DADB");
        private Color VFondoD = Color.FromHex("#D7DADB");
        private string VImagen = "";
        private string VNImagen = "";
        private string VTexto = "";
        private string Valor = "";
        private bool VSeleccionado = false;
        private bool VHabilitado = true;
        /// <summary>
        /// This is filled only when the image source's stream factory runs and is set back to null
        /// by the delete tap. Assigning Source does not fill it.
        /// </summary>
        public byte[] FotoArray { get; set; }
        public string Source
        {
            get { return VSource; }
            set
            {
                VSource = value;

                // The string becomes an ImageSource through Xamarin.Forms' implicit conversion,
                // and the placeholder is hidden so the photo shows alone.
                ImgFoto.Source = VSource;
                ImgObj.IsVisible = false;
            }
        }
        public bool CapturaImagen
        {
            get { return VCaptura; }
            set
            {
                VCaptura = value;
                // This hides the delete and gallery icons together, but the camera tap on ImgFoto
                // stays active either way.
                ImgEliminar.IsVisible = VCaptura;
                ImgGal.IsVisible = VCaptura;
            }
        }

        public string Value
        {
            get { return Valor; }
            set { Valor = value; }
        }
        private string VSource;
        public string ImgNoSeleccionado
        {
            get { return VNImagen; }
            set
            {
                VNImagen = value;
                ImgObj.Source = VNImagen;
            }
        }
        public string ImgSeleccionado
        {
            get { return VImagen; }
            set
            {
                VImagen = value;
            }
        }
        public bool Selected
        {
            get { return VSeleccionado; }
            set
            {
                VSeleccionado = value;
                // Any assignment, even the current value, calls CambiarSeleccion and can open the
                // camera.
                CambiarSeleccion();
            }
        }
        /// <summary>
        /// This is only checked in OnSeleccionado; the tap recognizers ignore it.
        /// </summary>
        public bool Habilitado
        {
            get { return VHabilitado; }
            set
            {
                VHabilitado = value;
            }
        }
        public Color ColorDesactivado
        {
            get { return VFondoD; }
            set
            {
                VFondoD = value;
                // This color is applied at once, while ColorActivado is only stored.
                PanContent.BackgroundColor = VFondoD;
            }
        }
        public Color ColorActivado
        {
            get { return VFondoS; }
            set { VFondoS = value; }
        }
        public double CWidth
        {
            get { return VWidth; }
            set
            {
                VWidth = value;
                WidthRequest = VWidth;
                Obj.WidthRequest = VWidth;
                PanContent.WidthRequest = VWidth;
            }
        }
        public double CHeight
        {
            get { return VHeight; }
            set
            {
                VHeight = value;
                HeightRequest = VHeight;
                Obj.HeightRequest = VHeight;
                PanContent.HeightRequest = VHeight;
            }
        }
        public double CWidthImage
        {
            get { return VWidthImage; }
            set
            {
                VWidthImage = value;
                ImgObj.WidthRequest = VWidthImage;
            }
        }
        public double CHeightImage
        {
            get { return VHeightImage; }
            set
            {
                VHeightImage = value;
                ImgObj.HeightRequest = VHeightImage;
            }
        }
        public event EventHandler Select;
        protected virtual void OnSelect(EventArgs e)
        {
            EventHandler handler = Select;
            handler?.Invoke(this, e);
        }
        /// <summary>
        /// At this point VNImagen is still empty, and the transparent background replaces the
        /// #D7DADB default until ColorDesactivado is set.
        /// </summary>
        public ObjFoto()
        {
            InitializeComponent();
            ImgObj.Source = VNImagen;
            PanContent.BackgroundColor = Color.Transparent;
            SetupFoto();
        }
        private void SetupFoto()
        {
            // Each of the three images gets its own single-tap recognizer.
            var tapImgFoto = new TapGestureRecognizer
            {
                Command = new Command(() => { LanzarCamara(); }),
                NumberOfTapsRequired = 1
            };
            ImgFoto.GestureRecognizers.Add(tapImgFoto);

            var tapGal = new TapGestureRecognizer
            {
                Command = new Command(() => { LanzarGaleria(); }),
                NumberOfTapsRequired = 1
            };
            ImgGal.GestureRecognizers.Add(tapGal);

            var tapEliminarFoto = new TapGestureRecognizer
            {
                Command = new Command(() =>
                {
                    // Clearing resets the photo source and bytes together and shows the
                    // placeholder again.
                    ImgFoto.Source = "";
                    FotoArray = null;
                    ImgObj.IsVisible = true;
                }),
                NumberOfTapsRequired = 1
            };
            ImgEliminar.GestureRecognizers.Add(tapEliminarFoto);
        }
        private async void LanzarCamara()
        {
            MediaFile file;
            try
            {
                file = await CrossMedia.Current.TakePhotoAsync(new StoreCameraMediaOptions
                {
                    PhotoSize = PhotoSize.Medium,
                    CompressionQuality = 70,
                    SaveToAlbum = true
                });
            }
            catch (Exception)
            {
                return;
            }
            var image = file;
            // A null result means no photo came back, for example because the user cancelled, so
            // the current photo stays.
            if (image == null)
                return;
            // The factory runs when the image loads. It copies the file into ms, stores those
            // bytes in FotoArray, and returns a new MemoryStream over a copy, so the returned
            // stream starts at position 0 and ms can be disposed.
            ImgFoto.Source = ImageSource.FromStream(() =>
            {
                var esImage = image.GetStream();
                var ms = new MemoryStream();
                esImage.CopyTo(ms);
                FotoArray = ms.ToArray();

                var stream = new MemoryStream(ms.ToArray());
                image.Dispose();
                ms.Dispose();
                return stream;
            });
            // The placeholder is hidden right away, before the stream factory has run.
            ImgObj.IsVisible = false;
        }
        private async void LanzarGaleria()
        {
            MediaFile file;
            try
            {
                // Unlike the camera, the gallery pick keeps metadata and does not save to an
                // album.
                file = await CrossMedia.Current.PickPhotoAsync(new PickMediaOptions
                {
                    PhotoSize = PhotoSize.Medium,
                    CompressionQuality = 70,
                    SaveMetaData = true
                });
            }
            catch (Exception)
            {
                return;
            }
            var image = file;
            if (image == null)
                return;
            ImgFoto.Source = ImageSource.FromStream(() =>
            {
                var Image = image.GetStream();
                MemoryStream ms = new MemoryStream();
                Image.CopyTo(ms);
                FotoArray = ms.ToArray();
                var stream = new MemoryStream(ms.ToArray());
                image.Dispose();
                ms.Dispose();
                return stream;
            });
            ImgObj.IsVisible = false;
        }
        private void CambiarSeleccion()
        {
            // Only the camera is opened here, never the gallery.
            if (VCaptura)
                LanzarCamara();

        }
        protected void OnSeleccionado(object sender, EventArgs e)
        {
            if (VHabilitado)
            {
                // The field is flipped directly because going through Selected would call
                // CambiarSeleccion a second time and open the camera twice.
                VSeleccionado = !VSeleccionado;
                CambiarSeleccion();
                // LanzarCamara returns at its first await, so Select handlers see the new
                // selection state but not the new photo or FotoArray.
                OnSelect(e);
            }
        }
    }
}
