using System;
using System.Runtime.InteropServices;

namespace VdProControl
{
    /// <summary>
    /// An enumeration that describes what frames are visible besides the drawing render control
    /// </summary>
    [Flags]
    [Guid("4826834C-3CBD-4A85-83C0-6E754812A2E6")]
    [ComVisible(true)]
    public enum FrameDisplay
    {
        /// <summary>
        /// Hides all frames.
        /// </summary>
        HideAll = 0,
        /// <summary>
        /// Only a statusbar is visible
        /// </summary>
        ShowStatusBar = 1,
        /// <summary>
        /// A horizontal scroll bar is visible
        /// </summary>
        ShowHorizontalScroll = 2,
        /// <summary>
        /// A vertical scroll bar is visible
        /// </summary>
        ShowVerticalScroll = 4,
        /// <summary>
        /// A property Grid is visible
        /// </summary>
        ShowPropertyGrid = 8,
        /// <summary>
        /// A command line section is visible
        /// </summary>
        ShowCommandLine = 16,
        /// <summary>
        /// The tab section of layouts is visible
        /// </summary>
        ShowLayoutTab = 32,
        /// <summary>
        /// The popup menu section is visible, when hovering over the layouts
        /// </summary>
        ShowLayoutPopupMenu = 64,
        /// <summary>
        /// Shows all frames.
        /// </summary>
        ShowAll = ShowStatusBar| ShowHorizontalScroll | ShowVerticalScroll | ShowPropertyGrid | ShowCommandLine | ShowLayoutTab,
        /// <summary>
        /// The default settings for this control
        /// </summary>
        Default = ShowAll - ShowPropertyGrid - ShowCommandLine,
    }
}
