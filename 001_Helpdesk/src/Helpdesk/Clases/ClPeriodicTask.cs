/*
 * Background job that, on each run, fetches pending notifications through
 * App.MaestrosManager.Notificacion with the global user and password, parses the returned JSON
 * into RootNotificacion and shows each entry's Titulo and Mensaje as a local notification; the run
 * interval is the constructor's seconds.
 */
using System;
using System.Threading.Tasks;

using Matcha.BackgroundService;

using Newtonsoft.Json;

using Plugin.LocalNotifications;
using RestSharp;

namespace HelpDesk.Clases
{
    class ClPeriodicTask : IPeriodicTask
    {
        public ClPeriodicTask(int seconds)
        {
            Interval = TimeSpan.FromSeconds(seconds);
        }

        public TimeSpan Interval { get; set; }

        public async Task<bool> StartJob()
        {
            string vJSonIn = "",
                   vJSonOut = "";

            object[] vResultado = await App.MaestrosManager.Notificacion(Globales.GblUsuario, Globales.GblPassword, vJSonIn, vJSonOut);
            if( vResultado != null )
            {
                // Slot 0 is the success flag; only when it is true is slot 1 read as JSON.
                if (((bool)vResultado[0]) == true)
                {
                    vJSonIn = (string)vResultado[1];
                    RootNotificacion vNotificacion = SimpleJson.DeserializeObject<RootNotificacion>(vJSonIn);
                    if (vNotificacion.Notificacion != null)
                    {
                        for (int i = 0; i <= vNotificacion.Notificacion.Count - 1; i++)
                        {
                            CrossLocalNotifications.Current.Show(vNotificacion.Notificacion[i].Titulo, vNotificacion.Notificacion[i].Mensaje, 0);
                        }
                    }
                }
            }
            // Yields true even for a null or unsuccessful result.
            return await Task.FromResult(true);
        }
    }
}
