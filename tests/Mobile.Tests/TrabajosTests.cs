/*
 * End-to-end tests that drive the mobile app through the Telefonos helpers: each test opens a
 * phone session, issues taps, typing and picks, waits for text on the rendered screen, and then
 * checks both the screen and the in-memory records of the single shared service (Servicio.Datos).
 * Every test uses the same server and data, so changes made by one test are visible to the tests
 * after it. Tests that change seeded records put them back in a finally block, and tests that need
 * new records add them with case numbers or user ids that no other test uses. When a step opens a
 * file or photo picker, ResponderSelector must be called before the tap, because the picker reads
 * its answer from console input.
 */
using System.Linq;
using Xunit;
using static Mobile.Tests.Telefonos;

namespace Mobile.Tests
{
    /// <summary>
    /// Test parallelization is disabled for the assembly, so these tests run one at a time against
    /// the shared service data and the process-wide console input.
    /// </summary>
    public class TrabajosTests
    {
        [Fact]
        public void Tutorial_luego_login_rechaza_clave_erronea_y_acepta_la_correcta()
        {
            // Abrir gives the session a new profile directory, so the app starts on the tutorial
            // instead of a remembered session.
            var t = Abrir();
            Assert.Contains("=== FrmTutorial ===", t.Pantalla());
            Hacer(t, "tap CmdOmitir");
            Assert.Contains("=== FrmLogin ===", t.Pantalla());
            Hacer(t, "type TxtUsuario jperez");
            Hacer(t, "type TxtPassword equivocada");
            Hacer(t, "tap CmdIngresar");
            // Esperar returns false if the text never appears; the current screen is then used as
            // the failure message.
            Assert.True(t.Esperar("Usuario o contraseña incorrectos"), t.Pantalla());
            Hacer(t, "ok");
            Assert.Contains("=== FrmLogin ===", t.Pantalla());
            // Only the password is retyped; the user field keeps the value entered before the
            // rejected attempt.
            Hacer(t, "type TxtPassword clave123");
            Hacer(t, "tap CmdIngresar");
            Assert.True(t.Esperar("FrmPrincipal"), t.Pantalla());
            Assert.Equal("jperez", HelpDesk.Globales.GblUsuario);
        }

        [Fact]
        public void Login_con_campos_vacios_pide_los_datos()
        {
            var t = Abrir();
            Hacer(t, "tap CmdOmitir");
            // With both fields empty, one message lists every missing field, separated by " / ".
            Hacer(t, "tap CmdIngresar");
            Assert.True(t.Esperar("Debes ingresar los siguientes datos: / Usuario / Contraseña"), t.Pantalla());
        }

        [Fact]
        public void Inicio_muestra_pagina_de_reglas_publicidad_y_contador_de_notificaciones()
        {
            var t = Entrar("jperez", "clave123");
            // The counter label is awaited before the snapshot p is taken, so the checks below
            // read a fully loaded page.
            Assert.True(t.Esperar("LblCantImg [Label]: "), t.Pantalla());
            var p = t.Pantalla();
            Assert.Contains("WebPrincipal [WebView]: http://127.0.0.1:18431/principal.html?ID=jperez", p);
            // The expected count is taken from the service data: notifications of this user whose
            // Status is not "L". For example, three notifications with one marked "L" give 2.
            int noLeidas = Servicio.Datos.Notificaciones.Count(n => n.Id_Usuario == "jperez" && n.Status != "L");
            Assert.Contains("LblCantImg [Label]: " + noLeidas, p);
            // Each carousel line has the form "PanPublicidad.0.PanC.… imagen <url>"; the loop
            // below skips the seven characters of "imagen " and fetches that URL through the
            // phone's client.
            Assert.Contains("PanPublicidad.0 [ObjCarousel]", p);
            // Each ad the page shows loads on the phone.
            foreach (var l in p.Split('\n').Where(l => l.Contains("PanPublicidad.0.PanC.")))
                Assert.NotNull(t.Servicios.GetStreamAsync(new System.Uri(l.Substring(l.IndexOf("imagen ") + 7).Trim()), default).Result);
        }

        [Fact]
        public void Abrir_una_notificacion_muestra_su_caso_y_la_marca_leida()
        {
            // The status is set to a value other than "L", so the final assertion shows that the
            // app itself marked the notification read.
            var n = Servicio.Datos.Notificaciones.First(x => x.Id_Notificacion == "1");
            n.Status = "E";
            var t = Entrar("jperez", "clave123");
            Hacer(t, "tap CmdAbrirNot");
            Assert.True(t.Esperar("LblCaso [Label]: 1001"), t.Pantalla());
            // Item turns a screen line such as "X.3.LblCaso [Label]: 1001" into "X.3": it trims
            // the line, takes the text before the first space, and removes ".LblCaso".
            Hacer(t, "tap " + Item(t, "LblCaso", "1001"));
            Assert.True(t.Esperar("DetCaso.TxtNumCaso [Label]: 1001"), t.Pantalla());
            Assert.Contains("=== FrmMisCasos ===", t.Pantalla());
            Assert.Equal("L", n.Status);
            Hacer(t, "tap CmdRegresar");
            // Regresar leaves the case detail, so the FrmMisCasos header is no longer on screen.
            Assert.DoesNotContain("FrmMisCasos", t.Pantalla());

            // Once the case is acted on, the page shows the case list: its menu icon returns home.
            var c = Servicio.Datos.Casos.First(x => x.Num_Caso == "1001");
            // Case 1001 is seeded data used by other tests, so its status goes back to "AB" even
            // when an assertion fails.
            try
            {
                Hacer(t, "tap " + Item(t, "LblCaso", "1001"));
                Assert.True(t.Esperar("DetCaso.TxtNumCaso [Label]: 1001"), t.Pantalla());
                Hacer(t, "tap CmdOpciones");
                Hacer(t, "tap CmdConfirmarCaso");
                Assert.True(t.Esperar("Desea confirmar el caso"), t.Pantalla());
                Hacer(t, "ok");
                Assert.True(t.Esperar("PanCasos.0"), t.Pantalla());
                // Confirming the case changes the stored status to "CO".
                Assert.Equal("CO", c.Status);
                Hacer(t, "tap Menu");
                Assert.True(t.Esperar("=== MainPage > NavigationPage > FrmPrincipal ==="), t.Pantalla());
            }
            finally
            {
                c.Status = "AB";
            }
        }

        [Fact]
        public void Nuevo_caso_con_foto_se_registra_y_un_asunto_vacio_se_rechaza()
        {
            var t = Entrar("jperez", "clave123");
            Menu(t, "Nuevos Casos");
            Assert.True(t.Esperar("CmbSistema"), t.Pantalla());
            Hacer(t, "pick CmbSistema Mesa de Ayuda");
            // Accepting with an empty subject shows the validation alert, and no case is created
            // at this point.
            Hacer(t, "tap CmdAceptar");
            Assert.True(t.Esperar("Debe ingresar un asunto"), t.Pantalla());
            Hacer(t, "ok");
            Hacer(t, "type TxtAsunto Pantalla congelada al facturar");
            Hacer(t, "type TxtDescripcion Se congela al pulsar Facturar.");
            // The answer is queued before the photo slot is tapped. The bytes form a small,
            // non-empty file.
            ResponderSelector(ArchivoDePrueba("foto.jpg", new byte[] { 0xFF, 0xD8, 0xFF, 1, 2, 3 }));
            Hacer(t, "tap PanFotografias.0.0");
            Hacer(t, "tap CmdAceptar");
            Assert.True(t.Esperar("Se ha registrado su caso con el número"), t.Pantalla());
            // The subject is unique among the seeded cases, so Single finds exactly the case just
            // created.
            var caso = Servicio.Datos.Casos.Single(c => c.Asunto == "Pantalla congelada al facturar");
            Assert.Contains("número " + caso.Num_Caso, t.Pantalla());
            // Picking "Mesa de Ayuda" in CmbSistema stores project "P01" on the case.
            Assert.Equal("P01", caso.Cod_Proyecto);
            // Exactly one image attachment (Tipo "I") is recorded for the new case.
            Assert.Single(Servicio.Datos.Archivos.Where(a => a.Num_Caso == caso.Num_Caso && a.Tipo == "I"));

            // A photo that the service refuses (an empty file) is told with the case's number.
            var s = Entrar("jperez", "clave123");
            Menu(s, "Nuevos Casos");
            Assert.True(s.Esperar("CmbSistema"), s.Pantalla());
            Hacer(s, "pick CmbSistema Mesa de Ayuda");
            Hacer(s, "type TxtAsunto Foto vacia");
            Hacer(s, "type TxtDescripcion La foto no se guardo.");
            // An empty file is refused by the service, but the case itself is still registered.
            ResponderSelector(ArchivoDePrueba("vacia.jpg", new byte[0]));
            Hacer(s, "tap PanFotografias.0.0");
            Hacer(s, "tap CmdAceptar");
            Assert.True(s.Esperar("pero ocurrio un error al adjuntar las fotografías"), s.Pantalla());
            // The trailing comma makes the check match the whole case number, so "número 12"
            // cannot pass for case 123.
            Assert.Contains("número " + Servicio.Datos.Casos.Single(c => c.Asunto == "Foto vacia").Num_Caso + ",", s.Pantalla());
        }

        [Fact]
        public void Mis_casos_filtra_abre_y_envia_un_mensaje()
        {
            var t = Entrar("jperez", "clave123");
            Menu(t, "Mis Casos");
            Assert.True(t.Esperar("TxtNumCaso [Label]: 1002"), t.Pantalla());
            Hacer(t, "tap CmdBuscar");
            Hacer(t, "pick Desde 2026-01-01");
            Hacer(t, "pick Hasta 2099-12-31");
            // The fourth status option is selected. The expected result keeps case 1002, drops
            // case 1001 and shows no "ABIERTO" text.
            Hacer(t, "tap PanStatus.3");
            Hacer(t, "tap CmdAceptar");
            // The predicate form waits until both conditions hold at once, so a list drawn before
            // the filter was applied cannot satisfy the check.
            Assert.True(t.Esperar(p => p.Contains("TxtNumCaso [Label]: 1002") && !p.Contains("TxtNumCaso [Label]: 1001")), t.Pantalla());
            Assert.DoesNotContain("ABIERTO", t.Pantalla());
            // After filtering, the first row is case 1002, as the detail check below confirms.
            Hacer(t, "tap PanCasos.0");
            Assert.True(t.Esperar("DetCaso.TxtNumCaso [Label]: 1002"), t.Pantalla());
            Hacer(t, "type TxtMensaje Gracias, ya cuadra.");
            Hacer(t, "tap CmdEnviar");
            Assert.True(t.Esperar("LblMensaje [Label]: Gracias, ya cuadra."), t.Pantalla());
            // A sent message is stored as a case detail with action code "M".
            Assert.Contains(Servicio.Datos.Detalles, d => d.Num_Caso == "1002" && d.Cod_Accion == "M" && d.Descripcion == "Gracias, ya cuadra.");
        }

        [Fact]
        public void Mis_casos_agrega_una_imagen_y_un_archivo_al_caso()
        {
            var t = Entrar("jperez", "clave123");
            Menu(t, "Mis Casos");
            Assert.True(t.Esperar("TxtNumCaso [Label]: 1001"), t.Pantalla());
            Hacer(t, "tap " + Item(t, "TxtNumCaso", "1001"));
            Assert.True(t.Esperar("DetCaso.TxtNumCaso [Label]: 1001"), t.Pantalla());
            // The attachment count is taken before the upload, so the label check compares against
            // this count plus one.
            int antes = Servicio.Datos.Archivos.Count(a => a.Num_Caso == "1001" && a.Tipo == "A");
            Hacer(t, "tap CmdOpciones");
            // A name with two dots shows that the stored extension is taken after the last dot
            // while the full name is kept.
            ResponderSelector(ArchivoDePrueba("informe.final.pdf", new byte[] { 0x25, 0x50, 0x44, 0x46 }));
            Hacer(t, "tap CmdMasArchivos");
            Assert.True(t.Esperar("LblCantAdj [Label]: " + (antes + 1)), t.Pantalla());
            // Last picks the newest record for the case, which is the file just uploaded.
            var archivo = Servicio.Datos.Archivos.Last(a => a.Num_Caso == "1001");
            Assert.Equal(".pdf", archivo.Extension);
            Assert.EndsWith("informe.final.pdf", archivo.NombreArchivo);
            Hacer(t, "tap CmdArchivos");
            Assert.Contains("informe.final.pdf", t.Pantalla());
            Hacer(t, "tap CmdRegresar");

            int imagenes = Servicio.Datos.Archivos.Count(a => a.Num_Caso == "1001" && a.Tipo == "I");
            Hacer(t, "tap CmdOpciones");
            Hacer(t, "tap CmdMasImagen");
            // Uploading with no image selected gives a warning and adds nothing.
            Hacer(t, "tap CmdSubirFoto");
            Assert.True(t.Esperar("Aun no ha seleccionado una imagen para subir"), t.Pantalla());
            Hacer(t, "ok");
            ResponderSelector(ArchivoDePrueba("pantalla.png", new byte[] { 0x89, 0x50, 0x4E, 0x47 }));
            Hacer(t, "tap PanNFoto.0");
            Hacer(t, "tap CmdSubirFoto");
            Assert.True(t.Esperar("LblCantImg [Label]: " + (imagenes + 1)), t.Pantalla());
            var imagen = Servicio.Datos.Archivos.Last(a => a.Num_Caso == "1001" && a.Tipo == "I");
            // The image is picked from a .png file but is stored with the extension ".jpg".
            Assert.Equal(".jpg", imagen.Extension);
            Hacer(t, "tap CmdGaleria");
            Assert.Contains(imagen.Url, t.Pantalla());
        }

        [Fact]
        public void Soporte_escala_el_caso_y_el_cliente_solo_puede_confirmarlo()
        {
            // A new, unassigned open case (empty UsuarioAsignado) is added directly to the service
            // data for this test.
            var c = new AppMovil.CasoD { Num_Caso = "1500", Id_Usuario = "jperez", Cod_Cliente = "C01", Cod_Proyecto = "P01", Asunto = "Caso para escalar", Descripcion = "x", Status = "AB", FechaIngreso = "2026-12-10 08:00:00", UsuarioAsignado = "" };
            Servicio.Datos.Casos.Add(c);
            var t = Entrar("soporte", "soporte1");
            Menu(t, "Mis Casos");
            Hacer(t, "tap CmdBuscar");
            Hacer(t, "pick Desde 2026-01-01");
            Hacer(t, "pick Hasta 2099-12-31");
            // The description filter narrows the list to this case, so PanCasos.0 below is case
            // 1500.
            Hacer(t, "type TxtDescripcion para escalar");
            Hacer(t, "tap CmdAceptar");
            Assert.True(t.Esperar("TxtNumCaso [Label]: 1500"), t.Pantalla());
            Hacer(t, "tap PanCasos.0");
            Assert.True(t.Esperar("DetCaso.TxtNumCaso [Label]: 1500"), t.Pantalla());
            Hacer(t, "tap CmdOpciones");
            var p = t.Pantalla();
            // The support user gets the escalate option but not the confirm option.
            Assert.Contains("CmdEscalarCaso", p);
            Assert.DoesNotContain("CmdConfirmarCaso", p);
            Hacer(t, "tap CmdEscalarCaso");
            // Escalating without choosing a person gives a warning and leaves the case unassigned.
            Hacer(t, "tap CmdEscalar");
            Assert.True(t.Esperar("Debe seleccionar a una persona para escalar."), t.Pantalla());
            Hacer(t, "ok");
            Hacer(t, "pick CmbPersonal LUIS TECNICO");
            Hacer(t, "tap CmdEscalar");
            Assert.True(t.Esperar("PanCasos.0"), t.Pantalla());
            // The person is picked by display name, but the case stores that person's login id.
            Assert.Equal("tecnico", c.UsuarioAsignado);

            var cliente = Entrar("jperez", "clave123");
            Menu(cliente, "Mis Casos");
            Assert.True(cliente.Esperar("TxtNumCaso [Label]: 1500"), cliente.Pantalla());
            Hacer(cliente, "tap " + Item(cliente, "TxtNumCaso", "1500"));
            Assert.True(cliente.Esperar("DetCaso.TxtNumCaso [Label]: 1500"), cliente.Pantalla());
            Hacer(cliente, "tap CmdOpciones");
            // The case owner cannot close the case but can confirm it, as the next steps show.
            Assert.DoesNotContain("CmdCerrarCaso", cliente.Pantalla());
            Hacer(cliente, "tap CmdConfirmarCaso");
            Assert.True(cliente.Esperar("Desea confirmar el caso"), cliente.Pantalla());
            Hacer(cliente, "ok");
            Assert.True(cliente.Esperar("PanCasos.0"), cliente.Pantalla());
            Assert.Equal("CO", c.Status);
        }

        [Fact]
        public void Soporte_cierra_el_caso_solo_si_acepta_la_confirmacion()
        {
            // This case is already assigned to the technician, so it appears in that user's list.
            var c = new AppMovil.CasoD { Num_Caso = "1600", Id_Usuario = "jperez", Cod_Cliente = "C01", Cod_Proyecto = "P02", Asunto = "Caso para cerrar", Descripcion = "y", Status = "AB", FechaIngreso = "2026-12-11 08:00:00", UsuarioAsignado = "tecnico" };
            Servicio.Datos.Casos.Add(c);
            var t = Entrar("tecnico", "tecnico1");
            Menu(t, "Mis Casos");
            Assert.True(t.Esperar("TxtNumCaso [Label]: 1600"), t.Pantalla());
            Hacer(t, "tap " + Item(t, "TxtNumCaso", "1600"));
            Assert.True(t.Esperar("DetCaso.TxtNumCaso [Label]: 1600"), t.Pantalla());
            Hacer(t, "tap CmdOpciones");
            Hacer(t, "tap CmdCerrarCaso");
            Assert.True(t.Esperar("Desea cerrar el caso"), t.Pantalla());
            // Cancelling the prompt leaves the status "AB" and keeps the detail page open.
            Hacer(t, "cancel");
            Assert.Equal("AB", c.Status);
            Assert.Contains("DetCaso.TxtNumCaso [Label]: 1600", t.Pantalla());
            Hacer(t, "tap CmdOpciones");
            Hacer(t, "tap CmdCerrarCaso");
            Assert.True(t.Esperar("Desea cerrar el caso"), t.Pantalla());
            Hacer(t, "ok");
            // After closing, the app returns to the case list, and the detail view is gone.
            Assert.True(t.Esperar(p => p.Contains("=== MainPage") && p.Contains("PanCasos.0") && !p.Contains("DetCaso.TxtNumCaso")), t.Pantalla());
            Assert.Equal("CE", c.Status);
            // Closing a case creates a notification for its owner that refers to the case number.
            Assert.Contains(Servicio.Datos.Notificaciones, n => n.Id_Usuario == "jperez" && n.ID_Referencia == "1600");
        }

        [Fact]
        public void Perfil_muestra_y_guarda_los_datos_del_usuario()
        {
            // The password is read from the service data, so the login uses whatever value is
            // stored.
            var u = Servicio.Datos.Usuarios.First(x => x.Id_Usuario == "tecnico");
            var t = Entrar("tecnico", u.Password);
            Menu(t, "Perfil");
            Assert.True(t.Esperar("TxtNombre [Entry]: LUIS TECNICO"), t.Pantalla());
            // Ejecutar is called directly because typing is expected to fail while the profile is
            // not in edit mode.
            Assert.StartsWith("[error]", t.Ejecutar("type TxtTelefono 555-9999"));
            Hacer(t, "tap CmdEditar");
            Hacer(t, "type TxtTelefono 555-9999");
            Hacer(t, "tap CmdAceptar");
            // After saving, CmdEditar shows again and the new phone number is in the service data.
            Assert.True(t.Esperar("CmdEditar"), t.Pantalla());
            Assert.Equal("555-9999", u.Telefono);

            Hacer(t, "tap CmdEditarImg");
            ResponderSelector(ArchivoDePrueba("yo.jpg", new byte[] { 0xFF, 0xD8, 0xFF, 9 }));
            Hacer(t, "tap PanNFoto.0");
            Hacer(t, "tap CmdSubirF");
            // The screen shows the new photo as an "imagen" line pointing to the service's
            // archivos URL.
            Assert.True(t.Esperar("imagen " + "http://127.0.0.1:18431/archivos/"), t.Pantalla());
            Assert.StartsWith("http://127.0.0.1:18431/archivos/", u.Imagen);
            Assert.Contains(u.Imagen, t.Pantalla());
        }

        [Fact]
        public void Cambiar_clave_exige_la_actual_y_vuelve_al_login()
        {
            // A dedicated user is added so that changing its password does not affect logins in
            // the other tests.
            Servicio.Datos.Usuarios.Add(new AppMovil.UsuarioD { Id_Usuario = "mclave", Password = "vieja1", Nombre = "MARIA CLAVE", Cod_Cliente = "C02", Status = "A", Cod_Perfil = 3 });
            var t = Entrar("mclave", "vieja1");
            Menu(t, "Cambiar Contraseña");
            Assert.True(t.Esperar("TxtPasswordAct"), t.Pantalla());
            // A wrong current password is rejected before the new-password fields are checked.
            Hacer(t, "type TxtPasswordAct otra");
            Hacer(t, "tap CmdAceptar");
            Assert.True(t.Esperar("La contraseña ingresada no coincide con la actual"), t.Pantalla());
            Hacer(t, "ok");
            Hacer(t, "type TxtPasswordAct vieja1");
            Hacer(t, "type TxtPasswordN nueva22");
            Hacer(t, "type TxtConfirmacionN nueva22");
            Hacer(t, "tap CmdAceptar");
            // A successful change ends the session and returns to the login screen.
            Assert.True(t.Esperar("=== FrmLogin ==="), t.Pantalla());
            Assert.Equal("nueva22", Servicio.Datos.Usuarios.First(x => x.Id_Usuario == "mclave").Password);
        }

        [Fact]
        public void Cerrar_sesion_vuelve_al_login_y_olvida_al_usuario()
        {
            var t = Entrar("jperez", "clave123");
            // On this platform, LocalApplicationData is resolved from XDG_DATA_HOME, so the file
            // is inside this session's fresh profile.
            var archivo = System.IO.Path.Combine(System.Environment.GetFolderPath(System.Environment.SpecialFolder.LocalApplicationData), "datosusr.txt");
            Assert.Contains("jperez", System.IO.File.ReadAllText(archivo));
            Menu(t, "Cerrar Sesion");
            Assert.True(t.Esperar("=== FrmLogin ==="), t.Pantalla());
            // Logging out empties the stored user file instead of deleting it.
            Assert.Equal("", System.IO.File.ReadAllText(archivo));
        }

        [Fact]
        public void Otra_version_en_el_servicio_abre_la_pagina_de_actualizacion_forzada()
        {
            // Both version entries are changed from their seeded values, and the finally block
            // restores them so later logins are not sent to the update page.
            Servicio.Datos.Version["999"] = "v09r09";
            Servicio.Datos.Version["998"] = "V";
            try
            {
                var t = Abrir();
                Hacer(t, "tap CmdOmitir");
                Hacer(t, "type TxtUsuario jperez");
                Hacer(t, "type TxtPassword clave123");
                Hacer(t, "tap CmdIngresar");
                Assert.True(t.Esperar("=== FrmActualizacion ==="), t.Pantalla());
                Assert.Contains("Debes descargar la nueva versión", t.Pantalla());
                // The trailing space checks that the exact control CmdCerrar is absent, so the
                // update cannot be dismissed.
                Assert.DoesNotContain("CmdCerrar ", t.Pantalla());
                Hacer(t, "tap CmdDescargar");
                // The download button opens a store address, which is recorded in UrisAbiertas
                // instead of being launched.
                Assert.Contains(t.Servicios.UrisAbiertas, u => u.Host == "play.google.com");
            }
            finally
            {
                Servicio.Datos.Version["999"] = "v02r02";
                Servicio.Datos.Version["998"] = "F";
            }
        }
    }
}
