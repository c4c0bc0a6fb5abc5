using System;
using System.Drawing;
using System.ComponentModel;

namespace MiviTro.Professional.vdObjects
{
	/// <summary>
	/// Type converter class for Rectangle. 
	/// </summary>
	public class vdDummyRectExpandableConverter:RectangleConverter
	{
		/// <summary>
		/// Returns whether this object supports properties, using the specified context.
		/// </summary>
		/// <param name="context">An ITypeDescriptorContext that provides a format context. 
		/// You can use this object to get additional information about the environment from which this converter is being invoked. 
		/// This parameter or properties of this parameter can be null.</param>
		/// <returns>Always false.</returns>
		public override bool GetPropertiesSupported(ITypeDescriptorContext context) 
		{
			// Reporting no properties makes the property grid show a Rectangle as a single line
			// that cannot be expanded.
			return false;
		}

		/// <summary>
		/// Returns a collection of properties for the type of array specified by the value parameter, using the specified context and attributes.
		/// </summary>
		/// <param name="context">An ITypeDescriptorContext that provides a format context.</param>
		/// <param name="value">An Object that specifies the type of array for which to get properties.</param>
		/// <param name="attributes">An array of type Attribute that is used as a filter.</param>
		/// <returns>A PropertyDescriptorCollection with the properties that are exposed for this data type, 
		/// or a null reference (Nothing in Visual Basic) if there are no properties.</returns>
		public override PropertyDescriptorCollection GetProperties(ITypeDescriptorContext context, object value, Attribute[] attributes) 
		{

			// Consistent with GetPropertiesSupported, no child properties are exposed.
			return null;
		}
	}
}
