using System;
using System.Windows.Forms;
using MiviTro.Professional.vdObjects;

namespace MiviTro.Professional.Dialogs
{
    /// <summary>
    /// The colour dialog: the colour selection control in a window. The control edits the
    /// vdColor it is given; its OK and Cancel buttons close the window with that result.
    /// </summary>
    public class frmColor : Form
    {
        readonly vdColorSelectionControl mControl;

        /// <param name="color">The colour edited.</param>
        /// <param name="HideByLayerByBlockButtons">Disables the By Layer and By Block buttons.</param>
        public frmColor(vdColor color, bool HideByLayerByBlockButtons)
        {
            Text = MiviTro.Serialize.GlobalizedDictionary.Dictionary["Select Color"];
            FormBorderStyle = FormBorderStyle.FixedDialog;
            MaximizeBox = false;
            MinimizeBox = false;
            ShowInTaskbar = false;
            StartPosition = FormStartPosition.CenterParent;
            mControl = new vdColorSelectionControl(color, null, HideByLayerByBlockButtons);
            mControl.Dock = DockStyle.Fill;
            ClientSize = mControl.Size;
            Controls.Add(mControl);
            mControl.ColorSelected += OnColorSelected;
        }

        /// <param name="color">The colour edited, with the By Layer and By Block buttons on.</param>
        public frmColor(vdColor color) : this(color, false) { }

        /// <summary>A dialog on a new colour.</summary>
        public frmColor() : this(new vdColor(), false) { }

        /// <summary>The colour edited.</summary>
        public vdColor Color
        {
            get { return mControl.MyColor; }
        }

        void OnColorSelected(int colorindex)
        {
            DialogResult = mControl.UserResult;
            Close();
        }
    }
}
