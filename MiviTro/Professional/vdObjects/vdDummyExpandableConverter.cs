/*
 * Converts values exactly as the framework SizeConverter does, except that GetProperties always
 * returns null, so no child properties are offered for the value.
 */
using System;
using System.Resources;
using System.ComponentModel;
using System.Drawing;
using MiviTro.Actions;
using MiviTro.Geometry;
using MiviTro.Render;

namespace MiviTro.Professional.vdObjects
{
    public class vdDummyExpandableConverter : SizeConverter
    {
        public override PropertyDescriptorCollection GetProperties(ITypeDescriptorContext context, object value, Attribute[] attributes)
        {
            return null;
        }
    }
}
