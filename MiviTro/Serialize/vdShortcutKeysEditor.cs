/*
 * Edits a Keys value in a drop-down. EditValue shows a read-only text box through the forms editor
 * service. Each key press in the box replaces the captured result and the box text. The value
 * returned after the drop-down closes is the last combination pressed.
 */
using System;
using System.ComponentModel;
using System.Drawing.Design;
using System.Windows.Forms;
using System.Windows.Forms.Design;

namespace MiviTro.Serialize
{
    /// <summary>
    /// Property grid editor of a System.Windows.Forms.Keys value: a drop-down box that takes the
    /// key (with Ctrl, Shift, Alt) pressed in it; Delete or Backspace alone clears the value.
    /// </summary>
    public class vdShortcutKeysEditor : UITypeEditor
    {
        public override UITypeEditorEditStyle GetEditStyle(ITypeDescriptorContext context)
        {
            return UITypeEditorEditStyle.DropDown;
        }

        public override object EditValue(ITypeDescriptorContext context, IServiceProvider provider, object value)
        {
            IWindowsFormsEditorService service = provider == null ? null :
                provider.GetService(typeof(IWindowsFormsEditorService)) as IWindowsFormsEditorService;
            // With no editor service, the value is returned unchanged.
            if (service == null)
                return value;
            Keys result = value is Keys ? (Keys)value : Keys.None;
            using (TextBox box = new TextBox())
            {
                box.ReadOnly = true;
                box.Width = 160;
                box.Text = result.ToString();
                // Treats every key as input, so arrows, Tab and Enter reach KeyDown instead of
                // moving focus.
                box.PreviewKeyDown += (s, e) => e.IsInputKey = true;
                box.KeyDown += (s, e) =>
                {
                    e.SuppressKeyPress = true;
                    Keys code = e.KeyCode;
                    if ((code == Keys.Delete || code == Keys.Back) && e.Modifiers == Keys.None)
                        result = Keys.None;
                    else if (code == Keys.ControlKey || code == Keys.ShiftKey || code == Keys.Menu)
                        result = e.Modifiers;
                    else
                        result = code | e.Modifiers;
                    box.Text = result.ToString();
                    // Enter and Escape close the drop-down, but they have already been stored as
                    // the result like any other key.
                    if (code == Keys.Enter || code == Keys.Escape)
                        service.CloseDropDown();
                };
                service.DropDownControl(box);
            }
            return result;
        }
    }
}
