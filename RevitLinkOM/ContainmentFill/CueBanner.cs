using System;
using System.Runtime.InteropServices;
using System.Windows.Forms;

namespace RevitLinkOM.ContainmentFill
{
    /// <summary>Grey hint text shown in an empty text box.</summary>
    internal static class CueBanner
    {
        /// <summary>
        /// Windows message that sets an edit control's cue banner text.
        /// </summary>
        private const int EM_SETCUEBANNER = 0x1501;

        [DllImport("user32.dll", EntryPoint = "SendMessage", CharSet = CharSet.Unicode)]
        private static extern nint SendMessage(nint hWnd, int msg, nint wParam, string lParam);

        public static void Set(TextBox box, string text)
        {
            // The message needs a window handle, so before one exists it is sent once the handle
            // is created.
            if (box.IsHandleCreated)
                Send(box, text);
            else
                box.HandleCreated += (s, e) => Send(box, text);
        }

        private static void Send(TextBox box, string text)
        {
            // Only Windows' edit control has a cue banner; elsewhere the box just shows no hint.
            try { SendMessage(box.Handle, EM_SETCUEBANNER, IntPtr.Zero, text); }
            catch (EntryPointNotFoundException) { }
            catch (DllNotFoundException) { }
        }
    }
}
