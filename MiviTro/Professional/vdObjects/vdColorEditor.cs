/*
 * Lets a property grid edit a vdColor in frmColor and paints a swatch of it. EditValue works on a
 * copy, so the grid receives a new object only when the dialog ends with OK; otherwise the
 * original value comes back unchanged.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Design;
using System.Windows.Forms;
using System.Windows.Forms.Design;

namespace MiviTro.Professional.vdObjects
{
    /// <summary>
    /// Property grid editor of a vdColor: shows the colour in the grid and edits a copy of it in
    /// the colour dialog; the copy is returned when the dialog is closed with OK.
    /// </summary>
    public class vdColorEditor : UITypeEditor
    {
        public override UITypeEditorEditStyle GetEditStyle(ITypeDescriptorContext context)
        {
            return UITypeEditorEditStyle.Modal;
        }

        public override object EditValue(ITypeDescriptorContext context, IServiceProvider provider, object value)
        {
            vdColor color = value as vdColor;
            // Values that are not a vdColor are handed back untouched.
            if (color == null)
                return value;
            // Without the editor service the form is shown as a plain modal dialog.
            IWindowsFormsEditorService service = provider == null ? null :
                provider.GetService(typeof(IWindowsFormsEditorService)) as IWindowsFormsEditorService;
            // Editing a copy leaves the original colour unchanged when the dialog is cancelled.
            vdColor edited = new vdColor();
            edited.CopyFrom(color);
            using (frmColor form = new frmColor(edited, false))
            {
                DialogResult result = service != null ? service.ShowDialog(form) : form.ShowDialog();
                if (result != DialogResult.OK)
                    return value;
            }
            return edited;
        }

        public override bool GetPaintValueSupported(ITypeDescriptorContext context)
        {
            return true;
        }

        public override void PaintValue(PaintValueEventArgs e)
        {
            vdColor color = e.Value as vdColor;
            if (color == null)
                return;
            Color c = color.SystemColor;
            // An empty system colour paints no swatch.
            if (c.IsEmpty)
                return;
            // Alpha is forced to 255, so the swatch is opaque even for a transparent colour.
            using (SolidBrush b = new SolidBrush(Color.FromArgb(255, c)))
                e.Graphics.FillRectangle(b, e.Bounds);
        }
    }
}
