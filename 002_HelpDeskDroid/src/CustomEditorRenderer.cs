/*
 * Replaces the default Android renderer for every Xamarin.Forms Editor, as the ExportRenderer
 * attribute registers it, giving the native EditText its own vertical scrolling and scrollbars
 * inside scrolling parents.
 */
using Android.Content;
using Android.Text;
using Android.Util;
using Android.Views;
using Android.Widget;
using HelpDesk.Droid;
using Xamarin.Forms;
using Method = Android.Text.Method;
using Xamarin.Forms.Platform.Android;
using HelpDesk.Vistas;

[assembly: ExportRenderer(typeof(Editor), typeof(CustomEditorRenderer))]
namespace HelpDesk.Droid
{
    public class CustomEditorRenderer : EditorRenderer
    {
        public CustomEditorRenderer(Context context) : base(context)
        {
            AutoPackage = false;
        }

        protected override void OnElementChanged(Xamarin.Forms.Platform.Android.ElementChangedEventArgs<Editor> e)
        {
            base.OnElementChanged(e);

            // Runs only on first attachment, so the setup happens once per native control.
            if(e.OldElement == null)
            {
                EditText editText = Control;

                editText.OverScrollMode = OverScrollMode.Always;
                editText.ScrollBarStyle = ScrollbarStyles.InsideInset;
                // Keeps an enclosing scroll container from taking the drag, so the text scrolls
                // itself.
                editText.SetOnTouchListener(new DroidTouchListener());
                Control.VerticalScrollBarEnabled = true;
                Control.MovementMethod = Method.ScrollingMovementMethod.Instance;
                Control.ScrollBarStyle = ScrollbarStyles.InsideInset;
                // The TypedArray is recycled right after InitializeScrollbars uses it.
                Android.Content.Res.TypedArray ArrAttrsScroll = Control.Context.Theme.ObtainStyledAttributes(new int[0]);
                InitializeScrollbars(ArrAttrsScroll);
                ArrAttrsScroll.Recycle();
            }
        }
    }
}
