/*
 * Pairs a title and icon text with a Type value, all plain settable properties.
 */
using System;

namespace HelpDesk.Clases
{
    class ClMasterPageItem
    {
        public string Title { get; set; }
        public string Icon { get; set; }
        public Type TargetType { get; set; }
    }
}
