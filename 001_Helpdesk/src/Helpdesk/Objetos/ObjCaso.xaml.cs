/*
 * Shows one help-desk case as a Xamarin.Forms card. Each public property stores its value in a
 * private backing field and, in the same setter, pushes a formatted form of it into a named
 * element from the XAML. Names are title-cased, date strings are reformatted, and status and color
 * codes are mapped to fixed colors and labels. Taps wired in the markup reach OnSeleccionado and
 * OnVerDesc, which re-raise them as the Select and VerDesc events with this card as sender.
 * InitializeComponent must run before any setter, because every setter except Descripcion's writes
 * to named elements.
 */
using System;
using System.Globalization;
using Xamarin.Forms;
using Xamarin.Forms.Xaml;

namespace HelpDesk.Objetos {
	[XamlCompilation(XamlCompilationOptions.Compile)]
	public partial class ObjCaso : StackLayout {

		/// <summary>
		/// Backing fields keep the raw values as set, so getters return the original input, not the
		/// formatted text on screen.
		/// </summary>
		private String VImagenRep, VNombreRep, VEmpresaRep, VImgCliente, VNumCaso, VDescripcion, VAsunto, VFechaCaso, VImagenSis, VNombreSis, VImagenAsin, VNombreAsing, VFechaUltimoReg, VStatus, VColorUltimoReg;
		private Boolean VAlerta, VMostrarVer;
		public string ImagenRep {
			get { return VImagenRep; }
			set { VImagenRep = value; ImgReporte.Source = VImagenRep; }
		}

		public bool MostrarVer {
			get { return VMostrarVer; }
			set { VMostrarVer = value; MostrarV.IsVisible = VMostrarVer; }
		}

		public string NombreRep {
			get { return VNombreRep; }
			set {
				VNombreRep = value;
				TextInfo myTI = CultureInfo.CurrentCulture.TextInfo;
				// Lowering first matters because ToTitleCase leaves all-uppercase words unchanged;
				// "MESA DE AYUDA" becomes "mesa de ayuda" and then "Mesa De Ayuda". A null value
				// throws at ToLower.
				LblNombre.Text = myTI.ToTitleCase(VNombreRep.ToLower());
			}
		}

		public string EmpresaRep {
			get { return VEmpresaRep; }
			set {
				VEmpresaRep = value;
				TextInfo myTI = CultureInfo.CurrentCulture.TextInfo;
				LblEmpresa.Text = myTI.ToTitleCase(VEmpresaRep.ToLower());
			}
		}

		public string ImgCliente {
			get { return VImgCliente; }
			set { VImgCliente = value; ImgEmpresa.Source = VImgCliente; }
		}

		public string NumeroCaso {
			get { return VNumCaso; }
			set { VNumCaso = value; TxtNumCaso.Text = VNumCaso; }
		}

		public string Descripcion {
			get { return VDescripcion; }
			// Only stored; no element is updated, and the card's TxtDescripcion label shows Asunto
			// instead.
			set { VDescripcion = value; }
		}

		public string Asunto {
			get { return VAsunto; }
			set { VAsunto = value; TxtDescripcion.Text = VAsunto; }
		}

		public string FechaCaso {
			get { return VFechaCaso; }
			set {
				CultureInfo dtUsa = CultureInfo.InvariantCulture;
				VFechaCaso = value;
				// An empty string blanks the label, while null throws on Length.
				if (this.VFechaCaso.Length > 0) {
					// Convert.ToDateTime parses with the current culture, but the output always
					// uses the invariant culture with a day/month/year, 24-hour pattern.
					DateTime thisDate = Convert.ToDateTime(this.VFechaCaso);
					TxtFechaReg.Text = thisDate.ToString("dd/MM/yyyy HH:mm", dtUsa);
				} else {
					TxtFechaReg.Text = "";
				}

			}
		}

		public string ImagenSistema {
			get { return VImagenSis; }
			set { VImagenSis = value; ImgSistema.Source = VImagenSis; }
		}

		public string Sistema {
			get { return VNombreSis; }
			set { VNombreSis = value; TxtSistema.Text = VNombreSis; }
		}

		public string ImagenAsignado {
			get { return VImagenAsin; }
			set {
				VImagenAsin = value;
				// An empty value hides the whole ImaAsignado element, and the image source keeps
				// whatever it held before.
				if (VImagenAsin.Length > 0) {
					ImaAsignado.IsVisible = true;
					ImgAsignado.Source = VImagenAsin;
				} else {
					ImaAsignado.IsVisible = false;
				}
			}
		}

		public string NombreAsignado {
			get { return VNombreAsing; }
			set {
				VNombreAsing = value;
				TextInfo myTI = CultureInfo.CurrentCulture.TextInfo;
				TxtAsignado.Text = myTI.ToTitleCase(VNombreAsing.ToLower());
			}
		}

		public string UltimoRegistro {
			get { return VFechaUltimoReg; }
			set {
				CultureInfo dtUsa = CultureInfo.InvariantCulture;
				VFechaUltimoReg = value;
				// Unlike FechaCaso, an empty value also hides ImgUltimoReg; a later non-empty
				// value does not make it visible again.
				if (this.VFechaUltimoReg.Length > 0) {
					DateTime thisDate = Convert.ToDateTime(this.VFechaUltimoReg);
					TxtUltimoReg.Text = thisDate.ToString("dd/MM/yyyy HH:mm", dtUsa);
				} else {
					ImgUltimoReg.IsVisible = false;
					TxtUltimoReg.Text = "";
				}
			}
		}

		public bool Alerta {
			get { return VAlerta; }
			set {
				VAlerta = value;
				if (VAlerta) {
					ImgAlerta.IsVisible = true;
				} else {
					ImgAlerta.IsVisible = false;
				}
			}
		}

		public string ColorUltimoRegistro {
			get { return VColorUltimoReg; }
			set {
				VColorUltimoReg = value;
				// The one-letter codes V, A and R select green, amber and red text; any other
				// value, including null, gives black.
				switch (VColorUltimoReg) {
					case "V": TxtUltimoReg.TextColor = Color.FromHex("#009444"); break;
					case "A": TxtUltimoReg.TextColor = Color.FromHex("#EBBA16"); break;
					case "R": TxtUltimoReg.TextColor = Color.FromHex("#BB2A25"); break;
					default: TxtUltimoReg.TextColor = Color.FromHex("#000000"); break;
				}
			}
		}

		public string Status {
			get { return VStatus; }
			set {
				VStatus = value;
				// Each two-letter code sets the separator color, the status label and the
				// case-number color together, so all three match. Any unknown code blanks the
				// label and uses black.
				switch (VStatus) {
					case "CO":
SepStatus.BackgroundColor = Color.FromHex("#009444");
TxtStatus.Text = "CONFIRMADO";
						this.TxtNumCaso.TextColor = Color.FromHex("#009444");
						break;
					case "CE":
						SepStatus.BackgroundColor = Color.FromHex("#4C4C4C");
						TxtStatus.Text = "CERRADO";
						this.TxtNumCaso.TextColor = Color.FromHex("#4C4C4C");
						break;
					case "SB":
						SepStatus.BackgroundColor = Color.FromHex("#EBBA16");
						TxtStatus.Text = "STAND BY";
						this.TxtNumCaso.TextColor = Color.FromHex("#EBBA16");
						break;
					case "RE":
						SepStatus.BackgroundColor = Color.FromHex("#BB2A25");
						TxtStatus.Text = "RECHAZADO";
						this.TxtNumCaso.TextColor = Color.FromHex("#BB2A25");
						break;
					case "AB":
SepStatus.BackgroundColor = Color.FromHex("#00456E");
TxtStatus.Text = "ABIERTO";
						this.TxtNumCaso.TextColor = Color.FromHex("#00456E");
						break;
					default:
						SepStatus.BackgroundColor = Color.FromHex("#000000");
						TxtStatus.Text = "";
						this.TxtNumCaso.TextColor = Color.FromHex("#000000");
						break;
				}

			}
		}

		/// <summary>
		/// Raised with this card as sender, so one handler can serve many cards and tell them
		/// apart.
		/// </summary>
		public event EventHandler Select;
		protected virtual void OnSelect(EventArgs e) {
			Select?.Invoke(this, e);
		}

		public event EventHandler VerDesc;
		protected virtual void OnVerDescripcion(EventArgs e) {
			VerDesc?.Invoke(this, e);
		}



		public ObjCaso () {
			InitializeComponent ();
		}

		/// <summary>
		/// Handler wired from the XAML; it forwards the original EventArgs to subscribers of
		/// Select.
		/// </summary>
		protected void OnSeleccionado(object sender, EventArgs e) {
			OnSelect(e);
		}

		/// <summary>
		/// Forwards the markup's tap to VerDesc through the overridable OnVerDescripcion.
		/// </summary>
		private void OnVerDesc(object sender, EventArgs e) {
			OnVerDescripcion(e);
		}
	}
}
