using System;
using System.Collections.Generic;
using Xamarin.Forms;
using Xamarin.Forms.Xaml;

namespace HelpDesk.Objetos
{
    [XamlCompilation(XamlCompilationOptions.Compile)]
    public partial class ObjCombo : StackLayout
    {
        public event EventHandler SelectedIndexChanged;
        protected virtual void OnSelectedIndexChanged(EventArgs e)
        {
            // Copies the handler to a local first, so a handler removed between the null check and
            // the call cannot cause a null call.
            EventHandler handler = SelectedIndexChanged;
            if (handler != null)
                handler(this, e);
        }
        /// <summary>
        /// Id del Cuadro de texto
        /// </summary>
        private int VIndex = -1;

        #region CHeigth
        /// <summary>
        /// Ancho del objeto en especial.
        /// </summary>
        private double VWidth = 100;
        public double CWidth
        {
            get { return VWidth; }
            set
            {
                VWidth = value;
                WidthRequest = VWidth;
                Obj.WidthRequest = VWidth;
                PanContent.WidthRequest = VWidth;
                ImgCombo.WidthRequest = VHeight * 0.15;
                // The picker takes 85% of the width, for example 170 when CWidth is 200.
                CmbCombo.WidthRequest = VWidth * 0.85;
                PanContent.HorizontalOptions = LayoutOptions.CenterAndExpand;
            }
        }
        /// <summary>
        /// Altura del Objeto de texto
        /// </summary>
        private double VHeight = 100;
        public double CHeigth
        {
            get { return VHeight; }
            set
            {
                VHeight = value;
                Obj.HeightRequest = VHeight;
                // The icon is 15% of the height, for example 15 when CHeigth is 100.
                ImgCombo.HeightRequest = VHeight * 0.15;
            }
        }
        #endregion
        /// <summary>
        /// Imagen del objeto
        /// </summary>
        private string VImagen = "dropdown";
        public string CImagen
        {
            get { return VImagen; }
            set
            {
                VImagen = value;
                ImgCombo.Source = VImagen;
            }
        }
        /// <summary>
        /// Titulo del objeto
        /// </summary>
        private string VTitulo = "Seleccione Uno";
        public string Titulo
        {
            get { return VTitulo; }
            set
            {
                VTitulo = value;
                CmbCombo.Title = VTitulo;
            }
        }
        /// <summary>
        /// Invocacion de la lista
        /// </summary>
        private List<string> VLista = new List<string>();
        /// <summary>
        /// Lista de Id
        /// </summary>
        private List<string> VClaves = new List<string>();
        /// <summary>
        /// Indice del combo seleccionado
        /// </summary>
        public int SelectedIndex
        {
            get { return VIndex; }
            set
            {
                VIndex = value;
                // Setting the picker index also fires CmbCombo_SelectedIndexChanged, so
                // SelectedIndexChanged is raised for changes made in code too.
                CmbCombo.SelectedIndex = VIndex;
            }
        }
        /// <summary>
        /// Item Seleccionado
        /// </summary>
        private object VSelectedItem = 0;
        /// <summary>
        /// Texto del combo seleccionado
        /// </summary>
        public string SelectedItemText
        {
            get
            {
                // Any index outside the list, including -1 for no choice, gives null instead of
                // throwing.
                if (VIndex < 0 || VIndex >= VLista.Count)
                    return null;
                else
                    return Convert.ToString(VLista[VIndex]);
            }
        }
        public string SelectedItemKey
        {
            get
            {
                // Same range rule as the text, checked against the key list.
                if (VIndex < 0 || VIndex >= VClaves.Count)
                    return null;
                else
                    return Convert.ToString(VClaves[VIndex]);
            }
        }
        #region Inicio del Objeto.
        /// <summary>
        /// Evento de Inicio del objecto.
        /// </summary>
        public ObjCombo()
        {
            InitializeComponent();
            // Shows the default icon, since the CImagen setter has not run yet.
            ImgCombo.Source = VImagen;
        }
        #endregion
        #region OnAccion
        /// <summary>
        /// Evento para el desarrollo del objeto.
        /// </summary>
        public void OnAccion(object sender, EventArgs e)
        {
            // Focusing the picker opens its list, so tapping the icon works like tapping the
            // picker.
            CmbCombo.Focus();
        }
        #endregion
        #region Add
        /// <summary>
        /// Procedimiento para agregar un elemento de la lista.
        /// </summary>
        /// <param name="Texto">Cadena de Texto</param>
        /// <param name="Key">Cadena Clave.</param>
        public void Add(string Texto,string Key)
        {
            try
            {
                // Keys and texts are added in the same order as the picker items, so one index
                // reads the text, the key and the picker entry together.
                VClaves.Add(Key);
                VLista.Add(Texto);
                CmbCombo.Items.Add(Texto);
            }
            catch
            {

            }
        }
        #endregion
        #region Limpiar Objeto.
        /// <summary>
        /// Limpia el Objeto de texto.
        /// </summary>
        public void Limpiar()
        {
            try
            {
                CmbCombo.Items.Clear();
                // Sets -1 so that SelectedItemText and SelectedItemKey return null once the lists
                // are empty.
                VIndex = -1;
                VLista.Clear();
                VClaves.Clear();
            }
            catch
            {
            }
        }
        #endregion

        private void CmbCombo_SelectedIndexChanged(object sender, EventArgs e)
        {
            // Keeps the cached index in step with the picker, so SelectedItemText and
            // SelectedItemKey follow taps the user makes. It is -1 when nothing is chosen.
            VIndex = CmbCombo.SelectedIndex;
            OnSelectedIndexChanged(e);
        }
    }
}
