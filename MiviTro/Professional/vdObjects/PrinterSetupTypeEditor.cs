/*
 * Provides a modal property-grid editor for vdPrint objects. It runs the print object's printer
 * setup, then hands back either its paper size or its printer name as the new property value.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Design;
using MiviTro.Serialize;

namespace MiviTro.Professional.vdObjects
{
    public class PrinterSetupTypeEditor : CustomizeUITypeEditor
	{
		public override UITypeEditorEditStyle GetEditStyle(ITypeDescriptorContext context)
		{
            // Modal style makes the property grid show an ellipsis button that calls EditValue.
            return UITypeEditorEditStyle.Modal;
		}

		public override object EditValue(ITypeDescriptorContext context, IServiceProvider provider, object value)
		{
			ThrowEditValue(context, provider, value);
			
            // A Rectangle-typed property is treated as the paper area, so after setup the updated
            // paperSize replaces the edited value.
            if (context.PropertyDescriptor.PropertyType == typeof(Rectangle))
            {
                MiviTro.Professional.vdObjects.vdPrint prnt = context.Instance as MiviTro.Professional.vdObjects.vdPrint;
                prnt.PrinterSetup(null);
                return prnt.paperSize;
            }

            // Any other property of a vdPrint receives the selected printer name, whatever the
            // property's own type.
            if (context.Instance is MiviTro.Professional.vdObjects.vdPrint)
            {
                MiviTro.Professional.vdObjects.vdPrint prnt = context.Instance as MiviTro.Professional.vdObjects.vdPrint;
                prnt.PrinterSetup(null);
                return prnt.PrinterName;
            }

            // Instances that are not vdPrint are left to the base editor.
            return base.EditValue(context, provider, value);
		}
	}
}
