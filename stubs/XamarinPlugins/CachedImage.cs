// Stand-in for Xamarin.FFImageLoading.Forms (FFImageLoading.Forms.CachedImage), which no package registry
// serves. Here a CachedImage is a plain Xamarin.Forms Image; the caching settings are kept as given.
using System;
using Xamarin.Forms;

namespace FFImageLoading.Forms
{
    public class CachedImage : Image
    {
        public TimeSpan? CacheDuration { get; set; }
        public bool DownsampleToViewSize { get; set; }
        public int RetryCount { get; set; }
        public int RetryDelay { get; set; }
        public int FadeAnimationDuration { get; set; }
        public FFImageLoading.Work.LoadingPriority LoadingPriority { get; set; }
    }
}

namespace FFImageLoading.Work
{
    public enum LoadingPriority { Lowest = -6, Low = -3, Normal = 0, High = 3, Highest = 6 }
}
