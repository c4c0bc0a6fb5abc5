/*
 * Property-grid editor base whose ThrowEditValue either lets an edit go ahead or throws, depending
 * on the read-only flag of the property descriptor.
 */
using System;
using System.ComponentModel;
using System.Drawing.Design;


namespace MiviTro.Serialize
{
    public class CustomizeUITypeEditor : UITypeEditor
    {
        public CustomizeUITypeEditor()
        {
            
        }

        public void ThrowEditValue(ITypeDescriptorContext context,  IServiceProvider provider, object value)
        {
            // Only a CustomizePropertyDescriptor carries the flag, so a null context, a null
            // descriptor or any other descriptor lets the edit pass.
            if (context == null || context.PropertyDescriptor == null || !(context.PropertyDescriptor is CustomizePropertyDescriptor) )
                return;
            if ((context.PropertyDescriptor as CustomizePropertyDescriptor).IsGridReadOnly)
                throw new Exception("Property Is ReadOnly");
        }
    }  
}
