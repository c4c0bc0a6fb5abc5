/*
 * A TextBox that drops the character messages for Enter, Escape and Tab sent to its own window,
 * and passes every other message to the base handler.
 */
using System.Windows.Forms;

namespace MiviTro.Professional.vdCommandLine
{
    class vdUserTextBox : TextBox
    {
        protected override void WndProc(ref Message m)
        {
            // 0x102 is WM_CHAR, so key-down messages for these keys still reach the base handler;
            // only the typed character is dropped.
            if (m.HWnd == this.Handle && m.Msg == 0x102)
            {
                if (m.WParam.ToInt32() == (int)Keys.Enter ||
                    m.WParam.ToInt32() == (int)Keys.Escape ||
                    m.WParam.ToInt32() == (int)Keys.Tab)
                    return;
            }
            base.WndProc(ref m);
        }
    }
}
