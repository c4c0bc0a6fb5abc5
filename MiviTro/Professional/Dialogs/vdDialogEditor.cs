/*
 * A property grid editor that always edits modally. EditValue finds the document of the edited
 * instance. For the PointStyleMode and PointStyleSize properties, it runs the point style dialog
 * and then re-reads the property. For any other value, it shows the value (or the instance, when
 * the value is null) in a PropertyGrid window, through the editor service when the provider offers
 * one. The grid changes that object in place, and the same reference is returned.
 */
using System;
using System.ComponentModel;
using System.Drawing.Design;
using System.Windows.Forms;
using System.Windows.Forms.Design;
using MiviTro.Professional.vdObjects;

namespace MiviTro.Professional.Dialogs
{
    /// <summary>
    /// Property grid editor that edits a value in a dialog: the point style properties of a
    /// document through the point style dialog, any other value in a property list window.
    /// </summary>
    public class vdDialogEditor : UITypeEditor
    {
        public override UITypeEditorEditStyle GetEditStyle(ITypeDescriptorContext context)
        {
            return UITypeEditorEditStyle.Modal;
        }

        /// <summary>
        /// Returns the instance when it is a document, the Document of a vdBaseObject, or null
        /// otherwise.
        /// </summary>
        static vdDocument DocumentOf(object instance)
        {
            vdDocument doc = instance as vdDocument;
            if (doc != null)
                return doc;
            vdBaseObject obj = instance as vdBaseObject;
            return obj == null ? null : obj.Document;
        }

        public override object EditValue(ITypeDescriptorContext context, IServiceProvider provider, object value)
        {
            IWindowsFormsEditorService service = provider == null ? null :
                provider.GetService(typeof(IWindowsFormsEditorService)) as IWindowsFormsEditorService;
            object instance = context == null ? null : context.Instance;
            string name = context == null || context.PropertyDescriptor == null ? "" : context.PropertyDescriptor.Name;
            vdDocument doc = DocumentOf(instance);
            // Only reached when a document is found, which requires a context, so context is not
            // null here.
            if (doc != null && (name == "PointStyleMode" || name == "PointStyleSize"))
            {
                VdrawDialogs dialogs = new VdrawDialogs(doc, Form.ActiveForm);
                // The dialog sets the document's settings directly, so the new value is read back
                // through the descriptor. If the dialog returns false, the old value is kept.
                if (dialogs.PointStyleDlg())
                    return context.PropertyDescriptor.GetValue(instance);
                return value;
            }
            // A null value falls back to the edited instance, and when both are null nothing is
            // shown.
            object target = value ?? instance;
            if (target == null)
                return value;
            using (Form form = new Form())
            using (PropertyGrid grid = new PropertyGrid())
            {
                form.Text = string.IsNullOrEmpty(name) ? target.GetType().Name : name;
                form.StartPosition = FormStartPosition.CenterParent;
                form.Size = new System.Drawing.Size(400, 500);
                form.ShowInTaskbar = false;
                grid.Dock = DockStyle.Fill;
                grid.SelectedObject = target;
                form.Controls.Add(grid);
                if (service != null)
                    service.ShowDialog(form);
                else
                    form.ShowDialog();
            }
            return value;
        }
    }
}
