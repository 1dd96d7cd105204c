/*
 * Blocks parent touch interception while the view is touched, lifting it when the action bits
 * include Up; returning false keeps the view's own handling.
 */
using System;
using Android.Views;

namespace HelpDesk.Droid
{
    public class DroidTouchListener : Java.Lang.Object, View.IOnTouchListener
    {
        public bool OnTouch(View v, MotionEvent e)
        {
            v.Parent?.RequestDisallowInterceptTouchEvent(disallowIntercept: true);

            if((e.Action & MotionEventActions.Up) != 0 && (e.ActionMasked & MotionEventActions.Up) != 0)
            {
                v.Parent?.RequestDisallowInterceptTouchEvent(disallowIntercept: false);
            }

            return false;
        }
    }
}
