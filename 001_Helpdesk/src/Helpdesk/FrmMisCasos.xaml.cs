/*
 * Lists the user's helpdesk cases, filters them, and shows one case in detail with its message
 * thread, images and files. The constructor fills the company and staff combos through
 * DatosGenerales. OnAppearing loads the list through ListaCasos, sending the JSON array that
 * CrearFiltro builds from the sliding filter panel. Tapping a card calls EscribirDetalle, which
 * fetches DetalleCasos, fills DetCaso and groups the messages under date headers. The action
 * handlers post to AgregarDetalleCaso or AgregarImgCaso with DetCaso.NumeroCaso and then reload
 * the list or the same detail. State shared between calls lives in Lista, DetalleCaso, CadenaJson,
 * UltimoCaso and VDetalle.
 */
using FFImageLoading.Forms;
using HelpDesk.Clases;
using HelpDesk.Objetos;
using Plugin.FilePicker;
using Plugin.FilePicker.Abstractions;
using Plugin.Media;
using RestSharp;
using System;
using System.Globalization;
using System.Linq;
using Xamarin.Forms;
using Xamarin.Forms.Xaml;

namespace HelpDesk
{
    public partial class FrmMisCasos : ContentPage
    {
        /// <summary>
        /// Filter sent to ListaCasos, built by CrearFiltro; empty lists every case of the user.
        /// </summary>
        public string CadenaJson = "";
        /// <summary>
        /// Number of the case shown in the detail, reloaded after uploads.
        /// </summary>
        public string UltimoCaso = "";
        /// <summary>
        /// 100 when the page was opened from a notification: back from the detail closes the page.
        /// </summary>
        public int PanOrigen = 0;
        /// <summary>
        /// True once a detail was asked for, so the first appearance does not replace it with the list.
        /// </summary>
        public bool VDetalle = false;
        /// <summary>
        /// Last DetalleCasos reply, kept for FnClickGaleria; it stays null until an EscribirDetalle
        /// request succeeds.
        /// </summary>
        RootDetalleCasos DetalleCaso;
        /// <summary>
        /// General data from LlenarFiltros; SelectIndexChangedEmpresa reads its Sistemas and
        /// returns early while it is still null.
        /// </summary>
        RootDatosGenerales Lista;
        double y = -75;
        /// <summary>
        /// Send guard: CmdEnviar_Click sets it and EnviarMensajeAsync clears it on each of its
        /// paths, so taps during a pending send are ignored.
        /// </summary>
        bool VEnviandoMensaje = false;

        /// <summary>
        /// Raised by FnClickMenu with this page as sender; what the menu does is left to the
        /// subscriber.
        /// </summary>
        public event EventHandler ClickMenu;

        public FrmMisCasos()
        {
            InitializeComponent();
            NavigationPage.SetHasNavigationBar(this, false);
            // The filter waits above the screen until CmdBuscar slides it down.
            PanFiltro.TranslationY = -App.ScreenHeight;
            // Hooked before LimpiarFiltro runs, so a company change it causes also goes through
            // the system-button rebuild, which only clears PanSistema while Lista is null.
            CmbEmpresa.SelectedIndexChanged += SelectIndexChangedEmpresa;
            LimpiarFiltro();
            // LlenarFiltros is async void and is not awaited, so the combos fill in whenever the
            // DatosGenerales reply arrives.
            LlenarFiltros();
        }

        protected override void OnAppearing()
        {
            // This class never sets VDetalle back to false, so once a detail has been requested,
            // later appearances keep the current view instead of reloading the list.
            if (!VDetalle)
            {
                this.CargarDatos();
            }
        }

        void FnClickMenu(object sender, EventArgs e)
        {
            // The null-conditional makes a click with no subscriber a no-op.
            ClickMenu?.Invoke(this, e);
        }

        /// <summary>
        /// Fills the company and staff combos from DatosGenerales.
        /// </summary>
        async void LlenarFiltros()
        {
            string Mensaje = "";
            string Retorno = "";
            // The empty strings go by value; the outcome is read from the returned array, where
            // [0] is the success flag and [1] the JSON text.
            var rest = await App.MaestrosManager.DatosGenerales(Globales.GblUsuario, Globales.GblPassword, Retorno, Mensaje);
            // A null or failed reply leaves both combos as they were.
            if (rest != null && (bool)rest[0])
            {
                Lista = RestSharp.SimpleJson.DeserializeObject<RootDatosGenerales>((string)rest[1]);
                CmbEmpresa.Limpiar();
                if (Lista.Empresas != null)
                {
                    // Each company shows its Nombre and is keyed by Cod_Cliente, the key the
                    // system filter compares and CrearFiltro sends.
                    for (int i = 0; i <= Lista.Empresas.Count() - 1; i++)
                    {
                        CmbEmpresa.Add(Lista.Empresas[i].Nombre, Lista.Empresas[i].Cod_Cliente);
                    }
                }
                CmbPersonal.Limpiar();
                if (Lista.Personal != null)
                {
                    for (int i = 0; i <= Lista.Personal.Count() - 1; i++)
                    {
                        // Keyed by Id_Usuario, which CmdEscalar_Clicked sends as the escalation
                        // target.
                        CmbPersonal.Add(Lista.Personal[i].Nombre, Lista.Personal[i].Id_Usuario);
                    }
                }
            }
        }

        /// <summary>
        /// Shows one button per system of the chosen company, two to a row, as CrearFiltro reads them.
        /// </summary>
        void SelectIndexChangedEmpresa(object sender, EventArgs e)
        {
            // Cleared first, so switching company drops the previous buttons together with their
            // selection.
            PanSistema.Children.Clear();
            // With no data yet or no company chosen, the panel stays empty.
            if (Lista == null || Lista.Sistemas == null || CmbEmpresa.SelectedItemKey == null)
            {
                return;
            }
            StackLayout Linea = null;
            for (int i = 0; i <= Lista.Sistemas.Count() - 1; i++)
            {
                if (Lista.Sistemas[i].Cod_Cliente != CmbEmpresa.SelectedItemKey)
                {
                    continue;
                }
                // A new row starts when there is none or the current one already holds two
                // buttons; five matching systems give rows of 2, 2 and 1.
                if (Linea == null || Linea.Children.Count == 2)
                {
                    Linea = new StackLayout();
                    Linea.Orientation = StackOrientation.Horizontal;
                    Linea.HorizontalOptions = LayoutOptions.FillAndExpand;
                    PanSistema.Children.Add(Linea);
                }
                ObjImageButton Sis = new ObjImageButton();
                Sis.Text = Lista.Sistemas[i].Nombre;
                // Cod_Proyecto is the value CrearFiltro joins with '|' when this button is
                // selected.
                Sis.Value = Lista.Sistemas[i].Cod_Proyecto;
                // 45% of the screen width each lets two buttons share one row.
                Sis.CWidth = App.ScreenWidth * 0.45;
                Sis.CHeight = 60;
                Sis.CWidthImage = 30;
                Sis.CHeightImage = 30;
                // Icon names come from Cod_Software in lower case, with "_a" for the selected
                // look; for example "ERP" gives "erp" and "erp_a".
                Sis.ImgNoSeleccionado = Lista.Sistemas[i].Cod_Software.ToLower();
                Sis.ImgSeleccionado = Lista.Sistemas[i].Cod_Software.ToLower() + "_a";
                Sis.ColorActivado = Color.FromHex("#1281BD");
                Sis.ColorDesactivado = Color.FromHex("#EEEEEE");
                Linea.Children.Add(Sis);
            }
        }

        /// <summary>
        /// A tapped card opens its detail.
        /// </summary>
        void Seleccionado(object sender, EventArgs e)
        {
            // Only cards built by CargarDatos have this handler, so the sender is always an
            // ObjCaso.
            ObjCaso Caso = (ObjCaso)sender;
            // EscribirDetalle is async void and is not awaited; the handler returns before the
            // detail loads.
            this.EscribirDetalle(Caso.NumeroCaso);
        }

        void VerDescripcion(object sender, EventArgs e)
        {
            // Serves both the list cards and DetCaso, opening the overlay that OnCerrarDescripcion
            // closes and clears.
            ObjCaso Caso = (ObjCaso)sender;
            LblNumCasoDet.Text = Caso.NumeroCaso;
            LblDetalleCaso.Text = Caso.Descripcion;
            PanVerDescripcion.IsVisible = true;
        }

        async void CargarDatos()
        {
            // Hidden again at the end of the method once the request has returned, whatever the
            // outcome.
            this.ShowActivityIndicator(true);
            string MensajeError = "";
            string MensajeSalidaPHP = "";
            // Cleared before the request so old cards vanish while waiting.
            PanCasos.Children.Clear();
            // The refresh area belongs to list mode; EscribirDetalle hides it.
            PanActualizar.IsVisible = true;
            // The two empty strings and the message fields go by value; the result array carries
            // the success flag in [0] and the JSON in [1].
            object[] Resultado = await App.MaestrosManager.ListaCasos(Globales.GblUsuario,Globales.GblPassword,this.CadenaJson,"","",MensajeError, MensajeSalidaPHP);
            // On a null reply nothing is drawn and the panels are not switched, so a visible
            // detail stays on screen.
            if (Resultado != null)
            {
                if ((bool)Resultado[0])
                {
                    // The error variable is reused to hold the JSON text of the list.
                    MensajeError = (string)Resultado[1];
                    PanCasos.Children.Clear();
                    var deserializedProduct = RestSharp.SimpleJson.DeserializeObject<RootListaCasos>(MensajeError);
                    // Zero cases gives a single centred placeholder label instead of cards.
                    if (deserializedProduct.ListaCasos.Count > 0)
                    {
                        for (int Ind= 0;Ind<= deserializedProduct.ListaCasos.Count()-1; Ind++)
                        {
                            ObjCaso m = new ObjCaso();
                            m.ImagenRep = deserializedProduct.ListaCasos[Ind].ImgUsuario;
                            m.NombreRep = deserializedProduct.ListaCasos[Ind].NomUsuario;
                            m.EmpresaRep = deserializedProduct.ListaCasos[Ind].NomCliente;
                            m.ImgCliente = deserializedProduct.ListaCasos[Ind].ImgCliente;
                            m.NumeroCaso = deserializedProduct.ListaCasos[Ind].Num_Caso;
                            m.Asunto = deserializedProduct.ListaCasos[Ind].Asunto;
                            m.MostrarVer = true;
                            m.FechaCaso = deserializedProduct.ListaCasos[Ind].FechaIngreso;
                            m.ColorUltimoRegistro = deserializedProduct.ListaCasos[Ind].ColorUltAct;
                            m.Status = deserializedProduct.ListaCasos[Ind].Status;
                            // Only "V" turns the alert on; "F" and any other value leave it off.
                            switch(deserializedProduct.ListaCasos[Ind].Alerta)
                            {
                                case "V":
                                    m.Alerta = true;
                                    break;
                                case "F":
                                    m.Alerta = false;
                                    break;
                                default:
                                    m.Alerta = false;
                                    break;
                            }
                            // A null last-update date shows as an empty string.
                            if (deserializedProduct.ListaCasos[Ind].FechaUltAct != null)
                            {
                                m.UltimoRegistro = deserializedProduct.ListaCasos[Ind].FechaUltAct;
                            }
                            else
                            {
                                m.UltimoRegistro = "";
                            }
                            // The card uses the "_a" icon name, the same scheme as the selected
                            // system buttons.
                            m.ImagenSistema = deserializedProduct.ListaCasos[Ind].Cod_Software.ToLower()+"_a";
                            m.Sistema = deserializedProduct.ListaCasos[Ind].Nombre;
                            if (deserializedProduct.ListaCasos[Ind].ImgUsuarioAsignado !=null)
                            {
                                m.ImagenAsignado = deserializedProduct.ListaCasos[Ind].ImgUsuarioAsignado;
                            }
                            else
                            {
                                m.ImagenAsignado = "";
                            }
                            m.Descripcion = deserializedProduct.ListaCasos[Ind].Descripcion;
                            // An empty assignee name is shown as "Sin asignar".
                            if (deserializedProduct.ListaCasos[Ind].NomUsuarioAsignado.Length > 0)
                            {
                                m.NombreAsignado = deserializedProduct.ListaCasos[Ind].NomUsuarioAsignado;
                            }
                            else
                            {
                                m.NombreAsignado = "Sin asignar";
                            }
                            // Each new card gets both handlers: a tap opens the detail and its
                            // description button opens the overlay.
                            m.Select += Seleccionado;
                            m.VerDesc += VerDescripcion;
                            PanCasos.Children.Add(m);
                        }
                    }
                    else
                    {
                        Label m = new Label();
                        m.Text = "No hay casos asignados";
                        m.TextColor = Color.FromHex("#4C4C4C");
                        m.HorizontalOptions = LayoutOptions.CenterAndExpand;
                        m.FontAttributes = FontAttributes.Bold;
                        PanCasos.Children.Add(m);
                    }
                }
                else
                {
                    // A failed reply shows the same placeholder as an empty list.
                    PanCasos.Children.Clear();
                    Label m = new Label();
                    m.Text = "No hay casos asignados";
                    m.TextColor = Color.FromHex("#4C4C4C");
                    m.HorizontalOptions = LayoutOptions.CenterAndExpand;
                    m.FontAttributes = FontAttributes.Bold;
                    PanCasos.Children.Add(m);

                }
                // List mode is entered only after a reply has arrived.
                PanLista.IsVisible = true;
                PanDetalle.IsVisible = false;
            }
            this.ShowActivityIndicator(false);
        }
        public virtual async void EscribirDetalle(string NumeroCaso)
        {
            // Set before the await, so an OnAppearing during the request does not replace the
            // detail with the list.
            this.VDetalle = true;
            // Clears any unsent draft from the previous case.
            TxtMensaje.Text = "";
            string MensajeError = "";
            string MensajeSalidaPHP = "";
            PanActualizar.IsVisible = false;
            System.Globalization.CultureInfo invC = System.Globalization.CultureInfo.InvariantCulture;
            // Remembered so OnMasArchivos can reload this same case after an upload.
            this.UltimoCaso = NumeroCaso;
            // The action buttons are set by profile before the request, independent of its
            // outcome.
            this.HabilitarOpciones();
            object[] Resultado = await App.MaestrosManager.DetalleCasos(Globales.GblUsuario,Globales.GblPassword,NumeroCaso, MensajeError, MensajeSalidaPHP);
            if (Resultado != null)
            {
                if ((bool)Resultado[0])
                {
                    MensajeError = (string)Resultado[1];
                    var deserializedProduct = RestSharp.SimpleJson.DeserializeObject<RootDetalleCasos>(MensajeError);
                    this.DetalleCaso = deserializedProduct;
                    int Ind;
                    if (deserializedProduct.Caso != null)
                    {
                        // Each entry overwrites the same DetCaso control, so when several are
                        // returned the last one is what is shown.
                        for (Ind = 0; Ind <= deserializedProduct.Caso.Count() - 1; Ind++)
                        {
                            DetCaso.ImagenRep = deserializedProduct.Caso[Ind].ImgUsuario;
                            DetCaso.NombreRep = deserializedProduct.Caso[Ind].NomUsuario;
                            DetCaso.EmpresaRep = deserializedProduct.Caso[Ind].NomCliente;
                            DetCaso.NumeroCaso = deserializedProduct.Caso[Ind].Num_Caso;
                            DetCaso.Asunto = deserializedProduct.Caso[Ind].Asunto;
                            DetCaso.FechaCaso = deserializedProduct.Caso[Ind].FechaIngreso;
                            DetCaso.ColorUltimoRegistro = deserializedProduct.Caso[Ind].ColorUltAct;
                            DetCaso.Status = deserializedProduct.Caso[Ind].Status;

                            // With proportional flags, an open case gets the body in the top 75%
                            // and the message footer in the bottom 25%; status "CO" gives the body
                            // the whole height and hides the footer, so no message can be written.
                            if (deserializedProduct.Caso[Ind].Status != "CO")
                            {
                                AbsoluteLayout.SetLayoutBounds(PanCuerpoC, new Rectangle(0, 0, 1 , 0.75));
                                AbsoluteLayout.SetLayoutFlags(PanCuerpoC, AbsoluteLayoutFlags.All);
                                PanPieMensaje.IsVisible = true;
                                AbsoluteLayout.SetLayoutBounds(PanPieMensaje, new Rectangle(0, 1, 1, 0.25));
                                AbsoluteLayout.SetLayoutFlags(PanPieMensaje, AbsoluteLayoutFlags.All);
                            }
                            else
                            {
                                AbsoluteLayout.SetLayoutBounds(PanCuerpoC, new Rectangle(0, 0, 1, 1));
                                AbsoluteLayout.SetLayoutFlags(PanCuerpoC, AbsoluteLayoutFlags.All);
                                PanPieMensaje.IsVisible = false;
                            }

                            // Same rule as on the list cards: only "V" shows the alert.
                            switch (deserializedProduct.Caso[Ind].Alerta)
                            {
                                case "V":
                                    DetCaso.Alerta = true;
                                    break;
                                case "F":
                                    DetCaso.Alerta = false;
                                    break;
                                default:
                                    DetCaso.Alerta = false;
                                    break;
                            }
                            if (deserializedProduct.Caso[Ind].FechaUltAct != null)
                            {
                                DetCaso.UltimoRegistro = deserializedProduct.Caso[Ind].FechaUltAct;
                            }
                            else
                            {
                                DetCaso.UltimoRegistro = "";
                            }
                            // Same icon naming as the cards: Cod_Software in lower case plus "_a".
                            DetCaso.ImagenSistema = deserializedProduct.Caso[Ind].Cod_Software.ToLower()+"_a";
                            DetCaso.Sistema = deserializedProduct.Caso[Ind].Nombre;
                            if (deserializedProduct.Caso[Ind].ImgUsuarioAsignado != null)
                            {
                                DetCaso.ImagenAsignado = deserializedProduct.Caso[Ind].ImgUsuarioAsignado;
                            }
                            else
                            {
                                DetCaso.ImagenAsignado = "";
                            }
                            DetCaso.Descripcion = deserializedProduct.Caso[Ind].Descripcion;
                            if (deserializedProduct.Caso[Ind].NomUsuarioAsignado.Length > 0)
                            {
                                DetCaso.NombreAsignado = deserializedProduct.Caso[Ind].NomUsuarioAsignado;
                            }
                            else
                            {
                                DetCaso.NombreAsignado = "Sin asignar";
                            }
                            DetCaso.VerDesc += VerDescripcion;
                        }
                    }
                    if (deserializedProduct.DetCaso != null)
                    {
                        PanMensajes.Children.Clear();
                        // AuxMes starts at now, so the first message opens a header only when its
                        // day is not today; a first message dated today gets its "HOY" from the
                        // else branch instead.
                        System.DateTime Actual = System.DateTime.Now;
                        System.DateTime AuxMes = System.DateTime.Now;
                        bool VHoy = false;
                        for (Ind = 0; Ind <= deserializedProduct.DetCaso.Count() - 1; Ind++)
                        {
                            // The server date string is parsed with the device's current culture.
                            System.DateTime Date = System.Convert.ToDateTime(deserializedProduct.DetCaso[Ind].Fecha);
                            // A header goes in only when the day changes. For messages from
                            // yesterday, yesterday and today: "AYER", then nothing (VHoy set true
                            // without a label), then "HOY".
                            if (AuxMes.Date != Date.Date)
                            {
                                AuxMes = Date;
                                Label Fila = new Label();
                                Fila.HorizontalOptions = LayoutOptions.CenterAndExpand;
                                if (AuxMes.Date == Actual.Date)
                                {
                                    VHoy = true;
                                    Fila.Text = "HOY";
                                }
                                else if (AuxMes.Date.AddDays(1) == Actual.Date)
                                {
                                    Fila.Text = "AYER";
                                }
                                else
                                {
                                    // Older days use a fixed dd/MM/yyyy with the invariant
                                    // culture.
                                    Fila.Text = AuxMes.ToString("dd/MM/yyyy", invC);
                                }
                                PanMensajes.Children.Add(Fila);
                            }
                            else
                            {
                                // Reached only for a message on the same day as the previous one;
                                // it adds "HOY" only when that day is today and no header has set
                                // VHoy yet.
                                if (VHoy == false)
                                {
                                    VHoy = true;
                                    Label Fila = new Label();
                                    Fila.HorizontalOptions = LayoutOptions.CenterAndExpand;
                                    if (AuxMes.Date == Actual.Date)
                                    {
                                        VHoy = true;
                                        Fila.Text = "HOY";
                                        PanMensajes.Children.Add(Fila);
                                    }
                                }
                                
                            }
                            // Each message is a grey bubble showing the server's Fecha text
                            // unchanged.
                            ObjMensaje m = new ObjMensaje();
                            m.Perfil = deserializedProduct.DetCaso[Ind].ImgUsuario;
                            m.Usuario = deserializedProduct.DetCaso[Ind].NomUsuario;
                            m.Mensaje = deserializedProduct.DetCaso[Ind].Descripcion;
                            m.Color = Color.FromHex("#EEEEEE");
                            m.Fecha = deserializedProduct.DetCaso[Ind].Fecha;

                            PanMensajes.Children.Add(m);
                        }
                    }
                    // The image and file counts are shown as plain numbers; a null list leaves the
                    // label empty.
                    if (deserializedProduct.ImgCaso != null)
                    {
                        LblCantImg.Text = Convert.ToString(deserializedProduct.ImgCaso.Count());
                    }
                    else
                    {
                        LblCantImg.Text = "";
                    }
                    if (deserializedProduct.FileCaso != null)
                    {
                        LblCantAdj.Text = Convert.ToString(deserializedProduct.FileCaso.Count());
                    }
                    else
                    {
                        LblCantAdj.Text = "";
                    }
                }
            }
            // Detail mode is entered even if the request failed, so a failed load shows whatever
            // DetCaso held before.
            PanLista.IsVisible = false;
            PanDetalle.IsVisible = true;
            // The options menu is hidden and moved off screen, first to the right edge at 49 and
            // then down, each step lasting 100 ms and awaited in turn.
            PanMasOpciones.IsVisible = false;
            await PanMasOpciones.TranslateTo(App.ScreenWidth, 49, 100);
            await PanMasOpciones.TranslateTo(App.ScreenWidth, App.ScreenHeight, 100);
        }
        void HabilitarOpciones()
        {
            // Profiles 1 and 2 get close, reject and escalate; any other profile gets only
            // confirm.
            if (Globales.GblPerfil == 1 || Globales.GblPerfil == 2)
            {
                CmdConfirmarCaso.IsVisible = false;
                CmdCerrarCaso.IsVisible = true;
                CmdRechazarCaso.IsVisible = true;
                CmdEscalarCaso.IsVisible = true;
            }
            else
            {
                CmdConfirmarCaso.IsVisible = true;
                CmdCerrarCaso.IsVisible = false;
                CmdRechazarCaso.IsVisible = false;
                CmdEscalarCaso.IsVisible = false;
            }
        }
        protected override bool OnBackButtonPressed()
        {
            // The method always returns true, so the hardware back key never leaves the page;
            // in-page back goes through FnClickRegresar.
            if (PanFiltro.IsVisible == true)
            {
                PanFiltro.TranslateTo(0, -App.ScreenHeight, 500);
            }
            return true;
        }
        private void CmdBuscar_Click(object sender, EventArgs e)
        {
            // Slides the filter from above the screen into place over 500 ms.
            PanFiltro.TranslateTo(0, 0, 500);
        }

        private void OnCerrar(object sender, EventArgs e)
        {
            PanFiltro.TranslateTo(0, -App.ScreenHeight, 500);
        }

        private void CmdAceptar_Clicked(object sender, EventArgs e)
        {
            // CrearFiltro reloads the list itself; the panel only needs sliding away.
            CrearFiltro();
            PanFiltro.TranslateTo(0, -App.ScreenHeight, 500);
        }
        private void  CrearFiltro()
        {
            int Ind = 0;
            int IndS = 0;
            // Rebuilt from scratch each time. The result has the form
            // [{"Cod_Tipo":"Empresa","Cod_Valor":key,"ModoFiltro":"V"},{"Cod_Tipo":"Desde",...}].
            this.CadenaJson = "";
            CadenaJson += "[";
            // The company entry appears only when a company is chosen.
            if (CmbEmpresa.SelectedIndex > -1)
            {
                CadenaJson += "{\"Cod_Tipo\":\"Empresa\",\"Cod_Valor\":\""+ CmbEmpresa.SelectedItemKey +"\",\"ModoFiltro\":\"V\"},";
            }
            System.Globalization.CultureInfo invC = System.Globalization.CultureInfo.InvariantCulture;
            System.DateTime FDesde = System.Convert.ToDateTime(Desde.Date);
            // Desde and Hasta are sent every time, as yyyyMMdd in the invariant culture so the
            // digits do not depend on device settings.
            CadenaJson += "{\"Cod_Tipo\":\"Desde\",\"Cod_Valor\":\"" + FDesde.ToString("yyyyMMdd",invC)+"\",\"ModoFiltro\":\"V\"},";
            System.Globalization.CultureInfo invA = System.Globalization.CultureInfo.InvariantCulture;
            System.DateTime FHasta = System.Convert.ToDateTime(Hasta.Date);
            CadenaJson += "{\"Cod_Tipo\":\"Hasta\",\"Cod_Valor\":\"" + FHasta.ToString("yyyyMMdd",invA) +"\",\"ModoFiltro\":\"V\"},";
            string VBusq = "";
            // Any status child that is not an ObjImageButton throws on the cast; the empty catch
            // skips it.
            for (Ind = 0; Ind <= PanStatus.Children.Count - 1; Ind++)
            {
                try
                {
                    ObjImageButton Img = (ObjImageButton)PanStatus.Children[Ind];
                    if (Img.Selected == true)
                    {
                        // Selected values are joined with '|' and the trailing bar is trimmed, so
                        // A and B give "A|B" with ModoFiltro "L", while single values use "V".
                        VBusq += Img.Value + "|";
                    }
                }
                catch
                {
                }
            }
            if (VBusq.Length > 0)
            {
                VBusq = VBusq.TrimEnd('|');
                CadenaJson += "{\"Cod_Tipo\":\"Status\",\"Cod_Valor\":\"" + VBusq + "\",\"ModoFiltro\":\"L\"},";
            }
            string VBusqSis = "";
            for (Ind = 0; Ind <= PanSistema.Children.Count - 1; Ind++)
            {
                // Each child of PanSistema is a row built by SelectIndexChangedEmpresa; the
                // buttons are one level further down.
                StackLayout StackS = (StackLayout)PanSistema.Children[Ind];
                for (IndS = 0; IndS <= StackS.Children.Count - 1; IndS++)
                {
                    try
                    {
                        ObjImageButton Img = (ObjImageButton)StackS.Children[IndS];
                        if (Img.Selected == true)
                        {
                            VBusqSis += Img.Value + "|";
                        }
                    }
                    catch
                    {
                    }
                }
            }
            if (VBusqSis.Length > 0)
            {
                VBusqSis= VBusqSis.TrimEnd('|');
                this.CadenaJson += "{\"Cod_Tipo\":\"Sistema\",\"Cod_Valor\":\"" + VBusqSis + "\",\"ModoFiltro\":\"L\"},";
            }
            // Only text that is not blank after trimming adds an Asunto entry, and the text is
            // sent untrimmed.
            if (TxtDescripcion.Text != null)
            {
                if (TxtDescripcion.Text.Trim().Count() > 0)
                {
                    this.CadenaJson += "{\"Cod_Tipo\":\"Asunto\",\"Cod_Valor\":\"" + TxtDescripcion.Text + "\",\"ModoFiltro\":\"V\"},";
                }
            }
            // Strips the comma after the last entry; because Desde and Hasta are always present,
            // the array is never empty.
            this.CadenaJson=this.CadenaJson.TrimEnd(',');
            CadenaJson += "]";
            this.CargarDatos();
        }
        private void LimpiarFiltro()
        {
            // Defaults are no company, the last seven days up to now, every status off, no system
            // buttons and an empty text.
            CmbEmpresa.SelectedIndex = -1;
            Desde.Date = System.DateTime.Now.AddDays(-7);
            Hasta.Date = System.DateTime.Now;
            int Ind;
            for (Ind=0;Ind<= PanStatus.Children.Count - 1;Ind++)
            {
                try
                {
                    ObjImageButton Img = (ObjImageButton)PanStatus.Children[Ind];
                    Img.Selected = false;
                }
                catch
                {
                }
            }
            PanSistema.Children.Clear();
            TxtDescripcion.Text = "";
            TxtDescripcion.Text = "";
        }

        private void FnClickRegresar(object sender, EventArgs e)
        {
            // Back first closes the gallery, then the file panel, and only then leaves the detail.
            if (PanGaleria.IsVisible)
            {
                PanGaleria.IsVisible = false;
            }
            else if (PanArchivos.IsVisible)
            {
                PanArchivos.IsVisible = false;
            }
            else if (this.PanOrigen!=100)
            {
                // Returns to the list by reloading it; VDetalle is left as it is.
                this.CargarDatos();
            }
            else
            {
                // Opened from a notification, back from the detail closes the modal page itself.
                this.Navigation.PopModalAsync();
            }
        }

        private void CmdEnviar_Click(object sender, EventArgs e)
        {
            if (!VEnviandoMensaje)
            {
                // Set before the call, which is not awaited, so the click returns at once while
                // the send runs.
                VEnviandoMensaje = true;
                EnviarMensajeAsync();
            }
        }
        private void MoverScroll()
        {
            // A y offset far beyond any content height is used to land at the end of the thread;
            // the scroll is not awaited.
            this.ScvMensajes.ScrollToAsync(0, 40000000, false);
        }
        private async System.Threading.Tasks.Task EnviarMensajeAsync()
        {
            string Mensaje = "";
            try
            {
                // A null Text throws here and lands in the catch, which also clears the guard.
                if (TxtMensaje.Text.Length > 0)
                {
                    // Sent with type "M" and the case in DetCaso; the other actions use the same
                    // call with their own codes.
                    object[] Resultado = await App.MaestrosManager.AgregarDetalleCaso(Globales.GblUsuario, Globales.GblPassword, DetCaso.NumeroCaso, "M", TxtMensaje.Text, "", Mensaje);
                    if ((bool)Resultado[0])
                    {
                        ObjMensaje m = new ObjMensaje();
                        m.Mensaje = TxtMensaje.Text;
                        // The avatar comes from the first Usuario entry of the stored user JSON.
                        var deserializedProduct = RestSharp.SimpleJson.DeserializeObject<RootUsuario>(Globales.GblDatoUsuario);
                        m.Perfil = deserializedProduct.Usuario[0].Imagen;
                        // The bubble shows the device's current time in the current culture, not a
                        // date from the server.
                        m.Fecha = Convert.ToString(System.DateTime.Now);
                        m.Color = Color.FromHex("#EEEEEE");
                        // The name shown is the text the server returns in [1].
                        m.Usuario = (string)Resultado[1];
                        PanMensajes.Children.Add(m);
                        this.ScvMensajes.Focus();
                        TxtMensaje.Text = "";
                        this.MoverScroll();
                    }
                    // After any reply the button is disabled and greyed, whether or not the send
                    // succeeded.
                    VEnviandoMensaje = false;
                    CmdEnviar.IsEnabled = false;
                    CmdEnviar.BackgroundColor = Color.FromHex("#CCCCCC");
                }
                else
                {
                    VEnviandoMensaje = false;
                }
            }
            catch
            {
                VEnviandoMensaje = false;
                CmdEnviar.IsEnabled = false;
                CmdEnviar.BackgroundColor = Color.FromHex("#CCCCCC");
            }
        }

        private void OnCerrarDescripcion(object sender, EventArgs e)
        {
            PanVerDescripcion.IsVisible = false;
            this.LblDetalleCaso.Text = "";
            this.LblNumCasoDet.Text = "";
        }

        private void CmdOpciones_Click(object sender, EventArgs e)
        {
            this.PanMasOpciones.IsVisible = true;
            // Slides the menu in to x 5, y 49 in 100 ms; CerrarMOp sends it back to the right and
            // then down.
            PanMasOpciones.TranslateTo(5, 49, 100);
        }

        private void OnMasImagen(object sender, EventArgs e)
        {
            this.CerrarMOp();
            // Each opening shows one fresh ObjFoto with the camera icon in the new-image panel.
            PanNFoto.Children.Clear();
            ObjFoto Foto = new ObjFoto();
            Foto.CWidth = 255;
            Foto.CHeight = 220;
            Foto.CWidthImage = 100;
            Foto.CHeightImage = 100;
            Foto.ColorActivado = Color.FromHex("#d7dadb");
            Foto.ColorDesactivado = Color.FromHex("#d7dadb");
            Foto.HorizontalOptions = LayoutOptions.CenterAndExpand;
            Foto.ImgSeleccionado = "camera";
            Foto.ImgNoSeleccionado = "camera";
            PanNFoto.Children.Add(Foto);
            PanNuevaImagen.IsVisible = true;
        }

        private async void OnMasArchivos(object sender, EventArgs e)
        {
            this.ShowActivityIndicator(true);
            try
            {
                // PickFile gives null when the user cancels, which only closes the menu and hides
                // the indicator.
                FileData Captura =await CrossFilePicker.Current.PickFile();
                if (Captura != null)
                {
                    string[] Division = { "." };
                    int VLong = 0;
                    // The extension is the text after the last dot: "report.final.pdf" gives
                    // ".pdf", and a name with no dot such as "notes" gives ".notes".
                    string[] Vdiv = Captura.FileName.Split(Division, StringSplitOptions.RemoveEmptyEntries);
                    VLong = Vdiv.Length - 1;
                    // A null data array is sent as zero bytes.
                    if ((bool)(await App.MaestrosManager.AgregarImgCaso(Globales.GblUsuario, Globales.GblPassword, DetCaso.NumeroCaso, Captura.DataArray!=null?Captura.DataArray:new byte[0], "." + Vdiv[VLong],Captura.FileName))[0])
                    {
                        // Reloads the remembered case so the image and file counts update; the
                        // call is not awaited.
                        this.EscribirDetalle(this.UltimoCaso);
                        this.PanNuevaImagen.IsVisible = false;
                    }
                }
                // The success path returns here, and the catch logs and falls through to the same
                // cleanup, so both paths close the menu and hide the indicator.
                this.CerrarMOp();
                this.ShowActivityIndicator(false);
                return;
            }
            catch (Exception ex)
            {
                Console.WriteLine("Exception choosing file: " + ex.ToString());
            }
            this.CerrarMOp();
            this.ShowActivityIndicator(false);
        }
        private void CmdCerrarMasOp_Click(object sender, EventArgs e)
        {
            this.CerrarMOp();
        }
        private void CerrarMOp()
        {
            // Neither move is awaited here, unlike the same pair at the end of EscribirDetalle.
            PanMasOpciones.TranslateTo(App.ScreenWidth, 49, 100);
            PanMasOpciones.TranslateTo(App.ScreenWidth, App.ScreenHeight, 100);
        }
        private async void CmdCerrarCaso_Click(object sender, EventArgs e)
        {
            this.CerrarMOp();
            string Mensaje = "";
            bool resultado = false;
            // Cancel does nothing; Accept posts the "CE" action for the case shown.
            resultado = await this.DisplayAlert("Cerrar de caso", "Desea cerrar el caso", "Aceptar", "Cancelar");
            if (resultado)
            {
                // On success the list is reloaded, which leaves the detail.
                if ((bool)(await App.MaestrosManager.AgregarDetalleCaso(Globales.GblUsuario, Globales.GblPassword, DetCaso.NumeroCaso, "CE", "", "", Mensaje))[0])
                {
                    this.CargarDatos();
                }
            }
        }

        private async void CmdConfirmarCaso_Click(object sender, EventArgs e)
        {
            this.CerrarMOp();
            string Mensaje = "";
            bool resultado = false;
            resultado = await this.DisplayAlert("Confirmación de caso", "Desea confirmar el caso", "Aceptar", "Cancelar");
            if (resultado)
            {
                // Same flow as closing, posting "CO".
                if ((bool)(await App.MaestrosManager.AgregarDetalleCaso(Globales.GblUsuario, Globales.GblPassword, DetCaso.NumeroCaso, "CO", "", "", Mensaje))[0])
                {
                    this.CargarDatos();
                }
            }
        }

        private async void CmdRechazarCaso_Click(object sender, EventArgs e)
        {
            this.CerrarMOp();
            string Mensaje = "";
            bool resultado = false;
            resultado = await this.DisplayAlert("Rechazar de caso", "Desea rechazar el caso", "Aceptar", "Cancelar");
            if (resultado)
            {
                // Same flow as closing, posting "RE".
                if ((bool)(await App.MaestrosManager.AgregarDetalleCaso(Globales.GblUsuario, Globales.GblPassword, DetCaso.NumeroCaso, "RE", "", "", Mensaje))[0])
                {
                    this.CargarDatos();
                }
            }
        }

        private void CmdEscalarCaso_Click(object sender, EventArgs e)
        {
            this.CerrarMOp();
            // Opens the escalation panel, where CmbPersonal picks the person.
            PanEscalarCaso.IsVisible = true;
        }

        private void OnCerrarEscalarCaso(object sender, EventArgs e)
        {
            // The selection is reset so the next opening starts empty.
            CmbPersonal.SelectedIndex = -1;
            PanEscalarCaso.IsVisible = false;
        }

        private async void CmdEscalar_Clicked(object sender, EventArgs e)
        {
            // An index of -1 means no person chosen; the alert is not awaited.
            if (CmbPersonal.SelectedIndex<=-1)
            {
                this.DisplayAlert("HelpDesk", "Debe seleccionar a una persona para escalar.", "Aceptar");
            }
            else
            {
                string Mensaje = "";
                // Posts "AS" with the chosen Id_Usuario key; the panel closes whether or not the
                // call succeeded.
                if ((bool)(await App.MaestrosManager.AgregarDetalleCaso(Globales.GblUsuario, Globales.GblPassword, DetCaso.NumeroCaso, "AS", "", CmbPersonal.SelectedItemKey, Mensaje))[0])
                {
                    this.CargarDatos();
                }
                PanEscalarCaso.IsVisible = false;
            }
        }

        private void FnClickGaleria(object sender, EventArgs e)
        {
            // This needs a detail to have been loaded. A missing or empty image list leaves the
            // gallery closed.
            if (DetalleCaso.ImgCaso != null && DetalleCaso.ImgCaso.Count > 0)
            {
                // The previous carousel is discarded before a new one is built.
                this.PanCarouselGaleria.Children.Clear();
                ObjCarouselZoom Caro = new ObjCarouselZoom();
                Caro.HorizontalOptions = LayoutOptions.FillAndExpand;
                Caro.VerticalOptions = LayoutOptions.FillAndExpand;
                // The carousel is sized to the full screen.
                Caro.CHeight = App.ScreenHeight;
                Caro.CWidth = App.ScreenWidth;
                for (int Ind = 0;Ind <= DetalleCaso.ImgCaso.Count() - 1;Ind++)
                {
                    // Images are added in the order the detail returned them.
                    Caro.AgregarImagen(DetalleCaso.ImgCaso[Ind].Url);
                }
                PanCarouselGaleria.Children.Add(Caro);
                // FnClickRegresar hides this panel first when back is pressed.
                PanGaleria.IsVisible = true;
            }
        }

        private void OnClickArchivo(object sender, EventArgs e)
        {
            // The sender is an ObjImageButton whose Value holds the file's address.
            ObjImageButton Org = (ObjImageButton)sender;
            this.AbrirArchivo(Org.Value);
        }
        void AbrirArchivo(string Direccion)
        {
            // new Uri throws UriFormatException for a malformed or relative string; a valid one is
            // passed to the platform to open.
            Device.OpenUri(new Uri(Direccion));
        }
    }
}
