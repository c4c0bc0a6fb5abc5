using System;
using MiviTro.Serialize;
#if !ExcludeDrawObjects
using MiviTro.Actions;
#endif
using MiviTro.Geometry;
using System.Xml.Serialization;


namespace MiviTro.Professional.vdObjects
{
	/// <summary>
	/// TypeConverter for <see cref="vdColor"/>.
	/// </summary>
	public class vdColorExpandableConverter : vdBaseObjectExpandableObjectConverter
	{
		/// <summary>
		/// Hides properties if item type is not ByColor.
		/// >Overrided.
		/// </summary>
		public override bool GetPropertiesSupported(System.ComponentModel.ITypeDescriptorContext context)
		{
			try
			{
				if (context == null) return false;
				if (context.PropertyDescriptor == null) return false;
				object val = context.PropertyDescriptor.GetValue(context.Instance);
				if (val is vdColor)
				{
					if (((vdColor)val).ColorFlag != vdColor.ColorType.ByColor)
						return false;
				}
				return base.GetPropertiesSupported(context);
			}
			catch
			{
				return base.GetPropertiesSupported (context);
			}
		}
		public override System.ComponentModel.PropertyDescriptorCollection GetProperties(System.ComponentModel.ITypeDescriptorContext context, object value, Attribute[] attributes)
		{
			if (value is vdColor )
			{
				if (((vdColor)value).ColorFlag != vdColor.ColorType.ByColor)
					return null;
			}

			return base.GetProperties(context, value, attributes);
		}
	}
}
