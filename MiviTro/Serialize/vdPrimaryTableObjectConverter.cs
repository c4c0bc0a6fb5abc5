/*
 * Expandable-object converter that shows sub-properties only for a value of exactly the same type
 * as the grid's selected instance.
 */
using System;
using System.ComponentModel;
using System.Security.Permissions;

namespace MiviTro.Serialize
{
    [PermissionSet(SecurityAction.Assert, Name = "FullTrust")]
    public class vdPrimaryTableObjectConverter : vdBaseObjectExpandableObjectConverter
    {
        public override PropertyDescriptorCollection GetProperties(ITypeDescriptorContext context, object value, Attribute[] attributes)
        {
            // Any other value, or a missing context, instance or value, gets null, so it does not
            // expand.
            if (context != null && context.Instance != null && value != null && value.GetType() == context.Instance.GetType())
                return base.GetProperties(context, value, attributes);
            return null;
        }
    }  
}
