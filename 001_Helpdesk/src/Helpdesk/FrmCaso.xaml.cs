/*
 * Screen for filing a new help-desk case. One call to the master-data service loads both companies
 * and systems into Lista. The company picker is filled from it, and picking a company fills the
 * system picker with that company's systems. Photo tiles are laid out two per horizontal row, and
 * a single shared add tile is moved to the end each time a camera tile is added. Saving validates
 * the fields, creates the case, uploads each tile's photo against the returned case number, then
 * resets the page through LimpiarDatos, which Cancel also uses before raising ClickCancelar.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Xamarin.Forms;
using Xamarin.Forms.Xaml;
using HelpDesk.Clases;
using HelpDesk.Objetos;
using RestSharp;

namespace HelpDesk
{
    [XamlCompilation(XamlCompilationOptions.Compile)]
    public partial class FrmCaso : ContentPage
    {
        /// <summary>
        /// Deserialized general data with companies and systems; it stays null until LlenarCombos
        /// gets a successful reply, and LlenarSistema and LlenarEmpresa read it without a null
        /// check.
        /// </summary>
        RootDatosGenerales Lista;
        /// <summary>
        /// Number of camera tiles added since the last CargaFotografias; its parity decides row
        /// breaks and reaching 6 hides the add tile.
        /// </summary>
        int CountF;

        public event EventHandler ClickMenu;
        public event EventHandler ClickCancelar;

        protected virtual void OnClickMenu(EventArgs e)
        {
            ClickMenu?.Invoke(this, e);
        }

        protected virtual void OnClickCancelar(EventArgs e)
        {
            ClickCancelar?.Invoke(this, e);
        }

        void FnClickMenu(object sender, EventArgs e)
        {
            OnClickMenu(e);
        }

        /// <summary>
        /// The one add tile, created once and moved between rows rather than rebuilt; it is built
        /// before the constructor body runs, so Inicializar can lay it out.
        /// </summary>
        ObjFoto AgregaFoto = new ObjFoto();
        public FrmCaso()
        {
            InitializeComponent();
            Inicializar();
            if (Device.RuntimePlatform == Device.iOS)
            {
                Fondo.IsVisible = true;
            }

            NavigationPage.SetHasNavigationBar(this, false);
            // Subscribed after Inicializar, so the three starting tiles come from direct calls,
            // and only later taps on the add tile go through CargaMas.
            AgregaFoto.Select += CargaMas;
        }

        void Inicializar()
        {
            CmbEmpresa.CWidth = App.ScreenWidth;
            CmbSistema.CWidth = App.ScreenWidth;
            CmbEmpresa.SelectedIndexChanged += SelectIndexChangedEmpresa;
            TxtDescripcion.WidthRequest = App.ScreenWidth;

            // LlenarCombos is async void, so it returns at its first await and the service data is
            // applied to the pickers later.
            LlenarCombos();
            PanSistema.IsVisible = false;

            CargaFotografias();

        }

        void SelectIndexChangedEmpresa(object sender, EventArgs e)
        {
            // Changes that leave no item selected are ignored rather than clearing the system
            // picker.
            if (CmbEmpresa.SelectedItemKey != null)
            {
                LlenarSistema(CmbEmpresa.SelectedItemKey);
            }
        }

        /// <summary>
        /// Rebuilds the system picker from the systems whose Cod_Cliente equals the chosen company
        /// key, showing Nombre with Cod_Proyecto as the item key.
        /// </summary>
        void LlenarSistema(string selectedItemKey)
        {
            CmbSistema.Limpiar();

            for (int i = 0; i <= Lista.Sistemas.Count() - 1; i++)
            {
                if (Lista.Sistemas[i].Cod_Cliente == selectedItemKey)
                {
                    CmbSistema.Add(Lista.Sistemas[i].Nombre, Lista.Sistemas[i].Cod_Proyecto);
                }
            }

            // The count tested is the whole Sistemas list; when it holds a single entry, index 0
            // is selected.
            if (Lista.Sistemas.Count() == 1)
            {
                CmbSistema.SelectedIndex = 0;
            }
        }

        async void LlenarCombos()
        {
            string Mensaje = "";
            string Retorno = "";
            // The reply is an object array: element 0 is the success flag, and element 1 is the
            // JSON text on success or the error message on failure. A null reply leaves the
            // pickers unchanged.
            var rest = await App.MaestrosManager.DatosGenerales(Globales.GblUsuario, Globales.GblPassword, Retorno, Mensaje);

            if (rest != null)
            {
                if ((bool)rest[0])
                {
                    Retorno = (string)rest[1];
                    Lista = RestSharp.SimpleJson.DeserializeObject<RootDatosGenerales>(Retorno);

                    // Companies are only loaded when the JSON had an Empresas list.
                    if (Lista.Empresas != null)
                    {
                        LlenarEmpresa();
                    }
                }
                else
                {
                    await DisplayAlert("Ha ocurrido un error", (string)rest[1], "Aceptar");
                }
            }
        }

        /// <summary>
        /// Clears and refills the company picker with Cod_Cliente as key, hiding the system panel
        /// while it does so and showing it again at the end.
        /// </summary>
        void LlenarEmpresa()
        {
            PanSistema.IsVisible = false;
            CmbEmpresa.Limpiar();
            for (int i = 0; i <= Lista.Empresas.Count() - 1; i++)
            {
                CmbEmpresa.Add(Lista.Empresas[i].Nombre, Lista.Empresas[i].Cod_Cliente);
            }

            if (Lista.Empresas.Count() == 1)
            {
                // With a single company it is selected, and its systems are loaded directly here
                // as well.
                CmbEmpresa.SelectedIndex = 0;
                LlenarSistema(CmbEmpresa.SelectedItemKey);
            }

            PanSistema.IsVisible = true;
        }


        /// <summary>
        /// Resets the photo area: clears all rows, sets CountF to 0, puts the add tile alone on a
        /// fresh row, then adds three camera tiles through CargaImagenNueva.
        /// </summary>
        void CargaFotografias()
        {
            CountF = 0;
            PanFotografias.Children.Clear();

            StackLayout Linea = new StackLayout();

            Linea.Orientation = StackOrientation.Horizontal;
            Linea.HorizontalOptions = LayoutOptions.FillAndExpand;

            AgregaFoto.CWidth = 155;
            AgregaFoto.CHeight = 120;
            AgregaFoto.CWidthImage = 70;
            AgregaFoto.CHeightImage = 70;
            AgregaFoto.ImgSeleccionado = "add";
            AgregaFoto.ImgNoSeleccionado = "add";
            AgregaFoto.ColorActivado = Color.White;
            AgregaFoto.ColorDesactivado = Color.White;
            AgregaFoto.CapturaImagen = false;

            Linea.Children.Add(AgregaFoto);
            PanFotografias.Children.Add(Linea);

            for (int i = 0; i < 3; i++)
            {
                CargaImagenNueva();
            }
        }

        public void CargaMas(object sender, EventArgs e)
        {
            CargaImagenNueva();
        }

        /// <summary>
        /// Appends a camera tile to the last row in place of the add tile, then puts the add tile
        /// back. Trace from the start row [add]: CountF 0 gives [cam, add]; CountF 1 fills the row
        /// to [cam, cam] and opens a new row [add]; CountF 2 gives [cam, add]. So rows never hold
        /// more than two camera tiles.
        /// </summary>
        void CargaImagenNueva()
        {
            int Indice = 0;

            Indice = PanFotografias.Children.Count() - 1;

            // The cast holds because this class only ever adds StackLayout rows to PanFotografias.
            StackLayout Linea = (StackLayout)PanFotografias.Children[Indice];
            Linea.Children.Remove(AgregaFoto);

            ObjFoto Imagen = new ObjFoto();
            Imagen.CWidth = 155;
            Imagen.CHeight = 120;
            Imagen.CWidthImage = 70;
            Imagen.CHeightImage = 70;
            Imagen.Select += CapturaFoto;
            Imagen.ColorActivado = Color.FromHex("#EEEEEE");
            Imagen.ColorDesactivado = Color.FromHex("#EEEEEE");
            Imagen.ImgSeleccionado = "camera";
            Imagen.ImgNoSeleccionado = "camera";
            Linea.Children.Add(Imagen);


            if ((CountF % 2) == 0)
            {
                Linea.Children.Add(AgregaFoto);
            }
            else
            {
                StackLayout LineaNueva = new StackLayout();

                LineaNueva.Orientation = StackOrientation.Horizontal;
                LineaNueva.HorizontalOptions = LayoutOptions.FillAndExpand;

                LineaNueva.Children.Add(AgregaFoto);

                PanFotografias.Children.Add(LineaNueva);
            }


            AgregaFoto.Habilitado = true;
            CountF++;


            // After six camera tiles, the rows are [cam, cam] three times and a last row holding
            // only the add tile, which is hidden here. LimpiarDatos makes it visible again.
            if (CountF == 6)
            {
                AgregaFoto.IsVisible = false;
            }
        }

        void CapturaFoto(object sender, EventArgs e)
        {

        }

        void CmdAceptar_Clicked(object sender, EventArgs e)
        {
            Grabar();
        }

        /// <summary>
        /// Shows the activity indicator first, and every path hides it again, either directly or
        /// through LimpiarDatos.
        /// </summary>
        async void Grabar()
        {
            ShowActivityIndicator(true);

            string Mensaje = "";
            string Adjuntos = "";
            string NumeroCaso = null;
            bool ErrorFotos = false;

            // Nothing is sent when validation fails; ValidarGrabar has already shown the reason.
            if (ValidarGrabar())
            {
                try
                {
                    // Adjuntos is sent empty; photos are sent one by one after the case exists,
                    // because each upload needs the case number.
                    var retorno = await App.MaestrosManager.CrearCaso(Globales.GblUsuario, Globales.GblPassword, CmbEmpresa.SelectedItemKey, CmbSistema.SelectedItemKey,
                        TxtAsunto.Text, TxtDescripcion.Text, Adjuntos, Mensaje); ;

                    if ((bool)retorno[0])
                    {
                        // Stored before any upload, so the catch block can tell whether the case
                        // was already created.
                        NumeroCaso = (string)retorno[1];
                        for (int x = 0; x <= PanFotografias.Children.Count() - 1; x++)
                        {
                            StackLayout PanF = (StackLayout)PanFotografias.Children[x];

                            for (int z = 0; z <= PanF.Children.Count() - 1; z++)
                            {
                                // Every child of a row is an ObjFoto, including the add tile;
                                // tiles without FotoArray are skipped.
                                ObjFoto foto = (ObjFoto)PanF.Children[z];

                                if (foto.FotoArray != null)
                                {
                                    byte[] Attachement = foto.FotoArray ?? new byte[0];

                                    // retorno[1] is the new case number; each photo is attached to
                                    // it. A failed photo does not stop the loop; it is told with the
                                    // number below.
                                    bool resp = (bool)(await App.MaestrosManager.AgregarImgCaso(Globales.GblUsuario, Globales.GblPassword, (string)retorno[1], Attachement, ".jpg", Mensaje))[0];
                                    // Once any upload returns false the flag stays true, so the
                                    // final message reports the failure even if later uploads
                                    // succeed.
                                    ErrorFotos = ErrorFotos || !resp;

                                }
                            }
                        }

                        // The case number is always shown; the photo-error notice is appended only
                        // when ErrorFotos is set.
                        await DisplayAlert("Nuevo Caso", "Se ha registrado su caso con el número " +(string)retorno[1] + (ErrorFotos ? ", pero ocurrio un error al adjuntar las fotografías" : ""), "Aceptar");

                        LimpiarDatos();
                    }
                    else
                    {
                        // On a failed creation the entered data is kept so the user can retry.
                        ShowActivityIndicator(false);
                        DisplayAlert("Nuevo Caso", "Ocurrio un error al momento de guardar, intente de nuevo", "Aceptar");
                    }
                }
                catch
                {
                    ShowActivityIndicator(false);
                    // A non-null NumeroCaso means the case exists and the exception came from a
                    // photo upload, so the number is reported and the form is reset. Otherwise
                    // nothing was saved and the form is left as entered.
                    if (NumeroCaso != null)
                    {
                        await DisplayAlert("Nuevo Caso", "Se ha registrado su caso con el número " + NumeroCaso + ", pero ocurrio un error al adjuntar las fotografías", "Aceptar");
                        LimpiarDatos();
                    }
                    else
                    {
                        await DisplayAlert("Nuevo Caso", "Ocurrio un error al momento de guardar, intente de nuevo", "Aceptar");
                    }
                }
            }
            else
            {
                ShowActivityIndicator(false);
            }
        }

        /// <summary>
        /// Reloads the pickers from the service, clears the texts and rebuilds the photo grid,
        /// which resets CountF. Showing the add tile again undoes the hiding done at six photos.
        /// </summary>
        void LimpiarDatos()
        {
            LlenarCombos();
            TxtAsunto.Text = "";
            TxtDescripcion.Text = "";
            CmbSistema.Limpiar();
            CargaFotografias();
            AgregaFoto.IsVisible = true;

            ShowActivityIndicator(false);
        }

        /// <summary>
        /// Checks company, system, subject and description in that order and stops at the first
        /// failure, so at most one alert is shown per attempt. Null text and text that is only
        /// whitespace count as empty.
        /// </summary>
        bool ValidarGrabar()
        {
            bool HuboError = false;

            if (CmbEmpresa.SelectedIndex <= -1)
            {
                DisplayAlert("Nuevo Caso", "Debe seleccionar la empresa", "Aceptar");
                HuboError = true;
                return !HuboError;
            }


            if (CmbSistema.SelectedIndex <= -1)
            {
                DisplayAlert("Nuevo Caso", "Debe seleccionar un sistema", "Aceptar");
                HuboError = true;
                return !HuboError;
            }


            if (TxtAsunto.Text != null)
            {

                if (TxtAsunto.Text.Trim().Count() <= 0)
                {
                    DisplayAlert("Nuevo Caso", "Debe ingresar un asunto", "Aceptar");
                    HuboError = true;
                    return !HuboError;
                }
            }
            else
            {
                DisplayAlert("Nuevo Caso", "Debe ingresar un asunto", "Aceptar");
                HuboError = true;
                return !HuboError;
            }


            if (TxtDescripcion.Text != null)
            {

                if (TxtDescripcion.Text.Trim().Count() <= 0)
                {
                    DisplayAlert("Nuevo Caso", "Debe ingresar una descripción", "Aceptar");
                    HuboError = true;
                    return !HuboError;
                }
            }
            else
            {
                DisplayAlert("Nuevo Caso", "Debe ingresar una descripción", "Aceptar");
                HuboError = true;
                return !HuboError;
            }


            return !HuboError;
        }

        void ShowActivityIndicator(bool show)
        {
            PanActivityIndicator.IsVisible = show;

        }

        protected override bool OnBackButtonPressed()
        {
            // Returning true keeps the hardware back button from leaving the page; the user leaves
            // through Cancel or the menu.
            return true;
        }

        void CmdCancelar_Clicked(object sender, EventArgs e)
        {
            // The page is reset before ClickCancelar is raised, so a handler that shows the page
            // again finds it empty.
            LimpiarDatos();
            OnClickCancelar(e);
        }

        void TxtDescripcion_Focused(object sender, Xamarin.Forms.FocusEventArgs e)
        {
            // PanEspacio is visible only while the description field has focus.
            PanEspacio.IsVisible = true;
        }

        void TxtDescripcion_Unfocused(object sender, Xamarin.Forms.FocusEventArgs e)
        {
            PanEspacio.IsVisible = false;
        }

        void TxtDescripcion_TextChanged(object sender, Xamarin.Forms.TextChangedEventArgs e)
        {
            // Shows the current length against 500, for example "120/500".
            LblContador.Text = TxtDescripcion.Text.Length.ToString() + "/500";
        }
    }
}
