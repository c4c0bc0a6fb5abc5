/*
 * Makes a Font property show as a single non-expandable entry in a property grid. It turns off the
 * sub-properties that FontConverter normally offers.
 */
using System;
using System.ComponentModel;
using System.Drawing;

namespace MiviTro.Professional.Actions
{
    /// <summary>
    /// Defines a Font type converter.
    /// </summary>
    public class vdDummyFontExpandableConverter : FontConverter
    {
        public override bool GetPropertiesSupported(ITypeDescriptorContext context)
        {
            return false;
        }
        /// <summary>
        /// GetProperties.
        /// </summary>
        public override PropertyDescriptorCollection GetProperties(ITypeDescriptorContext context, object value, System.Attribute[] attributes)
        {
            // There is no property list to return, which matches GetPropertiesSupported returning
            // false above.
            return null;
        }
    }
}
