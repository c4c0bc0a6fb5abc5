/*
 * A modal dialog with a checked list that fills the form and an Export/Cancel pair docked at the
 * bottom. The caller fills and reads checkedListBox1 and checks the DialogResult that the buttons
 * set.
 */
using System.Windows.Forms;

namespace EOMRevitBrowserWFC
{
    /// <summary>
    /// Lets the user tick the supply trees to export together.
    /// </summary>
    public class MultiExportSelection : Form
    {
        public CheckedListBox checkedListBox1;
        Button buttonOK;
        Button buttonCancel;

        public MultiExportSelection()
        {
            checkedListBox1 = new CheckedListBox { Dock = DockStyle.Fill, CheckOnClick = true };
            buttonOK = new Button { Text = "Export", DialogResult = DialogResult.OK, Dock = DockStyle.Right, Width = 90 };
            buttonCancel = new Button { Text = "Cancel", DialogResult = DialogResult.Cancel, Dock = DockStyle.Right, Width = 90 };
            Panel buttons = new Panel { Dock = DockStyle.Bottom, Height = 32, Padding = new Padding(4) };
            buttons.Controls.Add(buttonOK);
            buttons.Controls.Add(buttonCancel);
            Controls.Add(checkedListBox1);
            Controls.Add(buttons);
            Text = "Export by selection";
            // Enter and Esc press these buttons. Because each button carries a DialogResult,
            // ShowDialog closes the form and returns OK or Cancel without any click handler.
            AcceptButton = buttonOK;
            CancelButton = buttonCancel;
            StartPosition = FormStartPosition.CenterParent;
            ClientSize = new System.Drawing.Size(360, 300);
        }
    }
}
