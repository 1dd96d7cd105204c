/*
 * Builds the single shared ClsMaestrosManager from the platform's XClsMaestros implementation,
 * found through DependencyService, and then shows MainPage. Pages reach the server through
 * App.MaestrosManager. The advertising carousel on the main screen takes its size from the static
 * ScreenWidth and ScreenHeight.
 */
using Xamarin.Forms;
using Xamarin.Forms.Xaml;
using HelpDesk.WS;

namespace HelpDesk
{
    public partial class App : Application
    { 
        public static ClsMaestrosManager MaestrosManager { get; private set; }
        public static double ScreenWidth;
        public static double ScreenHeight;

        
        //Se inicializa la app
            public App()
            {
            InitializeComponent();
            MaestrosManager = new ClsMaestrosManager(DependencyService.Get<XClsMaestros>());            
            MainPage = new MainPage();
        }


        public static bool del(string file)
        {
            bool isDel = true;
            try
            {                
            }
            catch 
            {
                isDel = false;
            }


            return isDel;
        }
        protected override void OnStart()
        {
        }
    }


}
