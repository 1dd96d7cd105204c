using System;
using Xamarin.Forms;
using Xamarin.Forms.Internals;

namespace HelpDesk.Clases
{
    public class ZoomGestureContainer : ContentView
    {
        double xOffset, yOffset, posx, posy;
        double VScreenWidth, VScreenHeight;

        public double ScreenWidth
        {
            get { return VScreenWidth; }
            set
            {
                VScreenWidth = value;
            }
        }

        public double ScreenHeight
        {
            get { return VScreenHeight; }
            set
            {
                VScreenHeight = value;
            }
        }

        double currentScale = 1;      // Keep track of scale
        double startScale = 1;        // Keep track of scale when pinch started

        public ZoomGestureContainer()
        {
            var pinchRecognizer = new PinchGestureRecognizer();
            pinchRecognizer.PinchUpdated += OnPinchUpdated;
            GestureRecognizers.Add(pinchRecognizer);

            var panGesture = new PanGestureRecognizer();
            panGesture.PanUpdated += OnPanUpdated;
            GestureRecognizers.Add(panGesture);
        }

        void OnPanUpdated(object sender, PanUpdatedEventArgs e)
        {
            if (Device.RuntimePlatform == "Android")
            {
                switch (e.StatusType)
                {
                    case GestureStatus.Running:
                        // Translate the content, tracking the position
                        Content.TranslationX = Math.Max(Math.Min(0, posx + e.TotalX), -Math.Abs(Content.Scale * Content.Width - VScreenWidth));
                        Content.TranslationY = Math.Max(Math.Min(0, posy + e.TotalY), -Math.Abs(Content.Scale * Content.Height - VScreenHeight));

                        break;
                    case GestureStatus.Completed:
                        posx = Content.TranslationX;
                        posy = Content.TranslationY;
                        break;
                }
            }

            if (Device.RuntimePlatform == "iOS")
            {
                switch (e.StatusType)
                {
                    case GestureStatus.Running:
                        // Translate the content, tracking the position
                        Content.TranslationX = Math.Max(Math.Min(0, posx + e.TotalX), -Math.Abs(Content.Scale * Content.Width - VScreenWidth));
                        Content.TranslationY = Math.Max(Math.Min(0, posy + e.TotalY), -Math.Abs(Content.Scale * Content.Height - VScreenHeight));

                        break;
                    case GestureStatus.Completed:
                        posx = Content.TranslationX;
                        posy = Content.TranslationY;
                        break;
                }
            }
        }

        void OnPinchUpdated(object sender, PinchGestureUpdatedEventArgs e)
        {
            if (e.Status == GestureStatus.Started)
            {
                // Store the current scale factor applied to the wrapped user interface element,
                // and zero the components for the center point of the translate transform.
                startScale = Content.Scale;
                xOffset = Content.TranslationX;
                yOffset = Content.TranslationY;
                Content.AnchorX = 0;
                Content.AnchorY = 0;
            }
            if (e.Status == GestureStatus.Running)
            {
                // Calculate the scale factor to be applied.
                currentScale += (e.Scale - 1) * startScale;
                
                currentScale = Math.Max(1, currentScale);

                // The ScaleOrigin is in relative coordinates to the wrapped user interface element,
                // so get the X pixel coordinate.
                double renderedX = Content.X + xOffset;
                double deltaX = renderedX / Width;
                double deltaWidth = Width / (Content.Width * startScale);
                double originX = (e.ScaleOrigin.X - deltaX) * deltaWidth;

                // The ScaleOrigin is in relative coordinates to the wrapped user interface element,
                // so get the Y pixel coordinate.
                double renderedY = Content.Y + yOffset;
                double deltaY = renderedY / Height;
                double deltaHeight = Height / (Content.Height * startScale);
                double originY = (e.ScaleOrigin.Y - deltaY) * deltaHeight;

                // Calculate the transformed element pixel coordinates.
                double targetX = xOffset - (originX * Content.Width) * (currentScale - startScale);
                double targetY = yOffset - (originY * Content.Height) * (currentScale - startScale);

                // Apply translation based on the change in origin.
                Content.TranslationX = targetX.Clamp(-Content.Width * (currentScale - 1), 0);
                Content.TranslationY = targetY.Clamp(-Content.Height * (currentScale - 1), 0);

                // Apply scale factor
                Content.Scale = currentScale;
            }
            if (e.Status == GestureStatus.Completed)
            {
                // Store the translation delta's of the wrapped user interface element.
                xOffset = Content.TranslationX;
                yOffset = Content.TranslationY;
                posx = xOffset;
                posy = yOffset;
            }
        }
    }
}
