/*
 * A TextBox that drops WM_CHAR messages for Enter, Escape and Tab sent to its own window, and
 * passes every other message on unchanged.
 */
using System;
using System.Windows.Forms;

namespace MiviTro.Professional.vdCommandLine
{
    class vdUserTextBox:TextBox
    {
        private const int WM_CHAR = 0x0102;
        private const int VK_TAB = 0x09;
        private const int VK_RETURN = 0x0D;
        private const int VK_ESCAPE = 0x1B;

        protected override void WndProc(ref Message m)
        {
            if((IntPtr)m.HWnd==base.Handle && m.Msg == WM_CHAR)
            {
                int key = m.WParam.ToInt32();
                // Returning here skips base.WndProc, so the underlying text box never receives
                // these three characters.
                if (key == VK_RETURN || key == VK_ESCAPE || key == VK_TAB)
                    return;
            }
            base.WndProc(ref m);
        }
    }
}
